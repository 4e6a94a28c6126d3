' Loads a saved payroll-report column layout from PRT_ConfigPayrollReport for the report chosen in
' MccConfigReport and turns each configured field into a numbered report formula string. GetCol1_0
' fills dsConfigReportPR through daConfigReportPR and stops with a message when no layout row
' exists. Otherwise it keeps the first row in drConfigReportPR, calls GetConfigReport, and then
' writes eighty formula strings, each passed through GetFCol1. The slots form four blocks of
' twenty: two column groups, each with a plain field set and a set whose field names end in E.
' Every formula reads from drConfigReportPR, so the row must be assigned before any slot is
' written.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

#Region "Table Config"

#Region "User Config Column (Reports)"
    ''' <summary>
    ''' Rebuilds the column formulas from the stored layout using the form-level dsConfigReportPR,
    ''' daConfigReportPR, drConfigReportPR and cry1. When no layout row matches, it returns without
    ''' touching drConfigReportPR or any formula slot.
    ''' </summary>
    Private Sub GetCol1_0()
        ' Clearing the whole dataset first means rows from an earlier report choice cannot be
        ' mistaken for the new one.
        dsConfigReportPR.Clear()
        ' ReportID is appended as a number, so an empty selection (Val gives 0) simply finds no
        ' saved layout.
        ModulClass.sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & Val(MccConfigReport.Value & "") & "  "
        Try
            ' On the first call the ConfigReportPR table does not exist yet, so Tables returns
            ' Nothing and Clear throws. The empty Catch absorbs that case.
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception

        End Try

        ' The table name passed here must match the one used by the row check and row read below,
        ' or those lookups find no table.
        daConfigReportPR.GetDataset(dsConfigReportPR, ModulClass.sqlStr, "ConfigReportPR")

        ' With no saved layout, the user is told to set up the report first. The method returns
        ' before any formula is written, so every slot keeps the text it already held.
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If
        ' Only the first matching row is used; if several rows share a ReportID, the others are
        ' ignored.
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        ' Runs after the row is stored in drConfigReportPR and before any formula slot is written.
        GetConfigReport()

        ' Each formula is the formula name, an equals sign, an opening double quote (Chr(34)) and
        ' two spaces, followed by whatever GetFCol1 returns. Because of the parentheses, the
        ' argument handed to GetFCol1 is the field value, a space, the closing quote and a space.
        ' The closing quote therefore reaches the formula only through GetFCol1's result. For a
        ' field value of Salary, the argument is Salary, space, quote, space. Appending an empty
        ' string turns a DBNull field into an empty string instead of failing.
        cry1.Formulas(21) = "FCol101 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column11field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(22) = "FCol102 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column12field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(23) = "FCol103 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column13field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(24) = "FCol104 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column14field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(25) = "FCol105 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column15field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(26) = "FCol106 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column16field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(27) = "FCol107 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column17field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(28) = "FCol108 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column18field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(29) = "FCol109 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column19field") & "" & " " & Chr(34) & " ")
        ' Group 1 fills slots 21 to 40, with the slot equal to 20 plus the column number. For
        ' example, FCol110 sits in slot 30 and reads Column110field, where the group digit 1 is
        ' followed directly by 10 with no padding.
        cry1.Formulas(30) = "FCol110 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column110field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(31) = "FCol111 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column111field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(32) = "FCol112 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column112field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(33) = "FCol113 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column113field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(34) = "FCol114 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column114field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(35) = "FCol115 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column115field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(36) = "FCol116 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column116field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(37) = "FCol117 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column117field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(38) = "FCol118 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column118field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(39) = "FCol119 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column119field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(40) = "FCol120 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column120field") & "" & " " & Chr(34) & " ")

        ' Group 2 fills slots 41 to 60, with the slot equal to 40 plus the column number. For
        ' example, FCol205 sits in slot 45 and reads Column25field. The formula names pad the
        ' column number to two digits, while the field names do not.
        cry1.Formulas(41) = "FCol201 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column21field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(42) = "FCol202 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column22field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(43) = "FCol203 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column23field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(44) = "FCol204 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column24field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(45) = "FCol205 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column25field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(46) = "FCol206 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column26field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(47) = "FCol207 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column27field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(48) = "FCol208 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column28field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(49) = "FCol209 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column29field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(50) = "FCol210 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column210field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(51) = "FCol211 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column211field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(52) = "FCol212 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column212field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(53) = "FCol213 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column213field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(54) = "FCol214 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column214field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(55) = "FCol215 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column215field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(56) = "FCol216 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column216field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(57) = "FCol217 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column217field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(58) = "FCol218 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column218field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(59) = "FCol219 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column219field") & "" & " " & Chr(34) & " ")
        cry1.Formulas(60) = "FCol220 = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column220field") & "" & " " & Chr(34) & " ")


        ' The E set jumps to slot 130; this method never writes slots 61 through 129. For group 1
        ' the slot is 129 plus the column number, so FCol101E lands in 130 and FCol120E in 149,
        ' each reading the matching field name with E appended.
        cry1.Formulas(130) = "FCol101E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column11fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(131) = "FCol102E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column12fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(132) = "FCol103E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column13fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(133) = "FCol104E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column14fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(134) = "FCol105E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column15fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(135) = "FCol106E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column16fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(136) = "FCol107E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column17fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(137) = "FCol108E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column18fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(138) = "FCol109E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column19fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(139) = "FCol110E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column110fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(140) = "FCol111E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column111fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(141) = "FCol112E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column112fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(142) = "FCol113E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column113fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(143) = "FCol114E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column114fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(144) = "FCol115E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column115fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(145) = "FCol116E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column116fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(146) = "FCol117E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column117fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(147) = "FCol118E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column118fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(148) = "FCol119E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column119fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(149) = "FCol120E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column120fieldE") & "" & " " & Chr(34) & " ")

        ' Group 2 of the E set fills slots 150 to 169, with the slot equal to 149 plus the column
        ' number. For example, FCol210E sits in slot 159 and reads Column210fieldE.
        cry1.Formulas(150) = "FCol201E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column21fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(151) = "FCol202E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column22fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(152) = "FCol203E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column23fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(153) = "FCol204E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column24fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(154) = "FCol205E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column25fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(155) = "FCol206E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column26fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(156) = "FCol207E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column27fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(157) = "FCol208E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column28fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(158) = "FCol209E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column29fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(159) = "FCol210E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column210fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(160) = "FCol211E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column211fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(161) = "FCol212E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column212fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(162) = "FCol213E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column213fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(163) = "FCol214E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column214fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(164) = "FCol215E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column215fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(165) = "FCol216E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column216fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(166) = "FCol217E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column217fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(167) = "FCol218E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column218fieldE") & "" & " " & Chr(34) & " ")
        cry1.Formulas(168) = "FCol219E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column219fieldE") & "" & " " & Chr(34) & " ")
        ' Item throws when asked for a column the query did not return, so every field name used
        ' above must exist as a column of PRT_ConfigPayrollReport.
        cry1.Formulas(169) = "FCol220E = " & Chr(34) & "  " & GetFCol1(drConfigReportPR.Item("Column220fieldE") & "" & " " & Chr(34) & " ")


    End Sub

#End Region

#End Region

End Class
