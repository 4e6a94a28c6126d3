' Loads one saved payroll report layout from PRT_ConfigPayrollReport and pushes its column
' settings into the report's formula slots. GetCol1_0 queries the table for the report chosen in
' MccConfigReport and fills dsConfigReportPR. It keeps the first returned row in drConfigReportPR,
' calls GetConfigReport, then writes eighty numbered formulas on cry1. Each formula's text comes
' from GetFCol1 applied to one configured column field. The order matters: the row must be loaded
' and stored before GetConfigReport and the formula assignments, and nothing is assigned when no
' configuration row exists.
Option Compare Text
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Partial Public Class FrmReportPayrollPerInout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills four blocks of cry1.Formulas: 21–40, 41–60, 130–149 and 150–169. Slots 61–129 are left
    ''' as they were. Each slot gets a string of the form NAME = "  &lt;GetFCol1 result&gt;, and the
    ''' closing quote is supplied inside GetFCol1's argument rather than after the call.
    ''' </summary>
    Private Sub GetCol1_0()

        ' Clearing the whole dataset first stops rows from a previously selected report from
        ' staying in memory next to the new ones.
        dsConfigReportPR.Clear()
        ' The selected report id is concatenated straight into the WHERE clause, so the query
        ' returns only the configuration rows for that report.
        ModulClass.sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "

        Try
            ' The table may not exist yet on the first run, before any fill. The empty Catch lets
            ' that case pass so GetDataset can create it.
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception

        End Try

        ' Loads the query result into the ConfigReportPR table of dsConfigReportPR. That table is
        ' what the row count check and the row lookup below read.
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        ' With no configuration row, the user gets a message and the method returns before
        ' GetConfigReport runs or any formula is touched, so cry1 keeps its earlier formulas.
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If
        ' Only the first row is used. If several rows share the same ReportID, the rest are
        ' ignored.
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        ' This runs only after drConfigReportPR points at the new row, so anything it reads from
        ' that field sees the selected report.
        GetConfigReport()

        ' The argument is the field value, then "", then a space, a double quote and a space. VB's
        ' & turns a DBNull column into an empty string here instead of raising an error. For
        ' example, a value X gives GetFCol1 the input X " and produces FCol101 = "  followed by
        ' GetFCol1's result.
        cry1.Formulas(21) = "FCol101 = ""  " & GetFCol1(drConfigReportPR("Column11field") & "" & " "" ")
        cry1.Formulas(22) = "FCol102 = ""  " & GetFCol1(drConfigReportPR("Column12field") & "" & " "" ")
        cry1.Formulas(23) = "FCol103 = ""  " & GetFCol1(drConfigReportPR("Column13field") & "" & " "" ")
        cry1.Formulas(24) = "FCol104 = ""  " & GetFCol1(drConfigReportPR("Column14field") & "" & " "" ")
        cry1.Formulas(25) = "FCol105 = ""  " & GetFCol1(drConfigReportPR("Column15field") & "" & " "" ")
        cry1.Formulas(26) = "FCol106 = ""  " & GetFCol1(drConfigReportPR("Column16field") & "" & " "" ")
        cry1.Formulas(27) = "FCol107 = ""  " & GetFCol1(drConfigReportPR("Column17field") & "" & " "" ")
        cry1.Formulas(28) = "FCol108 = ""  " & GetFCol1(drConfigReportPR("Column18field") & "" & " "" ")
        cry1.Formulas(29) = "FCol109 = ""  " & GetFCol1(drConfigReportPR("Column19field") & "" & " "" ")
        ' The field names drop the leading zero that the formula names keep. Formula index 30 = 20
        ' + 10 takes Column110field and becomes FCol110, while index 21 takes Column11field and
        ' becomes FCol101.
        cry1.Formulas(30) = "FCol110 = ""  " & GetFCol1(drConfigReportPR("Column110field") & "" & " "" ")
        cry1.Formulas(31) = "FCol111 = ""  " & GetFCol1(drConfigReportPR("Column111field") & "" & " "" ")
        cry1.Formulas(32) = "FCol112 = ""  " & GetFCol1(drConfigReportPR("Column112field") & "" & " "" ")
        cry1.Formulas(33) = "FCol113 = ""  " & GetFCol1(drConfigReportPR("Column113field") & "" & " "" ")
        cry1.Formulas(34) = "FCol114 = ""  " & GetFCol1(drConfigReportPR("Column114field") & "" & " "" ")
        cry1.Formulas(35) = "FCol115 = ""  " & GetFCol1(drConfigReportPR("Column115field") & "" & " "" ")
        cry1.Formulas(36) = "FCol116 = ""  " & GetFCol1(drConfigReportPR("Column116field") & "" & " "" ")
        cry1.Formulas(37) = "FCol117 = ""  " & GetFCol1(drConfigReportPR("Column117field") & "" & " "" ")
        cry1.Formulas(38) = "FCol118 = ""  " & GetFCol1(drConfigReportPR("Column118field") & "" & " "" ")
        cry1.Formulas(39) = "FCol119 = ""  " & GetFCol1(drConfigReportPR("Column119field") & "" & " "" ")
        cry1.Formulas(40) = "FCol120 = ""  " & GetFCol1(drConfigReportPR("Column120field") & "" & " "" ")

        ' The second block uses index = 40 + n for column n of group 2. For example, index 45 is
        ' FCol205, filled from Column25field.
        cry1.Formulas(41) = "FCol201 = ""  " & GetFCol1(drConfigReportPR("Column21field") & "" & " "" ")
        cry1.Formulas(42) = "FCol202 = ""  " & GetFCol1(drConfigReportPR("Column22field") & "" & " "" ")
        cry1.Formulas(43) = "FCol203 = ""  " & GetFCol1(drConfigReportPR("Column23field") & "" & " "" ")
        cry1.Formulas(44) = "FCol204 = ""  " & GetFCol1(drConfigReportPR("Column24field") & "" & " "" ")
        cry1.Formulas(45) = "FCol205 = ""  " & GetFCol1(drConfigReportPR("Column25field") & "" & " "" ")
        cry1.Formulas(46) = "FCol206 = ""  " & GetFCol1(drConfigReportPR("Column26field") & "" & " "" ")
        cry1.Formulas(47) = "FCol207 = ""  " & GetFCol1(drConfigReportPR("Column27field") & "" & " "" ")
        cry1.Formulas(48) = "FCol208 = ""  " & GetFCol1(drConfigReportPR("Column28field") & "" & " "" ")
        cry1.Formulas(49) = "FCol209 = ""  " & GetFCol1(drConfigReportPR("Column29field") & "" & " "" ")
        cry1.Formulas(50) = "FCol210 = ""  " & GetFCol1(drConfigReportPR("Column210field") & "" & " "" ")
        cry1.Formulas(51) = "FCol211 = ""  " & GetFCol1(drConfigReportPR("Column211field") & "" & " "" ")
        cry1.Formulas(52) = "FCol212 = ""  " & GetFCol1(drConfigReportPR("Column212field") & "" & " "" ")
        cry1.Formulas(53) = "FCol213 = ""  " & GetFCol1(drConfigReportPR("Column213field") & "" & " "" ")
        cry1.Formulas(54) = "FCol214 = ""  " & GetFCol1(drConfigReportPR("Column214field") & "" & " "" ")
        cry1.Formulas(55) = "FCol215 = ""  " & GetFCol1(drConfigReportPR("Column215field") & "" & " "" ")
        cry1.Formulas(56) = "FCol216 = ""  " & GetFCol1(drConfigReportPR("Column216field") & "" & " "" ")
        cry1.Formulas(57) = "FCol217 = ""  " & GetFCol1(drConfigReportPR("Column217field") & "" & " "" ")
        cry1.Formulas(58) = "FCol218 = ""  " & GetFCol1(drConfigReportPR("Column218field") & "" & " "" ")
        cry1.Formulas(59) = "FCol219 = ""  " & GetFCol1(drConfigReportPR("Column219field") & "" & " "" ")
        cry1.Formulas(60) = "FCol220 = ""  " & GetFCol1(drConfigReportPR("Column220field") & "" & " "" ")

        ' The E variants use the same pattern with fields ending in fieldE and index = 129 + n.
        ' For example, 130 is FCol101E from Column11fieldE and 149 is FCol120E from
        ' Column120fieldE.
        cry1.Formulas(130) = "FCol101E = ""  " & GetFCol1(drConfigReportPR("Column11fieldE") & "" & " "" ")
        cry1.Formulas(131) = "FCol102E = ""  " & GetFCol1(drConfigReportPR("Column12fieldE") & "" & " "" ")
        cry1.Formulas(132) = "FCol103E = ""  " & GetFCol1(drConfigReportPR("Column13fieldE") & "" & " "" ")
        cry1.Formulas(133) = "FCol104E = ""  " & GetFCol1(drConfigReportPR("Column14fieldE") & "" & " "" ")
        cry1.Formulas(134) = "FCol105E = ""  " & GetFCol1(drConfigReportPR("Column15fieldE") & "" & " "" ")
        cry1.Formulas(135) = "FCol106E = ""  " & GetFCol1(drConfigReportPR("Column16fieldE") & "" & " "" ")
        cry1.Formulas(136) = "FCol107E = ""  " & GetFCol1(drConfigReportPR("Column17fieldE") & "" & " "" ")
        cry1.Formulas(137) = "FCol108E = ""  " & GetFCol1(drConfigReportPR("Column18fieldE") & "" & " "" ")
        cry1.Formulas(138) = "FCol109E = ""  " & GetFCol1(drConfigReportPR("Column19fieldE") & "" & " "" ")
        cry1.Formulas(139) = "FCol110E = ""  " & GetFCol1(drConfigReportPR("Column110fieldE") & "" & " "" ")
        cry1.Formulas(140) = "FCol111E = ""  " & GetFCol1(drConfigReportPR("Column111fieldE") & "" & " "" ")
        cry1.Formulas(141) = "FCol112E = ""  " & GetFCol1(drConfigReportPR("Column112fieldE") & "" & " "" ")
        cry1.Formulas(142) = "FCol113E = ""  " & GetFCol1(drConfigReportPR("Column113fieldE") & "" & " "" ")
        cry1.Formulas(143) = "FCol114E = ""  " & GetFCol1(drConfigReportPR("Column114fieldE") & "" & " "" ")
        cry1.Formulas(144) = "FCol115E = ""  " & GetFCol1(drConfigReportPR("Column115fieldE") & "" & " "" ")
        cry1.Formulas(145) = "FCol116E = ""  " & GetFCol1(drConfigReportPR("Column116fieldE") & "" & " "" ")
        cry1.Formulas(146) = "FCol117E = ""  " & GetFCol1(drConfigReportPR("Column117fieldE") & "" & " "" ")
        cry1.Formulas(147) = "FCol118E = ""  " & GetFCol1(drConfigReportPR("Column118fieldE") & "" & " "" ")
        cry1.Formulas(148) = "FCol119E = ""  " & GetFCol1(drConfigReportPR("Column119fieldE") & "" & " "" ")
        cry1.Formulas(149) = "FCol120E = ""  " & GetFCol1(drConfigReportPR("Column120fieldE") & "" & " "" ")

        ' The last block uses index = 149 + n for group 2's E fields. For example, 150 is FCol201E
        ' from Column21fieldE and 169 is FCol220E from Column220fieldE.
        cry1.Formulas(150) = "FCol201E = ""  " & GetFCol1(drConfigReportPR("Column21fieldE") & "" & " "" ")
        cry1.Formulas(151) = "FCol202E = ""  " & GetFCol1(drConfigReportPR("Column22fieldE") & "" & " "" ")
        cry1.Formulas(152) = "FCol203E = ""  " & GetFCol1(drConfigReportPR("Column23fieldE") & "" & " "" ")
        cry1.Formulas(153) = "FCol204E = ""  " & GetFCol1(drConfigReportPR("Column24fieldE") & "" & " "" ")
        cry1.Formulas(154) = "FCol205E = ""  " & GetFCol1(drConfigReportPR("Column25fieldE") & "" & " "" ")
        cry1.Formulas(155) = "FCol206E = ""  " & GetFCol1(drConfigReportPR("Column26fieldE") & "" & " "" ")
        cry1.Formulas(156) = "FCol207E = ""  " & GetFCol1(drConfigReportPR("Column27fieldE") & "" & " "" ")
        cry1.Formulas(157) = "FCol208E = ""  " & GetFCol1(drConfigReportPR("Column28fieldE") & "" & " "" ")
        cry1.Formulas(158) = "FCol209E = ""  " & GetFCol1(drConfigReportPR("Column29fieldE") & "" & " "" ")
        cry1.Formulas(159) = "FCol210E = ""  " & GetFCol1(drConfigReportPR("Column210fieldE") & "" & " "" ")
        cry1.Formulas(160) = "FCol211E = ""  " & GetFCol1(drConfigReportPR("Column211fieldE") & "" & " "" ")
        cry1.Formulas(161) = "FCol212E = ""  " & GetFCol1(drConfigReportPR("Column212fieldE") & "" & " "" ")
        cry1.Formulas(162) = "FCol213E = ""  " & GetFCol1(drConfigReportPR("Column213fieldE") & "" & " "" ")
        cry1.Formulas(163) = "FCol214E = ""  " & GetFCol1(drConfigReportPR("Column214fieldE") & "" & " "" ")
        cry1.Formulas(164) = "FCol215E = ""  " & GetFCol1(drConfigReportPR("Column215fieldE") & "" & " "" ")
        cry1.Formulas(165) = "FCol216E = ""  " & GetFCol1(drConfigReportPR("Column216fieldE") & "" & " "" ")
        cry1.Formulas(166) = "FCol217E = ""  " & GetFCol1(drConfigReportPR("Column217fieldE") & "" & " "" ")
        cry1.Formulas(167) = "FCol218E = ""  " & GetFCol1(drConfigReportPR("Column218fieldE") & "" & " "" ")
        cry1.Formulas(168) = "FCol219E = ""  " & GetFCol1(drConfigReportPR("Column219fieldE") & "" & " "" ")
        ' Slot 169 is the highest index written here. The report's formula collection must have at
        ' least 170 entries, or these assignments fail at run time.
        cry1.Formulas(169) = "FCol220E = ""  " & GetFCol1(drConfigReportPR("Column220fieldE") & "" & " "" ")


    End Sub

End Class
