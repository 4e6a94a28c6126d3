' Loads one payroll report configuration row, chosen by MccConfigReport, and turns its column
' settings into formula assignments on Cry1. Each of forty configured columns, twenty in a first
' block and twenty in a second, goes through GetFCol1 and then FindFC, and the FC1 and FC2 values
' read right after that call become a pair of formulas. A third set of forty formulas holds the
' GetFCol1 result of each column's E field as quoted text. When no configuration row matches, the
' method shows a message and stops before setting any formula. It relies on the form fields
' sqlStr, drConfigReportPR, FC1 and FC2 as shared state between steps.
Imports System.Windows.Forms
Imports System.Data.OleDb
Partial Public Class FrmReportPayrollPerInout
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Works in a fixed order: load the configuration, stop if it is missing, then write
    ''' Cry1.Formulas slots 22 to 69, 120 to 151 and 152 to 191. Slots outside these ranges are left
    ''' as they were, so other code writing to Cry1.Formulas at these indexes will overwrite, or be
    ''' overwritten by, this method depending on call order.
    ''' </summary>
    Private Sub GetCol1()  ''หัวลดท้ายลด,ท้ายเพิ่ม,รวมเต็ม,รายการแปลกๆ
        ' Empties every table in the dataset first, so no row from an earlier report selection can
        ' be picked up as Rows(0) below.
        Me.dsConfigReportPR.Clear()
        ' The report ID is inserted as unquoted text, so a value of 5 produces the condition
        ' ReportID = 5.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "
        ' On the first run the ConfigReportPR table may not exist yet. Looking it up by name then
        ' returns Nothing and the Clear call throws, which the empty Catch absorbs.
        Try
            Me.dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception

        End Try
        ' The table name passed here is the same name every read below uses, so the two must stay
        ' identical.
        Me.daConfigReportPR.GetDataset(Me.dsConfigReportPR, sqlStr, "ConfigReportPR")
        ' With no configuration row the method exits before any formula is written, so Cry1 keeps
        ' whatever formulas it already had.
        If Me.dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If

        ' Only the first returned row is used. Keeping it in the form-level field makes it
        ' available to GetConfigReport and to every lookup that follows.
        drConfigReportPR = Me.dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        ' drConfigReportPR is assigned before this call, so anything GetConfigReport reads from
        ' that field sees the row just loaded.
        GetConfigReport()

        ' Every column repeats the same three steps. The field is read, and appending & "" turns a
        ' DBNull value into text. The text is passed through GetFCol1 and then FindFC, and FC1 and
        ' FC2 are read on the next two lines. Because FC1 and FC2 are shared fields, moving a
        ' FindFC call would pair one column's formulas with another column's values. For example,
        ' Column13field feeds slots 26 and 27 as FCol103 and FC103_1.
        FindFC(GetFCol1(drConfigReportPR("Column11field") & ""))
        ' The value is appended verbatim after the equals sign with no quoting, unlike the E
        ' formulas further down, so FC1 and FC2 must already be in the report's formula syntax.
        Cry1.Formulas(22) = "FCol101  =" & FC1
        Cry1.Formulas(23) = "FC101_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column12field") & ""))
        Cry1.Formulas(24) = "FCol102  =" & FC1
        Cry1.Formulas(25) = "FC102_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column13field") & ""))
        Cry1.Formulas(26) = "FCol103  =" & FC1
        Cry1.Formulas(27) = "FC103_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column14field") & ""))
        Cry1.Formulas(28) = "FCol104  =" & FC1
        Cry1.Formulas(29) = "FC104_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column15field") & ""))
        Cry1.Formulas(30) = "FCol105  =" & FC1
        Cry1.Formulas(31) = "FC105_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column16field") & ""))
        Cry1.Formulas(32) = "FCol106  =" & FC1
        Cry1.Formulas(33) = "FC106_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column17field") & ""))
        Cry1.Formulas(34) = "FCol107  =" & FC1
        Cry1.Formulas(35) = "FC107_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column18field") & ""))
        Cry1.Formulas(36) = "FCol108 =" & FC1
        Cry1.Formulas(37) = "FC108_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column19field") & ""))
        Cry1.Formulas(38) = "FCol109 =" & FC1
        Cry1.Formulas(39) = "FC109_1 = " & FC2

        ' From here the database field has three digits after Column1, while the formula name
        ' keeps FCol1 plus two digits. Column110field maps to FCol110, just as Column19field maps
        ' to FCol109.
        FindFC(GetFCol1(drConfigReportPR("Column110field") & ""))
        Cry1.Formulas(40) = "FCol110 =" & FC1
        Cry1.Formulas(41) = "FC110_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column111field") & ""))
        Cry1.Formulas(42) = "FCol111 =" & FC1
        Cry1.Formulas(43) = "FC111_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column112field") & ""))
        Cry1.Formulas(44) = "FCol112 =" & FC1
        Cry1.Formulas(45) = "FC112_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column113field") & ""))
        Cry1.Formulas(46) = "FCol113 =" & FC1
        Cry1.Formulas(47) = "FC113_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column114field") & ""))
        Cry1.Formulas(48) = "FCol114 =" & FC1
        Cry1.Formulas(49) = "FC114_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column115field") & ""))
        Cry1.Formulas(50) = "FCol115 =" & FC1
        Cry1.Formulas(51) = "FC115_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column116field") & ""))
        Cry1.Formulas(52) = "FCol116 =" & FC1
        Cry1.Formulas(53) = "FC116_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column117field") & ""))
        Cry1.Formulas(54) = "FCol117 =" & FC1
        Cry1.Formulas(55) = "FC117_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column118field") & ""))
        Cry1.Formulas(56) = "FCol118 =" & FC1
        Cry1.Formulas(57) = "FC118_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column119field") & ""))
        Cry1.Formulas(58) = "FCol119 =" & FC1
        Cry1.Formulas(59) = "FC119_1 = " & FC2

        ' Last entry of the first block. Slot indexes follow 22 + 2×(N−1), so N = 20 gives slots
        ' 60 and 61.
        FindFC(GetFCol1(drConfigReportPR("Column120field") & ""))
        Cry1.Formulas(60) = "FCol120 =" & FC1
        Cry1.Formulas(61) = "FC120_1 = " & FC2

        ' The second block continues straight on at slot 62 with the same pattern, where Column2N
        ' maps to FCol2 plus N padded to two digits. Only N = 1 to 4 use this contiguous range,
        ' slots 62 to 69.
        FindFC(GetFCol1(drConfigReportPR("Column21field") & ""))
        Cry1.Formulas(62) = "FCol201 =" & FC1
        Cry1.Formulas(63) = "FC201_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column22field") & ""))
        Cry1.Formulas(64) = "FCol202 =" & FC1
        Cry1.Formulas(65) = "FC202_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column23field") & ""))
        Cry1.Formulas(66) = "FCol203 =" & FC1
        Cry1.Formulas(67) = "FC203_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column24field") & ""))
        Cry1.Formulas(68) = "FCol204 =" & FC1
        Cry1.Formulas(69) = "FC204_1 = " & FC2


        ' From Column25field the indexes jump to 120 + 2×(N−5), so Column25 takes 120 and 121 and
        ' Column220 takes 150 and 151. Slots 70 to 119 are not set by this method.
        FindFC(GetFCol1(drConfigReportPR("Column25field") & ""))
        Cry1.Formulas(120) = "FCol205 =" & FC1
        Cry1.Formulas(121) = "FC205_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column26field") & ""))
        Cry1.Formulas(122) = "FCol206 =" & FC1
        Cry1.Formulas(123) = "FC206_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column27field") & ""))
        Cry1.Formulas(124) = "FCol207 =" & FC1
        Cry1.Formulas(125) = "FC207_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column28field") & ""))
        Cry1.Formulas(126) = "FCol208 =" & FC1
        Cry1.Formulas(127) = "FC208_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column29field") & ""))
        Cry1.Formulas(128) = "FCol209 =" & FC1
        Cry1.Formulas(129) = "FC209_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column210field") & ""))
        Cry1.Formulas(130) = "FCol210 =" & FC1
        Cry1.Formulas(131) = "FC210_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column211field") & ""))
        Cry1.Formulas(132) = "FCol211 =" & FC1
        Cry1.Formulas(133) = "FC211_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column212field") & ""))
        Cry1.Formulas(134) = "FCol212 =" & FC1
        Cry1.Formulas(135) = "FC212_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column213field") & ""))
        Cry1.Formulas(136) = "FCol213 =" & FC1
        Cry1.Formulas(137) = "FC213_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column214field") & ""))
        Cry1.Formulas(138) = "FCol214 =" & FC1
        Cry1.Formulas(139) = "FC214_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column215field") & ""))
        Cry1.Formulas(140) = "FCol215 =" & FC1
        Cry1.Formulas(141) = "FC215_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column216field") & ""))
        Cry1.Formulas(142) = "FCol216 =" & FC1
        Cry1.Formulas(143) = "FC216_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column217field") & ""))
        Cry1.Formulas(144) = "FCol217 =" & FC1
        Cry1.Formulas(145) = "FC217_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column218field") & ""))
        Cry1.Formulas(146) = "FCol218 =" & FC1
        Cry1.Formulas(147) = "FC218_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column219field") & ""))
        Cry1.Formulas(148) = "FCol219 =" & FC1
        Cry1.Formulas(149) = "FC219_1 = " & FC2

        ' Final paired entry; no FindFC call follows, so FC1 and FC2 keep Column220field's values
        ' after this point.
        FindFC(GetFCol1(drConfigReportPR("Column220field") & ""))
        Cry1.Formulas(150) = "FCol220 =" & FC1
        Cry1.Formulas(151) = "FC220_1 = " & FC2

        ' The E formulas skip FindFC and use GetFCol1's result directly as a string literal. It is
        ' wrapped in double quotes with two leading spaces and one trailing space, so a result of
        ' ABC yields FCol101E = "  ABC ". These formulas take one slot per column, not two, and
        ' follow the same column order as the paired formulas above.
        Cry1.Formulas(152) = "FCol101E = " & """" & "  " & GetFCol1(drConfigReportPR("Column11fieldE") & "") & " " & """"
        Cry1.Formulas(153) = "FCol102E = " & """" & "  " & GetFCol1(drConfigReportPR("Column12fieldE") & "") & " " & """"
        Cry1.Formulas(154) = "FCol103E = " & """" & "  " & GetFCol1(drConfigReportPR("Column13fieldE") & "") & " " & """"
        Cry1.Formulas(155) = "FCol104E = " & """" & "  " & GetFCol1(drConfigReportPR("Column14fieldE") & "") & " " & """"
        Cry1.Formulas(156) = "FCol105E = " & """" & "  " & GetFCol1(drConfigReportPR("Column15fieldE") & "") & " " & """"
        Cry1.Formulas(157) = "FCol106E = " & """" & "  " & GetFCol1(drConfigReportPR("Column16fieldE") & "") & " " & """"
        Cry1.Formulas(158) = "FCol107E = " & """" & "  " & GetFCol1(drConfigReportPR("Column17fieldE") & "") & " " & """"
        Cry1.Formulas(159) = "FCol108E = " & """" & "  " & GetFCol1(drConfigReportPR("Column18fieldE") & "") & " " & """"
        Cry1.Formulas(160) = "FCol109E = " & """" & "  " & GetFCol1(drConfigReportPR("Column19fieldE") & "") & " " & """"
        ' Same three-digit field naming as in the paired formulas: Column110fieldE maps to
        ' FCol110E in slot 161.
        Cry1.Formulas(161) = "FCol110E = " & """" & "  " & GetFCol1(drConfigReportPR("Column110fieldE") & "") & " " & """"
        Cry1.Formulas(162) = "FCol111E = " & """" & "  " & GetFCol1(drConfigReportPR("Column111fieldE") & "") & " " & """"
        Cry1.Formulas(163) = "FCol112E = " & """" & "  " & GetFCol1(drConfigReportPR("Column112fieldE") & "") & " " & """"
        Cry1.Formulas(164) = "FCol113E = " & """" & "  " & GetFCol1(drConfigReportPR("Column113fieldE") & "") & " " & """"
        Cry1.Formulas(165) = "FCol114E = " & """" & "  " & GetFCol1(drConfigReportPR("Column114fieldE") & "") & " " & """"
        Cry1.Formulas(166) = "FCol115E = " & """" & "  " & GetFCol1(drConfigReportPR("Column115fieldE") & "") & " " & """"
        Cry1.Formulas(167) = "FCol116E = " & """" & "  " & GetFCol1(drConfigReportPR("Column116fieldE") & "") & " " & """"
        Cry1.Formulas(168) = "FCol117E = " & """" & "  " & GetFCol1(drConfigReportPR("Column117fieldE") & "") & " " & """"
        Cry1.Formulas(169) = "FCol118E = " & """" & "  " & GetFCol1(drConfigReportPR("Column118fieldE") & "") & " " & """"
        Cry1.Formulas(170) = "FCol119E = " & """" & "  " & GetFCol1(drConfigReportPR("Column119fieldE") & "") & " " & """"
        Cry1.Formulas(171) = "FCol120E = " & """" & "  " & GetFCol1(drConfigReportPR("Column120fieldE") & "") & " " & """"

        ' Second-block E formulas occupy slots 172 to 191, given by 172 + (N−1) for Column2N. For
        ' example, Column25fieldE lands in slot 176.
        Cry1.Formulas(172) = "FCol201E = " & """" & "  " & GetFCol1(drConfigReportPR("Column21fieldE") & "") & " " & """"
        Cry1.Formulas(173) = "FCol202E = " & """" & "  " & GetFCol1(drConfigReportPR("Column22fieldE") & "") & " " & """"
        Cry1.Formulas(174) = "FCol203E = " & """" & "  " & GetFCol1(drConfigReportPR("Column23fieldE") & "") & " " & """"
        Cry1.Formulas(175) = "FCol204E = " & """" & "  " & GetFCol1(drConfigReportPR("Column24fieldE") & "") & " " & """"
        Cry1.Formulas(176) = "FCol205E = " & """" & "  " & GetFCol1(drConfigReportPR("Column25fieldE") & "") & " " & """"
        Cry1.Formulas(177) = "FCol206E = " & """" & "  " & GetFCol1(drConfigReportPR("Column26fieldE") & "") & " " & """"
        Cry1.Formulas(178) = "FCol207E = " & """" & "  " & GetFCol1(drConfigReportPR("Column27fieldE") & "") & " " & """"
        Cry1.Formulas(179) = "FCol208E = " & """" & "  " & GetFCol1(drConfigReportPR("Column28fieldE") & "") & " " & """"
        Cry1.Formulas(180) = "FCol209E = " & """" & "  " & GetFCol1(drConfigReportPR("Column29fieldE") & "") & " " & """"
        Cry1.Formulas(181) = "FCol210E = " & """" & "  " & GetFCol1(drConfigReportPR("Column210fieldE") & "") & " " & """"
        Cry1.Formulas(182) = "FCol211E = " & """" & "  " & GetFCol1(drConfigReportPR("Column211fieldE") & "") & " " & """"
        Cry1.Formulas(183) = "FCol212E = " & """" & "  " & GetFCol1(drConfigReportPR("Column212fieldE") & "") & " " & """"
        Cry1.Formulas(184) = "FCol213E = " & """" & "  " & GetFCol1(drConfigReportPR("Column213fieldE") & "") & " " & """"
        Cry1.Formulas(185) = "FCol214E = " & """" & "  " & GetFCol1(drConfigReportPR("Column214fieldE") & "") & " " & """"
        Cry1.Formulas(186) = "FCol215E = " & """" & "  " & GetFCol1(drConfigReportPR("Column215fieldE") & "") & " " & """"
        Cry1.Formulas(187) = "FCol216E = " & """" & "  " & GetFCol1(drConfigReportPR("Column216fieldE") & "") & " " & """"
        Cry1.Formulas(188) = "FCol217E = " & """" & "  " & GetFCol1(drConfigReportPR("Column217fieldE") & "") & " " & """"
        Cry1.Formulas(189) = "FCol218E = " & """" & "  " & GetFCol1(drConfigReportPR("Column218fieldE") & "") & " " & """"
        Cry1.Formulas(190) = "FCol219E = " & """" & "  " & GetFCol1(drConfigReportPR("Column219fieldE") & "") & " " & """"
        ' This is the last slot written, 191. Nothing after it in this method refreshes or
        ' displays the report.
        Cry1.Formulas(191) = "FCol220E = " & """" & "  " & GetFCol1(drConfigReportPR("Column220fieldE") & "") & " " & """"


    End Sub


End Class
