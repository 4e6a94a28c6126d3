' Loads a payroll slip report configuration by report ID, opens the Slip1 Crystal Reports
' template, and writes a quoted text into each of its column formula fields. GetCol1_0_Mail reads
' the configuration row into drConfigReportPR and calls GetConfigReport. It then passes each
' Column…field value through GetFCol1 and stores the result as a string literal in the matching
' FCol formula. FindFC splits a long comma-separated list in two and hands both parts back through
' the shared FC1 and FC2 fields, each already wrapped as a formula string literal.
Option Compare Text
Option Strict Off
Option Explicit On

Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports System.Data
Imports Janus.Windows.GridEX
Imports System.Data.DataSet
Imports System.Math
Imports System.Data.SqlClient

Partial Public Class FrmReportPayroll1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Helper whose GetDataset call fills dsConfigReportPR with the configuration query's rows
    ''' under the table name ConfigReportPR.
    ''' </summary>
    Dim daConfigReportPR As Mydata
    ''' <summary>
    ''' Must already hold a DataSet before GetCol1_0_Mail runs, because that method calls Clear on
    ''' it first and a Nothing value would throw there.
    ''' </summary>
    Dim dsConfigReportPR As DataSet
    ''' <summary>
    ''' First configuration row of the last lookup that found rows; a lookup that finds none leaves
    ''' it unchanged, so it can still hold the previous report's settings.
    ''' </summary>
    Dim drConfigReportPR As DataRow
    ''' <summary>
    ''' First part produced by FindFC, wrapped in double quotes as a formula string literal, or two
    ''' quote characters (an empty literal) when the input is blank.
    ''' </summary>
    Dim FC1 As String
    ''' <summary>
    ''' Second part produced by FindFC: the items after the split point, or an empty literal when
    ''' the list is blank or no longer than 250 characters.
    ''' </summary>
    Dim FC2 As String

    ''' <summary>
    ''' Every step after the query depends on a configuration row being found; on zero rows the
    ''' method returns before the template is loaded, so rpt keeps whatever it held before.
    ''' </summary>
    Private Sub GetCol1_0_Mail()
        dsConfigReportPR.Clear()
        ' Val keeps only the leading number of the control's value, and appending an empty string
        ' turns Nothing into text first. A value of 12 gives ReportID = 12, while a blank or
        ' non-numeric value gives ReportID = 0.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & Val(MccConfigReport.Value & "") & "  "
        Try
            ' On the first call the table does not exist yet, so Tables returns Nothing and Clear
            ' throws; the empty Catch ignores that case.
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception
        End Try

        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Return
        Else
            ' Only the first row is used, even when several rows share the same ReportID.
            drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        End If

        GetConfigReport()

        ' Any exception here, such as a missing template file or an unknown formula name, ends the
        ' remaining assignments and its message is shown to the user.
        Try
            Dim fs As String
            ' The template is looked up in a ReportPayroll folder beside the executable, not in
            ' the current working directory.
            fs = Application.StartupPath & "\ReportPayroll\Slip1.rpt"
            rpt.Load(fs)

            ' Each formula receives GetFCol1's result wrapped in double quotes, so the report
            ' treats it as a string literal. The formula number pads the config column number:
            ' FCol101 takes Column11field, and FCol110 takes Column110field.
            rpt.DataDefinition.FormulaFields("FCol101").Text = """" & GetFCol1(drConfigReportPR("Column11field")) & """"
            rpt.DataDefinition.FormulaFields("FCol102").Text = """" & GetFCol1(drConfigReportPR("Column12field")) & """"
            rpt.DataDefinition.FormulaFields("FCol103").Text = """" & GetFCol1(drConfigReportPR("Column13field")) & """"
            rpt.DataDefinition.FormulaFields("FCol104").Text = """" & GetFCol1(drConfigReportPR("Column14field")) & """"
            rpt.DataDefinition.FormulaFields("FCol105").Text = """" & GetFCol1(drConfigReportPR("Column15field")) & """"
            rpt.DataDefinition.FormulaFields("FCol106").Text = """" & GetFCol1(drConfigReportPR("Column16field")) & """"
            rpt.DataDefinition.FormulaFields("FCol107").Text = """" & GetFCol1(drConfigReportPR("Column17field")) & """"
            rpt.DataDefinition.FormulaFields("FCol108").Text = """" & GetFCol1(drConfigReportPR("Column18field")) & """"
            rpt.DataDefinition.FormulaFields("FCol109").Text = """" & GetFCol1(drConfigReportPR("Column19field")) & """"
            rpt.DataDefinition.FormulaFields("FCol110").Text = """" & GetFCol1(drConfigReportPR("Column110field")) & """"
            rpt.DataDefinition.FormulaFields("FCol111").Text = """" & GetFCol1(drConfigReportPR("Column111field")) & """"
            rpt.DataDefinition.FormulaFields("FCol112").Text = """" & GetFCol1(drConfigReportPR("Column112field")) & """"
            rpt.DataDefinition.FormulaFields("FCol113").Text = """" & GetFCol1(drConfigReportPR("Column113field")) & """"
            rpt.DataDefinition.FormulaFields("FCol114").Text = """" & GetFCol1(drConfigReportPR("Column114field")) & """"
            rpt.DataDefinition.FormulaFields("FCol115").Text = """" & GetFCol1(drConfigReportPR("Column115field")) & """"
            rpt.DataDefinition.FormulaFields("FCol116").Text = """" & GetFCol1(drConfigReportPR("Column116field")) & """"
            rpt.DataDefinition.FormulaFields("FCol117").Text = """" & GetFCol1(drConfigReportPR("Column117field")) & """"
            rpt.DataDefinition.FormulaFields("FCol118").Text = """" & GetFCol1(drConfigReportPR("Column118field")) & """"
            rpt.DataDefinition.FormulaFields("FCol119").Text = """" & GetFCol1(drConfigReportPR("Column119field")) & """"
            rpt.DataDefinition.FormulaFields("FCol120").Text = """" & GetFCol1(drConfigReportPR("Column120field")) & """"

            ' The second block follows the same pattern with the 2 prefix: FCol201 takes
            ' Column21field, and FCol220 takes Column220field.
            rpt.DataDefinition.FormulaFields("FCol201").Text = """" & GetFCol1(drConfigReportPR("Column21field")) & """"
            rpt.DataDefinition.FormulaFields("FCol202").Text = """" & GetFCol1(drConfigReportPR("Column22field")) & """"
            rpt.DataDefinition.FormulaFields("FCol203").Text = """" & GetFCol1(drConfigReportPR("Column23field")) & """"
            rpt.DataDefinition.FormulaFields("FCol204").Text = """" & GetFCol1(drConfigReportPR("Column24field")) & """"
            rpt.DataDefinition.FormulaFields("FCol205").Text = """" & GetFCol1(drConfigReportPR("Column25field")) & """"
            rpt.DataDefinition.FormulaFields("FCol206").Text = """" & GetFCol1(drConfigReportPR("Column26field")) & """"
            rpt.DataDefinition.FormulaFields("FCol207").Text = """" & GetFCol1(drConfigReportPR("Column27field")) & """"
            rpt.DataDefinition.FormulaFields("FCol208").Text = """" & GetFCol1(drConfigReportPR("Column28field")) & """"
            rpt.DataDefinition.FormulaFields("FCol209").Text = """" & GetFCol1(drConfigReportPR("Column29field")) & """"
            rpt.DataDefinition.FormulaFields("FCol210").Text = """" & GetFCol1(drConfigReportPR("Column210field")) & """"
            rpt.DataDefinition.FormulaFields("FCol211").Text = """" & GetFCol1(drConfigReportPR("Column211field")) & """"
            rpt.DataDefinition.FormulaFields("FCol212").Text = """" & GetFCol1(drConfigReportPR("Column212field")) & """"
            rpt.DataDefinition.FormulaFields("FCol213").Text = """" & GetFCol1(drConfigReportPR("Column213field")) & """"
            rpt.DataDefinition.FormulaFields("FCol214").Text = """" & GetFCol1(drConfigReportPR("Column214field")) & """"
            rpt.DataDefinition.FormulaFields("FCol215").Text = """" & GetFCol1(drConfigReportPR("Column215field")) & """"
            rpt.DataDefinition.FormulaFields("FCol216").Text = """" & GetFCol1(drConfigReportPR("Column216field")) & """"
            rpt.DataDefinition.FormulaFields("FCol217").Text = """" & GetFCol1(drConfigReportPR("Column217field")) & """"
            rpt.DataDefinition.FormulaFields("FCol218").Text = """" & GetFCol1(drConfigReportPR("Column218field")) & """"
            rpt.DataDefinition.FormulaFields("FCol219").Text = """" & GetFCol1(drConfigReportPR("Column219field")) & """"
            rpt.DataDefinition.FormulaFields("FCol220").Text = """" & GetFCol1(drConfigReportPR("Column220field")) & """"

            ' The E-suffixed formulas read the matching fieldE columns. This block starts at
            ' FCol102E, so FCol101E is not assigned here and keeps the text it has in the loaded
            ' template.
            rpt.DataDefinition.FormulaFields("FCol102E").Text = """" & GetFCol1(drConfigReportPR("Column12fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol103E").Text = """" & GetFCol1(drConfigReportPR("Column13fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol104E").Text = """" & GetFCol1(drConfigReportPR("Column14fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol105E").Text = """" & GetFCol1(drConfigReportPR("Column15fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol106E").Text = """" & GetFCol1(drConfigReportPR("Column16fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol107E").Text = """" & GetFCol1(drConfigReportPR("Column17fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol108E").Text = """" & GetFCol1(drConfigReportPR("Column18fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol109E").Text = """" & GetFCol1(drConfigReportPR("Column19fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol110E").Text = """" & GetFCol1(drConfigReportPR("Column110fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol111E").Text = """" & GetFCol1(drConfigReportPR("Column111fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol112E").Text = """" & GetFCol1(drConfigReportPR("Column112fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol113E").Text = """" & GetFCol1(drConfigReportPR("Column113fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol114E").Text = """" & GetFCol1(drConfigReportPR("Column114fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol115E").Text = """" & GetFCol1(drConfigReportPR("Column115fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol116E").Text = """" & GetFCol1(drConfigReportPR("Column116fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol117E").Text = """" & GetFCol1(drConfigReportPR("Column117fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol118E").Text = """" & GetFCol1(drConfigReportPR("Column118fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol119E").Text = """" & GetFCol1(drConfigReportPR("Column119fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol120E").Text = """" & GetFCol1(drConfigReportPR("Column120fieldE")) & """"

            ' The second E block covers all twenty formulas, FCol201E through FCol220E, reading
            ' Column21fieldE through Column220fieldE.
            rpt.DataDefinition.FormulaFields("FCol201E").Text = """" & GetFCol1(drConfigReportPR("Column21fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol202E").Text = """" & GetFCol1(drConfigReportPR("Column22fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol203E").Text = """" & GetFCol1(drConfigReportPR("Column23fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol204E").Text = """" & GetFCol1(drConfigReportPR("Column24fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol205E").Text = """" & GetFCol1(drConfigReportPR("Column25fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol206E").Text = """" & GetFCol1(drConfigReportPR("Column26fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol207E").Text = """" & GetFCol1(drConfigReportPR("Column27fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol208E").Text = """" & GetFCol1(drConfigReportPR("Column28fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol209E").Text = """" & GetFCol1(drConfigReportPR("Column29fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol210E").Text = """" & GetFCol1(drConfigReportPR("Column210fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol211E").Text = """" & GetFCol1(drConfigReportPR("Column211fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol212E").Text = """" & GetFCol1(drConfigReportPR("Column212fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol213E").Text = """" & GetFCol1(drConfigReportPR("Column213fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol214E").Text = """" & GetFCol1(drConfigReportPR("Column214fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol215E").Text = """" & GetFCol1(drConfigReportPR("Column215fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol216E").Text = """" & GetFCol1(drConfigReportPR("Column216fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol217E").Text = """" & GetFCol1(drConfigReportPR("Column217fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol218E").Text = """" & GetFCol1(drConfigReportPR("Column218fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol219E").Text = """" & GetFCol1(drConfigReportPR("Column219fieldE")) & """"
            rpt.DataDefinition.FormulaFields("FCol220E").Text = """" & GetFCol1(drConfigReportPR("Column220fieldE")) & """"

        Catch ex As Exception
            ' Formulas assigned before the failing line stay set on rpt; the later ones keep their
            ' template text.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing is returned; the caller reads FC1 and FC2 after the call, and both are overwritten
    ''' on every call.
    ''' </summary>
    Private Sub FindFC(ByVal TmpFColumn As String)
        ' Six quote characters in VB source give a string of two double quotes, which is an empty
        ' string literal in a report formula; these are the results left for blank input.
        FC1 = """"""
        FC2 = """"""
        Dim A, B, C As String
        Dim i As Integer
        Dim TmpTotal As String
        i = 0
        TmpTotal = TmpFColumn
        B = ""
        C = ""
        '--สูตร -----------
        If Trim(TmpFColumn & "") = "" Then
            Exit Sub
        End If

        ' The length test counts the untrimmed input, so surrounding spaces count toward the
        ' 250-character limit.
        If TmpFColumn.Length > 250 Then
            ' Lists longer than 250 characters are split after the 34th item. A list with fewer
            ' than 34 commas stops at its last comma, and its last item goes to FC2.
            Do While i < 34 AndAlso InStr(TmpTotal, ",") > 0
                i = i + 1
                ' On the 34th item the comma is cut off rather than kept, so that comma appears in
                ' neither part. With 40 seven-character items (319 characters), B ends as 34 items
                ' and 33 commas (271 characters), and TmpTotal keeps the last 6 items (47
                ' characters).
                If i = 34 Then
                    A = Mid(TmpTotal, 1, InStr(TmpTotal, ",") - 1)
                    TmpTotal = Mid(TmpTotal, InStr(TmpTotal, ",") + 1, Len(TmpTotal))
                Else
                    ' Items before the 34th keep their trailing comma, so when the loop runs out
                    ' of commas early, B ends with a comma.
                    A = Mid(TmpTotal, 1, InStr(TmpTotal, ","))
                    TmpTotal = Mid(TmpTotal, InStr(TmpTotal, ",") + 1, Len(TmpTotal))
                End If
                B = B & A
            Loop
            ' Whatever follows the last consumed comma becomes the second part, even if that text
            ' is itself longer than 250 characters; nothing splits it further.
            C = TmpTotal
            FC1 = """" & B & """"
            FC2 = """" & C & """"
        Else
            ' A list of 250 characters or fewer goes wholly into FC1, unchanged apart from the
            ' wrapping quotes.
            FC1 = """" & TmpFColumn & """"
            FC2 = """"""
        End If
    End Sub

End Class
