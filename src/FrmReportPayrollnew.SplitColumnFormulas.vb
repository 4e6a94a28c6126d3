' Loads one report configuration row, chosen by the number in MccConfigReport, and turns its
' per-column settings into formula text on cry1 for two blocks of twenty columns, numbered 101 to
' 120 and 201 to 220. For each column, GetFCol1 first maps the stored field setting, then FindFC
' fills the shared fields FC1 and FC2, which are copied at once into a pair of formula slots named
' FColNNN and FCNNN_1. A second pass writes one FColNNNE formula per column from the matching
' fieldE setting, again through GetFCol1 but without FindFC. GetConfigReport runs after the row is
' loaded and before any formula is written.
Option Compare Text
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MccConfigReport must hold the report number. If no configuration row matches, cry1 is left
    ''' untouched, so formulas from an earlier call stay in place. Slots 0 to 21 and 70 to 119 are
    ''' never written here.
    ''' </summary>
    Private Sub GetCol1()
        ' Empties every table in the dataset so that a row from a previously selected report
        ' cannot be read as the current one.
        dsConfigReportPR.Clear()
        ' Val keeps only the leading number of the selector text. So "12abc" queries ReportID =
        ' 12, and an empty or non-numeric value queries ReportID = 0.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & Val(MccConfigReport.Value & "") & "  "
        Try
            ' On the first call the table may not exist yet, so Tables(...) returns Nothing and
            ' Clear throws. The empty Catch discards that exception and loading goes on.
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception
        End Try
        ' Fills the ConfigReportPR table with the rows the query returns; only the first row is
        ' used afterwards.
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        ' With no configuration row there is nothing to map, so the user gets a message box and
        ' the method stops before GetConfigReport or any formula assignment.
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Return
        End If
        ' The first row is kept in the form field drConfigReportPR, and every field lookup below
        ' reads from it, so it is set before GetConfigReport and the formula steps.
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        GetConfigReport()
        '101-120
        FindFC(GetFCol1(drConfigReportPR("Column11field") & ""))
        ' FC1 and FC2 are shared fields that each FindFC call overwrites, so each pair of
        ' assignments must follow its own FindFC before the next column is looked up. Slots run
        ' two per column from 22: column 1k uses 22 + 2×(k−1), so column 101 uses 22 and 23 and
        ' column 112 below lands on 44 and 45.
        cry1.Formulas(22) = "FCol101  =" & FC1
        cry1.Formulas(23) = "FC101_1 = " & FC2

        ' Field names drop the leading zero. Column12field feeds FCol102 while Column112field
        ' feeds FCol112, so columns 1 to 9 use one digit after the block digit and columns 10 to
        ' 20 use two.
        FindFC(GetFCol1(drConfigReportPR("Column12field") & ""))
        cry1.Formulas(24) = "FCol102  =" & FC1
        cry1.Formulas(25) = "FC102_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column13field") & ""))
        cry1.Formulas(26) = "FCol103  =" & FC1
        cry1.Formulas(27) = "FC103_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column14field") & ""))
        cry1.Formulas(28) = "FCol104  =" & FC1
        cry1.Formulas(29) = "FC104_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column15field") & ""))
        cry1.Formulas(30) = "FCol105  =" & FC1
        cry1.Formulas(31) = "FC105_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column16field") & ""))
        cry1.Formulas(32) = "FCol106  =" & FC1
        cry1.Formulas(33) = "FC106_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column17field") & ""))
        cry1.Formulas(34) = "FCol107  =" & FC1
        cry1.Formulas(35) = "FC107_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column18field") & ""))
        cry1.Formulas(36) = "FCol108  =" & FC1
        cry1.Formulas(37) = "FC108_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column19field") & ""))
        cry1.Formulas(38) = "FCol109  =" & FC1
        cry1.Formulas(39) = "FC109_1 = " & FC2
        ' Column110field is column 110 of this block, read right after Column19field, and not a
        ' different naming pattern.
        FindFC(GetFCol1(drConfigReportPR("Column110field") & ""))
        cry1.Formulas(40) = "FCol110  =" & FC1
        cry1.Formulas(41) = "FC110_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column111field") & ""))
        cry1.Formulas(42) = "FCol111  =" & FC1
        cry1.Formulas(43) = "FC111_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column112field") & ""))
        cry1.Formulas(44) = "FCol112  =" & FC1
        cry1.Formulas(45) = "FC112_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column113field") & ""))
        cry1.Formulas(46) = "FCol113  =" & FC1
        cry1.Formulas(47) = "FC113_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column114field") & ""))
        cry1.Formulas(48) = "FCol114  =" & FC1
        cry1.Formulas(49) = "FC114_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column115field") & ""))
        cry1.Formulas(50) = "FCol115  =" & FC1
        cry1.Formulas(51) = "FC115_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column116field") & ""))
        cry1.Formulas(52) = "FCol116  =" & FC1
        cry1.Formulas(53) = "FC116_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column117field") & ""))
        cry1.Formulas(54) = "FCol117  =" & FC1
        cry1.Formulas(55) = "FC117_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column118field") & ""))
        cry1.Formulas(56) = "FCol118  =" & FC1
        cry1.Formulas(57) = "FC118_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column119field") & ""))
        cry1.Formulas(58) = "FCol119  =" & FC1
        cry1.Formulas(59) = "FC119_1 = " & FC2
        ' The last column of the first block ends at slot 61; the second block continues at 62.
        FindFC(GetFCol1(drConfigReportPR("Column120field") & ""))
        cry1.Formulas(60) = "FCol120  =" & FC1
        cry1.Formulas(61) = "FC120_1 = " & FC2
        '201-220
        FindFC(GetFCol1(drConfigReportPR("Column21field") & ""))
        ' Block 201 to 220 reads Column21field to Column220field with the same digit rule. Its
        ' first four columns, 201 to 204, take two slots each from 62 to 69.
        cry1.Formulas(62) = "FCol201  =" & FC1
        cry1.Formulas(63) = "FC201_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column22field") & ""))
        cry1.Formulas(64) = "FCol202  =" & FC1
        cry1.Formulas(65) = "FC202_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column23field") & ""))
        cry1.Formulas(66) = "FCol203  =" & FC1
        cry1.Formulas(67) = "FC203_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column24field") & ""))
        cry1.Formulas(68) = "FCol204  =" & FC1
        cry1.Formulas(69) = "FC204_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column25field") & ""))
        ' From column 205 the slots jump to 120 rather than continuing at 70. Column 2k for k of 5
        ' or more uses 120 + 2×(k−5), so 210 lands on 130 and 131 and 220 on 150 and 151. A new
        ' column must keep this offset and avoid slots 152 onward, which the detail formulas use.
        cry1.Formulas(120) = "FCol205  =" & FC1
        cry1.Formulas(121) = "FC205_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column26field") & ""))
        cry1.Formulas(122) = "FCol206  =" & FC1
        cry1.Formulas(123) = "FC206_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column27field") & ""))
        cry1.Formulas(124) = "FCol207  =" & FC1
        cry1.Formulas(125) = "FC207_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column28field") & ""))
        cry1.Formulas(126) = "FCol208  =" & FC1
        cry1.Formulas(127) = "FC208_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column29field") & ""))
        cry1.Formulas(128) = "FCol209  =" & FC1
        cry1.Formulas(129) = "FC209_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column210field") & ""))
        cry1.Formulas(130) = "FCol210  =" & FC1
        cry1.Formulas(131) = "FC210_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column211field") & ""))
        cry1.Formulas(132) = "FCol211  =" & FC1
        cry1.Formulas(133) = "FC211_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column212field") & ""))
        cry1.Formulas(134) = "FCol212  =" & FC1
        cry1.Formulas(135) = "FC212_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column213field") & ""))
        cry1.Formulas(136) = "FCol213  =" & FC1
        cry1.Formulas(137) = "FC213_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column214field") & ""))
        cry1.Formulas(138) = "FCol214  =" & FC1
        cry1.Formulas(139) = "FC214_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column215field") & ""))
        cry1.Formulas(140) = "FCol215  =" & FC1
        cry1.Formulas(141) = "FC215_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column216field") & ""))
        cry1.Formulas(142) = "FCol216  =" & FC1
        cry1.Formulas(143) = "FC216_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column217field") & ""))
        cry1.Formulas(144) = "FCol217  =" & FC1
        cry1.Formulas(145) = "FC217_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column218field") & ""))
        cry1.Formulas(146) = "FCol218  =" & FC1
        cry1.Formulas(147) = "FC218_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column219field") & ""))
        cry1.Formulas(148) = "FCol219  =" & FC1
        cry1.Formulas(149) = "FC219_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column220field") & ""))
        cry1.Formulas(150) = "FCol220  =" & FC1
        cry1.Formulas(151) = "FC220_1 = " & FC2

        'รายละเอียด
        '101-220
        cry1.Formulas(152) = "FCol101E = " & """" & "  " & GetFCol1(drConfigReportPR("Column11fieldE") & "" & " " & """" & " ")
        ' Detail formulas take one slot per column, 152 + (k−1) in the first block, so FCol101E is
        ' 152 and FCol120E is 171. The text opens a quoted literal with two leading spaces. The
        ' fieldE value, a space, the closing quote and a trailing space are all joined before the
        ' call, so GetFCol1 receives that whole tail and its result ends the formula. No FindFC
        ' call is made here, so FC1 and FC2 keep the values from column 220.
        cry1.Formulas(153) = "FCol102E = " & """" & "  " & GetFCol1(drConfigReportPR("Column12fieldE") & "" & " " & """" & " ")
        cry1.Formulas(154) = "FCol103E = " & """" & "  " & GetFCol1(drConfigReportPR("Column13fieldE") & "" & " " & """" & " ")
        cry1.Formulas(155) = "FCol104E = " & """" & "  " & GetFCol1(drConfigReportPR("Column14fieldE") & "" & " " & """" & " ")
        cry1.Formulas(156) = "FCol105E = " & """" & "  " & GetFCol1(drConfigReportPR("Column15fieldE") & "" & " " & """" & " ")
        cry1.Formulas(157) = "FCol106E = " & """" & "  " & GetFCol1(drConfigReportPR("Column16fieldE") & "" & " " & """" & " ")
        cry1.Formulas(158) = "FCol107E = " & """" & "  " & GetFCol1(drConfigReportPR("Column17fieldE") & "" & " " & """" & " ")
        cry1.Formulas(159) = "FCol108E = " & """" & "  " & GetFCol1(drConfigReportPR("Column18fieldE") & "" & " " & """" & " ")
        cry1.Formulas(160) = "FCol109E = " & """" & "  " & GetFCol1(drConfigReportPR("Column19fieldE") & "" & " " & """" & " ")
        ' Column110fieldE follows the same naming as Column110field and maps to FCol110E in slot
        ' 161.
        cry1.Formulas(161) = "FCol110E = " & """" & "  " & GetFCol1(drConfigReportPR("Column110fieldE") & "" & " " & """" & " ")
        cry1.Formulas(162) = "FCol111E = " & """" & "  " & GetFCol1(drConfigReportPR("Column111fieldE") & "" & " " & """" & " ")
        cry1.Formulas(163) = "FCol112E = " & """" & "  " & GetFCol1(drConfigReportPR("Column112fieldE") & "" & " " & """" & " ")
        cry1.Formulas(164) = "FCol113E = " & """" & "  " & GetFCol1(drConfigReportPR("Column113fieldE") & "" & " " & """" & " ")
        cry1.Formulas(165) = "FCol114E = " & """" & "  " & GetFCol1(drConfigReportPR("Column114fieldE") & "" & " " & """" & " ")
        cry1.Formulas(166) = "FCol115E = " & """" & "  " & GetFCol1(drConfigReportPR("Column115fieldE") & "" & " " & """" & " ")
        cry1.Formulas(167) = "FCol116E = " & """" & "  " & GetFCol1(drConfigReportPR("Column116fieldE") & "" & " " & """" & " ")
        cry1.Formulas(168) = "FCol117E = " & """" & "  " & GetFCol1(drConfigReportPR("Column117fieldE") & "" & " " & """" & " ")
        cry1.Formulas(169) = "FCol118E = " & """" & "  " & GetFCol1(drConfigReportPR("Column118fieldE") & "" & " " & """" & " ")
        cry1.Formulas(170) = "FCol119E = " & """" & "  " & GetFCol1(drConfigReportPR("Column119fieldE") & "" & " " & """" & " ")
        cry1.Formulas(171) = "FCol120E = " & """" & "  " & GetFCol1(drConfigReportPR("Column120fieldE") & "" & " " & """" & " ")


        ' The second block of detail formulas runs straight on from slot 172 for 201E to slot 191
        ' for 220E, with no gap like the one in the paired formulas above.
        cry1.Formulas(172) = "FCol201E = " & """" & "  " & GetFCol1(drConfigReportPR("Column21fieldE") & "" & " " & """" & " ")
        cry1.Formulas(173) = "FCol202E = " & """" & "  " & GetFCol1(drConfigReportPR("Column22fieldE") & "" & " " & """" & " ")
        cry1.Formulas(174) = "FCol203E = " & """" & "  " & GetFCol1(drConfigReportPR("Column23fieldE") & "" & " " & """" & " ")
        cry1.Formulas(175) = "FCol204E = " & """" & "  " & GetFCol1(drConfigReportPR("Column24fieldE") & "" & " " & """" & " ")
        cry1.Formulas(176) = "FCol205E = " & """" & "  " & GetFCol1(drConfigReportPR("Column25fieldE") & "" & " " & """" & " ")

        cry1.Formulas(177) = "FCol206E = " & """" & "  " & GetFCol1(drConfigReportPR("Column26fieldE") & "" & " " & """" & " ")
        cry1.Formulas(178) = "FCol207E = " & """" & "  " & GetFCol1(drConfigReportPR("Column27fieldE") & "" & " " & """" & " ")
        cry1.Formulas(179) = "FCol208E = " & """" & "  " & GetFCol1(drConfigReportPR("Column28fieldE") & "" & " " & """" & " ")
        cry1.Formulas(180) = "FCol209E = " & """" & "  " & GetFCol1(drConfigReportPR("Column29fieldE") & "" & " " & """" & " ")
        cry1.Formulas(181) = "FCol210E = " & """" & "  " & GetFCol1(drConfigReportPR("Column210fieldE") & "" & " " & """" & " ")
        cry1.Formulas(182) = "FCol211E = " & """" & "  " & GetFCol1(drConfigReportPR("Column211fieldE") & "" & " " & """" & " ")
        cry1.Formulas(183) = "FCol212E = " & """" & "  " & GetFCol1(drConfigReportPR("Column212fieldE") & "" & " " & """" & " ")
        cry1.Formulas(184) = "FCol213E = " & """" & "  " & GetFCol1(drConfigReportPR("Column213fieldE") & "" & " " & """" & " ")
        cry1.Formulas(185) = "FCol214E = " & """" & "  " & GetFCol1(drConfigReportPR("Column214fieldE") & "" & " " & """" & " ")
        cry1.Formulas(186) = "FCol215E = " & """" & "  " & GetFCol1(drConfigReportPR("Column215fieldE") & "" & " " & """" & " ")
        cry1.Formulas(187) = "FCol216E = " & """" & "  " & GetFCol1(drConfigReportPR("Column216fieldE") & "" & " " & """" & " ")
        cry1.Formulas(188) = "FCol217E = " & """" & "  " & GetFCol1(drConfigReportPR("Column217fieldE") & "" & " " & """" & " ")
        cry1.Formulas(189) = "FCol218E = " & """" & "  " & GetFCol1(drConfigReportPR("Column218fieldE") & "" & " " & """" & " ")
        cry1.Formulas(190) = "FCol219E = " & """" & "  " & GetFCol1(drConfigReportPR("Column219fieldE") & "" & " " & """" & " ")
        ' Slot 191 is the highest formula index this method writes.
        cry1.Formulas(191) = "FCol220E = " & """" & "  " & GetFCol1(drConfigReportPR("Column220fieldE") & "" & " " & """" & " ")
    End Sub
End Class
