' Builds one SQL select-list fragment for each of forty report columns, each summing payment
' amounts over a configured list of income codes. getHead reads the comma-separated strings HColF1
' to HColF40 on tmp_HeadSlip and appends fragment N, aliased ColumnN, to the shared field
' tmpincomeAutoN. A non-empty list becomes a SUM over a CASE on PRT_Payment.IncomeAuto, with each
' match weighted by PR_ConfigIncome.IncomeTypeNum. An empty list becomes the literal 0, so Column1
' to Column40 exist whatever is configured. Option Compare Text makes string = and <>
' case-insensitive, which does not change the tests against "" made here.
Option Compare Text
Partial Public Class C_Slip
    
#Region "Sub||function"
    ''' <summary>
    ''' Runs forty independent blocks, and each one reads only its own HColFN and writes only its
    ''' own tmpincomeAutoN, so their order does not matter. Nothing is returned; the result exists
    ''' only in the forty fields. Each block appends with += instead of assigning, so text already
    ''' in a field stays in front of the new fragment. The fields therefore have to be empty before
    ''' the call for each one to hold exactly one column expression.
    ''' </summary>
    Public Sub getHead()
        ' In Visual Basic, <> treats Nothing as an empty string, so a Nothing list also takes the
        ' Else branch and yields the constant 0 column.
        If tmp_HeadSlip.HColF1 <> "" Then
            ' The loop runs Count+1 times: one pass per item plus an extra pass that closes the
            ' expression. For HColF1 = "3,7", Count is 2 and the passes are 0, 1 and 2. Pass 0
            ' opens with "when 3", pass 1 adds "when 7", and pass 2 appends "End ) )as Column1 ,".
            ' The result is sum((case IncomeAuto when 3 then … when 7 then … End)) as Column1.
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF1.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF1.Split(",").Count Then
                    tmpincomeAuto1 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF1.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column1 ,"
                ElseIf IncomeNo = 0 Then
                    ' Opens the SUM/CASE and its first WHEN arm with item 0. The item goes into
                    ' the SQL as is, with no quoting and no trimming. It must already read as a
                    ' value that SQL can compare with PRT_Payment.IncomeAuto.
                    tmpincomeAuto1 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF1.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF1.Split(",").Count Then
                    ' This pass has IncomeNo equal to Count, one past the last valid index. It
                    ' does not index the split array, so the extra pass stays in range. The CASE
                    ' has no ELSE, so a row matching no item yields NULL, which SUM skips. If no
                    ' row matches at all, SUM gives NULL, not 0.
                    tmpincomeAuto1 += "  End  ) )as Column1 ,"
                Else
                    ' Items 1 through Count-1 each add one WHEN arm. In a simple CASE the first
                    ' matching arm wins, so a duplicated code counts a row only once.
                    tmpincomeAuto1 += " when  " & tmp_HeadSlip.HColF1.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            ' An empty list still emits a column, so the select list keeps the alias Column1.
            ' Every fragment, in both branches, ends with a comma, so text joined after the last
            ' fragment has to supply the next select item.
            tmpincomeAuto1 += "  0 as Column1 ,"
        End If
        ' Same build for HColF2 into tmpincomeAuto2 and Column2. A single item "12" gives Count 1:
        ' pass 0 appends the opening with "when 12" and pass 1 appends the closing, with no middle
        ' arms.
        If tmp_HeadSlip.HColF2 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF2.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF2.Split(",").Count Then
                    tmpincomeAuto2 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF2.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column2 ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto2 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF2.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF2.Split(",").Count Then
                    ' Closes the Column2 expression on the pass after the last item.
                    tmpincomeAuto2 += "  End  ) )as Column2 ,"
                Else
                    tmpincomeAuto2 += " when  " & tmp_HeadSlip.HColF2.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            ' Literal 0 for Column2, with no SUM, so its value does not depend on how many rows
            ' the query returns.
            tmpincomeAuto2 += "  0 as Column2 ,"
        End If
        ' Builds Column3 from HColF3. Three items "1,2,3" take four passes: the opening with 1,
        ' middle arms for 2 and 3, then the closing at index 3. In general, n items give n+1
        ' appended pieces.
        If tmp_HeadSlip.HColF3 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF3.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF3.Split(",").Count Then
                    tmpincomeAuto3 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF3.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column3 ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto3 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF3.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF3.Split(",").Count Then
                    tmpincomeAuto3 += "  End  ) )as Column3 ,"
                Else
                    ' Middle arm for Column3. The item is taken from a fresh Split on every pass,
                    ' which yields the same array because HColF3 is not changed inside the loop.
                    tmpincomeAuto3 += " when  " & tmp_HeadSlip.HColF3.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto3 += "  0 as Column3 ,"
        End If
        ' Builds Column4 from HColF4. Split does not trim, so "4, 9" yields the item " 9". The
        ' leading space lands in the SQL as "when   9", which SQL whitespace rules leave harmless.
        If tmp_HeadSlip.HColF4 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF4.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF4.Split(",").Count Then
                    tmpincomeAuto4 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF4.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column4 ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto4 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF4.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF4.Split(",").Count Then
                    ' Closes Column4 once IncomeNo reaches the item count.
                    tmpincomeAuto4 += "  End  ) )as Column4 ,"
                Else
                    tmpincomeAuto4 += " when  " & tmp_HeadSlip.HColF4.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto4 += "  0 as Column4 ,"
        End If
        ' Builds Column5 from HColF5. A trailing comma, as in "4,", makes Split return a second,
        ' empty item. That item then appears as "when    then" with no value, and the SQL cannot
        ' parse it.
        If tmp_HeadSlip.HColF5 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF5.Split(",").Count

                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF5.Split(",").Count Then
                    tmpincomeAuto5 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF5.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column5 ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto5 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF5.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF5.Split(",").Count Then
                    ' Closing piece for Column5; it is appended only after every WHEN arm.
                    tmpincomeAuto5 += "  End  ) )as Column5 ,"
                Else
                    tmpincomeAuto5 += " when  " & tmp_HeadSlip.HColF5.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto5 += "  0 as Column5 ,"
        End If
        ' Builds Column6 from HColF6. Each matching row adds IncomeTypeNum × Amount. A row with
        ' Amount 250 and IncomeTypeNum 2 adds 500 to Column6.
        If tmp_HeadSlip.HColF6 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF6.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF6.Split(",").Count Then
                    tmpincomeAuto6 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF6.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column6 ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto6 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF6.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF6.Split(",").Count Then
                    ' Closes the Column6 CASE and SUM and sets the alias.
                    tmpincomeAuto6 += "  End  ) )as Column6 ,"
                Else
                    tmpincomeAuto6 += " when  " & tmp_HeadSlip.HColF6.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto6 += "  0 as Column6 ,"
        End If
        ' Builds Column7 from HColF7. With "5,5" the CASE has two arms for 5, but the first one
        ' always wins, so each payment row is summed once.
        If tmp_HeadSlip.HColF7 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF7.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF7.Split(",").Count Then
                    tmpincomeAuto7 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF7.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column7 ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto7 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF7.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF7.Split(",").Count Then
                    ' Closing for Column7; without it the opening "sum((case" parentheses would
                    ' stay unbalanced.
                    tmpincomeAuto7 += "  End  ) )as Column7 ,"
                Else
                    tmpincomeAuto7 += " when  " & tmp_HeadSlip.HColF7.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto7 += "  0 as Column7 ,"
        End If
        ' Builds Column8 from HColF8 and appends it after whatever tmpincomeAuto8 already holds.
        If tmp_HeadSlip.HColF8 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF8.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF8.Split(",").Count Then
                    tmpincomeAuto8 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF8.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column8 ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto8 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF8.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF8.Split(",").Count Then
                    ' Column8 closing piece; the alias name comes from this fixed text, not from
                    ' the list contents.
                    tmpincomeAuto8 += "  End  ) )as Column8 ,"
                Else
                    tmpincomeAuto8 += " when  " & tmp_HeadSlip.HColF8.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto8 += "  0 as Column8 ,"
        End If
        ' Builds Column9 from HColF9. The For bound is evaluated once at loop start. The branch
        ' tests re-split the string each pass and get the same count.
        If tmp_HeadSlip.HColF9 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF9.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF9.Split(",").Count Then
                    tmpincomeAuto9 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF9.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column9 ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto9 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF9.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF9.Split(",").Count Then
                    ' Ends Column9 on pass Count, the only pass that does not read an item.
                    tmpincomeAuto9 += "  End  ) )as Column9 ,"
                Else
                    tmpincomeAuto9 += " when  " & tmp_HeadSlip.HColF9.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            ' Empty HColF9 becomes a literal 0. A configured list that matches no rows instead
            ' gives NULL from SUM, so readers of Column9 can see either value for "nothing".
            tmpincomeAuto9 += "  0 as Column9 ,"
        End If
        ' Builds Column10 from HColF10. The IncomeNo = 0 test on the opening branch is checked
        ' before the closing test, so a one-item list still opens before it closes.
        If tmp_HeadSlip.HColF10 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF10.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF10.Split(",").Count Then
                    tmpincomeAuto10 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF10.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column10 ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto10 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF10.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF10.Split(",").Count Then
                    ' Closes Column10 after the final item's arm.
                    tmpincomeAuto10 += "  End  ) )as Column10 ,"
                Else
                    tmpincomeAuto10 += " when  " & tmp_HeadSlip.HColF10.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto10 += "  0 as Column10 ,"
        End If
        ' Builds Column11 from HColF11. Each item is compared by the CASE with
        ' PRT_Payment.IncomeAuto, so an unquoted word in the list would be parsed as an
        ' identifier, not as a value.
        If tmp_HeadSlip.HColF11 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF11.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF11.Split(",").Count Then
                    tmpincomeAuto11 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF11.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column11 ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto11 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF11.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF11.Split(",").Count Then
                    ' Closing piece for Column11.
                    tmpincomeAuto11 += "  End  ) )as Column11 ,"
                Else
                    tmpincomeAuto11 += " when  " & tmp_HeadSlip.HColF11.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto11 += "  0 as Column11 ,"
        End If
        ' Builds Column12 from HColF12. From this block on, the alias text has two spaces before
        ' the comma, which SQL ignores.
        If tmp_HeadSlip.HColF12 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF12.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF12.Split(",").Count Then
                    tmpincomeAuto12 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF12.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column12  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto12 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF12.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF12.Split(",").Count Then
                    ' Closes Column12; the extra space before the comma has no effect on the
                    ' column name.
                    tmpincomeAuto12 += "  End  ) )as Column12  ,"
                Else
                    tmpincomeAuto12 += " when  " & tmp_HeadSlip.HColF12.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto12 += "  0 as Column12 ,"
        End If
        ' Builds Column13 from HColF13. Four items "10,11,12,13" take five passes, with three
        ' middle arms for 11, 12 and 13.
        If tmp_HeadSlip.HColF13 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF13.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF13.Split(",").Count Then
                    tmpincomeAuto13 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF13.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column13  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto13 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF13.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF13.Split(",").Count Then
                    ' Column13 closing piece on pass 4 of that example.
                    tmpincomeAuto13 += "  End  ) )as Column13  ,"
                Else
                    tmpincomeAuto13 += " when  " & tmp_HeadSlip.HColF13.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto13 += "  0 as Column13 ,"
        End If
        ' Builds Column14 from HColF14. The fragment names PRT_Payment and PR_ConfigIncome
        ' columns, so the query it is joined into must have both tables available in its FROM
        ' clause.
        If tmp_HeadSlip.HColF14 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF14.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF14.Split(",").Count Then
                    tmpincomeAuto14 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF14.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column14 ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto14 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF14.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF14.Split(",").Count Then
                    ' Closes Column14.
                    tmpincomeAuto14 += "  End  ) )as Column14 ,"
                Else
                    tmpincomeAuto14 += " when  " & tmp_HeadSlip.HColF14.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto14 += "  0 as Column14 ,"
        End If
        ' Builds Column15 from HColF15. Only an exact empty string takes the Else branch. A value
        ' of spaces only is non-empty and gives one blank item, so its arm has no value to
        ' compare.
        If tmp_HeadSlip.HColF15 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF15.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF15.Split(",").Count Then
                    tmpincomeAuto15 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF15.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column15  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto15 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF15.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF15.Split(",").Count Then
                    ' Closing piece for Column15.
                    tmpincomeAuto15 += "  End  ) )as Column15  ,"
                Else
                    tmpincomeAuto15 += " when  " & tmp_HeadSlip.HColF15.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto15 += "  0 as Column15 ,"
        End If
        ' Builds Column16 from HColF16. A lone "," splits into two empty items, so both the
        ' opening arm and the single middle arm are built without a value.
        If tmp_HeadSlip.HColF16 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF16.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF16.Split(",").Count Then
                    tmpincomeAuto16 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF16.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column16  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto16 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF16.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF16.Split(",").Count Then
                    ' Ends Column16 after its last arm.
                    tmpincomeAuto16 += "  End  ) )as Column16  ,"
                Else
                    tmpincomeAuto16 += " when  " & tmp_HeadSlip.HColF16.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto16 += "  0 as Column16 ,"
        End If
        ' Builds Column17 from HColF17. n items give one opening, n-1 middle arms and one closing.
        ' Five items therefore append seven pieces to tmpincomeAuto17.
        If tmp_HeadSlip.HColF17 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF17.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF17.Split(",").Count Then
                    tmpincomeAuto17 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF17.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column17  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto17 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF17.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF17.Split(",").Count Then
                    ' Closing for Column17.
                    tmpincomeAuto17 += "  End  ) )as Column17  ,"
                Else
                    tmpincomeAuto17 += " when  " & tmp_HeadSlip.HColF17.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto17 += "  0 as Column17 ,"
        End If
        ' Builds Column18 from HColF18. HColF18 feeds only tmpincomeAuto18 and the alias Column18,
        ' so editing one block's list or text leaves every other column unchanged.
        If tmp_HeadSlip.HColF18 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF18.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF18.Split(",").Count Then
                    tmpincomeAuto18 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF18.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column18  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto18 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF18.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF18.Split(",").Count Then
                    ' Closes Column18.
                    tmpincomeAuto18 += "  End  ) )as Column18  ,"
                Else
                    tmpincomeAuto18 += " when  " & tmp_HeadSlip.HColF18.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto18 += "  0 as Column18 ,"
        End If
        ' Builds Column19 from HColF19. A payment of Amount 300 whose IncomeTypeNum is -1
        ' contributes -300, so Column19 can total below zero.
        If tmp_HeadSlip.HColF19 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF19.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF19.Split(",").Count Then
                    tmpincomeAuto19 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF19.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column19  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto19 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF19.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF19.Split(",").Count Then
                    ' Closing piece for Column19.
                    tmpincomeAuto19 += "  End  ) )as Column19  ,"
                Else
                    tmpincomeAuto19 += " when  " & tmp_HeadSlip.HColF19.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto19 += "  0 as Column19 ,"
        End If
        ' Builds Column20 from HColF20. Two items "21,22" take three passes: the opening with 21,
        ' one middle arm with 22, then the closing at index 2.
        If tmp_HeadSlip.HColF20 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF20.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF20.Split(",").Count Then
                    tmpincomeAuto20 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF20.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column20  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto20 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF20.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF20.Split(",").Count Then
                    ' Column20 closing, reached on pass 2 in that example.
                    tmpincomeAuto20 += "  End  ) )as Column20  ,"
                Else
                    tmpincomeAuto20 += " when  " & tmp_HeadSlip.HColF20.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto20 += "  0 as Column20 ,"
        End If
        ' Builds Column21 from HColF21. The column's value comes entirely from the SQL this text
        ' forms; nothing is summed in this method.
        If tmp_HeadSlip.HColF21 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF21.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF21.Split(",").Count Then
                    tmpincomeAuto21 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF21.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column21  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto21 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF21.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF21.Split(",").Count Then
                    tmpincomeAuto21 += "  End  ) )as Column21  ,"
                Else
                    tmpincomeAuto21 += " when  " & tmp_HeadSlip.HColF21.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            ' Empty HColF21 becomes a literal 0.
            tmpincomeAuto21 += "  0 as Column21 ,"
        End If
        ' Builds Column22 from HColF22. The items are neither trimmed nor filtered, so tabs or
        ' line breaks around an item pass into the SQL as whitespace.
        If tmp_HeadSlip.HColF22 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF22.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF22.Split(",").Count Then
                    tmpincomeAuto22 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF22.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column22  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto22 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF22.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF22.Split(",").Count Then
                    ' Closes Column22.
                    tmpincomeAuto22 += "  End  ) )as Column22  ,"
                Else
                    tmpincomeAuto22 += " when  " & tmp_HeadSlip.HColF22.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto22 += "  0 as Column22 ,"
        End If
        ' Builds Column23 from HColF23. The opening arm always uses index 0, so the first listed
        ' code decides the first arm of the CASE.
        If tmp_HeadSlip.HColF23 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF23.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF23.Split(",").Count Then
                    tmpincomeAuto23 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF23.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column23  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto23 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF23.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF23.Split(",").Count Then
                    ' Closing for Column23.
                    tmpincomeAuto23 += "  End  ) )as Column23  ,"
                Else
                    tmpincomeAuto23 += " when  " & tmp_HeadSlip.HColF23.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto23 += "  0 as Column23 ,"
        End If

        ' Builds Column24 from HColF24. List order is arm order, which only matters when the same
        ' code appears twice.
        If tmp_HeadSlip.HColF24 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF24.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF24.Split(",").Count Then
                    tmpincomeAuto24 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF24.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column24  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto24 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF24.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF24.Split(",").Count Then
                    ' Closes Column24.
                    tmpincomeAuto24 += "  End  ) )as Column24  ,"
                Else
                    tmpincomeAuto24 += " when  " & tmp_HeadSlip.HColF24.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto24 += "  0 as Column24 ,"
        End If
        ' Builds Column25 from HColF25. A single code "40" results in sum((case IncomeAuto when 40
        ' then IncomeTypeNum * Amount End)) as Column25.
        If tmp_HeadSlip.HColF25 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF25.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF25.Split(",").Count Then
                    tmpincomeAuto25 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF25.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column25  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto25 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF25.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF25.Split(",").Count Then
                    ' Column25 closing piece.
                    tmpincomeAuto25 += "  End  ) )as Column25  ,"
                Else
                    tmpincomeAuto25 += " when  " & tmp_HeadSlip.HColF25.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto25 += "  0 as Column25 ,"
        End If
        ' Builds Column26 from HColF26. Its fragment goes only to tmpincomeAuto26, the field that
        ' holds Column26.
        If tmp_HeadSlip.HColF26 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF26.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF26.Split(",").Count Then
                    tmpincomeAuto26 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF26.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column26  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto26 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF26.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF26.Split(",").Count Then
                    ' Closes Column26.
                    tmpincomeAuto26 += "  End  ) )as Column26  ,"
                Else
                    tmpincomeAuto26 += " when  " & tmp_HeadSlip.HColF26.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto26 += "  0 as Column26 ,"
        End If
        ' Builds Column27 from HColF27. Six items take seven passes, and indexes 1 to 5 become
        ' middle arms.
        If tmp_HeadSlip.HColF27 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF27.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF27.Split(",").Count Then
                    tmpincomeAuto27 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF27.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column27  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto27 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF27.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF27.Split(",").Count Then
                    ' Closing for Column27.
                    tmpincomeAuto27 += "  End  ) )as Column27  ,"
                Else
                    tmpincomeAuto27 += " when  " & tmp_HeadSlip.HColF27.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto27 += "  0 as Column27 ,"
        End If
        ' Builds Column28 from HColF28. Because the field is appended to, an earlier call's
        ' Column28 text stays ahead of the new one unless the field was emptied first.
        If tmp_HeadSlip.HColF28 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF28.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF28.Split(",").Count Then
                    tmpincomeAuto28 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF28.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column28  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto28 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF28.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF28.Split(",").Count Then
                    ' Closes Column28.
                    tmpincomeAuto28 += "  End  ) )as Column28  ,"
                Else
                    tmpincomeAuto28 += " when  " & tmp_HeadSlip.HColF28.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto28 += "  0 as Column28 ,"
        End If
        ' Builds Column29 from HColF29. Rows with IncomeAuto outside the list still reach the SUM
        ' as NULL and leave the total unchanged.
        If tmp_HeadSlip.HColF29 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF29.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF29.Split(",").Count Then
                    tmpincomeAuto29 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF29.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column29  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto29 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF29.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF29.Split(",").Count Then
                    ' Column29 closing piece.
                    tmpincomeAuto29 += "  End  ) )as Column29  ,"
                Else
                    tmpincomeAuto29 += " when  " & tmp_HeadSlip.HColF29.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto29 += "  0 as Column29 ,"
        End If
        ' Builds Column30 from HColF30, using the same opening, middle and closing steps as every
        ' other block.
        If tmp_HeadSlip.HColF30 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF30.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF30.Split(",").Count Then
                    tmpincomeAuto30 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF30.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column30  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto30 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF30.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF30.Split(",").Count Then
                    ' Closes Column30.
                    tmpincomeAuto30 += "  End  ) )as Column30  ,"
                Else
                    tmpincomeAuto30 += " when  " & tmp_HeadSlip.HColF30.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto30 += "  0 as Column30 ,"
        End If
        ' Builds Column31 from HColF31. A Nothing value counts as empty here and produces the
        ' literal 0 column.
        If tmp_HeadSlip.HColF31 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF31.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF31.Split(",").Count Then
                    tmpincomeAuto31 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF31.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column31  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto31 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF31.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF31.Split(",").Count Then
                    ' Closing for Column31.
                    tmpincomeAuto31 += "  End  ) )as Column31  ,"
                Else
                    tmpincomeAuto31 += " when  " & tmp_HeadSlip.HColF31.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto31 += "  0 as Column31 ,"
        End If
        ' Builds Column32 from HColF32. With the list "8,9", two rows with Amount 100 and 50 and
        ' IncomeTypeNum 1 give Column32 = 150.
        If tmp_HeadSlip.HColF32 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF32.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF32.Split(",").Count Then
                    tmpincomeAuto32 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF32.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column32  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto32 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF32.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF32.Split(",").Count Then
                    ' Closes Column32.
                    tmpincomeAuto32 += "  End  ) )as Column32  ,"
                Else
                    tmpincomeAuto32 += " when  " & tmp_HeadSlip.HColF32.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto32 += "  0 as Column32 ,"
        End If
        ' Builds Column33 from HColF33. Every appended piece begins with spaces, so it cannot fuse
        ' with the end of the previous token.
        If tmp_HeadSlip.HColF33 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF33.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF33.Split(",").Count Then
                    tmpincomeAuto33 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF33.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column33  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto33 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF33.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF33.Split(",").Count Then
                    ' Column33 closing piece.
                    tmpincomeAuto33 += "  End  ) )as Column33  ,"
                Else
                    tmpincomeAuto33 += " when  " & tmp_HeadSlip.HColF33.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto33 += "  0 as Column33 ,"
        End If
        ' Builds Column34 from HColF34. The leading space of each middle arm keeps "when" apart
        ' from the "Amount" that ends the previous arm.
        If tmp_HeadSlip.HColF34 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF34.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF34.Split(",").Count Then
                    tmpincomeAuto34 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF34.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column34  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto34 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF34.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF34.Split(",").Count Then
                    ' Closes Column34.
                    tmpincomeAuto34 += "  End  ) )as Column34  ,"
                Else
                    tmpincomeAuto34 += " when  " & tmp_HeadSlip.HColF34.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto34 += "  0 as Column34 ,"
        End If
        ' Builds Column35 from HColF35. Both the CASE and the SUM close in the final piece, so an
        ' exception between passes leaves tmpincomeAuto35 holding an open expression.
        If tmp_HeadSlip.HColF35 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF35.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF35.Split(",").Count Then
                    tmpincomeAuto35 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF35.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column35  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto35 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF35.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF35.Split(",").Count Then
                    ' Closing for Column35.
                    tmpincomeAuto35 += "  End  ) )as Column35  ,"
                Else
                    tmpincomeAuto35 += " when  " & tmp_HeadSlip.HColF35.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto35 += "  0 as Column35 ,"
        End If
        ' Builds Column36 from HColF36. The multiplier PR_ConfigIncome.IncomeTypeNum is the same
        ' for every arm, so only the list of codes differs between columns.
        If tmp_HeadSlip.HColF36 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF36.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF36.Split(",").Count Then
                    tmpincomeAuto36 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF36.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column36  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto36 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF36.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF36.Split(",").Count Then
                    ' Closes Column36.
                    tmpincomeAuto36 += "  End  ) )as Column36  ,"
                Else
                    tmpincomeAuto36 += " when  " & tmp_HeadSlip.HColF36.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto36 += "  0 as Column36 ,"
        End If
        ' Builds Column37 from HColF37. Three codes give the opening, two middle arms and the
        ' closing on pass 3.
        If tmp_HeadSlip.HColF37 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF37.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF37.Split(",").Count Then
                    tmpincomeAuto37 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF37.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column37  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto37 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF37.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF37.Split(",").Count Then
                    ' Column37 closing piece.
                    tmpincomeAuto37 += "  End  ) )as Column37  ,"
                Else
                    tmpincomeAuto37 += " when  " & tmp_HeadSlip.HColF37.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto37 += "  0 as Column37 ,"
        End If
        ' Builds Column38 from HColF38, and it stays independent of the lists for the other
        ' columns.
        If tmp_HeadSlip.HColF38 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF38.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF38.Split(",").Count Then
                    tmpincomeAuto38 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF38.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column38  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto38 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF38.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF38.Split(",").Count Then
                    ' Closes Column38.
                    tmpincomeAuto38 += "  End  ) )as Column38  ,"
                Else
                    tmpincomeAuto38 += " when  " & tmp_HeadSlip.HColF38.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto38 += "  0 as Column38 ,"
        End If
        ' Builds Column39 from HColF39. An empty list here yields "0 as Column39 ," so the next
        ' fragment can still follow after the comma.
        If tmp_HeadSlip.HColF39 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF39.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF39.Split(",").Count Then
                    tmpincomeAuto39 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF39.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column39  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto39 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF39.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF39.Split(",").Count Then
                    ' Closing for Column39.
                    tmpincomeAuto39 += "  End  ) )as Column39  ,"
                Else
                    tmpincomeAuto39 += " when  " & tmp_HeadSlip.HColF39.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            tmpincomeAuto39 += "  0 as Column39 ,"
        End If
        ' Builds the last column, Column40, from HColF40. Like every fragment, it ends with a
        ' comma, so whatever is joined after it has to supply the next select item.
        If tmp_HeadSlip.HColF40 <> "" Then
            For IncomeNo As Integer = 0 To tmp_HeadSlip.HColF40.Split(",").Count
                If IncomeNo = 0 And IncomeNo = tmp_HeadSlip.HColF40.Split(",").Count Then
                    tmpincomeAuto40 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF40.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column40  ,"
                ElseIf IncomeNo = 0 Then
                    tmpincomeAuto40 += "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF40.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf IncomeNo = tmp_HeadSlip.HColF40.Split(",").Count Then
                    ' Closes Column40 and ends the last fragment the method produces.
                    tmpincomeAuto40 += "  End  ) )as Column40  ,"
                Else
                    tmpincomeAuto40 += " when  " & tmp_HeadSlip.HColF40.Split(",")(IncomeNo) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If

            Next
        Else
            ' Literal 0 for Column40 when HColF40 is empty.
            tmpincomeAuto40 += "  0 as Column40 ,"
        End If
    End Sub
#End Region
End Class
