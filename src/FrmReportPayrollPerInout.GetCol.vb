' Reads one saved column layout for the payroll report selected in MccConfigReport and writes its
' column captions into the Crystal report's formula slots. GetCol fills the form-level dataset
' from PRT_ConfigPayrollReport and keeps the first matching row in drConfigReportPR. It then calls
' GetConfigReport and passes each of forty field/fieldE pairs through GetFCol, turning each result
' into a quoted caption formula for slots 21 to 60. Finally it blanks slots 130 to 169. Option
' Compare Text makes the string comparisons in this file ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class FrmReportPayrollPerInout
    Inherits Form

    ''' <summary>
    ''' Built on adoConn and used only through GetDataset, which loads the "ConfigReportPR" table
    ''' that GetCol reads.
    ''' </summary>
    Dim daConfigReportPR As New Mydata(adoConn)
    Dim dsConfigReportPR As New DataSet
    ''' <summary>
    ''' Set in GetCol before GetConfigReport runs, so that call and the caption steps after it both
    ''' work from the row just loaded.
    ''' </summary>
    Dim drConfigReportPR As DataRow
    Friend WithEvents MccConfigReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    Private Sub GetCol()
        ' Clearing first means the row-count check and Rows(0) see only what this call's query
        ' returned, not a row left from an earlier report.
        dsConfigReportPR.Clear()

        ' Appending "" turns a Nothing combo value into an empty string, and Val of that gives 0,
        ' so with no selection the query asks for ReportID = 0. Val also reads only a leading
        ' number, so "12abc" becomes 12 and nothing but a number is joined into the SQL.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & Val(MccConfigReport.Value & "") & "  "
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        ' With no matching row it shows a message and returns before GetConfigReport, leaving
        ' every formula slot as it was.
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If
        ' If several rows share the ReportID, only the first is used.
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        Dim CMarker As String
        GetConfigReport()

        ' Appending "" turns a DBNull column into an empty string before GetFCol sees it. With
        ' field "Basic" and fieldE "Pay", CMarker is "Basic , Pay", and the slot text becomes
        ' FCol101 = "  Basic , Pay " , a string literal with two leading spaces and one trailing
        ' space.
        CMarker = GetFCol(drConfigReportPR("Column11field") & "", drConfigReportPR("Column11fieldE") & "")
        cry1.Formulas(21) = "FCol101 = ""  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column12field") & "", drConfigReportPR("Column12fieldE") & "")
        ' The extra spaces and split concatenations on some lines only change whitespace outside
        ' the quotes, so the quoted caption has the same shape as in the other slots.
        cry1.Formulas(22) = "FCol102 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column13field") & "", drConfigReportPR("Column13fieldE") & "")
        cry1.Formulas(23) = "FCol103 = ""  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column14field") & "", drConfigReportPR("Column14fieldE") & "")
        cry1.Formulas(24) = "FCol104 = ""  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column15field") & "", drConfigReportPR("Column15fieldE") & "")
        cry1.Formulas(25) = "FCol105 = ""  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column16field") & "", drConfigReportPR("Column16fieldE") & "")
        cry1.Formulas(26) = "FCol106 = ""  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column17field") & "", drConfigReportPR("Column17fieldE") & "")
        cry1.Formulas(27) = "FCol107 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column18field") & "", drConfigReportPR("Column18fieldE") & "")
        cry1.Formulas(28) = "FCol108 = ""  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column19field") & "", drConfigReportPR("Column19fieldE") & "")
        cry1.Formulas(29) = "FCol109 =  """ & "  " & CMarker & " "" "
        ' The first group runs Column11 to Column120 into FCol101 to FCol120, in slots 21 to 40,
        ' so each column's last digits match the FCol suffix.
        CMarker = GetFCol(drConfigReportPR("Column110field") & "", drConfigReportPR("Column110fieldE") & "")
        cry1.Formulas(30) = "FCol110 = ""  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column111field") & "", drConfigReportPR("Column111fieldE") & "")
        cry1.Formulas(31) = "FCol111 = ""  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column112field") & "", drConfigReportPR("Column112fieldE") & "")
        cry1.Formulas(32) = "FCol112 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column113field") & "", drConfigReportPR("Column113fieldE") & "")
        cry1.Formulas(33) = "FCol113 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column114field") & "", drConfigReportPR("Column114fieldE") & "")
        cry1.Formulas(34) = "FCol114 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column115field") & "", drConfigReportPR("Column115fieldE") & "")
        cry1.Formulas(35) = "FCol115 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column116field") & "", drConfigReportPR("Column116fieldE") & "")
        cry1.Formulas(36) = "FCol116 =  """ & "  " & CMarker & " """ & " "
        CMarker = GetFCol(drConfigReportPR("Column117field") & "", drConfigReportPR("Column117fieldE") & "")
        cry1.Formulas(37) = "FCol117 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column118field") & "", drConfigReportPR("Column118fieldE") & "")
        cry1.Formulas(38) = "FCol118 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column119field") & "", drConfigReportPR("Column119fieldE") & "")
        cry1.Formulas(39) = "FCol119 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column120field") & "", drConfigReportPR("Column120fieldE") & "")
        cry1.Formulas(40) = "FCol120 =  """ & "  " & CMarker & " "" "
        '## 21col
        CMarker = GetFCol(drConfigReportPR("Column21field") & "", drConfigReportPR("Column21fieldE") & "")
        cry1.Formulas(41) = "FCol201 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column22field") & "", drConfigReportPR("Column22fieldE") & "")
        cry1.Formulas(42) = "FCol202 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column23field") & "", drConfigReportPR("Column23fieldE") & "")
        cry1.Formulas(43) = "FCol203 = ""  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column24field") & "", drConfigReportPR("Column24fieldE") & "")
        cry1.Formulas(44) = "FCol204 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column25field") & "", drConfigReportPR("Column25fieldE") & "")
        cry1.Formulas(45) = "FCol205 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column26field") & "", drConfigReportPR("Column26fieldE") & "")
        cry1.Formulas(46) = "FCol206 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column27field") & "", drConfigReportPR("Column27fieldE") & "")
        cry1.Formulas(47) = "FCol207 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column28field") & "", drConfigReportPR("Column28fieldE") & "")
        cry1.Formulas(48) = "FCol208 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column29field") & "", drConfigReportPR("Column29fieldE") & "")
        cry1.Formulas(49) = "FCol209 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column210field") & "", drConfigReportPR("Column210fieldE") & "")
        cry1.Formulas(50) = "FCol210 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column211field") & "", drConfigReportPR("Column211fieldE") & "")
        cry1.Formulas(51) = "FCol211 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column212field") & "", drConfigReportPR("Column212fieldE") & "")
        cry1.Formulas(52) = "FCol212 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column213field") & "", drConfigReportPR("Column213fieldE") & "")
        cry1.Formulas(53) = "FCol213 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column214field") & "", drConfigReportPR("Column214fieldE") & "")
        cry1.Formulas(54) = "FCol214 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column215field") & "", drConfigReportPR("Column215fieldE") & "")
        cry1.Formulas(55) = "FCol215 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column216field") & "", drConfigReportPR("Column216fieldE") & "")
        cry1.Formulas(56) = "FCol216 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column217field") & "", drConfigReportPR("Column217fieldE") & "")
        cry1.Formulas(57) = "FCol217 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column218field") & "", drConfigReportPR("Column218fieldE") & "")
        cry1.Formulas(58) = "FCol218 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column219field") & "", drConfigReportPR("Column219fieldE") & "")
        cry1.Formulas(59) = "FCol219 =  """ & "  " & CMarker & " "" "
        CMarker = GetFCol(drConfigReportPR("Column220field") & "", drConfigReportPR("Column220fieldE") & "")
        cry1.Formulas(60) = "FCol220 =  """ & "  " & CMarker & " "" "

        ' Forty consecutive slots, 130 to 169, are set to empty text on every successful call.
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
        ' Every apostrophe gets a space put before it, so "O'Neil" becomes "O 'Neil". The value is
        ' otherwise kept as given, including surrounding spaces.
        TmpF = Replace(TmpF, "'", " '") & ""
        TmpFE = Replace(TmpFE, "'", " '") & ""

        TmpF = TmpF
        TmpFE = TmpFE

        ' Trim is used only for the blank test, and the untrimmed values are what gets returned.
        ' "A" and "B" give "A , B". "A" with a blank fieldE gives "A".
        GetFCol = ""
        If Trim(TmpF) <> "" And Trim(TmpFE) <> "" Then
            GetFCol = TmpF & " , " & TmpFE
            Return GetFCol
        ElseIf Trim(TmpF) <> "" Then
            GetFCol = TmpF
            Return GetFCol
        Else
            ' This branch covers a blank TmpF. "  " with "Tax" gives "Tax", and two blank inputs
            ' return TmpFE, which may hold only spaces, so the caption is blank.
            GetFCol = TmpFE
            Return GetFCol
        End If
    End Function
End Class
