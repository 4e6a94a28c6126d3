' Builds the column heading formulas of a payroll Crystal report from a stored report
' configuration. GetCol1_0 loads the configuration row for the report chosen in MccConfigReport
' and stops with a message if there is none. Otherwise it writes one string formula into cry1 for
' each configured column, covering two heading rows of twenty columns and an E-suffixed copy of
' both rows. Every heading value passes through GetFCol1 first. Option Compare Text makes string
' comparisons in this file case-insensitive, though the blank test in GetFCol1 is not affected by
' that.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Math
Imports Type1DataAccess.DataAccess
Partial Public Class FrmReportPayroll1
    Inherits System.Windows.Forms.Form

#Region "Crystal"
    ''' <summary>
    ''' Shares its state with the rest of the form through the form-level fields dsConfigReportPR,
    ''' daConfigReportPR, drConfigReportPR and sqlStr. The order inside matters: the row must be
    ''' loaded and assigned to drConfigReportPR before GetConfigReport runs and before any formula
    ''' is written.
    ''' </summary>
    Private Sub GetCol1_0()
        dsConfigReportPR.Clear()
        ' The report ID from MccConfigReport.Value goes into the SQL unquoted, so the query
        ' compares ReportID against it as written.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "
        Try
            ' On the first run the ConfigReportPR table does not exist yet, so
            ' Tables("ConfigReportPR") gives Nothing and Clear throws. The empty Catch swallows
            ' that, so only an existing table is cleared.
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception

        End Try
        ' Fills the ConfigReportPR table of dsConfigReportPR with the rows found for the chosen
        ' report ID.
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        ' With no configuration for the chosen report, the method shows a message and returns
        ' without calling GetConfigReport or setting any formula, so cry1 keeps whatever formulas
        ' it already had.
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Return
        End If
        ' Only the first row is used, even if the report ID matches several rows.
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        ' Runs only once a row is found, and after drConfigReportPR holds that row.
        GetConfigReport()
        ' Each formula is text of the form Name = "value", with two spaces before the value and
        ' one after. For example, if Column11field holds Net Pay, slot 21 gets FCol101 = "  Net
        ' Pay ". Appending "" turns a DBNull field into an empty string. A blank field makes
        ' GetFCol1 return Nothing, which concatenates as empty, giving FCol101 = "   ". Slots 21
        ' to 40 map in order to columns 1 to 20 of the first heading row.
        cry1.set_Formulas(21, "FCol101 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column11field") & "") & " " & """")
        cry1.set_Formulas(22, "FCol102 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column12field") & "") & " " & """")
        cry1.set_Formulas(23, "FCol103 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column13field") & "") & " " & """")
        cry1.set_Formulas(24, "FCol104 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column14field") & "") & " " & """")
        cry1.set_Formulas(25, "FCol105 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column15field") & "") & " " & """")
        cry1.set_Formulas(26, "FCol106 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column16field") & "") & " " & """")
        cry1.set_Formulas(27, "FCol107 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column17field") & "") & " " & """")
        cry1.set_Formulas(28, "FCol108 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column18field") & "") & " " & """")
        cry1.set_Formulas(29, "FCol109 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column19field") & "") & " " & """")
        cry1.set_Formulas(30, "FCol110 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column110field") & "") & " " & """")
        cry1.set_Formulas(31, "FCol111 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column111field") & "") & " " & """")
        cry1.set_Formulas(32, "FCol112 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column112field") & "") & " " & """")
        cry1.set_Formulas(33, "FCol113 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column113field") & "") & " " & """")
        cry1.set_Formulas(34, "FCol114 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column114field") & "") & " " & """")
        cry1.set_Formulas(35, "FCol115 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column115field") & "") & " " & """")
        cry1.set_Formulas(36, "FCol116 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column116field") & "") & " " & """")
        cry1.set_Formulas(37, "FCol117 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column117field") & "") & " " & """")
        cry1.set_Formulas(38, "FCol118 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column118field") & "") & " " & """")
        cry1.set_Formulas(39, "FCol119 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column119field") & "") & " " & """")
        cry1.set_Formulas(40, "FCol120 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column120field") & "") & " " & """")

        ' Slots 41 to 60 hold the second heading row, FCol201 to FCol220, read from Column21field
        ' to Column220field. Here the field names join the row digit and the column number with no
        ' padding, so column 10 is Column210field.
        cry1.set_Formulas(41, "FCol201 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column21field") & "") & " " & """")
        cry1.set_Formulas(42, "FCol202 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column22field") & "") & " " & """")
        cry1.set_Formulas(43, "FCol203 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column23field") & "") & " " & """")
        cry1.set_Formulas(44, "FCol204 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column24field") & "") & " " & """")
        cry1.set_Formulas(45, "FCol205 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column25field") & "") & " " & """")
        cry1.set_Formulas(46, "FCol206 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column26field") & "") & " " & """")
        cry1.set_Formulas(47, "FCol207 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column27field") & "") & " " & """")
        cry1.set_Formulas(48, "FCol208 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column28field") & "") & " " & """")
        cry1.set_Formulas(49, "FCol209 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column29field") & "") & " " & """")
        cry1.set_Formulas(50, "FCol210 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column210field") & "") & " " & """")
        cry1.set_Formulas(51, "FCol211 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column211field") & "") & " " & """")
        cry1.set_Formulas(52, "FCol212 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column212field") & "") & " " & """")
        cry1.set_Formulas(53, "FCol213 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column213field") & "") & " " & """")
        cry1.set_Formulas(54, "FCol214 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column214field") & "") & " " & """")
        cry1.set_Formulas(55, "FCol215 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column215field") & "") & " " & """")
        cry1.set_Formulas(56, "FCol216 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column216field") & "") & " " & """")
        cry1.set_Formulas(57, "FCol217 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column217field") & "") & " " & """")
        cry1.set_Formulas(58, "FCol218 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column218field") & "") & " " & """")
        cry1.set_Formulas(59, "FCol219 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column219field") & "") & " " & """")
        cry1.set_Formulas(60, "FCol220 = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column220field") & "") & " " & """")

        ' The E-suffixed fields fill slots 130 to 149 for the first row. Slots 61 to 129 are not
        ' touched by this method, so any index changes here must keep them clear of 21 to 60.
        cry1.set_Formulas(130, "FCol101E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column11fieldE") & "") & " " & """")
        cry1.set_Formulas(131, "FCol102E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column12fieldE") & "") & " " & """")
        cry1.set_Formulas(132, "FCol103E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column13fieldE") & "") & " " & """")
        cry1.set_Formulas(133, "FCol104E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column14fieldE") & "") & " " & """")
        cry1.set_Formulas(134, "FCol105E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column15fieldE") & "") & " " & """")
        cry1.set_Formulas(135, "FCol106E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column16fieldE") & "") & " " & """")
        cry1.set_Formulas(136, "FCol107E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column17fieldE") & "") & " " & """")
        cry1.set_Formulas(137, "FCol108E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column18fieldE") & "") & " " & """")
        cry1.set_Formulas(138, "FCol109E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column19fieldE") & "") & " " & """")
        cry1.set_Formulas(139, "FCol110E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column110fieldE") & "") & " " & """")
        cry1.set_Formulas(140, "FCol111E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column111fieldE") & "") & " " & """")
        cry1.set_Formulas(141, "FCol112E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column112fieldE") & "") & " " & """")
        cry1.set_Formulas(142, "FCol113E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column113fieldE") & "") & " " & """")
        cry1.set_Formulas(143, "FCol114E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column114fieldE") & "") & " " & """")
        cry1.set_Formulas(144, "FCol115E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column115fieldE") & "") & " " & """")
        cry1.set_Formulas(145, "FCol116E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column116fieldE") & "") & " " & """")
        cry1.set_Formulas(146, "FCol117E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column117fieldE") & "") & " " & """")
        cry1.set_Formulas(147, "FCol118E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column118fieldE") & "") & " " & """")
        cry1.set_Formulas(148, "FCol119E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column119fieldE") & "") & " " & """")
        cry1.set_Formulas(149, "FCol120E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column120fieldE") & "") & " " & """")

        ' Slots 150 to 169 carry the E-suffixed second row and follow the same field naming as
        ' slots 41 to 60.
        cry1.set_Formulas(150, "FCol201E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column21fieldE") & "") & " " & """")
        cry1.set_Formulas(151, "FCol202E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column22fieldE") & "") & " " & """")
        cry1.set_Formulas(152, "FCol203E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column23fieldE") & "") & " " & """")
        cry1.set_Formulas(153, "FCol204E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column24fieldE") & "") & " " & """")
        cry1.set_Formulas(154, "FCol205E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column25fieldE") & "") & " " & """")
        cry1.set_Formulas(155, "FCol206E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column26fieldE") & "") & " " & """")
        cry1.set_Formulas(156, "FCol207E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column27fieldE") & "") & " " & """")
        cry1.set_Formulas(157, "FCol208E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column28fieldE") & "") & " " & """")
        cry1.set_Formulas(158, "FCol209E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column29fieldE") & "") & " " & """")
        cry1.set_Formulas(159, "FCol210E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column210fieldE") & "") & " " & """")
        cry1.set_Formulas(160, "FCol211E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column211fieldE") & "") & " " & """")
        cry1.set_Formulas(161, "FCol212E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column212fieldE") & "") & " " & """")
        cry1.set_Formulas(162, "FCol213E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column213fieldE") & "") & " " & """")
        cry1.set_Formulas(163, "FCol214E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column214fieldE") & "") & " " & """")
        cry1.set_Formulas(164, "FCol215E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column215fieldE") & "") & " " & """")
        cry1.set_Formulas(165, "FCol216E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column216fieldE") & "") & " " & """")
        cry1.set_Formulas(166, "FCol217E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column217fieldE") & "") & " " & """")
        cry1.set_Formulas(167, "FCol218E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column218fieldE") & "") & " " & """")
        cry1.set_Formulas(168, "FCol219E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column219fieldE") & "") & " " & """")
        cry1.set_Formulas(169, "FCol220E = " & """" & "  " & "" & GetFCol1(drConfigReportPR("Column220fieldE") & "") & " " & """")

    End Sub
#End Region

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Public Function GetFCol1(ByVal TmpF As String) As String
        ' Puts a space before every apostrophe, so O'Neil becomes O 'Neil. Appending "" makes a
        ' Nothing argument come out as an empty string.
        TmpF = Replace(TmpF, "'", " '") & ""
        TmpF = TmpF
        ' Text made only of spaces counts as blank. For blank text the function ends without
        ' assigning its result, so it returns Nothing rather than the input.
        If Trim(TmpF) <> "" Then
            GetFCol1 = TmpF
            Return GetFCol1
        End If
    End Function
End Class
