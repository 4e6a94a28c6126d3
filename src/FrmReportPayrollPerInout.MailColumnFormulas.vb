' Builds a payroll slip report for mail output from the layout row saved for the report chosen in
' MccConfigReport. The row is read through daConfigReportPR into dsConfigReportPR and stored in
' the shared drConfigReportPR. GetConfigReport then copies its paper type and line count into
' PaperSize and NColumn. Those two fields pick the .rpt template under the ReportPayroll folder
' and set CkFormSlip to N1, N2, N3 or SP. Each caption column of the row, passed through GetFCol1,
' becomes the text of a matching formula field. GetConfigReport must run after drConfigReportPR is
' set and before the template is chosen, or PaperSize and NColumn still hold the values of the
' last report loaded.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Convert
Imports System.Math
Imports System.text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Xml.Serialization
Imports Janus.Windows.GridEX.EditControls

Partial Public Class FrmReportPayrollPerInout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the paper type from the layout row as text; the Select Case in GetCol1_0_Mail compares
    ''' it numerically with 0 to 3, so it has to hold numeric text.
    ''' </summary>
    Dim PaperSize As String
    ''' <summary>
    ''' Zero selects the plain template of a paper type; any other value selects its F variant,
    ''' except for paper type 3, which has only one template.
    ''' </summary>
    Dim NColumn As Integer

    ''' <summary>
    ''' Loads the layout row for the report chosen in MccConfigReport, picks the slip template from
    ''' PaperSize and NColumn, and writes the 80 caption formulas into rpt. An exception from
    ''' template choice onward is thrown on to the caller, so a failed setup is not left
    ''' unnoticed.
    ''' </summary>
    Private Sub GetCol1_0_Mail()
        ' Clears the whole dataset so rows from an earlier report ID cannot stay behind and be
        ' read as Rows(0).
        dsConfigReportPR.Clear()
        ' The ID goes into the query unquoted, so the query compares ReportID with a number only
        ' when MccConfigReport.Value holds a numeric ID.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "   "
        ' On the first call the ConfigReportPR table does not exist yet, so Tables returns Nothing
        ' and the Clear call fails; the empty Catch lets the fill go ahead in that case.
        Try
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception
        End Try
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")

        ' With no layout saved for this ID the method shows a message and returns without loading
        ' rpt, so the caller gets no exception and rpt keeps whatever it held before.
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If
        Dim obj As Object
        Dim ReportSlip As String
        ' Only the first matching row is used if more than one row has this ReportID.
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        GetConfigReport()

        Try
            ' The text in PaperSize is converted to a number for each Case, so "2" selects Case 2.
            ' A number outside 0 to 3 matches no case, which leaves ReportSlip as Nothing and
            ' CkFormSlip unchanged.
            Select Case PaperSize
                Case 0
                    CkFormSlip = "N1"
                    ' For example, nLine 0 with PeperType 0 gives Slip1.rpt, while nLine 2 with
                    ' PeperType 0 gives Slip1F.rpt.
                    If NColumn = 0 Then
                        ReportSlip = Application.StartupPath & "\ReportPayroll\Slip1.rpt"
                    Else
                        ReportSlip = Application.StartupPath & "\ReportPayroll\Slip1F.rpt "
                    End If

                Case 1
                    CkFormSlip = "N2"
                    If NColumn = 0 Then
                        ReportSlip = Application.StartupPath & "\ReportPayroll\Slip2.rpt "
                    Else
                        ReportSlip = Application.StartupPath & "\ReportPayroll\Slip2F.rpt "
                    End If


                Case 2
                    CkFormSlip = "N3"
                    If NColumn = 0 Then
                        ReportSlip = Application.StartupPath & "\ReportPayroll\Slip3.rpt "
                    Else
                        ReportSlip = Application.StartupPath & "\ReportPayroll\Slip3F.rpt "
                    End If
                Case 3

                    CkFormSlip = "SP"
                    ' Both branches name SlipSpec.rpt, so the value of NColumn makes no difference
                    ' for paper type 3.
                    If NColumn = 0 Then
                        ReportSlip = Application.StartupPath & "\ReportPayroll\SlipSpec.rpt "
                    Else
                        ReportSlip = Application.StartupPath & "\ReportPayroll\SlipSpec.rpt "
                    End If
            End Select
            obj = ReportSlip

            ' Every formula name set below has to be defined in whichever template is loaded here,
            ' because all 80 names are written for every paper type.
            rpt.Load(obj)

            ' Each caption becomes a Crystal string literal by wrapping it in double quotes. The
            ' formula number is padded to two digits but the column name is not, so FCol105 reads
            ' Column15field and FCol110 reads Column110field. A caption of Basic Pay gives the
            ' formula text "Basic Pay". A blank or DBNull caption reaches GetFCol1 as an empty
            ' string, gets Nothing back, and ends up as "", an empty literal.
            rpt.DataDefinition.FormulaFields("FCol101").Text = """" & GetFCol1(drConfigReportPR("Column11field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol102").Text = """" & GetFCol1(drConfigReportPR("Column12field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol103").Text = """" & GetFCol1(drConfigReportPR("Column13field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol104").Text = """" & GetFCol1(drConfigReportPR("Column14field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol105").Text = """" & GetFCol1(drConfigReportPR("Column15field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol106").Text = """" & GetFCol1(drConfigReportPR("Column16field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol107").Text = """" & GetFCol1(drConfigReportPR("Column17field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol108").Text = """" & GetFCol1(drConfigReportPR("Column18field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol109").Text = """" & GetFCol1(drConfigReportPR("Column19field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol110").Text = """" & GetFCol1(drConfigReportPR("Column110field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol111").Text = """" & GetFCol1(drConfigReportPR("Column111field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol112").Text = """" & GetFCol1(drConfigReportPR("Column112field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol113").Text = """" & GetFCol1(drConfigReportPR("Column113field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol114").Text = """" & GetFCol1(drConfigReportPR("Column114field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol115").Text = """" & GetFCol1(drConfigReportPR("Column115field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol116").Text = """" & GetFCol1(drConfigReportPR("Column116field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol117").Text = """" & GetFCol1(drConfigReportPR("Column117field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol118").Text = """" & GetFCol1(drConfigReportPR("Column118field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol119").Text = """" & GetFCol1(drConfigReportPR("Column119field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol120").Text = """" & GetFCol1(drConfigReportPR("Column120field") & "") & """"


            ' The second caption column follows the same mapping with prefix 2, so FCol201 reads
            ' Column21field and FCol220 reads Column220field.
            rpt.DataDefinition.FormulaFields("FCol201").Text = """" & GetFCol1(drConfigReportPR("Column21field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol202").Text = """" & GetFCol1(drConfigReportPR("Column22field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol203").Text = """" & GetFCol1(drConfigReportPR("Column23field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol204").Text = """" & GetFCol1(drConfigReportPR("Column24field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol205").Text = """" & GetFCol1(drConfigReportPR("Column25field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol206").Text = """" & GetFCol1(drConfigReportPR("Column26field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol207").Text = """" & GetFCol1(drConfigReportPR("Column27field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol208").Text = """" & GetFCol1(drConfigReportPR("Column28field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol209").Text = """" & GetFCol1(drConfigReportPR("Column29field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol210").Text = """" & GetFCol1(drConfigReportPR("Column210field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol211").Text = """" & GetFCol1(drConfigReportPR("Column211field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol212").Text = """" & GetFCol1(drConfigReportPR("Column212field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol213").Text = """" & GetFCol1(drConfigReportPR("Column213field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol214").Text = """" & GetFCol1(drConfigReportPR("Column214field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol215").Text = """" & GetFCol1(drConfigReportPR("Column215field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol216").Text = """" & GetFCol1(drConfigReportPR("Column216field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol217").Text = """" & GetFCol1(drConfigReportPR("Column217field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol218").Text = """" & GetFCol1(drConfigReportPR("Column218field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol219").Text = """" & GetFCol1(drConfigReportPR("Column219field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol220").Text = """" & GetFCol1(drConfigReportPR("Column220field") & "") & """"


            ' The E formula fields take their text from the columns ending in fieldE, with the
            ' same numbering as the first block, so FCol110E reads Column110fieldE.
            rpt.DataDefinition.FormulaFields("FCol101E").Text = """" & GetFCol1(drConfigReportPR("Column11fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol102E").Text = """" & GetFCol1(drConfigReportPR("Column12fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol103E").Text = """" & GetFCol1(drConfigReportPR("Column13fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol104E").Text = """" & GetFCol1(drConfigReportPR("Column14fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol105E").Text = """" & GetFCol1(drConfigReportPR("Column15fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol106E").Text = """" & GetFCol1(drConfigReportPR("Column16fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol107E").Text = """" & GetFCol1(drConfigReportPR("Column17fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol108E").Text = """" & GetFCol1(drConfigReportPR("Column18fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol109E").Text = """" & GetFCol1(drConfigReportPR("Column19fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol110E").Text = """" & GetFCol1(drConfigReportPR("Column110fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol111E").Text = """" & GetFCol1(drConfigReportPR("Column111fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol112E").Text = """" & GetFCol1(drConfigReportPR("Column112fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol113E").Text = """" & GetFCol1(drConfigReportPR("Column113fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol114E").Text = """" & GetFCol1(drConfigReportPR("Column114fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol115E").Text = """" & GetFCol1(drConfigReportPR("Column115fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol116E").Text = """" & GetFCol1(drConfigReportPR("Column116fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol117E").Text = """" & GetFCol1(drConfigReportPR("Column117fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol118E").Text = """" & GetFCol1(drConfigReportPR("Column118fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol119E").Text = """" & GetFCol1(drConfigReportPR("Column119fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol120E").Text = """" & GetFCol1(drConfigReportPR("Column120fieldE") & "") & """"

            ' Second-column E captions are mapped the same way, with FCol201E reading
            ' Column21fieldE.
            rpt.DataDefinition.FormulaFields("FCol201E").Text = """" & GetFCol1(drConfigReportPR("Column21fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol202E").Text = """" & GetFCol1(drConfigReportPR("Column22fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol203E").Text = """" & GetFCol1(drConfigReportPR("Column23fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol204E").Text = """" & GetFCol1(drConfigReportPR("Column24fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol205E").Text = """" & GetFCol1(drConfigReportPR("Column25fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol206E").Text = """" & GetFCol1(drConfigReportPR("Column26fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol207E").Text = """" & GetFCol1(drConfigReportPR("Column27fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol208E").Text = """" & GetFCol1(drConfigReportPR("Column28fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol209E").Text = """" & GetFCol1(drConfigReportPR("Column29fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol210E").Text = """" & GetFCol1(drConfigReportPR("Column210fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol211E").Text = """" & GetFCol1(drConfigReportPR("Column211fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol212E").Text = """" & GetFCol1(drConfigReportPR("Column212fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol213E").Text = """" & GetFCol1(drConfigReportPR("Column213fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol214E").Text = """" & GetFCol1(drConfigReportPR("Column214fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol215E").Text = """" & GetFCol1(drConfigReportPR("Column215fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol216E").Text = """" & GetFCol1(drConfigReportPR("Column216fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol217E").Text = """" & GetFCol1(drConfigReportPR("Column217fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol218E").Text = """" & GetFCol1(drConfigReportPR("Column218fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol219E").Text = """" & GetFCol1(drConfigReportPR("Column219fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol220E").Text = """" & GetFCol1(drConfigReportPR("Column220fieldE") & "") & """"


        Catch ex As Exception
            ' A bare Throw passes the same exception on with its original stack trace, rather than
            ' starting a new trace at this line.
            Throw
        End Try

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll, FrmReportPayrollDiff.
    Public Sub GetConfigReport()

        ' Appending an empty string turns a DBNull PeperType into "", which then matches none of
        ' the paper cases in GetCol1_0_Mail.
        PaperSize = drConfigReportPR("PeperType") & ""
        ' The text is converted implicitly to Integer, so nLine must hold a number. A DBNull value
        ' becomes "", and that conversion fails with an exception.
        NColumn = drConfigReportPR("nLine") & ""
        ReportNameT = drConfigReportPR("ReportNameT") & ""
        ReportNameE = drConfigReportPR("ReportNameE") & ""
        ReportType = drConfigReportPR("ReportType") & ""
    End Sub
    ''' <summary>
    ''' Returns the caption with a space placed before each apostrophe, so Emp's OT becomes Emp 's
    ''' OT. Text that is empty or only whitespace returns Nothing, the function's default value,
    ''' which the callers' string concatenation turns into an empty string.
    ''' </summary>
    Public Function GetFCol1(ByVal TmpF As String) As String
        TmpF = Replace(TmpF, "'", " '") & ""
        TmpF = TmpF
        ' The test trims the text but the value returned does not, so a caption such as " Pay "
        ' keeps its spaces, while one made only of spaces counts as blank.
        If Trim(TmpF) <> "" Then
            GetFCol1 = TmpF
            Return GetFCol1
        End If
    End Function

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayrollPF.
    Dim ReportNameE As String
End Class
