' Builds the column formulas of the cry1 payroll report from the PRT_ConfigPayrollReport row
' chosen in MccConfigReport. GetCol1 loads that row into drConfigReportPR and runs
' GetConfigReport, plus Chksumincome when rdbSumP is unchecked. It then fills fixed formula slots:
' 22 to 69 and 120 to 151 for the item columns of the first and second line, 152 to 191 for their
' E variants, and 214 to 254 for income and deduction totals. A total from row 0 of
' TmpTotalIncomeDeduct replaces a column only when the layout passes the large If and the column
' caption matches a keyword; otherwise, or after an exception inside the Try, every column gets
' its plain mapping. FindFC passes its result to the caller through the shared fields FC1 and FC2,
' which the next call overwrites.
Option Compare Text
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Office.Interop
Partial Public Class FrmReportPayroll
    Inherits Form

    ''' <summary>
    ''' GetCol1 takes no arguments and returns nothing. It reads the report ID from MccConfigReport
    ''' and writes its results into cry1.Formulas and the shared fields drConfigReportPR,
    ''' TmpkeyIncome, TmpkeyDeduct, FC1 and FC2. A formula slot it does not assign keeps the text it
    ''' had before. To add a column, pick an unused slot and assign it on all three paths: the If
    ''' branch, the Else branch and the Catch block. Otherwise that slot shows stale text on some
    ''' runs.
    ''' </summary>
    Private Sub GetCol1()

        ' Clearing the whole dataset first means a config row from an earlier report ID cannot be
        ' left over if the new query returns nothing.
        dsConfigReportPR.Clear()
        ' The ID is appended without quotes, so ReportID is compared as a number. For example, a
        ' value of 7 gives the clause where ReportID = 7.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "
        Try
            ' On the first run the ConfigReportPR table does not exist yet. Tables then returns
            ' Nothing, the Clear call throws, and the empty Catch lets that case pass, so this
            ' step works whether or not the table was created before.
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception
        End Try
        ' The following lines read the table named ConfigReportPR, so the third argument here must
        ' stay the same as the name used below.
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        With dsConfigReportPR.Tables("ConfigReportPR")
            ' With no matching config row the user gets a Thai prompt to set up the report first,
            ' and the method leaves without assigning anything. cry1 then keeps whatever formulas
            ' an earlier call left in it.
            If .Rows.Count = 0 Then
                MsgBox("ตั้งค่ารายงานก่อน")
                Exit Sub
            End If
        End With
        ' If several rows share the ReportID, only the first one drives the report. Every later
        ' lookup through drConfigReportPR reads this row.
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)

        ' GetConfigReport runs before any formula is built. Chksumincome runs only when rdbSumP is
        ' unchecked. TmpTotalIncomeDeduct is read only after both return.
        GetConfigReport()
        If rdbSumP.Checked = False Then Chksumincome()
        Try
            ' If TmpTotalIncomeDeduct is missing, Tables returns Nothing and reading Rows throws,
            ' which jumps straight to the Catch block and its plain mapping. Tmp holds the row
            ' count that the condition below compares with 0. When it is 0, Rows(0) is never
            ' touched on the If path.
            Dim Tmp As Integer = ds.Tables("TmpTotalIncomeDeduct").Rows.Count

            ' And binds tighter than Or, so this reads as five alternatives, each requiring Tmp <>
            ' 0. The first needs ChkCust "gen" plus either the Report_Name member shown or
            ' ChkModify checked. The others are PeperType 0 with nLine 1; PeperType 2 with nLine 1
            ' or 0; and ChkCust "fenlador" with PeperType 6 and nLine 0. And/Or do not
            ' short-circuit, so every comparison runs even when Tmp is 0. A null PeperType or
            ' nLine cannot be compared with a number and raises an exception, which sends control
            ' to the Catch block. Option Compare Text makes the ChkCust checks case-insensitive,
            ' so "GEN" also matches.
            If Tmp <> 0 And ChkCust = "gen" And (rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Or ChkModify.Checked = True) _
             Or (Tmp <> 0 And drConfigReportPR("PeperType") = 0 And drConfigReportPR("nLine") = 1) _
             Or (Tmp <> 0 And drConfigReportPR("PeperType") = 2 And drConfigReportPR("nLine") = 1) _
             Or (Tmp <> 0 And drConfigReportPR("PeperType") = 2 And drConfigReportPR("nLine") = 0) _
             Or (Tmp <> 0 And ChkCust = "fenlador" And drConfigReportPR("PeperType") = 6 And drConfigReportPR("nLine") = 0) Then
                ' Only row 0 of TmpTotalIncomeDeduct supplies the keywords and the totals. A
                ' DBNull keyword falls back to a built-in Thai label, so on this path TmpkeyIncome
                ' and TmpkeyDeduct are never DBNull when the captions are compared with them.
                If IsDBNull(ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("KeyWordIncome")) = False Then
                    ' The stored keyword is taken as is, while the captions are trimmed before
                    ' they are compared. A keyword saved with leading or trailing spaces therefore
                    ' never equals a trimmed caption, and only the English caption test can still
                    ' match.
                    TmpkeyIncome = ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("KeyWordIncome")
                Else
                    ' Thai label for total income. A first- or second-line column whose trimmed
                    ' NameT equals this text becomes the income-total column.
                    TmpkeyIncome = "รวมรายได้"
                End If
                If IsDBNull(ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("KeyWordDeduct")) = False Then
                    ' Same rule as the income keyword: the untrimmed stored text is used when it
                    ' is not DBNull.
                    TmpkeyDeduct = ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("KeyWordDeduct")
                Else
                    ' Thai label for total deductions, matched against NameT in the same way to
                    ' find the deduction-total column.
                    TmpkeyDeduct = "รวมรายหัก"
                End If

                ' As in Column12..Column120, a null Column11NameT falls back to the plain item
                ' mapping in Formulas(22) and (23).
                If IsDBNull(drConfigReportPR("Column11NameT")) = False Then
                    ' A column is the income total when its trimmed Thai caption equals
                    ' TmpkeyIncome or its trimmed English caption is Total Income; either match is
                    ' enough. The & "" turns a DBNull NameE into an empty string, so Trim gets a
                    ' string. Income is tested before deduction. If both keywords hold the same
                    ' text, a matching first-line column therefore takes the income total.
                    If Trim(drConfigReportPR("Column11NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column11NameE") & "") = "Total Income" Then
                        ' The column's item formula is set to an empty string literal, so the
                        ' field text does not appear where the number goes. The number itself is
                        ' written to a separate slot.
                        cry1.Formulas(22) = "FCol101  =''"
                        ' Column11's income total goes to slot 214. The value is appended with
                        ' VB's default conversion, so a total of 15000 gives the text FCol101-1
                        ' =15000, and a DBNull total appends nothing.
                        cry1.Formulas(214) = "FCol101-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        ' The second-half formula is cleared as well. Otherwise it would keep the
                        ' text of a long split field assigned to it on an earlier run.
                        cry1.Formulas(23) = "FC101_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column11NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column11NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(22) = "FCol101  =''"
                        ' Deduction totals run without a gap from slot 235 for Column11 to 254 for
                        ' Column120, one slot per first-line column in order.
                        cry1.Formulas(235) = "FCol101-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(23) = "FC101_1 = ''"
                    Else
                        ' A caption matching neither keyword gets the plain mapping. The text in
                        ' Column11field goes through GetFCol1, then FindFC splits the result into
                        ' FC1 and FC2. Both are read at once, because the next FindFC call
                        ' replaces them.
                        FindFC(GetFCol1(drConfigReportPR("Column11field") & ""))
                        cry1.Formulas(22) = "FCol101  =" & FC1
                        cry1.Formulas(23) = "FC101_1 = " & FC2

                    End If
                Else
                    ' A DBNull Column11NameT skips both keyword tests. Column11 then cannot show a
                    ' total even when Column11NameE reads Total Income.
                    FindFC(GetFCol1(drConfigReportPR("Column11field") & ""))
                    cry1.Formulas(22) = "FCol101  =" & FC1
                    cry1.Formulas(23) = "FC101_1 = " & FC2
                End If


                ' Column12 takes slots 24 and 25. First-line column k uses slot 22 + 2 x (k - 1)
                ' and the slot after it, so k = 2 gives 24 and 25.
                If IsDBNull(drConfigReportPR("Column12NameT")) = False Then
                    ' Option Compare Text makes the Total Income comparison ignore case, so a
                    ' caption of TOTAL INCOME also selects the income branch.
                    If Trim(drConfigReportPR("Column12NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column12NameE") & "") = "Total Income" Then
                        cry1.Formulas(24) = "FCol102  =''"
                        ' The income total for the second column goes to slot 215, one above
                        ' Column11's 214.
                        cry1.Formulas(215) = "FCol102-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(25) = "FC102_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column12NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column12NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(24) = "FCol102  =''"
                        ' Column12's deduction total uses 236, the next slot after Column11's 235.
                        cry1.Formulas(236) = "FCol102-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(25) = "FC102_1 = ''"
                    Else
                        ' The plain mapping for Column12 reads Column12field. FC1 and FC2 still
                        ' hold Column11's values until this FindFC call replaces them.
                        FindFC(GetFCol1(drConfigReportPR("Column12field") & ""))
                        cry1.Formulas(24) = "FCol102  =" & FC1
                        cry1.Formulas(25) = "FC102_1 = " & FC2
                    End If
                Else
                    ' Same plain mapping when Column12NameT is DBNull, so a blank caption and a
                    ' non-matching caption give the same formulas.
                    FindFC(GetFCol1(drConfigReportPR("Column12field") & ""))
                    cry1.Formulas(24) = "FCol102  =" & FC1
                    cry1.Formulas(25) = "FC102_1 = " & FC2
                End If


                ' Column13: k = 3 gives slots 26 and 27, with the income total at 216 and the
                ' deduction total at 237.
                If IsDBNull(drConfigReportPR("Column13NameT")) = False Then
                    If Trim(drConfigReportPR("Column13NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column13NameE") & "") = "Total Income" Then
                        cry1.Formulas(26) = "FCol103  =''"
                        cry1.Formulas(216) = "FCol103-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(27) = "FC103_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column13NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column13NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(26) = "FCol103  =''"
                        cry1.Formulas(237) = "FCol103-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(27) = "FC103_1 = ''"
                    Else
                        ' Only the plain branches call FindFC for a column. The total branches
                        ' leave FC1 and FC2 holding the previous column's values, which nothing
                        ' reads before the next FindFC call.
                        FindFC(GetFCol1(drConfigReportPR("Column13field") & ""))
                        cry1.Formulas(26) = "FCol103  =" & FC1
                        cry1.Formulas(27) = "FC103_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column13field") & ""))
                    cry1.Formulas(26) = "FCol103  =" & FC1
                    cry1.Formulas(27) = "FC103_1 = " & FC2
                End If

                ' Column14 uses slots 28 and 29, with totals at 217 and 238. As with every
                ' first-line column here, the keyword tests run only when the Thai caption is not
                ' DBNull.
                If IsDBNull(drConfigReportPR("Column14NameT")) = False Then
                    If Trim(drConfigReportPR("Column14NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column14NameE") & "") = "Total Income" Then
                        cry1.Formulas(28) = "FCol104  =''"
                        cry1.Formulas(217) = "FCol104-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(29) = "FC104_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column14NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column14NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(28) = "FCol104  =''"
                        cry1.Formulas(238) = "FCol104-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(29) = "FC104_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column14field") & ""))
                        cry1.Formulas(28) = "FCol104  =" & FC1
                        cry1.Formulas(29) = "FC104_1 = " & FC2

                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column14field") & ""))
                    cry1.Formulas(28) = "FCol104  =" & FC1
                    cry1.Formulas(29) = "FC104_1 = " & FC2
                End If


                ' Column15: 22 + 2 x 4 = 30, so slots 30 and 31, with totals at 218 and 239.
                If IsDBNull(drConfigReportPR("Column15NameT")) = False Then
                    If Trim(drConfigReportPR("Column15NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column15NameE") & "") = "Total Income" Then
                        cry1.Formulas(30) = "FCol105  =''"
                        cry1.Formulas(218) = "FCol105-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(31) = "FC105_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column15NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column15NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(30) = "FCol105  =''"
                        cry1.Formulas(239) = "FCol105-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(31) = "FC105_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column15field") & ""))
                        cry1.Formulas(30) = "FCol105  =" & FC1
                        cry1.Formulas(31) = "FC105_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column15field") & ""))
                    cry1.Formulas(30) = "FCol105  =" & FC1
                    cry1.Formulas(31) = "FC105_1 = " & FC2
                End If


                ' Column16: slots 32 and 33, with totals at 219 and 240.
                If IsDBNull(drConfigReportPR("Column16NameT")) = False Then
                    If Trim(drConfigReportPR("Column16NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column16NameE") & "") = "Total Income" Then
                        cry1.Formulas(32) = "FCol106  =''"
                        cry1.Formulas(219) = "FCol106-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(33) = "FC106_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column16NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column16NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(32) = "FCol106  =''"
                        cry1.Formulas(240) = "FCol106-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(33) = "FC106_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column16field") & ""))
                        cry1.Formulas(32) = "FCol106  =" & FC1
                        cry1.Formulas(33) = "FC106_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column16field") & ""))
                    cry1.Formulas(32) = "FCol106  =" & FC1
                    cry1.Formulas(33) = "FC106_1 = " & FC2
                End If

                ' Column17: slots 34 and 35, with totals at 220 and 241.
                If IsDBNull(drConfigReportPR("Column17NameT")) = False Then
                    If Trim(drConfigReportPR("Column17NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column17NameE") & "") = "Total Income" Then
                        cry1.Formulas(34) = "FCol107  =''"
                        cry1.Formulas(220) = "FCol107-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(35) = "FC107_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column17NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column17NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(34) = "FCol107  =''"
                        cry1.Formulas(241) = "FCol107-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(35) = "FC107_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column17field") & ""))
                        cry1.Formulas(34) = "FCol107  =" & FC1
                        cry1.Formulas(35) = "FC107_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column17field") & ""))
                    cry1.Formulas(34) = "FCol107  =" & FC1
                    cry1.Formulas(35) = "FC107_1 = " & FC2
                End If


                ' Column18: slots 36 and 37, with totals at 221 and 242.
                If IsDBNull(drConfigReportPR("Column18NameT")) = False Then
                    If Trim(drConfigReportPR("Column18NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column18NameE") & "") = "Total Income" Then
                        cry1.Formulas(36) = "FCol108  =''"
                        cry1.Formulas(221) = "FCol108-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(37) = "FC108_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column18NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column18NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(36) = "FCol108  =''"
                        cry1.Formulas(242) = "FCol108-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(37) = "FC108_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column18field") & ""))
                        cry1.Formulas(36) = "FCol108 =" & FC1
                        cry1.Formulas(37) = "FC108_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column18field") & ""))
                    cry1.Formulas(36) = "FCol108 =" & FC1
                    cry1.Formulas(37) = "FC108_1 = " & FC2

                End If

                ' Column19: slots 38 and 39, with totals at 222 and 243.
                If IsDBNull(drConfigReportPR("Column19NameT")) = False Then
                    If Trim(drConfigReportPR("Column19NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column19NameE") & "") = "Total Income" Then
                        cry1.Formulas(38) = "FCol109  =''"
                        cry1.Formulas(222) = "FCol109-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(39) = "FC109_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column19NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column19NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(38) = "FCol109  =''"
                        cry1.Formulas(243) = "FCol109-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(39) = "FC109_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column19field") & ""))
                        cry1.Formulas(38) = "FCol109 =" & FC1
                        cry1.Formulas(39) = "FC109_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column19field") & ""))
                    cry1.Formulas(38) = "FCol109 =" & FC1
                    cry1.Formulas(39) = "FC109_1 = " & FC2
                End If
                ' The tenth first-line column is named Column110 and its formulas FCol110. Here 22
                ' + 2 x 9 = 40 gives slots 40 and 41, with totals at 223 and 244.
                If IsDBNull(drConfigReportPR("Column110NameT")) = False Then
                    If Trim(drConfigReportPR("Column110NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column110NameE") & "") = "Total Income" Then
                        cry1.Formulas(40) = "FCol110  =''"
                        cry1.Formulas(223) = "FCol110-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(41) = "FC110_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column110NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column110NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(40) = "FCol110  =''"
                        cry1.Formulas(244) = "FCol110-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(41) = "FC110_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column110field") & ""))
                        cry1.Formulas(40) = "FCol110 =" & FC1
                        cry1.Formulas(41) = "FC110_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column110field") & ""))
                    cry1.Formulas(40) = "FCol110 =" & FC1
                    cry1.Formulas(41) = "FC110_1 = " & FC2
                End If
                ' Column111 uses slots 42 and 43. Its income total goes to 225 and its deduction
                ' total to 245.
                If IsDBNull(drConfigReportPR("Column111NameT")) = False Then
                    If Trim(drConfigReportPR("Column111NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column111NameE") & "") = "Total Income" Then
                        cry1.Formulas(42) = "FCol111  =''"
                        cry1.Formulas(225) = "FCol111-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(43) = "FC111_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column111NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column111NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(42) = "FCol111  =''"
                        cry1.Formulas(245) = "FCol111-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(43) = "FC111_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column111field") & ""))
                        cry1.Formulas(42) = "FCol111 =" & FC1
                        cry1.Formulas(43) = "FC111_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column111field") & ""))
                    cry1.Formulas(42) = "FCol111 =" & FC1
                    cry1.Formulas(43) = "FC111_1 = " & FC2
                End If
                ' Column112: slots 44 and 45, with totals at 226 and 246.
                If IsDBNull(drConfigReportPR("Column112NameT")) = False Then
                    If Trim(drConfigReportPR("Column112NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column112NameE") & "") = "Total Income" Then
                        cry1.Formulas(44) = "FCol112  =''"
                        cry1.Formulas(226) = "FCol112-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(45) = "FC112_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column112NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column112NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(44) = "FCol112  =''"
                        cry1.Formulas(246) = "FCol112-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(45) = "FC112_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column112field") & ""))
                        cry1.Formulas(44) = "FCol112 =" & FC1
                        cry1.Formulas(45) = "FC112_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column112field") & ""))
                    cry1.Formulas(44) = "FCol112 =" & FC1
                    cry1.Formulas(45) = "FC112_1 = " & FC2
                End If
                ' Column113: slots 46 and 47, with totals at 227 and 247.
                If IsDBNull(drConfigReportPR("Column113NameT")) = False Then
                    If Trim(drConfigReportPR("Column113NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column113NameE") & "") = "Total Income" Then
                        cry1.Formulas(46) = "FCol113  =''"
                        cry1.Formulas(227) = "FCol113-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(47) = "FC113_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column113NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column113NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(46) = "FCol113  =''"
                        cry1.Formulas(247) = "FCol113-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(47) = "FC113_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column113field") & ""))
                        cry1.Formulas(46) = "FCol113 =" & FC1
                        cry1.Formulas(47) = "FC113_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column113field") & ""))
                    cry1.Formulas(46) = "FCol113 =" & FC1
                    cry1.Formulas(47) = "FC113_1 = " & FC2
                End If
                ' Column114: slots 48 and 49, with totals at 228 and 248.
                If IsDBNull(drConfigReportPR("Column114NameT")) = False Then
                    If Trim(drConfigReportPR("Column114NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column114NameE") & "") = "Total Income" Then
                        cry1.Formulas(48) = "FCol114  =''"
                        cry1.Formulas(228) = "FCol114-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(49) = "FC114_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column114NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column114NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(48) = "FCol114  =''"
                        cry1.Formulas(248) = "FCol114-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(49) = "FC114_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column114field") & ""))
                        cry1.Formulas(48) = "FCol114 =" & FC1
                        cry1.Formulas(49) = "FC114_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column114field") & ""))
                    cry1.Formulas(48) = "FCol114 =" & FC1
                    cry1.Formulas(49) = "FC114_1 = " & FC2
                End If
                ' Column115: slots 50 and 51, with totals at 229 and 249.
                If IsDBNull(drConfigReportPR("Column115NameT")) = False Then
                    If Trim(drConfigReportPR("Column115NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column115NameE") & "") = "Total Income" Then
                        cry1.Formulas(50) = "FCol115  =''"
                        cry1.Formulas(229) = "FCol115-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(51) = "FC115_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column115NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column115NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(50) = "FCol115  =''"
                        cry1.Formulas(249) = "FCol115-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(51) = "FC115_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column115field") & ""))
                        cry1.Formulas(50) = "FCol115 =" & FC1
                        cry1.Formulas(51) = "FC115_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column115field") & ""))
                    cry1.Formulas(50) = "FCol115 =" & FC1
                    cry1.Formulas(51) = "FC115_1 = " & FC2
                End If
                ' Column116: slots 52 and 53, with totals at 230 and 250.
                If IsDBNull(drConfigReportPR("Column116NameT")) = False Then
                    If Trim(drConfigReportPR("Column116NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column116NameE") & "") = "Total Income" Then
                        cry1.Formulas(52) = "FCol116  =''"
                        cry1.Formulas(230) = "FCol116-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(53) = "FC116_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column116NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column116NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(52) = "FCol116  =''"
                        cry1.Formulas(250) = "FCol116-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(53) = "FC116_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column116field") & ""))
                        cry1.Formulas(52) = "FCol116 =" & FC1
                        cry1.Formulas(53) = "FC116_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column116field") & ""))
                    cry1.Formulas(52) = "FCol116 =" & FC1
                    cry1.Formulas(53) = "FC116_1 = " & FC2
                End If
                ' Column117: slots 54 and 55, with totals at 231 and 251.
                If IsDBNull(drConfigReportPR("Column117NameT")) = False Then
                    If Trim(drConfigReportPR("Column117NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column117NameE") & "") = "Total Income" Then
                        cry1.Formulas(54) = "FCol117  =''"
                        cry1.Formulas(231) = "FCol117-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(55) = "FC117_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column117NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column117NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(54) = "FCol117  =''"
                        cry1.Formulas(251) = "FCol117-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(55) = "FC117_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column117field") & ""))
                        cry1.Formulas(54) = "FCol117 =" & FC1
                        cry1.Formulas(55) = "FC117_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column117field") & ""))
                    cry1.Formulas(54) = "FCol117 =" & FC1
                    cry1.Formulas(55) = "FC117_1 = " & FC2
                End If
                ' Column118: slots 56 and 57, with totals at 232 and 252.
                If IsDBNull(drConfigReportPR("Column118NameT")) = False Then
                    If Trim(drConfigReportPR("Column118NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column118NameE") & "") = "Total Income" Then
                        cry1.Formulas(56) = "FCol118  =''"
                        cry1.Formulas(232) = "FCol118-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(57) = "FC118_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column118NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column118NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(56) = "FCol118  =''"
                        cry1.Formulas(252) = "FCol118-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(57) = "FC118_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column118field") & ""))
                        cry1.Formulas(56) = "FCol118 =" & FC1
                        cry1.Formulas(57) = "FC118_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column118field") & ""))
                    cry1.Formulas(56) = "FCol118 =" & FC1
                    cry1.Formulas(57) = "FC118_1 = " & FC2
                End If
                ' Column119: slots 58 and 59, with totals at 233 and 253.
                If IsDBNull(drConfigReportPR("Column119NameT")) = False Then
                    If Trim(drConfigReportPR("Column119NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column119NameE") & "") = "Total Income" Then
                        cry1.Formulas(58) = "FCol119  =''"
                        cry1.Formulas(233) = "FCol119-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(59) = "FC119_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column119NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column119NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(58) = "FCol119  =''"
                        cry1.Formulas(253) = "FCol119-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(59) = "FC119_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column119field") & ""))
                        cry1.Formulas(58) = "FCol119 =" & FC1
                        cry1.Formulas(59) = "FC119_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column119field") & ""))
                    cry1.Formulas(58) = "FCol119 =" & FC1
                    cry1.Formulas(59) = "FC119_1 = " & FC2
                End If
                ' Column120 is the last first-line column. Here 22 + 2 x 19 = 60 gives slots 60
                ' and 61, with totals at 234 and 254; 254 is the highest slot this method writes.
                If IsDBNull(drConfigReportPR("Column120NameT")) = False Then
                    If Trim(drConfigReportPR("Column120NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column120NameE") & "") = "Total Income" Then
                        cry1.Formulas(60) = "FCol120  =''"
                        cry1.Formulas(234) = "FCol120-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                        cry1.Formulas(61) = "FC120_1 = ''"
                    ElseIf Trim(drConfigReportPR("Column120NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column120NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(60) = "FCol120  =''"
                        cry1.Formulas(254) = "FCol120-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                        cry1.Formulas(61) = "FC120_1 = ''"
                    Else
                        FindFC(GetFCol1(drConfigReportPR("Column120field") & ""))
                        cry1.Formulas(60) = "FCol120 =" & FC1
                        cry1.Formulas(61) = "FC120_1 = " & FC2
                    End If
                Else
                    FindFC(GetFCol1(drConfigReportPR("Column120field") & ""))
                    cry1.Formulas(60) = "FCol120 =" & FC1
                    cry1.Formulas(61) = "FC120_1 = " & FC2
                End If


                ' Second-line item formulas get no caption test on any path. Column21 to Column24
                ' always map their field through FindFC into slots 62 to 69, and any total for
                ' these columns is placed through their E formulas further down.
                FindFC(GetFCol1(drConfigReportPR("Column21field") & ""))
                cry1.Formulas(62) = "FCol201 =" & FC1
                cry1.Formulas(63) = "FC201_1 = " & FC2

                ' Column22 takes 64 and 65: second-line column k, for k up to 4, uses 62 + 2 x (k
                ' - 1).
                FindFC(GetFCol1(drConfigReportPR("Column22field") & ""))
                cry1.Formulas(64) = "FCol202 =" & FC1
                cry1.Formulas(65) = "FC202_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column23field") & ""))
                cry1.Formulas(66) = "FCol203 =" & FC1
                cry1.Formulas(67) = "FC203_1 = " & FC2


                FindFC(GetFCol1(drConfigReportPR("Column24field") & ""))
                cry1.Formulas(68) = "FCol204 =" & FC1
                cry1.Formulas(69) = "FC204_1 = " & FC2


                ' The second-line pairs jump from 69 to 120 here. For k = 5 to 20, Column2k takes
                ' 120 + 2 x (k - 5) and the next slot, so Column25 uses 120 and 121.
                FindFC(GetFCol1(drConfigReportPR("Column25field") & ""))
                cry1.Formulas(120) = "FCol205 =" & FC1
                cry1.Formulas(121) = "FC205_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column26field") & ""))
                cry1.Formulas(122) = "FCol206 =" & FC1
                cry1.Formulas(123) = "FC206_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column27field") & ""))
                cry1.Formulas(124) = "FCol207 =" & FC1
                cry1.Formulas(125) = "FC207_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column28field") & ""))
                cry1.Formulas(126) = "FCol208 =" & FC1
                cry1.Formulas(127) = "FC208_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column29field") & ""))
                cry1.Formulas(128) = "FCol209 =" & FC1
                cry1.Formulas(129) = "FC209_1 = " & FC2

                ' Column210, the tenth second-line column: 120 + 2 x 5 = 130, so slots 130 and
                ' 131.
                FindFC(GetFCol1(drConfigReportPR("Column210field") & ""))
                cry1.Formulas(130) = "FCol210 =" & FC1
                cry1.Formulas(131) = "FC210_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column211field") & ""))
                cry1.Formulas(132) = "FCol211 =" & FC1
                cry1.Formulas(133) = "FC211_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column212field") & ""))
                cry1.Formulas(134) = "FCol212 =" & FC1
                cry1.Formulas(135) = "FC212_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column213field") & ""))
                cry1.Formulas(136) = "FCol213 =" & FC1
                cry1.Formulas(137) = "FC213_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column214field") & ""))
                cry1.Formulas(138) = "FCol214 =" & FC1
                cry1.Formulas(139) = "FC214_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column215field") & ""))
                cry1.Formulas(140) = "FCol215 =" & FC1
                cry1.Formulas(141) = "FC215_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column216field") & ""))
                cry1.Formulas(142) = "FCol216 =" & FC1
                cry1.Formulas(143) = "FC216_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column217field") & ""))
                cry1.Formulas(144) = "FCol217 =" & FC1
                cry1.Formulas(145) = "FC217_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column218field") & ""))
                cry1.Formulas(146) = "FCol218 =" & FC1
                cry1.Formulas(147) = "FC218_1 = " & FC2
                ' Column219 and Column220 end the run with 148/149 and 150/151, right before the E
                ' slots that start at 152.
                FindFC(GetFCol1(drConfigReportPR("Column219field") & ""))
                cry1.Formulas(148) = "FCol219 =" & FC1
                cry1.Formulas(149) = "FC219_1 = " & FC2
                FindFC(GetFCol1(drConfigReportPR("Column220field") & ""))
                cry1.Formulas(150) = "FCol220 =" & FC1
                cry1.Formulas(151) = "FC220_1 = " & FC2

                '***************************  for line2
                cry1.Formulas(152) = "FCol101E = " & """  " & GetFCol1(drConfigReportPR("Column11fieldE") & "" & " "" ")
                ' The first-line E formulas take no caption test and are not split by FindFC;
                ' FCol101E sits in slot 152 and FCol120E in 171. Each one is the name, an equals
                ' sign, an opening quote and two spaces, then GetFCol1's result. The closing tail
                ' (a space, a quote and a space) is appended to the field text before GetFCol1
                ' runs. It is therefore part of GetFCol1's input: a field text of ABC reaches
                ' GetFCol1 as ABC followed by that three-character tail.
                cry1.Formulas(153) = "FCol102E = " & """  " & GetFCol1(drConfigReportPR("Column12fieldE") & "" & " "" ")
                cry1.Formulas(154) = "FCol103E = " & """  " & GetFCol1(drConfigReportPR("Column13fieldE") & "" & " "" ")
                cry1.Formulas(155) = "FCol104E = " & """  " & GetFCol1(drConfigReportPR("Column14fieldE") & "" & " "" ")
                cry1.Formulas(156) = "FCol105E = " & """  " & GetFCol1(drConfigReportPR("Column15fieldE") & "" & " "" ")
                cry1.Formulas(157) = "FCol106E = " & """  " & GetFCol1(drConfigReportPR("Column16fieldE") & "" & " "" ")
                cry1.Formulas(158) = "FCol107E = " & """  " & GetFCol1(drConfigReportPR("Column17fieldE") & "" & " "" ")
                cry1.Formulas(159) = "FCol108E = " & """  " & GetFCol1(drConfigReportPR("Column18fieldE") & "" & " "" ")
                cry1.Formulas(160) = "FCol109E = " & """  " & GetFCol1(drConfigReportPR("Column19fieldE") & "" & " "" ")
                cry1.Formulas(161) = "FCol110E = " & """  " & GetFCol1(drConfigReportPR("Column110fieldE") & "" & " "" ")
                cry1.Formulas(162) = "FCol111E = " & """  " & GetFCol1(drConfigReportPR("Column111fieldE") & "" & " "" ")
                cry1.Formulas(163) = "FCol112E = " & """  " & GetFCol1(drConfigReportPR("Column112fieldE") & "" & " "" ")
                cry1.Formulas(164) = "FCol113E = " & """  " & GetFCol1(drConfigReportPR("Column113fieldE") & "" & " "" ")
                cry1.Formulas(165) = "FCol114E = " & """  " & GetFCol1(drConfigReportPR("Column114fieldE") & "" & " "" ")
                cry1.Formulas(166) = "FCol115E = " & """  " & GetFCol1(drConfigReportPR("Column115fieldE") & "" & " "" ")
                cry1.Formulas(167) = "FCol116E = " & """  " & GetFCol1(drConfigReportPR("Column116fieldE") & "" & " "" ")
                cry1.Formulas(168) = "FCol117E = " & """  " & GetFCol1(drConfigReportPR("Column117fieldE") & "" & " "" ")
                cry1.Formulas(169) = "FCol118E = " & """  " & GetFCol1(drConfigReportPR("Column118fieldE") & "" & " "" ")
                cry1.Formulas(170) = "FCol119E = " & """  " & GetFCol1(drConfigReportPR("Column119fieldE") & "" & " "" ")
                cry1.Formulas(171) = "FCol120E = " & """  " & GetFCol1(drConfigReportPR("Column120fieldE") & "" & " "" ")



                ' Second-line columns get their totals in the E formulas, slots 172 to 191, not in
                ' the item formulas. Deduction is tested before income here, the reverse of the
                ' first line. A caption equal to both keywords therefore becomes a deduction total
                ' on this line.
                If IsDBNull(drConfigReportPR("Column21NameT")) = False Then
                    If Trim(drConfigReportPR("Column21NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column21NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(172) = "FCol201E =''"
                        ' Column21 writes its deduction total to 235, the slot Column11's
                        ' deduction case uses. When both columns match, this later write replaces
                        ' the earlier text. Both read TotalDeduct from row 0, so only the formula
                        ' name differs.
                        cry1.Formulas(235) = "FCol201-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column21NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column21NameE") & "") = "Total Income" Then
                        cry1.Formulas(172) = "FCol201E =''"
                        ' The income case likewise shares slot 214 with Column11's income total,
                        ' and the later write here is the one that stays.
                        cry1.Formulas(214) = "FCol201-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        ' Without a keyword match, the E formula is built exactly as the
                        ' first-line E formulas are, including the tail passed into GetFCol1.
                        cry1.Formulas(172) = "FCol201E = " & """  " & GetFCol1(drConfigReportPR("Column21fieldE") & "" & " "" ")
                    End If
                Else
                    ' A DBNull Column21NameT skips both tests and goes straight to the plain E
                    ' formula, even if Column21NameE says Total Deduct.
                    cry1.Formulas(172) = "FCol201E = " & """  " & GetFCol1(drConfigReportPR("Column21fieldE") & "" & " "" ")
                End If

                ' Column22's E formula is slot 173. It shares total slots 236 and 215 with
                ' Column12.
                If IsDBNull(drConfigReportPR("Column22NameT")) = False Then
                    If Trim(drConfigReportPR("Column22NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column22NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(173) = "FCol202E =''"
                        cry1.Formulas(236) = "FCol202-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column22NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column22NameE") & "") = "Total Income" Then
                        cry1.Formulas(173) = "FCol202E =''"
                        cry1.Formulas(215) = "FCol202-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(173) = "FCol202E = " & """  " & GetFCol1(drConfigReportPR("Column22fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(173) = "FCol202E = " & """  " & GetFCol1(drConfigReportPR("Column22fieldE") & "" & " "" ")
                End If


                ' Column23: E slot 174, with totals at 237 and 216.
                If IsDBNull(drConfigReportPR("Column23NameT")) = False Then
                    If Trim(drConfigReportPR("Column23NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column23NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(174) = "FCol203E =''"
                        cry1.Formulas(237) = "FCol203-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column23NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column23NameE") & "") = "Total Income" Then
                        cry1.Formulas(174) = "FCol203E =''"
                        cry1.Formulas(216) = "FCol203-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(174) = "FCol203E = " & """  " & GetFCol1(drConfigReportPR("Column23fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(174) = "FCol203E = " & """  " & GetFCol1(drConfigReportPR("Column23fieldE") & "" & " "" ")
                End If


                ' Column24: E slot 175, with totals at 238 and 217.
                If IsDBNull(drConfigReportPR("Column24NameT")) = False Then
                    If Trim(drConfigReportPR("Column24NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column24NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(175) = "FCol204E =''"
                        cry1.Formulas(238) = "FCol204-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column24NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column24NameE") & "") = "Total Income" Then
                        cry1.Formulas(175) = "FCol204E =''"
                        cry1.Formulas(217) = "FCol204-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(175) = "FCol204E = " & """  " & GetFCol1(drConfigReportPR("Column24fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(175) = "FCol204E = " & """  " & GetFCol1(drConfigReportPR("Column24fieldE") & "" & " "" ")
                End If
                ' Column25: E slot 176, with totals at 239 and 218. Its item formulas sit at 120
                ' and 121, but its E formula stays in the run from 172 to 191.
                If IsDBNull(drConfigReportPR("Column25NameT")) = False Then
                    If Trim(drConfigReportPR("Column25NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column25NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(176) = "FCol205E =''"
                        cry1.Formulas(239) = "FCol205-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column25NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column25NameE") & "") = "Total Income" Then
                        cry1.Formulas(176) = "FCol205E =''"
                        cry1.Formulas(218) = "FCol205-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(176) = "FCol205E = " & """  " & GetFCol1(drConfigReportPR("Column25fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(176) = "FCol205E = " & """  " & GetFCol1(drConfigReportPR("Column25fieldE") & "" & " "" ")
                End If
                ' Column26: E slot 177, with totals at 240 and 219.
                If IsDBNull(drConfigReportPR("Column26NameT")) = False Then
                    If Trim(drConfigReportPR("Column26NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column26NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(177) = "FCol206E =''"
                        cry1.Formulas(240) = "FCol206-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column26NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column26NameE") & "") = "Total Income" Then
                        cry1.Formulas(177) = "FCol206E =''"
                        cry1.Formulas(219) = "FCol206-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(177) = "FCol206E = " & """  " & GetFCol1(drConfigReportPR("Column26fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(177) = "FCol206E = " & """  " & GetFCol1(drConfigReportPR("Column26fieldE") & "" & " "" ")
                End If
                ' Column27: E slot 178, with totals at 241 and 220.
                If IsDBNull(drConfigReportPR("Column27NameT")) = False Then
                    If Trim(drConfigReportPR("Column27NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column27NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(178) = "FCol207E =''"
                        cry1.Formulas(241) = "FCol207-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column27NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column27NameE") & "") = "Total Income" Then
                        cry1.Formulas(178) = "FCol207E =''"
                        cry1.Formulas(220) = "FCol207-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(178) = "FCol207E = " & """  " & GetFCol1(drConfigReportPR("Column27fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(178) = "FCol207E = " & """  " & GetFCol1(drConfigReportPR("Column27fieldE") & "" & " "" ")
                End If
                ' Column28: E slot 179, with totals at 242 and 221.
                If IsDBNull(drConfigReportPR("Column28NameT")) = False Then
                    If Trim(drConfigReportPR("Column28NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column28NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(179) = "FCol208E =''"
                        cry1.Formulas(242) = "FCol208-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column28NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column28NameE") & "") = "Total Income" Then
                        cry1.Formulas(179) = "FCol208E =''"
                        cry1.Formulas(221) = "FCol208-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(179) = "FCol208E = " & """  " & GetFCol1(drConfigReportPR("Column28fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(179) = "FCol208E = " & """  " & GetFCol1(drConfigReportPR("Column28fieldE") & "" & " "" ")
                End If
                ' Column29: E slot 180, with totals at 243 and 222.
                If IsDBNull(drConfigReportPR("Column29NameT")) = False Then
                    If Trim(drConfigReportPR("Column29NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column29NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(180) = "FCol209E =''"
                        cry1.Formulas(243) = "FCol209-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column29NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column29NameE") & "") = "Total Income" Then
                        cry1.Formulas(180) = "FCol209E =''"
                        cry1.Formulas(222) = "FCol209-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(180) = "FCol209E = " & """  " & GetFCol1(drConfigReportPR("Column29fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(180) = "FCol209E = " & """  " & GetFCol1(drConfigReportPR("Column29fieldE") & "" & " "" ")
                End If
                ' Column210: E slot 181, with totals at 244 and 223.
                If IsDBNull(drConfigReportPR("Column210NameT")) = False Then
                    If Trim(drConfigReportPR("Column210NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column210NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(181) = "FCol210E =''"
                        cry1.Formulas(244) = "FCol210-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column210NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column210NameE") & "") = "Total Income" Then
                        cry1.Formulas(181) = "FCol210E =''"
                        cry1.Formulas(223) = "FCol210-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(181) = "FCol210E = " & """  " & GetFCol1(drConfigReportPR("Column210fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(181) = "FCol210E = " & """  " & GetFCol1(drConfigReportPR("Column210fieldE") & "" & " "" ")
                End If
                ' Column211: E slot 182. Its deduction total uses 245 and its income total uses
                ' 224.
                If IsDBNull(drConfigReportPR("Column211NameT")) = False Then
                    If Trim(drConfigReportPR("Column211NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column211NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(182) = "FCol211E =''"
                        cry1.Formulas(245) = "FCol211-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column211NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column211NameE") & "") = "Total Income" Then
                        cry1.Formulas(182) = "FCol211E =''"
                        cry1.Formulas(224) = "FCol211-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(182) = "FCol211E = " & """  " & GetFCol1(drConfigReportPR("Column211fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(182) = "FCol211E = " & """  " & GetFCol1(drConfigReportPR("Column211fieldE") & "" & " "" ")
                End If
                ' Column212: E slot 183, with totals at 246 and 225.
                If IsDBNull(drConfigReportPR("Column212NameT")) = False Then
                    If Trim(drConfigReportPR("Column212NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column212NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(183) = "FCol212E =''"
                        cry1.Formulas(246) = "FCol212-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column212NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column212NameE") & "") = "Total Income" Then
                        cry1.Formulas(183) = "FCol212E =''"
                        cry1.Formulas(225) = "FCol212-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(183) = "FCol212E = " & """  " & GetFCol1(drConfigReportPR("Column212fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(183) = "FCol212E = " & """  " & GetFCol1(drConfigReportPR("Column212fieldE") & "" & " "" ")
                End If
                ' Column213: E slot 184, with totals at 247 and 226.
                If IsDBNull(drConfigReportPR("Column213NameT")) = False Then
                    If Trim(drConfigReportPR("Column213NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column213NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(184) = "FCol213E =''"
                        cry1.Formulas(247) = "FCol213-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column213NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column213NameE") & "") = "Total Income" Then
                        cry1.Formulas(184) = "FCol213E =''"
                        cry1.Formulas(226) = "FCol213-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(184) = "FCol213E = " & """  " & GetFCol1(drConfigReportPR("Column213fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(184) = "FCol213E = " & """  " & GetFCol1(drConfigReportPR("Column213fieldE") & "" & " "" ")
                End If
                ' Column214: E slot 185, with totals at 248 and 227.
                If IsDBNull(drConfigReportPR("Column214NameT")) = False Then
                    If Trim(drConfigReportPR("Column214NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column214NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(185) = "FCol214E =''"
                        cry1.Formulas(248) = "FCol214-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column214NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column214NameE") & "") = "Total Income" Then
                        cry1.Formulas(185) = "FCol214E =''"
                        cry1.Formulas(227) = "FCol214-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(185) = "FCol214E = " & """  " & GetFCol1(drConfigReportPR("Column214fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(185) = "FCol214E = " & """  " & GetFCol1(drConfigReportPR("Column214fieldE") & "" & " "" ")
                End If
                ' Column215: E slot 186, with totals at 249 and 228.
                If IsDBNull(drConfigReportPR("Column215NameT")) = False Then
                    If Trim(drConfigReportPR("Column215NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column215NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(186) = "FCol215E =''"
                        cry1.Formulas(249) = "FCol215-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column215NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column215NameE") & "") = "Total Income" Then
                        cry1.Formulas(186) = "FCol215E =''"
                        cry1.Formulas(228) = "FCol215-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(186) = "FCol215E = " & """  " & GetFCol1(drConfigReportPR("Column215fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(186) = "FCol215E = " & """  " & GetFCol1(drConfigReportPR("Column215fieldE") & "" & " "" ")
                End If
                ' Column216: E slot 187, with totals at 250 and 229.
                If IsDBNull(drConfigReportPR("Column216NameT")) = False Then
                    If Trim(drConfigReportPR("Column216NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column216NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(187) = "FCol216E =''"
                        cry1.Formulas(250) = "FCol216-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column216NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column216NameE") & "") = "Total Income" Then
                        cry1.Formulas(187) = "FCol216E =''"
                        cry1.Formulas(229) = "FCol216-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(187) = "FCol216E = " & """  " & GetFCol1(drConfigReportPR("Column216fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(187) = "FCol216E = " & """  " & GetFCol1(drConfigReportPR("Column216fieldE") & "" & " "" ")
                End If
                ' Column217: E slot 188, with totals at 251 and 230.
                If IsDBNull(drConfigReportPR("Column217NameT")) = False Then
                    If Trim(drConfigReportPR("Column217NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column217NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(188) = "FCol217E =''"
                        cry1.Formulas(251) = "FCol217-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column217NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column217NameE") & "") = "Total Income" Then
                        cry1.Formulas(188) = "FCol217E =''"
                        cry1.Formulas(230) = "FCol217-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(188) = "FCol217E = " & """  " & GetFCol1(drConfigReportPR("Column217fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(188) = "FCol217E = " & """  " & GetFCol1(drConfigReportPR("Column217fieldE") & "" & " "" ")
                End If
                ' Column218: E slot 189, with totals at 252 and 231.
                If IsDBNull(drConfigReportPR("Column218NameT")) = False Then
                    If Trim(drConfigReportPR("Column218NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column218NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(189) = "FCol218E =''"
                        cry1.Formulas(252) = "FCol218-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column218NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column218NameE") & "") = "Total Income" Then
                        cry1.Formulas(189) = "FCol218E =''"
                        cry1.Formulas(231) = "FCol218-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(189) = "FCol218E = " & """  " & GetFCol1(drConfigReportPR("Column218fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(189) = "FCol218E = " & """  " & GetFCol1(drConfigReportPR("Column218fieldE") & "" & " "" ")
                End If
                ' Column219: E slot 190, with totals at 253 and 232.
                If IsDBNull(drConfigReportPR("Column219NameT")) = False Then
                    If Trim(drConfigReportPR("Column219NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column219NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(190) = "FCol219E =''"
                        cry1.Formulas(253) = "FCol219-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column219NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column219NameE") & "") = "Total Income" Then
                        cry1.Formulas(190) = "FCol219E =''"
                        cry1.Formulas(232) = "FCol219-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(190) = "FCol219E = " & """  " & GetFCol1(drConfigReportPR("Column219fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(190) = "FCol219E = " & """  " & GetFCol1(drConfigReportPR("Column219fieldE") & "" & " "" ")
                End If
                ' Column220, the last second-line column: E slot 191, with totals at 254 and 233.
                ' Any total slot that no matching column writes during this run keeps its earlier
                ' text.
                If IsDBNull(drConfigReportPR("Column220NameT")) = False Then
                    If Trim(drConfigReportPR("Column220NameT") & "") = TmpkeyDeduct Or Trim(drConfigReportPR("Column220NameE") & "") = "Total Deduct" Then
                        cry1.Formulas(191) = "FCol220E =''"
                        cry1.Formulas(254) = "FCol220-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                    ElseIf Trim(drConfigReportPR("Column220NameT") & "") = TmpkeyIncome Or Trim(drConfigReportPR("Column220NameE") & "") = "Total Income" Then
                        cry1.Formulas(191) = "FCol220E =''"
                        cry1.Formulas(233) = "FCol220-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                    Else
                        cry1.Formulas(191) = "FCol220E = " & """  " & GetFCol1(drConfigReportPR("Column220fieldE") & "" & " "" ")
                    End If
                Else
                    cry1.Formulas(191) = "FCol220E = " & """  " & GetFCol1(drConfigReportPR("Column220fieldE") & "" & " "" ")
                End If

            Else
                ' Reached when TmpTotalIncomeDeduct has no rows, or when the layout matches none
                ' of the five cases (for example PeperType 1 with nLine 1). Every column gets the
                ' plain mapping, and slots 214 to 254 are not assigned at all, so total text
                ' written for an earlier report stays in cry1.
                FindFC(GetFCol1(drConfigReportPR("Column11field") & ""))
                cry1.Formulas(22) = "FCol101  =" & FC1
                cry1.Formulas(23) = "FC101_1 = " & FC2


                ' Same slot layout as the If branch: Column12 at 24 and 25, and so on up to
                ' Column120 at 60 and 61.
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
                cry1.Formulas(36) = "FCol108 =" & FC1
                cry1.Formulas(37) = "FC108_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column19field") & ""))
                cry1.Formulas(38) = "FCol109 =" & FC1
                cry1.Formulas(39) = "FC109_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column110field") & ""))
                cry1.Formulas(40) = "FCol110 =" & FC1
                cry1.Formulas(41) = "FC110_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column111field") & ""))
                cry1.Formulas(42) = "FCol111 =" & FC1
                cry1.Formulas(43) = "FC111_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column112field") & ""))
                cry1.Formulas(44) = "FCol112 =" & FC1
                cry1.Formulas(45) = "FC112_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column113field") & ""))
                cry1.Formulas(46) = "FCol113 =" & FC1
                cry1.Formulas(47) = "FC113_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column114field") & ""))
                cry1.Formulas(48) = "FCol114 =" & FC1
                cry1.Formulas(49) = "FC114_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column115field") & ""))
                cry1.Formulas(50) = "FCol115 =" & FC1
                cry1.Formulas(51) = "FC115_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column116field") & ""))
                cry1.Formulas(52) = "FCol116 =" & FC1
                cry1.Formulas(53) = "FC116_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column117field") & ""))
                cry1.Formulas(54) = "FCol117 =" & FC1
                cry1.Formulas(55) = "FC117_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column118field") & ""))
                cry1.Formulas(56) = "FCol118 =" & FC1
                cry1.Formulas(57) = "FC118_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column119field") & ""))
                cry1.Formulas(58) = "FCol119 =" & FC1
                cry1.Formulas(59) = "FC119_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column120field") & ""))
                cry1.Formulas(60) = "FCol120 =" & FC1
                cry1.Formulas(61) = "FC120_1 = " & FC2
                ' Second-line items follow straight after, in the same slots as on the If path: 62
                ' to 69 for Column21 to Column24.
                FindFC(GetFCol1(drConfigReportPR("Column21field") & ""))
                cry1.Formulas(62) = "FCol201 =" & FC1
                cry1.Formulas(63) = "FC201_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column22field") & ""))
                cry1.Formulas(64) = "FCol202 =" & FC1
                cry1.Formulas(65) = "FC202_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column23field") & ""))
                cry1.Formulas(66) = "FCol203 =" & FC1
                cry1.Formulas(67) = "FC203_1 = " & FC2


                FindFC(GetFCol1(drConfigReportPR("Column24field") & ""))
                cry1.Formulas(68) = "FCol204 =" & FC1
                cry1.Formulas(69) = "FC204_1 = " & FC2


                ' Column25 again starts the second run at 120, matching the If branch, so the
                ' report sees the same slot for the same column on every path.
                FindFC(GetFCol1(drConfigReportPR("Column25field") & ""))
                cry1.Formulas(120) = "FCol205 =" & FC1
                cry1.Formulas(121) = "FC205_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column26field") & ""))
                cry1.Formulas(122) = "FCol206 =" & FC1
                cry1.Formulas(123) = "FC206_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column27field") & ""))
                cry1.Formulas(124) = "FCol207 =" & FC1
                cry1.Formulas(125) = "FC207_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column28field") & ""))
                cry1.Formulas(126) = "FCol208 =" & FC1
                cry1.Formulas(127) = "FC208_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column29field") & ""))
                cry1.Formulas(128) = "FCol209 =" & FC1
                cry1.Formulas(129) = "FC209_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column210field") & ""))
                cry1.Formulas(130) = "FCol210 =" & FC1
                cry1.Formulas(131) = "FC210_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column211field") & ""))
                cry1.Formulas(132) = "FCol211 =" & FC1
                cry1.Formulas(133) = "FC211_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column212field") & ""))
                cry1.Formulas(134) = "FCol212 =" & FC1
                cry1.Formulas(135) = "FC212_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column213field") & ""))
                cry1.Formulas(136) = "FCol213 =" & FC1
                cry1.Formulas(137) = "FC213_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column214field") & ""))
                cry1.Formulas(138) = "FCol214 =" & FC1
                cry1.Formulas(139) = "FC214_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column215field") & ""))
                cry1.Formulas(140) = "FCol215 =" & FC1
                cry1.Formulas(141) = "FC215_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column216field") & ""))
                cry1.Formulas(142) = "FCol216 =" & FC1
                cry1.Formulas(143) = "FC216_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column217field") & ""))
                cry1.Formulas(144) = "FCol217 =" & FC1
                cry1.Formulas(145) = "FC217_1 = " & FC2

                FindFC(GetFCol1(drConfigReportPR("Column218field") & ""))
                cry1.Formulas(146) = "FCol218 =" & FC1
                cry1.Formulas(147) = "FC218_1 = " & FC2
                FindFC(GetFCol1(drConfigReportPR("Column219field") & ""))
                cry1.Formulas(148) = "FCol219 =" & FC1
                cry1.Formulas(149) = "FC219_1 = " & FC2
                FindFC(GetFCol1(drConfigReportPR("Column220field") & ""))
                cry1.Formulas(150) = "FCol220 =" & FC1
                cry1.Formulas(151) = "FC220_1 = " & FC2
                '***************************  for line2
                cry1.Formulas(152) = "FCol101E = " & """  " & GetFCol1(drConfigReportPR("Column11fieldE") & "" & " "" ")
                ' First-line E formulas, built the same way as on the If path, in slots 153 to 171
                ' after FCol101E in 152.
                cry1.Formulas(153) = "FCol102E = " & """  " & GetFCol1(drConfigReportPR("Column12fieldE") & "" & " "" ")
                cry1.Formulas(154) = "FCol103E = " & """  " & GetFCol1(drConfigReportPR("Column13fieldE") & "" & " "" ")
                cry1.Formulas(155) = "FCol104E = " & """  " & GetFCol1(drConfigReportPR("Column14fieldE") & "" & " "" ")
                cry1.Formulas(156) = "FCol105E = " & """  " & GetFCol1(drConfigReportPR("Column15fieldE") & "" & " "" ")
                cry1.Formulas(157) = "FCol106E = " & """  " & GetFCol1(drConfigReportPR("Column16fieldE") & "" & " "" ")
                cry1.Formulas(158) = "FCol107E = " & """  " & GetFCol1(drConfigReportPR("Column17fieldE") & "" & " "" ")
                cry1.Formulas(159) = "FCol108E = " & """  " & GetFCol1(drConfigReportPR("Column18fieldE") & "" & " "" ")
                cry1.Formulas(160) = "FCol109E = " & """  " & GetFCol1(drConfigReportPR("Column19fieldE") & "" & " "" ")
                cry1.Formulas(161) = "FCol110E = " & """  " & GetFCol1(drConfigReportPR("Column110fieldE") & "" & " "" ")
                cry1.Formulas(162) = "FCol111E = " & """  " & GetFCol1(drConfigReportPR("Column111fieldE") & "" & " "" ")
                cry1.Formulas(163) = "FCol112E = " & """  " & GetFCol1(drConfigReportPR("Column112fieldE") & "" & " "" ")
                cry1.Formulas(164) = "FCol113E = " & """  " & GetFCol1(drConfigReportPR("Column113fieldE") & "" & " "" ")
                cry1.Formulas(165) = "FCol114E = " & """  " & GetFCol1(drConfigReportPR("Column114fieldE") & "" & " "" ")
                cry1.Formulas(166) = "FCol115E = " & """  " & GetFCol1(drConfigReportPR("Column115fieldE") & "" & " "" ")
                cry1.Formulas(167) = "FCol116E = " & """  " & GetFCol1(drConfigReportPR("Column116fieldE") & "" & " "" ")
                cry1.Formulas(168) = "FCol117E = " & """  " & GetFCol1(drConfigReportPR("Column117fieldE") & "" & " "" ")
                cry1.Formulas(169) = "FCol118E = " & """  " & GetFCol1(drConfigReportPR("Column118fieldE") & "" & " "" ")
                cry1.Formulas(170) = "FCol119E = " & """  " & GetFCol1(drConfigReportPR("Column119fieldE") & "" & " "" ")
                cry1.Formulas(171) = "FCol120E = " & """  " & GetFCol1(drConfigReportPR("Column120fieldE") & "" & " "" ")
                ' Unlike the If branch, the second-line E formulas here have no caption test, so
                ' no second-line column is blanked in favour of a total.
                cry1.Formulas(172) = "FCol201E = " & """  " & GetFCol1(drConfigReportPR("Column21fieldE") & "" & " "" ")
                cry1.Formulas(173) = "FCol202E = " & """  " & GetFCol1(drConfigReportPR("Column22fieldE") & "" & " "" ")
                cry1.Formulas(174) = "FCol203E = " & """  " & GetFCol1(drConfigReportPR("Column23fieldE") & "" & " "" ")
                cry1.Formulas(175) = "FCol204E = " & """  " & GetFCol1(drConfigReportPR("Column24fieldE") & "" & " "" ")
                cry1.Formulas(176) = "FCol205E = " & """  " & GetFCol1(drConfigReportPR("Column25fieldE") & "" & " "" ")
                cry1.Formulas(177) = "FCol206E = " & """  " & GetFCol1(drConfigReportPR("Column26fieldE") & "" & " "" ")
                cry1.Formulas(178) = "FCol207E = " & """  " & GetFCol1(drConfigReportPR("Column27fieldE") & "" & " "" ")
                cry1.Formulas(179) = "FCol208E = " & """  " & GetFCol1(drConfigReportPR("Column28fieldE") & "" & " "" ")
                cry1.Formulas(180) = "FCol209E = " & """  " & GetFCol1(drConfigReportPR("Column29fieldE") & "" & " "" ")
                cry1.Formulas(181) = "FCol210E = " & """  " & GetFCol1(drConfigReportPR("Column210fieldE") & "" & " "" ")
                cry1.Formulas(182) = "FCol211E = " & """  " & GetFCol1(drConfigReportPR("Column211fieldE") & "" & " "" ")
                cry1.Formulas(183) = "FCol212E = " & """  " & GetFCol1(drConfigReportPR("Column212fieldE") & "" & " "" ")
                cry1.Formulas(184) = "FCol213E = " & """  " & GetFCol1(drConfigReportPR("Column213fieldE") & "" & " "" ")
                cry1.Formulas(185) = "FCol214E = " & """  " & GetFCol1(drConfigReportPR("Column214fieldE") & "" & " "" ")
                cry1.Formulas(186) = "FCol215E = " & """  " & GetFCol1(drConfigReportPR("Column215fieldE") & "" & " "" ")
                cry1.Formulas(187) = "FCol216E = " & """  " & GetFCol1(drConfigReportPR("Column216fieldE") & "" & " "" ")
                cry1.Formulas(188) = "FCol217E = " & """  " & GetFCol1(drConfigReportPR("Column217fieldE") & "" & " "" ")
                cry1.Formulas(189) = "FCol218E = " & """  " & GetFCol1(drConfigReportPR("Column218fieldE") & "" & " "" ")
                cry1.Formulas(190) = "FCol219E = " & """  " & GetFCol1(drConfigReportPR("Column219fieldE") & "" & " "" ")
                cry1.Formulas(191) = "FCol220E = " & """  " & GetFCol1(drConfigReportPR("Column220fieldE") & "" & " "" ")
            End If

        Catch ex As Exception
            ' The Catch can be entered from anywhere in the Try, including part-way through the If
            ' branch, for example when a column of row 0 cannot be read. It rebuilds slots 22 to
            ' 191 with the plain mapping and overwrites any columns the If branch had blanked.
            ' Total slots from 214 to 254 written before the exception keep their text. The
            ' exception itself is not reported.
            FindFC(GetFCol1(drConfigReportPR("Column11field") & ""))
            cry1.Formulas(22) = "FCol101  =" & FC1
            cry1.Formulas(23) = "FC101_1 = " & FC2

            ' Each plain mapping here repeats the Else branch: GetFCol1 on the field text, FindFC,
            ' then FC1 and FC2 copied into the column's pair.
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
            cry1.Formulas(36) = "FCol108 =" & FC1
            cry1.Formulas(37) = "FC108_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column19field") & ""))
            cry1.Formulas(38) = "FCol109 =" & FC1
            cry1.Formulas(39) = "FC109_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column110field") & ""))
            cry1.Formulas(40) = "FCol110 =" & FC1
            cry1.Formulas(41) = "FC110_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column111field") & ""))
            cry1.Formulas(42) = "FCol111 =" & FC1
            cry1.Formulas(43) = "FC111_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column112field") & ""))
            cry1.Formulas(44) = "FCol112 =" & FC1
            cry1.Formulas(45) = "FC112_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column113field") & ""))
            cry1.Formulas(46) = "FCol113 =" & FC1
            cry1.Formulas(47) = "FC113_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column114field") & ""))
            cry1.Formulas(48) = "FCol114 =" & FC1
            cry1.Formulas(49) = "FC114_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column115field") & ""))
            cry1.Formulas(50) = "FCol115 =" & FC1
            cry1.Formulas(51) = "FC115_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column116field") & ""))
            cry1.Formulas(52) = "FCol116 =" & FC1
            cry1.Formulas(53) = "FC116_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column117field") & ""))
            cry1.Formulas(54) = "FCol117 =" & FC1
            cry1.Formulas(55) = "FC117_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column118field") & ""))
            cry1.Formulas(56) = "FCol118 =" & FC1
            cry1.Formulas(57) = "FC118_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column119field") & ""))
            cry1.Formulas(58) = "FCol119 =" & FC1
            cry1.Formulas(59) = "FC119_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column120field") & ""))
            cry1.Formulas(60) = "FCol120 =" & FC1
            cry1.Formulas(61) = "FC120_1 = " & FC2
            ' Second-line items use slots 62 to 69 and then 120 to 151, exactly as on the other
            ' two paths.
            FindFC(GetFCol1(drConfigReportPR("Column21field") & ""))
            cry1.Formulas(62) = "FCol201 =" & FC1
            cry1.Formulas(63) = "FC201_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column22field") & ""))
            cry1.Formulas(64) = "FCol202 =" & FC1
            cry1.Formulas(65) = "FC202_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column23field") & ""))
            cry1.Formulas(66) = "FCol203 =" & FC1
            cry1.Formulas(67) = "FC203_1 = " & FC2


            FindFC(GetFCol1(drConfigReportPR("Column24field") & ""))
            cry1.Formulas(68) = "FCol204 =" & FC1
            cry1.Formulas(69) = "FC204_1 = " & FC2


            ' Column25 takes 120 and 121 here as well, keeping the slot map identical across all
            ' three paths.
            FindFC(GetFCol1(drConfigReportPR("Column25field") & ""))
            cry1.Formulas(120) = "FCol205 =" & FC1
            cry1.Formulas(121) = "FC205_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column26field") & ""))
            cry1.Formulas(122) = "FCol206 =" & FC1
            cry1.Formulas(123) = "FC206_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column27field") & ""))
            cry1.Formulas(124) = "FCol207 =" & FC1
            cry1.Formulas(125) = "FC207_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column28field") & ""))
            cry1.Formulas(126) = "FCol208 =" & FC1
            cry1.Formulas(127) = "FC208_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column29field") & ""))
            cry1.Formulas(128) = "FCol209 =" & FC1
            cry1.Formulas(129) = "FC209_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column210field") & ""))
            cry1.Formulas(130) = "FCol210 =" & FC1
            cry1.Formulas(131) = "FC210_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column211field") & ""))
            cry1.Formulas(132) = "FCol211 =" & FC1
            cry1.Formulas(133) = "FC211_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column212field") & ""))
            cry1.Formulas(134) = "FCol212 =" & FC1
            cry1.Formulas(135) = "FC212_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column213field") & ""))
            cry1.Formulas(136) = "FCol213 =" & FC1
            cry1.Formulas(137) = "FC213_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column214field") & ""))
            cry1.Formulas(138) = "FCol214 =" & FC1
            cry1.Formulas(139) = "FC214_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column215field") & ""))
            cry1.Formulas(140) = "FCol215 =" & FC1
            cry1.Formulas(141) = "FC215_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column216field") & ""))
            cry1.Formulas(142) = "FCol216 =" & FC1
            cry1.Formulas(143) = "FC216_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column217field") & ""))
            cry1.Formulas(144) = "FCol217 =" & FC1
            cry1.Formulas(145) = "FC217_1 = " & FC2

            FindFC(GetFCol1(drConfigReportPR("Column218field") & ""))
            cry1.Formulas(146) = "FCol218 =" & FC1
            cry1.Formulas(147) = "FC218_1 = " & FC2
            FindFC(GetFCol1(drConfigReportPR("Column219field") & ""))
            cry1.Formulas(148) = "FCol219 =" & FC1
            cry1.Formulas(149) = "FC219_1 = " & FC2
            FindFC(GetFCol1(drConfigReportPR("Column220field") & ""))
            cry1.Formulas(150) = "FCol220 =" & FC1
            cry1.Formulas(151) = "FC220_1 = " & FC2
            '***************************  for line2
            cry1.Formulas(152) = "FCol101E = " & """  " & GetFCol1(drConfigReportPR("Column11fieldE") & "" & " "" ")
            ' First-line E formulas continue from 152; none is compared with the keywords on this
            ' path.
            cry1.Formulas(153) = "FCol102E = " & """  " & GetFCol1(drConfigReportPR("Column12fieldE") & "" & " "" ")
            cry1.Formulas(154) = "FCol103E = " & """  " & GetFCol1(drConfigReportPR("Column13fieldE") & "" & " "" ")
            cry1.Formulas(155) = "FCol104E = " & """  " & GetFCol1(drConfigReportPR("Column14fieldE") & "" & " "" ")
            cry1.Formulas(156) = "FCol105E = " & """  " & GetFCol1(drConfigReportPR("Column15fieldE") & "" & " "" ")
            cry1.Formulas(157) = "FCol106E = " & """  " & GetFCol1(drConfigReportPR("Column16fieldE") & "" & " "" ")
            cry1.Formulas(158) = "FCol107E = " & """  " & GetFCol1(drConfigReportPR("Column17fieldE") & "" & " "" ")
            cry1.Formulas(159) = "FCol108E = " & """  " & GetFCol1(drConfigReportPR("Column18fieldE") & "" & " "" ")
            cry1.Formulas(160) = "FCol109E = " & """  " & GetFCol1(drConfigReportPR("Column19fieldE") & "" & " "" ")
            cry1.Formulas(161) = "FCol110E = " & """  " & GetFCol1(drConfigReportPR("Column110fieldE") & "" & " "" ")
            cry1.Formulas(162) = "FCol111E = " & """  " & GetFCol1(drConfigReportPR("Column111fieldE") & "" & " "" ")
            cry1.Formulas(163) = "FCol112E = " & """  " & GetFCol1(drConfigReportPR("Column112fieldE") & "" & " "" ")
            cry1.Formulas(164) = "FCol113E = " & """  " & GetFCol1(drConfigReportPR("Column113fieldE") & "" & " "" ")
            cry1.Formulas(165) = "FCol114E = " & """  " & GetFCol1(drConfigReportPR("Column114fieldE") & "" & " "" ")
            cry1.Formulas(166) = "FCol115E = " & """  " & GetFCol1(drConfigReportPR("Column115fieldE") & "" & " "" ")
            cry1.Formulas(167) = "FCol116E = " & """  " & GetFCol1(drConfigReportPR("Column116fieldE") & "" & " "" ")
            cry1.Formulas(168) = "FCol117E = " & """  " & GetFCol1(drConfigReportPR("Column117fieldE") & "" & " "" ")
            cry1.Formulas(169) = "FCol118E = " & """  " & GetFCol1(drConfigReportPR("Column118fieldE") & "" & " "" ")
            cry1.Formulas(170) = "FCol119E = " & """  " & GetFCol1(drConfigReportPR("Column119fieldE") & "" & " "" ")
            cry1.Formulas(171) = "FCol120E = " & """  " & GetFCol1(drConfigReportPR("Column120fieldE") & "" & " "" ")
            ' Second-line E formulas 172 to 191, again without the income or deduction test, so
            ' this path never blanks a column for a total.
            cry1.Formulas(172) = "FCol201E = " & """  " & GetFCol1(drConfigReportPR("Column21fieldE") & "" & " "" ")
            cry1.Formulas(173) = "FCol202E = " & """  " & GetFCol1(drConfigReportPR("Column22fieldE") & "" & " "" ")
            cry1.Formulas(174) = "FCol203E = " & """  " & GetFCol1(drConfigReportPR("Column23fieldE") & "" & " "" ")
            cry1.Formulas(175) = "FCol204E = " & """  " & GetFCol1(drConfigReportPR("Column24fieldE") & "" & " "" ")
            cry1.Formulas(176) = "FCol205E = " & """  " & GetFCol1(drConfigReportPR("Column25fieldE") & "" & " "" ")
            cry1.Formulas(177) = "FCol206E = " & """  " & GetFCol1(drConfigReportPR("Column26fieldE") & "" & " "" ")
            cry1.Formulas(178) = "FCol207E = " & """  " & GetFCol1(drConfigReportPR("Column27fieldE") & "" & " "" ")
            cry1.Formulas(179) = "FCol208E = " & """  " & GetFCol1(drConfigReportPR("Column28fieldE") & "" & " "" ")
            cry1.Formulas(180) = "FCol209E = " & """  " & GetFCol1(drConfigReportPR("Column29fieldE") & "" & " "" ")
            cry1.Formulas(181) = "FCol210E = " & """  " & GetFCol1(drConfigReportPR("Column210fieldE") & "" & " "" ")
            cry1.Formulas(182) = "FCol211E = " & """  " & GetFCol1(drConfigReportPR("Column211fieldE") & "" & " "" ")
            cry1.Formulas(183) = "FCol212E = " & """  " & GetFCol1(drConfigReportPR("Column212fieldE") & "" & " "" ")
            cry1.Formulas(184) = "FCol213E = " & """  " & GetFCol1(drConfigReportPR("Column213fieldE") & "" & " "" ")
            cry1.Formulas(185) = "FCol214E = " & """  " & GetFCol1(drConfigReportPR("Column214fieldE") & "" & " "" ")
            cry1.Formulas(186) = "FCol215E = " & """  " & GetFCol1(drConfigReportPR("Column215fieldE") & "" & " "" ")
            cry1.Formulas(187) = "FCol216E = " & """  " & GetFCol1(drConfigReportPR("Column216fieldE") & "" & " "" ")
            cry1.Formulas(188) = "FCol217E = " & """  " & GetFCol1(drConfigReportPR("Column217fieldE") & "" & " "" ")
            cry1.Formulas(189) = "FCol218E = " & """  " & GetFCol1(drConfigReportPR("Column218fieldE") & "" & " "" ")
            cry1.Formulas(190) = "FCol219E = " & """  " & GetFCol1(drConfigReportPR("Column219fieldE") & "" & " "" ")
            cry1.Formulas(191) = "FCol220E = " & """  " & GetFCol1(drConfigReportPR("Column220fieldE") & "" & " "" ")

        End Try

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayrollnew.
    Private Sub FindFC(ByVal TmpFColumn As String)
        ' FindFC returns nothing directly. Its result is FC1 and FC2, each wrapped in double
        ' quotes as a formula string literal, ready to follow the equals sign of a formula text
        ' such as FCol101  =.
        Dim TmpCut As String
        Dim tmpFirstPart As String
        ' Both outputs start as two quote characters, an empty string literal. The blank-input
        ' branch keeps them, so an empty field yields FCol101  ="" and FC101_1 = "".
        FC1 = """" & "" & """"
        FC2 = """" & "" & """"
        ' Ci counts the pieces consumed so far, TopT holds the text not yet consumed, and
        ' tmpFirstPart collects the consumed pieces in their original order.
        Dim Ci As Integer
        Ci = 0
        Dim TopT As String
        TopT = TmpFColumn
        tmpFirstPart = ""
        Dim TmpSecondPart As String
        TmpSecondPart = ""
        ' Trim of TmpFColumn & "" treats Nothing, an empty string and all-blank text alike, and
        ' all three leave both outputs empty.
        If Trim(TmpFColumn & "") = "" Then

        Else
            ' Text of 250 characters or fewer goes whole into FC1 with FC2 empty; only longer text
            ' is split. For example, exactly 250 characters stays in one piece, and 251 characters
            ' with commas is split.
            If TmpFColumn.Length > 250 Then

                ' Consumes at most 34 comma-separated pieces. AndAlso stops before InStr once Ci
                ' reaches 34, and the loop also ends early when TopT has no comma left. For 300
                ' characters holding 40 commas (41 items), items 1 to 34 go to the first part and
                ' items 35 to 41 stay in TopT.
                Do While Ci < 34 AndAlso InStr(TopT, ",", CompareMethod.Text) > 0
                    Ci = Ci + 1
                    ' On the 34th piece the comma is consumed but not kept. FC1 then does not end
                    ' with a comma, and the second part starts directly at item 35.
                    If Ci = 34 Then
                        TmpCut = Mid(TopT, 1, InStr(TopT, ",", CompareMethod.Text) - 1)
                        TopT = Mid(TopT, InStr(TopT, ",", CompareMethod.Text) + 1, Len(TopT))
                    Else
                        ' Pieces 1 to 33 keep their trailing comma, so joining them rebuilds the
                        ' original list text. If the loop stops early, for example with 10 commas
                        ' in 260 characters, the first part is ten items each followed by a comma,
                        ' and the eleventh item becomes the second part.
                        TmpCut = Mid(TopT, 1, InStr(TopT, ",", CompareMethod.Text))
                        TopT = Mid(TopT, InStr(TopT, ",", CompareMethod.Text) + 1, Len(TopT))
                    End If
                    tmpFirstPart = tmpFirstPart & TmpCut
                Loop
                ' Whatever follows the last consumed comma becomes the second literal. If the loop
                ' used up every comma, that is the final item; it is never empty unless the text
                ' ends with a comma.
                TmpSecondPart = TopT
                FC1 = """" & tmpFirstPart & """"
                FC2 = """" & TmpSecondPart & """"
            Else
                ' Short text is not split; the full field text becomes FC1, and FC2 stays an empty
                ' literal.
                FC1 = """" & TmpFColumn & """"
                FC2 = """" & "" & """"
            End If
        End If
    End Sub

    ' The code of this member is not in this source.
    Private Sub Chksumincome()
    End Sub
End Class
