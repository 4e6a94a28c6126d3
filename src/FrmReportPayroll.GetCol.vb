' Loads the payroll report configuration selected in MccConfigReport and turns its column settings
' into formula text on cry1. GetCol reads one PRT_ConfigPayrollReport row into the shared
' drConfigReportPR and calls GetConfigReport. It then passes each of forty field/fieldE pairs
' through GetFCol and writes each result as a quoted FColNNN assignment into cry1.Formulas slots
' 21 to 60. It finishes by setting slots 130 to 169 to empty text. If no configuration row exists,
' it warns the user and stops before touching any formula.
Imports Janus.Windows.CalendarCombo

Imports Janus.Windows.GridEX.EditControls

Imports Janus.Windows.GridEX

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region "Config Col"

    ''' <summary>
    ''' Works only through form-level state and returns nothing: it refills dsConfigReportPR,
    ''' replaces drConfigReportPR and overwrites formula slots on cry1.
    ''' </summary>
    Private Sub GetCol()
        ' Emptying the dataset first means the row count checked below can't include rows left
        ' from an earlier configuration.
        dsConfigReportPR.Clear()
        ' Val turns the combo's value into a number, so the ID goes into the query as a numeric
        ' literal. A missing value becomes an empty string via & "", and Val then gives 0, so the
        ' query asks for ReportID = 0.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & Val(MccConfigReport.Value & "") & "  "
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        ' With no matching row, the method exits here and leaves drConfigReportPR and every cry1
        ' formula as an earlier call set them.
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If

        ' Only the first row is used if several rows share the ReportID. It is stored before
        ' GetConfigReport runs, so that call sees the current configuration row.
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        GetConfigReport()
        ' Appending an empty string turns a DBNull column into "", so GetFCol always receives
        ' strings: this column's field value and its fieldE value.
        Dim fcol As String = GetFCol(drConfigReportPR("Column11field") & "", drConfigReportPR("Column11fieldE") & "")
        ' The result is wrapped as a formula assignment with the text inside double quotes. If
        ' GetFCol returned Pay, slot 21 becomes FCol101 = "  Pay ", with two spaces before the
        ' text and one after. Group-one columns map Column1N to FCol1NN in slot 20 + N, so
        ' Column120 lands in slot 40 as FCol120.
        cry1.Formulas(21) = "FCol101 = ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column12field") & "", drConfigReportPR("Column12fieldE") & "")
        cry1.Formulas(22) = "FCol102 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column13field") & "", drConfigReportPR("Column13fieldE") & "")
        cry1.Formulas(23) = "FCol103 = ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column14field") & "", drConfigReportPR("Column14fieldE") & "")
        cry1.Formulas(24) = "FCol104 = ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column15field") & "", drConfigReportPR("Column15fieldE") & "")
        cry1.Formulas(25) = "FCol105 = ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column16field") & "", drConfigReportPR("Column16fieldE") & "")
        cry1.Formulas(26) = "FCol106 = ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column17field") & "", drConfigReportPR("Column17fieldE") & "")
        cry1.Formulas(27) = "FCol107 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column18field") & "", drConfigReportPR("Column18fieldE") & "")
        cry1.Formulas(28) = "FCol108 = ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column19field") & "", drConfigReportPR("Column19fieldE") & "")
        cry1.Formulas(29) = "FCol109 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column110field") & "", drConfigReportPR("Column110fieldE") & "")
        cry1.Formulas(30) = "FCol110 = ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column111field") & "", drConfigReportPR("Column111fieldE") & "")
        cry1.Formulas(31) = "FCol111 = ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column112field") & "", drConfigReportPR("Column112fieldE") & "")
        cry1.Formulas(32) = "FCol112 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column113field") & "", drConfigReportPR("Column113fieldE") & "")
        cry1.Formulas(33) = "FCol113 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column114field") & "", drConfigReportPR("Column114fieldE") & "")
        cry1.Formulas(34) = "FCol114 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column115field") & "", drConfigReportPR("Column115fieldE") & "")
        cry1.Formulas(35) = "FCol115 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column116field") & "", drConfigReportPR("Column116fieldE") & "")
        cry1.Formulas(36) = "FCol116 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column117field") & "", drConfigReportPR("Column117fieldE") & "")
        cry1.Formulas(37) = "FCol117 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column118field") & "", drConfigReportPR("Column118fieldE") & "")
        cry1.Formulas(38) = "FCol118 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column119field") & "", drConfigReportPR("Column119fieldE") & "")
        cry1.Formulas(39) = "FCol119 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column120field") & "", drConfigReportPR("Column120fieldE") & "")
        cry1.Formulas(40) = "FCol120 =  ""  " & fcol & " "" "

        ' Group two follows the same pattern: Column2N becomes FCol2NN in slot 40 + N. For
        ' example, Column25 goes to slot 45 as FCol205, and Column220 goes to slot 60 as FCol220.
        fcol = GetFCol(drConfigReportPR("Column21field") & "", drConfigReportPR("Column21fieldE") & "")
        cry1.Formulas(41) = "FCol201 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column22field") & "", drConfigReportPR("Column22fieldE") & "")
        cry1.Formulas(42) = "FCol202 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column23field") & "", drConfigReportPR("Column23fieldE") & "")
        cry1.Formulas(43) = "FCol203 = ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column24field") & "", drConfigReportPR("Column24fieldE") & "")
        cry1.Formulas(44) = "FCol204 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column25field") & "", drConfigReportPR("Column25fieldE") & "")
        cry1.Formulas(45) = "FCol205 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column26field") & "", drConfigReportPR("Column26fieldE") & "")
        cry1.Formulas(46) = "FCol206 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column27field") & "", drConfigReportPR("Column27fieldE") & "")
        cry1.Formulas(47) = "FCol207 =  ""  " & fcol & " "" "

        fcol = GetFCol(drConfigReportPR("Column28field") & "", drConfigReportPR("Column28fieldE") & "")
        cry1.Formulas(48) = "FCol208 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column29field") & "", drConfigReportPR("Column29fieldE") & "")
        cry1.Formulas(49) = "FCol209 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column210field") & "", drConfigReportPR("Column210fieldE") & "")
        cry1.Formulas(50) = "FCol210 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column211field") & "", drConfigReportPR("Column211fieldE") & "")
        cry1.Formulas(51) = "FCol211 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column212field") & "", drConfigReportPR("Column212fieldE") & "")
        cry1.Formulas(52) = "FCol212 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column213field") & "", drConfigReportPR("Column213fieldE") & "")
        cry1.Formulas(53) = "FCol213 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column214field") & "", drConfigReportPR("Column214fieldE") & "")
        cry1.Formulas(54) = "FCol214 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column215field") & "", drConfigReportPR("Column215fieldE") & "")
        cry1.Formulas(55) = "FCol215 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column216field") & "", drConfigReportPR("Column216fieldE") & "")
        cry1.Formulas(56) = "FCol216 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column217field") & "", drConfigReportPR("Column217fieldE") & "")
        cry1.Formulas(57) = "FCol217 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column218field") & "", drConfigReportPR("Column218fieldE") & "")
        cry1.Formulas(58) = "FCol218 =  ""  " & fcol & " "" "
        fcol = GetFCol(drConfigReportPR("Column219field") & "", drConfigReportPR("Column219fieldE") & "")
        cry1.Formulas(59) = "FCol219 =  ""  " & fcol & " "" "
        ' Slot 60 is the last one filled from the configuration row; slots 61 to 129 are not set
        ' anywhere in this method.
        fcol = GetFCol(drConfigReportPR("Column220field") & "", drConfigReportPR("Column220fieldE") & "")
        cry1.Formulas(60) = "FCol220 =  ""  " & fcol & " "" "
        ' Slots 130 through 169, forty in all, are each set to empty text on every call that found
        ' a configuration row, so nothing assigned to them before carries into this run.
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

#End Region

End Class
