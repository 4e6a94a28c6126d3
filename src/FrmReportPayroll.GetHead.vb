' Builds SQL select-list fragments for up to 38 payroll report columns, each summing payment
' amounts for a configured set of automatic income codes. For each column, it checks whether the
' first row of the report configuration gives that column a name. If it does, the comma-separated
' code list in the matching HColF field becomes a sum((case PRT_Payment.IncomeAuto when … then
' PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount … End ) ) expression aliased ColumnN. If it
' does not, a constant 0 with the same alias is emitted instead, so the column set stays fixed
' whatever is configured. Results go into the tmpincomeAuto_N fields, so ds and the HColF lists
' must be filled before getHead runs, and Option Compare Text makes the string tests here
' case-insensitive.
Option Compare Text

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works through the columns in order, filling tmpincomeAuto_1 to _19 and _21 to _39 with one
    ''' fragment each. Each block reads only its own config name and its own HColF list and writes
    ''' only its own field, so a block can be edited without affecting the others.
    ''' </summary>
    Public Sub getHead()
        ' Shared loop counter; each block's For statement resets it to 0 on entry, so nothing
        ' carries over between blocks.
        Dim i As Integer
        ' Concatenating with "" turns a DBNull cell into an empty string, so both null and blank
        ' names mean "column not used", while a name of only spaces still counts as set. Rows(0)
        ' needs PRT_ConfigPayrollReport to have at least one row, and only that row is read. The
        ' name text is tested here but never placed into the SQL.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameT") & "" <> "" Then
            ' The bound is Count, not Count - 1, so the loop makes one extra pass that closes the
            ' CASE. For HColF1 = "3,7", Count is 2: i = 0 opens with when 3, i = 1 adds when 7,
            ' and i = 2 writes End ) )as Column1 ,. Split is re-evaluated on each test, and a
            ' Nothing HColF1 would throw here.
            For i = 0 To HColF1.Split(",").Count
                If i = 0 And i = HColF1.Split(",").Count Then
                    tmpincomeAuto_1 = tmpincomeAuto_1 & "  sum((case PRT_Payment.IncomeAuto when " & HColF1.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column1 ,"
                ElseIf i = 0 Then
                    ' The first code opens the aggregate. The CASE has no ELSE, so rows whose
                    ' IncomeAuto matches none of the codes give NULL, which SQL SUM skips; if no
                    ' row matches at all, the column is NULL rather than 0. Text is appended with
                    ' & onto the field's current value, so the field must start empty or the old
                    ' text stays in front.
                    tmpincomeAuto_1 = tmpincomeAuto_1 & "  sum((case PRT_Payment.IncomeAuto when " & HColF1.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF1.Split(",").Count Then
                        ' The pass where i equals Count closes the CASE, then the inner and outer
                        ' parentheses of sum((, and names the alias. The trailing comma means
                        ' another select item must follow wherever this fragment is placed.
                        tmpincomeAuto_1 = tmpincomeAuto_1 & "  End  ) )as Column1 ,"
                    Else
                        ' Each code after the first adds one more WHEN arm. The item is inserted
                        ' exactly as split, without trimming or quoting, so it must already be
                        ' text that IncomeAuto can be compared with.
                        tmpincomeAuto_1 = tmpincomeAuto_1 & " when  " & HColF1.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            ' An unnamed column still yields a constant 0 aliased Column1, keeping the count and
            ' order of result columns the same for every configuration.
            tmpincomeAuto_1 = tmpincomeAuto_1 & "  0 as Column1 ,"
        End If
        ' Config names here are Column1 followed by the index, so Column12NameT decides whether
        ' HColF2 becomes the Column2 aggregate. The later Column112NameT is what feeds Column12.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameT") & "" <> "" Then
            ' With HColF2 = "3,3", two WHEN arms get the same code. A SQL CASE returns the first
            ' matching arm, so a duplicated code does not double any payment's amount.
            For i = 0 To HColF2.Split(",").Count
                If i = 0 And i = HColF2.Split(",").Count Then
                    tmpincomeAuto_2 = tmpincomeAuto_2 & "  sum((case PRT_Payment.IncomeAuto when " & HColF2.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column2 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_2 = tmpincomeAuto_2 & "  sum((case PRT_Payment.IncomeAuto when " & HColF2.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF2.Split(",").Count Then
                        tmpincomeAuto_2 = tmpincomeAuto_2 & "  End  ) )as Column2 ,"
                    Else
                        ' Middle arm for Column2. Every arm multiplies by
                        ' PR_ConfigIncome.IncomeTypeNum, so the query these fragments go into must
                        ' have both PR_ConfigIncome and PRT_Payment available in its FROM clause.
                        tmpincomeAuto_2 = tmpincomeAuto_2 & " when  " & HColF2.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If

                End If
            Next
        Else
            ' Zero fallback for Column2, used when Column12NameT is null or empty.
            tmpincomeAuto_2 = tmpincomeAuto_2 & "  0 as Column2 ,"
        End If
        ' Column13NameT controls HColF3 and alias Column3, following the same three-way pattern of
        ' opening arm, middle arms and closing pass.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameT") & "" <> "" Then
            ' With HColF3 = "10,20,30", Count is 3 and the loop makes four passes: open with when
            ' 10, add when 20, add when 30, then close as Column3.
            For i = 0 To HColF3.Split(",").Count
                If i = 0 And i = HColF3.Split(",").Count Then
                    tmpincomeAuto_3 = tmpincomeAuto_3 & "  sum((case PRT_Payment.IncomeAuto when " & HColF3.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column3 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_3 = tmpincomeAuto_3 & "  sum((case PRT_Payment.IncomeAuto when " & HColF3.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF3.Split(",").Count Then
                        tmpincomeAuto_3 = tmpincomeAuto_3 & "  End  ) )as Column3 ,"
                    Else
                        tmpincomeAuto_3 = tmpincomeAuto_3 & " when  " & HColF3.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_3 = tmpincomeAuto_3 & "  0 as Column3 ,"
        End If
        ' Column14NameT controls HColF4 and alias Column4.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameT") & "" <> "" Then
            ' A code may appear in more than one HColF list. Each column builds its own
            ' independent CASE, so one payment can be summed into several report columns.
            For i = 0 To HColF4.Split(",").Count
                If i = 0 And i = HColF4.Split(",").Count Then
                    tmpincomeAuto_4 = tmpincomeAuto_4 & "  sum((case PRT_Payment.IncomeAuto when " & HColF4.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column4 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_4 = tmpincomeAuto_4 & "  sum((case PRT_Payment.IncomeAuto when " & HColF4.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF4.Split(",").Count Then
                        tmpincomeAuto_4 = tmpincomeAuto_4 & "  End  ) )as Column4 ,"
                    Else
                        tmpincomeAuto_4 = tmpincomeAuto_4 & " when  " & HColF4.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            ' The fallback alias must match the alias written by the closing pass, so the result
            ' has a Column4 whichever branch ran.
            tmpincomeAuto_4 = tmpincomeAuto_4 & "  0 as Column4 ,"
        End If
        ' Column15NameT controls HColF5 and alias Column5.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameT") & "" <> "" Then
            ' Split(",").Count counts items, not commas: "8" gives 1 and "8,9" gives 2. The final
            ' pass therefore lands one index past the last item, and only the closing text is
            ' written there.
            For i = 0 To HColF5.Split(",").Count
                If i = 0 And i = HColF5.Split(",").Count Then
                    tmpincomeAuto_5 = tmpincomeAuto_5 & "  sum((case PRT_Payment.IncomeAuto when " & HColF5.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column5 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_5 = tmpincomeAuto_5 & "  sum((case PRT_Payment.IncomeAuto when " & HColF5.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF5.Split(",").Count Then
                        tmpincomeAuto_5 = tmpincomeAuto_5 & "  End  ) )as Column5 ,"
                    Else
                        tmpincomeAuto_5 = tmpincomeAuto_5 & " when  " & HColF5.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_5 = tmpincomeAuto_5 & "  0 as Column5 ,"
        End If
        ' Column16NameT controls HColF6 and alias Column6.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameT") & "" <> "" Then
            For i = 0 To HColF6.Split(",").Count
                If i = 0 And i = HColF6.Split(",").Count Then
                    tmpincomeAuto_6 = tmpincomeAuto_6 & "  sum((case PRT_Payment.IncomeAuto when " & HColF6.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column6 ,"
                ElseIf i = 0 Then
                    ' Opening arm for Column6. The sum(( prefix is written once, here at i = 0,
                    ' and the remaining passes only add arms or close.
                    tmpincomeAuto_6 = tmpincomeAuto_6 & "  sum((case PRT_Payment.IncomeAuto when " & HColF6.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF6.Split(",").Count Then
                        tmpincomeAuto_6 = tmpincomeAuto_6 & "  End  ) )as Column6 ,"
                    Else
                        tmpincomeAuto_6 = tmpincomeAuto_6 & " when  " & HColF6.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_6 = tmpincomeAuto_6 & "  0 as Column6 ,"
        End If
        ' Column17NameT controls HColF7 and alias Column7.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameT") & "" <> "" Then
            ' With a single code, HColF7 = "4", Count is 1. Pass 0 opens with when 4 and pass 1
            ' closes, giving sum((case PRT_Payment.IncomeAuto when 4 then … End ) )as Column7 ,.
            For i = 0 To HColF7.Split(",").Count
                If i = 0 And i = HColF7.Split(",").Count Then
                    tmpincomeAuto_7 = tmpincomeAuto_7 & "  sum((case PRT_Payment.IncomeAuto when " & HColF7.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column7 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_7 = tmpincomeAuto_7 & "  sum((case PRT_Payment.IncomeAuto when " & HColF7.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF7.Split(",").Count Then
                        tmpincomeAuto_7 = tmpincomeAuto_7 & "  End  ) )as Column7 ,"
                    Else
                        tmpincomeAuto_7 = tmpincomeAuto_7 & " when  " & HColF7.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_7 = tmpincomeAuto_7 & "  0 as Column7 ,"
        End If
        ' Column18NameT controls HColF8 and alias Column8.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameT") & "" <> "" Then
            For i = 0 To HColF8.Split(",").Count
                If i = 0 And i = HColF8.Split(",").Count Then
                    tmpincomeAuto_8 = tmpincomeAuto_8 & "  sum((case PRT_Payment.IncomeAuto when " & HColF8.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column8 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_8 = tmpincomeAuto_8 & "  sum((case PRT_Payment.IncomeAuto when " & HColF8.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF8.Split(",").Count Then
                        ' The closing text "End  ) )" matches the "sum((" opened at i = 0: End
                        ' ends the CASE, the first ) ends the inner group and the second ) ends
                        ' SUM.
                        tmpincomeAuto_8 = tmpincomeAuto_8 & "  End  ) )as Column8 ,"
                    Else
                        tmpincomeAuto_8 = tmpincomeAuto_8 & " when  " & HColF8.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_8 = tmpincomeAuto_8 & "  0 as Column8 ,"
        End If
        ' Column19NameT controls HColF9 and alias Column9, the last column whose config name has a
        ' single digit after Column1.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameT") & "" <> "" Then
            For i = 0 To HColF9.Split(",").Count
                If i = 0 And i = HColF9.Split(",").Count Then
                    tmpincomeAuto_9 = tmpincomeAuto_9 & "  sum((case PRT_Payment.IncomeAuto when " & HColF9.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column9 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_9 = tmpincomeAuto_9 & "  sum((case PRT_Payment.IncomeAuto when " & HColF9.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF9.Split(",").Count Then
                        tmpincomeAuto_9 = tmpincomeAuto_9 & "  End  ) )as Column9 ,"
                    Else
                        ' Middle arm for Column9. Arms are added in list order, which only matters
                        ' when a code repeats, because the earlier arm wins.
                        tmpincomeAuto_9 = tmpincomeAuto_9 & " when  " & HColF9.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            ' Zero fallback for Column9.
            tmpincomeAuto_9 = tmpincomeAuto_9 & "  0 as Column9 ,"
        End If
        ' From here the config names carry two digits after Column1: Column110NameT controls
        ' HColF10 and alias Column10.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110NameT") & "" <> "" Then
            ' With HColF10 = "1,2", pass 0 opens with when 1, pass 1 adds when 2, and pass 2
            ' closes as Column10.
            For i = 0 To HColF10.Split(",").Count
                If i = 0 And i = HColF10.Split(",").Count Then
                    tmpincomeAuto_10 = tmpincomeAuto_10 & "  sum((case PRT_Payment.IncomeAuto when " & HColF10.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column10 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_10 = tmpincomeAuto_10 & "  sum((case PRT_Payment.IncomeAuto when " & HColF10.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF10.Split(",").Count Then
                        tmpincomeAuto_10 = tmpincomeAuto_10 & "  End  ) )as Column10 ,"
                    Else
                        tmpincomeAuto_10 = tmpincomeAuto_10 & " when  " & HColF10.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            ' Zero fallback for Column10 when Column110NameT is null or empty.
            tmpincomeAuto_10 = tmpincomeAuto_10 & "  0 as Column10 ,"
        End If
        ' Column111NameT controls HColF11 and alias Column11.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111NameT") & "" <> "" Then
            For i = 0 To HColF11.Split(",").Count
                If i = 0 And i = HColF11.Split(",").Count Then
                    tmpincomeAuto_11 = tmpincomeAuto_11 & "  sum((case PRT_Payment.IncomeAuto when " & HColF11.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column11 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_11 = tmpincomeAuto_11 & "  sum((case PRT_Payment.IncomeAuto when " & HColF11.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF11.Split(",").Count Then
                        tmpincomeAuto_11 = tmpincomeAuto_11 & "  End  ) )as Column11 ,"
                    Else
                        tmpincomeAuto_11 = tmpincomeAuto_11 & " when  " & HColF11.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            ' Zero fallback for Column11, keeping it in the select list even when unconfigured.
            tmpincomeAuto_11 = tmpincomeAuto_11 & "  0 as Column11 ,"
        End If
        ' Column112NameT controls HColF12 and alias Column12. The extra space before the comma in
        ' this block's alias text has no effect in SQL.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112NameT") & "" <> "" Then
            For i = 0 To HColF12.Split(",").Count
                If i = 0 And i = HColF12.Split(",").Count Then
                    tmpincomeAuto_12 = tmpincomeAuto_12 & "  sum((case PRT_Payment.IncomeAuto when " & HColF12.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column12  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_12 = tmpincomeAuto_12 & "  sum((case PRT_Payment.IncomeAuto when " & HColF12.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF12.Split(",").Count Then
                        tmpincomeAuto_12 = tmpincomeAuto_12 & "  End  ) )as Column12  ,"
                    Else
                        tmpincomeAuto_12 = tmpincomeAuto_12 & " when  " & HColF12.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_12 = tmpincomeAuto_12 & "  0 as Column12 ,"
        End If
        ' Column113NameT controls HColF13 and alias Column13.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113NameT") & "" <> "" Then
            For i = 0 To HColF13.Split(",").Count
                If i = 0 And i = HColF13.Split(",").Count Then
                    tmpincomeAuto_13 = tmpincomeAuto_13 & "  sum((case PRT_Payment.IncomeAuto when " & HColF13.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column13  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_13 = tmpincomeAuto_13 & "  sum((case PRT_Payment.IncomeAuto when " & HColF13.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF13.Split(",").Count Then
                        tmpincomeAuto_13 = tmpincomeAuto_13 & "  End  ) )as Column13  ,"
                    Else
                        tmpincomeAuto_13 = tmpincomeAuto_13 & " when  " & HColF13.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_13 = "  0 as Column13 ,"
        End If
        ' Column114NameT controls HColF14 and alias Column14.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114NameT") & "" <> "" Then
            ' As in each block, the loop stops only after the closing pass. Ending one pass early
            ' would leave the CASE and SUM unclosed and the alias missing.
            For i = 0 To HColF14.Split(",").Count
                If i = 0 And i = HColF14.Split(",").Count Then
                    tmpincomeAuto_14 = tmpincomeAuto_14 & "  sum((case PRT_Payment.IncomeAuto when " & HColF14.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column14 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_14 = tmpincomeAuto_14 & "  sum((case PRT_Payment.IncomeAuto when " & HColF14.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF14.Split(",").Count Then
                        tmpincomeAuto_14 = tmpincomeAuto_14 & "  End  ) )as Column14 ,"
                    Else
                        tmpincomeAuto_14 = tmpincomeAuto_14 & " when  " & HColF14.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_14 = tmpincomeAuto_14 & "  0 as Column14 ,"
        End If
        ' Column115NameT controls HColF15 and alias Column15.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115NameT") & "" <> "" Then
            For i = 0 To HColF15.Split(",").Count
                If i = 0 And i = HColF15.Split(",").Count Then
                    tmpincomeAuto_15 = tmpincomeAuto_15 & "  sum((case PRT_Payment.IncomeAuto when " & HColF15.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column15  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_15 = tmpincomeAuto_15 & "  sum((case PRT_Payment.IncomeAuto when " & HColF15.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF15.Split(",").Count Then
                        tmpincomeAuto_15 = tmpincomeAuto_15 & "  End  ) )as Column15  ,"
                    Else
                        tmpincomeAuto_15 = tmpincomeAuto_15 & " when  " & HColF15.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_15 = tmpincomeAuto_15 & "  0 as Column15 ,"
        End If
        ' Column116NameT controls HColF16 and alias Column16.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column116NameT") & "" <> "" Then
            ' With HColF16 = "5,6,7,8", Count is 4 and the loop makes five passes: one opening
            ' arm, three middle arms and the closing pass.
            For i = 0 To HColF16.Split(",").Count
                If i = 0 And i = HColF16.Split(",").Count Then
                    tmpincomeAuto_16 = tmpincomeAuto_16 & "  sum((case PRT_Payment.IncomeAuto when " & HColF16.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column16  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_16 = tmpincomeAuto_16 & "  sum((case PRT_Payment.IncomeAuto when " & HColF16.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF16.Split(",").Count Then
                        tmpincomeAuto_16 = tmpincomeAuto_16 & "  End  ) )as Column16  ,"
                    Else
                        tmpincomeAuto_16 = tmpincomeAuto_16 & " when  " & HColF16.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_16 = tmpincomeAuto_16 & "  0 as Column16 ,"
        End If
        ' Column117NameT controls HColF17 and alias Column17.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column117NameT") & "" <> "" Then
            For i = 0 To HColF17.Split(",").Count
                If i = 0 And i = HColF17.Split(",").Count Then
                    tmpincomeAuto_17 = tmpincomeAuto_17 & "  sum((case PRT_Payment.IncomeAuto when " & HColF17.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column17  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_17 = tmpincomeAuto_17 & "  sum((case PRT_Payment.IncomeAuto when " & HColF17.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF17.Split(",").Count Then
                        tmpincomeAuto_17 = tmpincomeAuto_17 & "  End  ) )as Column17  ,"
                    Else
                        tmpincomeAuto_17 = tmpincomeAuto_17 & " when  " & HColF17.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_17 = tmpincomeAuto_17 & "  0 as Column17 ,"
        End If
        ' Column118NameT controls HColF18 and alias Column18.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column118NameT") & "" <> "" Then
            For i = 0 To HColF18.Split(",").Count
                If i = 0 And i = HColF18.Split(",").Count Then
                    tmpincomeAuto_18 = tmpincomeAuto_18 & "  sum((case PRT_Payment.IncomeAuto when " & HColF18.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column18  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_18 = tmpincomeAuto_18 & "  sum((case PRT_Payment.IncomeAuto when " & HColF18.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF18.Split(",").Count Then
                        tmpincomeAuto_18 = tmpincomeAuto_18 & "  End  ) )as Column18  ,"
                    Else
                        tmpincomeAuto_18 = tmpincomeAuto_18 & " when  " & HColF18.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_18 = tmpincomeAuto_18 & "  0 as Column18 ,"
        End If
        ' Column119NameT controls HColF19 and alias Column19, the last column in the first group.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column119NameT") & "" <> "" Then
            For i = 0 To HColF19.Split(",").Count
                If i = 0 And i = HColF19.Split(",").Count Then
                    tmpincomeAuto_19 = tmpincomeAuto_19 & "  sum((case PRT_Payment.IncomeAuto when " & HColF19.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column19  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_19 = tmpincomeAuto_19 & "  sum((case PRT_Payment.IncomeAuto when " & HColF19.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF19.Split(",").Count Then
                        tmpincomeAuto_19 = tmpincomeAuto_19 & "  End  ) )as Column19  ,"
                    Else
                        tmpincomeAuto_19 = tmpincomeAuto_19 & " when  " & HColF19.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            ' Zero fallback for Column19.
            tmpincomeAuto_19 = tmpincomeAuto_19 & "  0 as Column19 ,"
        End If
        ' The second group starts here: Column21NameT controls HColF21 and alias Column21. No
        ' config name, list or alias for 20 is handled, so the fragments jump from Column19 to
        ' Column21.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21NameT") & "" <> "" Then
            ' With HColF21 = "12,15", pass 0 opens with when 12, pass 1 adds when 15, and pass 2
            ' closes as Column21.
            For i = 0 To HColF21.Split(",").Count
                If i = 0 And i = HColF21.Split(",").Count Then
                    tmpincomeAuto_21 = tmpincomeAuto_21 & "  sum((case PRT_Payment.IncomeAuto when " & HColF21.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column21  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_21 = tmpincomeAuto_21 & "  sum((case PRT_Payment.IncomeAuto when " & HColF21.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF21.Split(",").Count Then
                        tmpincomeAuto_21 = tmpincomeAuto_21 & "  End  ) )as Column21  ,"
                    Else
                        tmpincomeAuto_21 = tmpincomeAuto_21 & " when  " & HColF21.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_21 = tmpincomeAuto_21 & "  0 as Column21 ,"
        End If
        ' Column22NameT controls HColF22 and alias Column22.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22NameT") & "" <> "" Then
            For i = 0 To HColF22.Split(",").Count
                If i = 0 And i = HColF22.Split(",").Count Then
                    tmpincomeAuto_22 = tmpincomeAuto_22 & "  sum((case PRT_Payment.IncomeAuto when " & HColF22.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column22  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_22 = tmpincomeAuto_22 & "  sum((case PRT_Payment.IncomeAuto when " & HColF22.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF22.Split(",").Count Then
                        tmpincomeAuto_22 = tmpincomeAuto_22 & "  End  ) )as Column22  ,"
                    Else
                        tmpincomeAuto_22 = tmpincomeAuto_22 & " when  " & HColF22.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_22 = tmpincomeAuto_22 & "  0 as Column22 ,"
        End If
        ' Column23NameT controls HColF23 and alias Column23.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23NameT") & "" <> "" Then
            For i = 0 To HColF23.Split(",").Count
                If i = 0 And i = HColF23.Split(",").Count Then
                    tmpincomeAuto_23 = tmpincomeAuto_23 & "  sum((case PRT_Payment.IncomeAuto when " & HColF23.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column23  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_23 = tmpincomeAuto_23 & "  sum((case PRT_Payment.IncomeAuto when " & HColF23.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF23.Split(",").Count Then
                        tmpincomeAuto_23 = tmpincomeAuto_23 & "  End  ) )as Column23  ,"
                    Else
                        tmpincomeAuto_23 = tmpincomeAuto_23 & " when  " & HColF23.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_23 = tmpincomeAuto_23 & "  0 as Column23 ,"
        End If
        ' Column24NameT controls HColF24 and alias Column24.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24NameT") & "" <> "" Then
            For i = 0 To HColF24.Split(",").Count
                If i = 0 And i = HColF24.Split(",").Count Then
                    tmpincomeAuto_24 = tmpincomeAuto_24 & "  sum((case PRT_Payment.IncomeAuto when " & HColF24.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column24  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_24 = tmpincomeAuto_24 & "  sum((case PRT_Payment.IncomeAuto when " & HColF24.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF24.Split(",").Count Then
                        tmpincomeAuto_24 = tmpincomeAuto_24 & "  End  ) )as Column24  ,"
                    Else
                        tmpincomeAuto_24 = tmpincomeAuto_24 & " when  " & HColF24.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_24 = tmpincomeAuto_24 & "  0 as Column24 ,"
        End If
        ' Column25NameT controls HColF25 and alias Column25.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25NameT") & "" <> "" Then
            For i = 0 To HColF25.Split(",").Count
                If i = 0 And i = HColF25.Split(",").Count Then
                    tmpincomeAuto_25 = tmpincomeAuto_25 & "  sum((case PRT_Payment.IncomeAuto when " & HColF25.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column25  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_25 = tmpincomeAuto_25 & "  sum((case PRT_Payment.IncomeAuto when " & HColF25.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF25.Split(",").Count Then
                        tmpincomeAuto_25 = tmpincomeAuto_25 & "  End  ) )as Column25  ,"
                    Else
                        tmpincomeAuto_25 = tmpincomeAuto_25 & " when  " & HColF25.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_25 = tmpincomeAuto_25 & "  0 as Column25 ,"
        End If
        ' Column26NameT controls HColF26 and alias Column26.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26NameT") & "" <> "" Then
            For i = 0 To HColF26.Split(",").Count
                If i = 0 And i = HColF26.Split(",").Count Then
                    tmpincomeAuto_26 = tmpincomeAuto_26 & "  sum((case PRT_Payment.IncomeAuto when " & HColF26.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column26  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_26 = tmpincomeAuto_26 & "  sum((case PRT_Payment.IncomeAuto when " & HColF26.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF26.Split(",").Count Then
                        tmpincomeAuto_26 = tmpincomeAuto_26 & "  End  ) )as Column26  ,"
                    Else
                        tmpincomeAuto_26 = tmpincomeAuto_26 & " when  " & HColF26.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_26 = tmpincomeAuto_26 & "  0 as Column26 ,"
        End If
        ' Column27NameT controls HColF27 and alias Column27.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27NameT") & "" <> "" Then
            For i = 0 To HColF27.Split(",").Count
                If i = 0 And i = HColF27.Split(",").Count Then
                    tmpincomeAuto_27 = tmpincomeAuto_27 & "  sum((case PRT_Payment.IncomeAuto when " & HColF27.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column27  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_27 = tmpincomeAuto_27 & "  sum((case PRT_Payment.IncomeAuto when " & HColF27.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF27.Split(",").Count Then
                        tmpincomeAuto_27 = tmpincomeAuto_27 & "  End  ) )as Column27  ,"
                    Else
                        tmpincomeAuto_27 = tmpincomeAuto_27 & " when  " & HColF27.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_27 = tmpincomeAuto_27 & "  0 as Column27 ,"
        End If
        ' Column28NameT controls HColF28 and alias Column28.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28NameT") & "" <> "" Then
            For i = 0 To HColF28.Split(",").Count
                If i = 0 And i = HColF28.Split(",").Count Then
                    tmpincomeAuto_28 = tmpincomeAuto_28 & "  sum((case PRT_Payment.IncomeAuto when " & HColF28.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column28  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_28 = tmpincomeAuto_28 & "  sum((case PRT_Payment.IncomeAuto when " & HColF28.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF28.Split(",").Count Then
                        tmpincomeAuto_28 = tmpincomeAuto_28 & "  End  ) )as Column28  ,"
                    Else
                        tmpincomeAuto_28 = tmpincomeAuto_28 & " when  " & HColF28.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_28 = tmpincomeAuto_28 & "  0 as Column28 ,"
        End If
        ' Column29NameT controls HColF29 and alias Column29, the last name in this group with a
        ' single digit after Column2.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29NameT") & "" <> "" Then
            For i = 0 To HColF29.Split(",").Count
                If i = 0 And i = HColF29.Split(",").Count Then
                    tmpincomeAuto_29 = tmpincomeAuto_29 & "  sum((case PRT_Payment.IncomeAuto when " & HColF29.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column29  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_29 = tmpincomeAuto_29 & "  sum((case PRT_Payment.IncomeAuto when " & HColF29.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF29.Split(",").Count Then
                        tmpincomeAuto_29 = tmpincomeAuto_29 & "  End  ) )as Column29  ,"
                    Else
                        tmpincomeAuto_29 = tmpincomeAuto_29 & " when  " & HColF29.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_29 = tmpincomeAuto_29 & "  0 as Column29 ,"
        End If
        ' In this group the config suffix is 2 followed by the index, and the alias is 20 plus the
        ' index. Column210NameT therefore controls HColF30 and alias Column30, not Column210.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210NameT") & "" <> "" Then
            ' With HColF30 = "9", Count is 1: pass 0 opens with when 9 and pass 1 closes as
            ' Column30.
            For i = 0 To HColF30.Split(",").Count
                If i = 0 And i = HColF30.Split(",").Count Then
                    tmpincomeAuto_30 = tmpincomeAuto_30 & "  sum((case PRT_Payment.IncomeAuto when " & HColF30.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column30  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_30 = tmpincomeAuto_30 & "  sum((case PRT_Payment.IncomeAuto when " & HColF30.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF30.Split(",").Count Then
                        tmpincomeAuto_30 = tmpincomeAuto_30 & "  End  ) )as Column30  ,"
                    Else
                        tmpincomeAuto_30 = tmpincomeAuto_30 & " when  " & HColF30.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            ' Zero fallback for Column30.
            tmpincomeAuto_30 = tmpincomeAuto_30 & "  0 as Column30 ,"
        End If
        ' Column211NameT controls HColF31 and alias Column31.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211NameT") & "" <> "" Then
            For i = 0 To HColF31.Split(",").Count
                If i = 0 And i = HColF31.Split(",").Count Then
                    tmpincomeAuto_31 = tmpincomeAuto_31 & "  sum((case PRT_Payment.IncomeAuto when " & HColF31.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column31  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_31 = tmpincomeAuto_31 & "  sum((case PRT_Payment.IncomeAuto when " & HColF31.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF31.Split(",").Count Then
                        tmpincomeAuto_31 = tmpincomeAuto_31 & "  End  ) )as Column31  ,"
                    Else
                        tmpincomeAuto_31 = tmpincomeAuto_31 & " when  " & HColF31.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_31 = tmpincomeAuto_31 & "  0 as Column31 ,"
        End If
        ' Column212NameT controls HColF32 and alias Column32.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212NameT") & "" <> "" Then
            For i = 0 To HColF32.Split(",").Count
                If i = 0 And i = HColF32.Split(",").Count Then
                    tmpincomeAuto_32 = tmpincomeAuto_32 & "  sum((case PRT_Payment.IncomeAuto when " & HColF32.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column32  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_32 = tmpincomeAuto_32 & "  sum((case PRT_Payment.IncomeAuto when " & HColF32.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF32.Split(",").Count Then
                        tmpincomeAuto_32 = tmpincomeAuto_32 & "  End  ) )as Column32  ,"
                    Else
                        tmpincomeAuto_32 = tmpincomeAuto_32 & " when  " & HColF32.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_32 = tmpincomeAuto_32 & "  0 as Column32 ,"
        End If
        ' Column213NameT controls HColF33 and alias Column33.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213NameT") & "" <> "" Then
            For i = 0 To HColF33.Split(",").Count
                If i = 0 And i = HColF33.Split(",").Count Then
                    tmpincomeAuto_33 = tmpincomeAuto_33 & "  sum((case PRT_Payment.IncomeAuto when " & HColF33.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column33  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_33 = tmpincomeAuto_33 & "  sum((case PRT_Payment.IncomeAuto when " & HColF33.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF33.Split(",").Count Then
                        tmpincomeAuto_33 = tmpincomeAuto_33 & "  End  ) )as Column33  ,"
                    Else
                        tmpincomeAuto_33 = tmpincomeAuto_33 & " when  " & HColF33.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_33 = tmpincomeAuto_33 & "  0 as Column33 ,"
        End If
        ' Column214NameT controls HColF34 and alias Column34.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214NameT") & "" <> "" Then
            For i = 0 To HColF34.Split(",").Count
                If i = 0 And i = HColF34.Split(",").Count Then
                    tmpincomeAuto_34 = tmpincomeAuto_34 & "  sum((case PRT_Payment.IncomeAuto when " & HColF34.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column34  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_34 = tmpincomeAuto_34 & "  sum((case PRT_Payment.IncomeAuto when " & HColF34.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF34.Split(",").Count Then
                        tmpincomeAuto_34 = tmpincomeAuto_34 & "  End  ) )as Column34  ,"
                    Else
                        tmpincomeAuto_34 = tmpincomeAuto_34 & " when  " & HColF34.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_34 = tmpincomeAuto_34 & "  0 as Column34 ,"
        End If
        ' Column215NameT controls HColF35 and alias Column35.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215NameT") & "" <> "" Then
            For i = 0 To HColF35.Split(",").Count
                If i = 0 And i = HColF35.Split(",").Count Then
                    tmpincomeAuto_35 = tmpincomeAuto_35 & "  sum((case PRT_Payment.IncomeAuto when " & HColF35.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column35  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_35 = tmpincomeAuto_35 & "  sum((case PRT_Payment.IncomeAuto when " & HColF35.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF35.Split(",").Count Then
                        tmpincomeAuto_35 = tmpincomeAuto_35 & "  End  ) )as Column35  ,"
                    Else
                        tmpincomeAuto_35 = tmpincomeAuto_35 & " when  " & HColF35.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_35 = tmpincomeAuto_35 & "  0 as Column35 ,"
        End If
        ' Column216NameT controls HColF36 and alias Column36.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column216NameT") & "" <> "" Then
            For i = 0 To HColF36.Split(",").Count
                If i = 0 And i = HColF36.Split(",").Count Then
                    tmpincomeAuto_36 = tmpincomeAuto_36 & "  sum((case PRT_Payment.IncomeAuto when " & HColF36.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column36  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_36 = tmpincomeAuto_36 & "  sum((case PRT_Payment.IncomeAuto when " & HColF36.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF36.Split(",").Count Then
                        tmpincomeAuto_36 = tmpincomeAuto_36 & "  End  ) )as Column36  ,"
                    Else
                        tmpincomeAuto_36 = tmpincomeAuto_36 & " when  " & HColF36.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_36 = tmpincomeAuto_36 & "  0 as Column36 ,"
        End If
        ' Column217NameT controls HColF37 and alias Column37.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column217NameT") & "" <> "" Then
            For i = 0 To HColF37.Split(",").Count
                If i = 0 And i = HColF37.Split(",").Count Then
                    tmpincomeAuto_37 = tmpincomeAuto_37 & "  sum((case PRT_Payment.IncomeAuto when " & HColF37.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column37  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_37 = tmpincomeAuto_37 & "  sum((case PRT_Payment.IncomeAuto when " & HColF37.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF37.Split(",").Count Then
                        tmpincomeAuto_37 = tmpincomeAuto_37 & "  End  ) )as Column37  ,"
                    Else
                        tmpincomeAuto_37 = tmpincomeAuto_37 & " when  " & HColF37.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_37 = tmpincomeAuto_37 & "  0 as Column37 ,"
        End If
        ' Column218NameT controls HColF38 and alias Column38.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column218NameT") & "" <> "" Then
            For i = 0 To HColF38.Split(",").Count
                If i = 0 And i = HColF38.Split(",").Count Then
                    tmpincomeAuto_38 = tmpincomeAuto_38 & "  sum((case PRT_Payment.IncomeAuto when " & HColF38.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column38  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_38 = tmpincomeAuto_38 & "  sum((case PRT_Payment.IncomeAuto when " & HColF38.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF38.Split(",").Count Then
                        tmpincomeAuto_38 = tmpincomeAuto_38 & "  End  ) )as Column38  ,"
                    Else
                        tmpincomeAuto_38 = tmpincomeAuto_38 & " when  " & HColF38.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            tmpincomeAuto_38 = tmpincomeAuto_38 & "  0 as Column38 ,"
        End If
        ' Last block: Column219NameT controls HColF39 and alias Column39. After it, every
        ' tmpincomeAuto field from 1 to 19 and 21 to 39 has received either an aggregate fragment
        ' or a zero fragment.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column219NameT") & "" <> "" Then
            ' With HColF39 = "2,4,6", the loop opens with when 2, adds when 4 and when 6, then
            ' closes as Column39 on pass 3.
            For i = 0 To HColF39.Split(",").Count
                If i = 0 And i = HColF39.Split(",").Count Then
                    tmpincomeAuto_39 = tmpincomeAuto_39 & "  sum((case PRT_Payment.IncomeAuto when " & HColF39.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column39  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto_39 = tmpincomeAuto_39 & "  sum((case PRT_Payment.IncomeAuto when " & HColF39.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                Else
                    If i = HColF39.Split(",").Count Then
                        tmpincomeAuto_39 = tmpincomeAuto_39 & "  End  ) )as Column39  ,"
                    Else
                        tmpincomeAuto_39 = tmpincomeAuto_39 & " when  " & HColF39.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                    End If
                End If
            Next
        Else
            ' Zero fallback for Column39, ending the select-list fragments with a trailing comma
            ' like all the others.
            tmpincomeAuto_39 = tmpincomeAuto_39 & "  0 as Column39 ,"
        End If
    End Sub
End Class
