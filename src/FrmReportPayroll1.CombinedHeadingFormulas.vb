' Fills the heading formulas of the Crystal report control cry1 from a saved column setup. GetCol
' loads the PRT_ConfigPayrollReport row for the report picked in MccConfigReport and calls
' GetConfigReport. It then passes each of forty column slots, in two groups of twenty, through
' GetFCol to join its two captions. Each result is written as a quoted formula assignment into
' cry1.Formulas 21–60, and slots 130–169 are then blanked. The row must load first; with no row
' the routine stops after a message and every formula slot keeps its earlier value.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions
Imports AxCrystal
Imports System.DateTime
Imports System.Math
Imports Microsoft.Office.Interop
Imports System.IO.StringWriter
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO.File

Partial Public Class FrmReportPayroll1
    Inherits System.Windows.Forms.Form

#Region "ประกาศตัวแปล"
#End Region

    ''' <summary>
    ''' Every heading comes from the first matching config row, so MccConfigReport must hold a
    ''' report ID before this runs.
    ''' </summary>
    Private Sub GetCol()
        dsConfigReportPR.Clear()
        ' Appending "" turns a Nothing value into an empty string, and Val then gives 0 for empty
        ' or non-numeric text, so the query becomes "ReportID = 0" rather than failing.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & Val(MccConfigReport.Value & "") & "  "
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        ' With zero rows the user gets a message and the sub returns before GetConfigReport or any
        ' formula assignment, so cry1 keeps whatever formulas it had from before.
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If
        ' Only the first row is used; if several rows share the ReportID, the rest are ignored.
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        ' GetConfigReport is called only after drConfigReportPR has been set to the loaded row.
        Call GetConfigReport()
        Dim fld As String
        ' Appending "" turns a DBNull column into an empty string so GetFCol always receives a
        ' String. Group one maps ColumnN1field/ColumnN1fieldE with suffix n (1–20) to formula
        ' index 20+n and name FCol1 followed by two digits, e.g. Column11 gives index 21 and
        ' FCol101. If Column11field is "Salary" and Column11fieldE is blank, the text is FCol101 =
        ' "  Salary " with two leading spaces and one trailing.
        fld = GetFCol(drConfigReportPR("Column11field") & "", drConfigReportPR("Column11fieldE") & "")
        cry1.Formulas(21) = "FCol101 = """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column12field") & "", drConfigReportPR("Column12fieldE") & "")
        ' The extra " """ piece only adds a second space after the equals sign; the quoted heading
        ' is built the same way as in the other lines.
        cry1.Formulas(22) = "FCol102 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column13field") & "", drConfigReportPR("Column13fieldE") & "")
        cry1.Formulas(23) = "FCol103 = """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column14field") & "", drConfigReportPR("Column14fieldE") & "")
        cry1.Formulas(24) = "FCol104 = """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column15field") & "", drConfigReportPR("Column15fieldE") & "")
        cry1.Formulas(25) = "FCol105 = """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column16field") & "", drConfigReportPR("Column16fieldE") & "")
        cry1.Formulas(26) = "FCol106 = """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column17field") & "", drConfigReportPR("Column17fieldE") & "")
        cry1.Formulas(27) = "FCol107 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column18field") & "", drConfigReportPR("Column18fieldE") & "")
        cry1.Formulas(28) = "FCol108 = """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column19field") & "", drConfigReportPR("Column19fieldE") & "")
        cry1.Formulas(29) = "FCol109 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column110field") & "", drConfigReportPR("Column110fieldE") & "")
        cry1.Formulas(30) = "FCol110 = """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column111field") & "", drConfigReportPR("Column111fieldE") & "")
        cry1.Formulas(31) = "FCol111 = """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column112field") & "", drConfigReportPR("Column112fieldE") & "")
        cry1.Formulas(32) = "FCol112 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column113field") & "", drConfigReportPR("Column113fieldE") & "")
        cry1.Formulas(33) = "FCol113 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column114field") & "", drConfigReportPR("Column114fieldE") & "")
        cry1.Formulas(34) = "FCol114 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column115field") & "", drConfigReportPR("Column115fieldE") & "")
        cry1.Formulas(35) = "FCol115 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column116field") & "", drConfigReportPR("Column116fieldE") & "")
        cry1.Formulas(36) = "FCol116 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column117field") & "", drConfigReportPR("Column117fieldE") & "")
        cry1.Formulas(37) = "FCol117 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column118field") & "", drConfigReportPR("Column118fieldE") & "")
        cry1.Formulas(38) = "FCol118 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column119field") & "", drConfigReportPR("Column119fieldE") & "")
        cry1.Formulas(39) = "FCol119 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column120field") & "", drConfigReportPR("Column120fieldE") & "")
        cry1.Formulas(40) = "FCol120 = " & " """ & "  " & fld & " " & """ "

        ' Group two follows the same pattern: Column2 with suffix n goes to index 40+n under the
        ' name FCol2 plus two digits, so Column21 gives index 41 and FCol201, through Column220 at
        ' index 60 and FCol220.
        fld = GetFCol(drConfigReportPR("Column21field") & "", drConfigReportPR("Column21fieldE") & "")
        cry1.Formulas(41) = "FCol201 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column22field") & "", drConfigReportPR("Column22fieldE") & "")
        cry1.Formulas(42) = "FCol202 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column23field") & "", drConfigReportPR("Column23fieldE") & "")
        cry1.Formulas(43) = "FCol203 = """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column24field") & "", drConfigReportPR("Column24fieldE") & "")
        cry1.Formulas(44) = "FCol204 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column25field") & "", drConfigReportPR("Column25fieldE") & "")
        cry1.Formulas(45) = "FCol205 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column26field") & "", drConfigReportPR("Column26fieldE") & "")
        cry1.Formulas(46) = "FCol206 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column27field") & "", drConfigReportPR("Column27fieldE") & "")
        cry1.Formulas(47) = "FCol207 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column28field") & "", drConfigReportPR("Column28fieldE") & "")
        cry1.Formulas(48) = "FCol208 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column29field") & "", drConfigReportPR("Column29fieldE") & "")
        cry1.Formulas(49) = "FCol209 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column210field") & "", drConfigReportPR("Column210fieldE") & "")
        cry1.Formulas(50) = "FCol210 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column211field") & "", drConfigReportPR("Column211fieldE") & "")
        cry1.Formulas(51) = "FCol211 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column212field") & "", drConfigReportPR("Column212fieldE") & "")
        cry1.Formulas(52) = "FCol212 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column213field") & "", drConfigReportPR("Column213fieldE") & "")
        cry1.Formulas(53) = "FCol213 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column214field") & "", drConfigReportPR("Column214fieldE") & "")
        cry1.Formulas(54) = "FCol214 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column215field") & "", drConfigReportPR("Column215fieldE") & "")
        cry1.Formulas(55) = "FCol215 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column216field") & "", drConfigReportPR("Column216fieldE") & "")
        cry1.Formulas(56) = "FCol216 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column217field") & "", drConfigReportPR("Column217fieldE") & "")
        cry1.Formulas(57) = "FCol217 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column218field") & "", drConfigReportPR("Column218fieldE") & "")
        cry1.Formulas(58) = "FCol218 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column219field") & "", drConfigReportPR("Column219fieldE") & "")
        cry1.Formulas(59) = "FCol219 = " & " """ & "  " & fld & " " & """ "
        fld = GetFCol(drConfigReportPR("Column220field") & "", drConfigReportPR("Column220fieldE") & "")
        cry1.Formulas(60) = "FCol220 = " & " """ & "  " & fld & " " & """ "
        ' Indexes 130 through 169, forty slots, are set to empty strings on every successful call,
        ' so any text an earlier call put there is replaced.
        cry1.Formulas(130) = ""
        cry1.Formulas(131) = ""
        cry1.Formulas(132) = ""
        cry1.Formulas(133) = ""
        cry1.Formulas(134) = ""
        cry1.Formulas(135) = ""
        cry1.Formulas(136) = ""
        cry1.Formulas(137) = ""
        cry1.Formulas(138) = ""
        cry1.Formulas(139) = ""
        cry1.Formulas(140) = ""
        cry1.Formulas(141) = ""
        cry1.Formulas(142) = ""
        cry1.Formulas(143) = ""
        cry1.Formulas(144) = ""
        cry1.Formulas(145) = ""
        cry1.Formulas(146) = ""
        cry1.Formulas(147) = ""
        cry1.Formulas(148) = ""
        cry1.Formulas(149) = ""
        cry1.Formulas(150) = ""
        cry1.Formulas(151) = ""
        cry1.Formulas(152) = ""
        cry1.Formulas(153) = ""
        cry1.Formulas(154) = ""
        cry1.Formulas(155) = ""
        cry1.Formulas(156) = ""
        cry1.Formulas(157) = ""
        cry1.Formulas(158) = ""
        cry1.Formulas(159) = ""
        cry1.Formulas(160) = ""
        cry1.Formulas(161) = ""
        cry1.Formulas(162) = ""
        cry1.Formulas(163) = ""
        cry1.Formulas(164) = ""
        cry1.Formulas(165) = ""
        cry1.Formulas(166) = ""
        cry1.Formulas(167) = ""
        cry1.Formulas(168) = ""
        cry1.Formulas(169) = ""
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Public Function GetFCol(ByVal TmpF As String, ByVal TmpFE As String) As String
        ' Every apostrophe gets a space inserted before it, so "O'Neil" becomes "O 'Neil"; the
        ' returned text keeps that change. Double quotes are passed through as they are.
        TmpF = Strings.Replace(TmpF, "'", " '") & ""
        TmpFE = Strings.Replace(TmpFE, "'", " '") & ""

        TmpF = TmpF
        TmpFE = TmpFE

        GetFCol = ""
        ' Trim is applied only in the tests, so returned text keeps its original spacing. Both
        ' captions non-blank, e.g. "Salary" and "Pay", give "Salary , Pay"; only the first
        ' non-blank gives it alone; otherwise the second is returned.
        If Trim(TmpF) <> "" And Trim(TmpFE) <> "" Then
            GetFCol = TmpF & " , " & TmpFE
            Return GetFCol
        ElseIf Trim(TmpF) <> "" Then
            GetFCol = TmpF
            Return GetFCol
        Else
            ' This branch also runs when both captions are blank, so the result can be empty or
            ' only whitespace, and the caller then writes a heading that holds nothing but spaces.
            GetFCol = TmpFE
            Return GetFCol
        End If
    End Function
End Class
