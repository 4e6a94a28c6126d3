' Loads one payroll report configuration row for the report chosen in MccConfigReport and turns
' its column settings into formula text on cry1. GetCol clears and refills dsConfigReportPR
' through daConfigReportPR, and stops with a message if no row matches. Otherwise it stores the
' first row in drConfigReportPR and calls GetConfigReport. It then passes each configured column
' pair through GetFCol, writes the result as a named formula into a fixed slot of cry1.Formulas,
' and empties slots 130 to 169.
Imports System.Data.SqlClient
Imports Janus.Windows.CalendarCombo
Imports Janus.Windows.GridEX

Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its Value supplies the ReportID that GetCol filters on.
    ''' </summary>
    Friend WithEvents MccConfigReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Neither field is created here, so both must hold objects before GetCol runs, because GetCol
    ''' calls methods on them at once.
    ''' </summary>
    Dim daConfigReportPR As Mydata
    Dim dsConfigReportPR As DataSet
    ''' <summary>
    ''' Works entirely on form-level state: it reads the combo, refills the data set and overwrites
    ''' formula slots 21 to 60 and 130 to 169, leaving the other slots as they were.
    ''' </summary>
    Private Sub GetCol()
        ' Clearing first keeps rows from an earlier call out of the "ConfigReportPR" table, so
        ' Rows(0) below belongs to the current ReportID.
        dsConfigReportPR.Clear()
        ' The combo's Value is joined into the query text as it stands, so the query returns the
        ' configuration rows whose ReportID equals the selected value.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        ' With no matching row the user is told to set up the report first. The method then
        ' returns before drConfigReportPR or any formula is touched, so cry1 keeps whatever
        ' formulas it already had.
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then

            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If
        ' Only the first row is used if several share the ReportID. It is stored in a form-level
        ' field before GetConfigReport runs, so anything that reads drConfigReportPR during that
        ' call sees this report's row.
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)

        GetConfigReport()

        'เก็บค่าข้อมูลเวลาทำงาน
        Dim FCol As String

        ' Appending "" turns a DBNull column into an empty string before it reaches GetFCol. Each
        ' call pairs a ColumnNfield value with its matching ColumnNfieldE value.
        FCol = GetFCol(drConfigReportPR.Item("Column11field") & "", drConfigReportPR.Item("Column11fieldE") & "")
        ' The value is wrapped in quotes with two spaces before it and one after, so a GetFCol
        ' result of OT gives the slot the text FCol101 = "  OT ". In this block, Column1k goes to
        ' slot 20 + k under the name FCol1 followed by k as two digits.
        cry1.Formulas(21) = "FCol101 = ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column12field") & "", drConfigReportPR.Item("Column12fieldE") & "")
        cry1.Formulas(22) = "FCol102 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column13field") & "", drConfigReportPR.Item("Column13fieldE") & "")
        cry1.Formulas(23) = "FCol103 = ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column14field") & "", drConfigReportPR.Item("Column14fieldE") & "")
        cry1.Formulas(24) = "FCol104 = ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column15field") & "", drConfigReportPR.Item("Column15fieldE") & "")
        cry1.Formulas(25) = "FCol105 = ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column16field") & "", drConfigReportPR.Item("Column16fieldE") & "")
        cry1.Formulas(26) = "FCol106 = ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column17field") & "", drConfigReportPR.Item("Column17fieldE") & "")
        cry1.Formulas(27) = "FCol107 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column18field") & "", drConfigReportPR.Item("Column18fieldE") & "")
        cry1.Formulas(28) = "FCol108 = ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column19field") & "", drConfigReportPR.Item("Column19fieldE") & "")
        cry1.Formulas(29) = "FCol109 =  ""  " & FCol & " "" "
        ' From here the column suffix has two digits, yet the same rule holds: Column110 maps to
        ' FCol110 in slot 30, just as Column11 maps to FCol101 in slot 21.
        FCol = GetFCol(drConfigReportPR.Item("Column110field") & "", drConfigReportPR.Item("Column110fieldE") & "")
        cry1.Formulas(30) = "FCol110 = ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column111field") & "", drConfigReportPR.Item("Column111fieldE") & "")
        cry1.Formulas(31) = "FCol111 = ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column112field") & "", drConfigReportPR.Item("Column112fieldE") & "")
        cry1.Formulas(32) = "FCol112 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column113field") & "", drConfigReportPR.Item("Column113fieldE") & "")
        cry1.Formulas(33) = "FCol113 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column114field") & "", drConfigReportPR.Item("Column114fieldE") & "")
        cry1.Formulas(34) = "FCol114 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column115field") & "", drConfigReportPR.Item("Column115fieldE") & "")
        cry1.Formulas(35) = "FCol115 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column116field") & "", drConfigReportPR.Item("Column116fieldE") & "")
        cry1.Formulas(36) = "FCol116 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column117field") & "", drConfigReportPR.Item("Column117fieldE") & "")
        cry1.Formulas(37) = "FCol117 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column118field") & "", drConfigReportPR.Item("Column118fieldE") & "")
        cry1.Formulas(38) = "FCol118 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column119field") & "", drConfigReportPR.Item("Column119fieldE") & "")
        cry1.Formulas(39) = "FCol119 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column120field") & "", drConfigReportPR.Item("Column120fieldE") & "")
        cry1.Formulas(40) = "FCol120 =  ""  " & FCol & " "" "

        'รายรับ
        FCol = GetFCol(drConfigReportPR.Item("Column21field") & "", drConfigReportPR.Item("Column21fieldE") & "")
        ' This block follows slot = 40 + k for Column2k, so Column21 lands in slot 41 as FCol201
        ' and Column220 lands in slot 60 as FCol220. Extra spaces after the equals sign on some
        ' lines sit outside the quotes and leave the quoted value unchanged.
        cry1.Formulas(41) = "FCol201 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column22field") & "", drConfigReportPR.Item("Column22fieldE") & "")
        cry1.Formulas(42) = "FCol202 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column23field") & "", drConfigReportPR.Item("Column23fieldE") & "")
        cry1.Formulas(43) = "FCol203 = ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column24field") & "", drConfigReportPR.Item("Column24fieldE") & "")
        cry1.Formulas(44) = "FCol204 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column25field") & "", drConfigReportPR.Item("Column25fieldE") & "")
        cry1.Formulas(45) = "FCol205 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column26field") & "", drConfigReportPR.Item("Column26fieldE") & "")
        cry1.Formulas(46) = "FCol206 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column27field") & "", drConfigReportPR.Item("Column27fieldE") & "")
        cry1.Formulas(47) = "FCol207 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column28field") & "", drConfigReportPR.Item("Column28fieldE") & "")
        cry1.Formulas(48) = "FCol208 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column29field") & "", drConfigReportPR.Item("Column29fieldE") & "")
        cry1.Formulas(49) = "FCol209 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column210field") & "", drConfigReportPR.Item("Column210fieldE") & "")
        cry1.Formulas(50) = "FCol210 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column211field") & "", drConfigReportPR.Item("Column211fieldE") & "")
        cry1.Formulas(51) = "FCol211 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column212field") & "", drConfigReportPR.Item("Column212fieldE") & "")
        cry1.Formulas(52) = "FCol212 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column213field") & "", drConfigReportPR.Item("Column213fieldE") & "")
        cry1.Formulas(53) = "FCol213 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column214field") & "", drConfigReportPR.Item("Column214fieldE") & "")
        cry1.Formulas(54) = "FCol214 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column215field") & "", drConfigReportPR.Item("Column215fieldE") & "")
        cry1.Formulas(55) = "FCol215 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column216field") & "", drConfigReportPR.Item("Column216fieldE") & "")
        cry1.Formulas(56) = "FCol216 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column217field") & "", drConfigReportPR.Item("Column217fieldE") & "")
        cry1.Formulas(57) = "FCol217 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column218field") & "", drConfigReportPR.Item("Column218fieldE") & "")
        cry1.Formulas(58) = "FCol218 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column219field") & "", drConfigReportPR.Item("Column219fieldE") & "")
        cry1.Formulas(59) = "FCol219 =  ""  " & FCol & " "" "
        FCol = GetFCol(drConfigReportPR.Item("Column220field") & "", drConfigReportPR.Item("Column220fieldE") & "")
        cry1.Formulas(60) = "FCol220 =  ""  " & FCol & " "" "

        ' Slots 130 to 149 are set to empty strings on every call that finds a configuration row,
        ' so no text left from an earlier report carries into this one.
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

        ' The emptying continues through slot 169, clearing 40 slots in all. This method never
        ' sets slots below 21 or slots 61 to 129.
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



End Class
