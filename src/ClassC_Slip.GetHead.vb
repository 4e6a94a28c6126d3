' Builds forty SQL select-list items, one per numbered column, from the comma-separated lists held
' in tmp_HeadSlip.HColF1 through HColF40. A non-empty list becomes a SUM over a CASE on
' PRT_Payment.IncomeAuto: payments whose IncomeAuto matches one of the listed values add
' PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount, and the item is aliased ColumnN. An empty
' list becomes a constant 0 aliased ColumnN. The items are appended to the shared fields
' tmpincomeAuto1 to tmpincomeAuto40 rather than returned, so tmp_HeadSlip must be filled before
' getHead runs and those fields are read afterwards by whatever assembles the query. Because the
' method only appends, the fields must be cleared between runs.
Option Compare Text
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class ClassC_Slip
#Region "Get Head"
    ''' <summary>
    ''' Fills tmpincomeAuto1 through tmpincomeAuto40 from tmp_HeadSlip.HColF1 through HColF40 in
    ''' forty independent blocks that share one pattern. A non-empty field is split on commas and
    ''' walked with an index that runs one past the last piece. The first pass emits the CASE
    ''' opening, each later piece adds one extra WHEN, and the final pass adds the closing End plus
    ''' the alias. Nothing is returned; the results exist only in the appended fields.
    ''' </summary>
    Sub getHead()
        ' Worked trace for HColF1 = "3,5": Split gives two pieces, so i runs 0, 1, 2. Pass 0
        ' appends the sum((case ... when 3 then ... opening, pass 1 appends when 5 then ..., and
        ' pass 2 appends End ) )as Column1 ,. The finished text reads sum((case
        ' PRT_Payment.IncomeAuto when 3 then X when 5 then X End))as Column1 , where X is
        ' PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount.
        If tmp_HeadSlip.HColF1 <> "" Then
            ' Declared inside the If block, so each later block can declare its own i without a
            ' clash; the For statement replaces the initial 0 anyway.
            Dim i As Integer = 0
            ' The upper bound is the piece count, not count minus one, so the loop makes one pass
            ' more than there are pieces. That spare pass, where i equals Count, closes the CASE
            ' and writes the alias; for "3,5" there are three passes.
            For i = 0 To tmp_HeadSlip.HColF1.Split(",").Count
                ' Emits a complete single-WHEN expression with its alias in one append, for the
                ' case where the first pass is also the closing pass; And evaluates both
                ' comparisons.
                If i = 0 And i = tmp_HeadSlip.HColF1.Split(",").Count Then
                    tmpincomeAuto1 = tmpincomeAuto1 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF1.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column1 ,"
                ElseIf i = 0 Then
                    ' First pass of a multi-piece list: opens the SUM and the CASE with the first
                    ' piece and leaves both unclosed, so the final pass must append End and the
                    ' two closing parentheses. The piece is inserted as written, so it must
                    ' already be SQL that can be compared with PRT_Payment.IncomeAuto; a text
                    ' value would need its own quotes inside the list.
                    tmpincomeAuto1 = tmpincomeAuto1 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF1.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF1.Split(",").Count Then
                    ' Reached only on the spare pass where i equals the piece count. It is the one
                    ' branch that does not index the split array, which keeps the one-past-the-end
                    ' pass in range. For a one-value list such as "7", this runs at i = 1, right
                    ' after the opening.
                    tmpincomeAuto1 = tmpincomeAuto1 & "  End  ) )as Column1 ,"
                Else
                    ' Middle pieces add further WHEN arms with the same THEN expression. CASE
                    ' stops at the first arm that matches, so a repeated value such as "3,3" does
                    ' not count a row twice; the row contributes IncomeTypeNum * Amount once.
                    tmpincomeAuto1 = tmpincomeAuto1 & " when  " & tmp_HeadSlip.HColF1.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            ' An empty field still yields a Column1 item with a constant 0, so the select list
            ' carries Column1 through Column40 whatever is configured. In Visual Basic a string
            ' that is Nothing compares equal to "", so an unset field also lands here instead of
            ' reaching Split.
            tmpincomeAuto1 = tmpincomeAuto1 & "  0 as Column1 ,"
        End If
        ' Same construction as the Column1 block, writing to tmpincomeAuto2 with the alias
        ' Column2. Numeric example: HColF2 = "4,9" and, in one group, payments (IncomeAuto 4,
        ' Amount 100, IncomeTypeNum 1) and (IncomeAuto 9, Amount 50, IncomeTypeNum 1) make Column2
        ' sum to 100 + 50 = 150.
        If tmp_HeadSlip.HColF2 <> "" Then
            Dim i As Integer = 0
            ' Four pieces, as in "1,2,3,4", give five passes here: the opening with 1, WHEN arms
            ' for 2, 3 and 4, then the End pass.
            For i = 0 To tmp_HeadSlip.HColF2.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF2.Split(",").Count Then
                    tmpincomeAuto2 = tmpincomeAuto2 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF2.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column2 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto2 = tmpincomeAuto2 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF2.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF2.Split(",").Count Then
                    tmpincomeAuto2 = tmpincomeAuto2 & "  End  ) )as Column2 ,"
                Else
                    tmpincomeAuto2 = tmpincomeAuto2 & " when  " & tmp_HeadSlip.HColF2.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            ' The SUM branch has a CASE with no ELSE, and SUM skips NULLs, so it yields NULL when
            ' no payment in a group matches; this branch gives a literal 0 instead.
            tmpincomeAuto2 = tmpincomeAuto2 & "  0 as Column2 ,"
        End If
        ' Column3 follows the same steps. A negative multiplier passes through unchanged: a
        ' matching row with IncomeTypeNum -1 and Amount 500 adds -500, so with another matching
        ' row of IncomeTypeNum 1 and Amount 800 the column comes to 300.
        If tmp_HeadSlip.HColF3 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF3.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF3.Split(",").Count Then
                    tmpincomeAuto3 = tmpincomeAuto3 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF3.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column3 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto3 = tmpincomeAuto3 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF3.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF3.Split(",").Count Then
                    tmpincomeAuto3 = tmpincomeAuto3 & "  End  ) )as Column3 ,"
                Else
                    tmpincomeAuto3 = tmpincomeAuto3 & " when  " & tmp_HeadSlip.HColF3.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto3 = tmpincomeAuto3 & "  0 as Column3 ,"
        End If
        ' Builds the Column4 item in tmpincomeAuto4. Pieces are cut only at commas, so spaces stay
        ' with them: " 12, 15" gives " 12" and " 15". These still read as valid arms because the
        ' surrounding text already pads with spaces.
        If tmp_HeadSlip.HColF4 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF4.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF4.Split(",").Count Then
                    tmpincomeAuto4 = tmpincomeAuto4 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF4.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column4 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto4 = tmpincomeAuto4 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF4.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF4.Split(",").Count Then
                    tmpincomeAuto4 = tmpincomeAuto4 & "  End  ) )as Column4 ,"
                Else
                    tmpincomeAuto4 = tmpincomeAuto4 & " when  " & tmp_HeadSlip.HColF4.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto4 = tmpincomeAuto4 & "  0 as Column4 ,"
        End If
        ' Column5 block. The list must contain no empty piece: a trailing comma, as in "5,", makes
        ' Split return an empty second piece, and the middle branch then writes when followed
        ' directly by then with no value between them.
        If tmp_HeadSlip.HColF5 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF5.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF5.Split(",").Count Then
                    tmpincomeAuto5 = tmpincomeAuto5 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF5.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column5 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto5 = tmpincomeAuto5 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF5.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF5.Split(",").Count Then
                    tmpincomeAuto5 = tmpincomeAuto5 & "  End  ) )as Column5 ,"
                Else
                    tmpincomeAuto5 = tmpincomeAuto5 & " when  " & tmp_HeadSlip.HColF5.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            ' The zero item uses the same leading spaces and trailing comma as the SUM items, so
            ' both kinds can sit side by side in the select list.
            tmpincomeAuto5 = tmpincomeAuto5 & "  0 as Column5 ,"
        End If
        ' Column6 block. The CASE is evaluated per payment row and the SUM runs over the rows the
        ' surrounding query groups. Since the item refers to both PRT_Payment and PR_ConfigIncome,
        ' it only works in a query that exposes both under those exact names.
        If tmp_HeadSlip.HColF6 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF6.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF6.Split(",").Count Then
                    tmpincomeAuto6 = tmpincomeAuto6 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF6.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column6 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto6 = tmpincomeAuto6 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF6.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF6.Split(",").Count Then
                    tmpincomeAuto6 = tmpincomeAuto6 & "  End  ) )as Column6 ,"
                Else
                    tmpincomeAuto6 = tmpincomeAuto6 & " when  " & tmp_HeadSlip.HColF6.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto6 = tmpincomeAuto6 & "  0 as Column6 ,"
        End If
        ' Column7 block. A single value such as "2" produces sum((case PRT_Payment.IncomeAuto when
        ' 2 then X End))as Column7 , over two passes: the opening at i = 0 and the End at i = 1,
        ' with no middle arm.
        If tmp_HeadSlip.HColF7 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF7.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF7.Split(",").Count Then
                    tmpincomeAuto7 = tmpincomeAuto7 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF7.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column7 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto7 = tmpincomeAuto7 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF7.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF7.Split(",").Count Then
                    tmpincomeAuto7 = tmpincomeAuto7 & "  End  ) )as Column7 ,"
                Else
                    tmpincomeAuto7 = tmpincomeAuto7 & " when  " & tmp_HeadSlip.HColF7.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto7 = tmpincomeAuto7 & "  0 as Column7 ,"
        End If
        ' Column8 block. Arms are emitted in list order, but every arm carries the same THEN
        ' expression, so "8,6" and "6,8" give the same Column8 total.
        If tmp_HeadSlip.HColF8 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF8.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF8.Split(",").Count Then
                    tmpincomeAuto8 = tmpincomeAuto8 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF8.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column8 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto8 = tmpincomeAuto8 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF8.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF8.Split(",").Count Then
                    tmpincomeAuto8 = tmpincomeAuto8 & "  End  ) )as Column8 ,"
                Else
                    tmpincomeAuto8 = tmpincomeAuto8 & " when  " & tmp_HeadSlip.HColF8.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto8 = tmpincomeAuto8 & "  0 as Column8 ,"
        End If
        ' Column9 block. Each column is its own SUM, so an IncomeAuto value listed both here and
        ' in HColF1 is added into both Column1 and Column9; the fields do not exclude each other.
        If tmp_HeadSlip.HColF9 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF9.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF9.Split(",").Count Then
                    tmpincomeAuto9 = tmpincomeAuto9 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF9.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column9 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto9 = tmpincomeAuto9 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF9.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF9.Split(",").Count Then
                    tmpincomeAuto9 = tmpincomeAuto9 & "  End  ) )as Column9 ,"
                Else
                    tmpincomeAuto9 = tmpincomeAuto9 & " when  " & tmp_HeadSlip.HColF9.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto9 = tmpincomeAuto9 & "  0 as Column9 ,"
        End If
        ' Column10 block, appending to tmpincomeAuto10. Like the other items here it ends in a
        ' comma, so the code that assembles the SELECT has to place at least one more item after
        ' the last column it inserts.
        If tmp_HeadSlip.HColF10 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF10.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF10.Split(",").Count Then
                    tmpincomeAuto10 = tmpincomeAuto10 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF10.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column10 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto10 = tmpincomeAuto10 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF10.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF10.Split(",").Count Then
                    tmpincomeAuto10 = tmpincomeAuto10 & "  End  ) )as Column10 ,"
                Else
                    tmpincomeAuto10 = tmpincomeAuto10 & " when  " & tmp_HeadSlip.HColF10.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto10 = tmpincomeAuto10 & "  0 as Column10 ,"
        End If
        ' Column11 block. The loop bound and the indexed value both come from splitting the same
        ' field, so they agree. With "10,11,12", Count is 3, and passes 0 to 3 emit the opening
        ' with 10, when 11, when 12, then End.
        If tmp_HeadSlip.HColF11 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF11.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF11.Split(",").Count Then
                    tmpincomeAuto11 = tmpincomeAuto11 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF11.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column11 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto11 = tmpincomeAuto11 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF11.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF11.Split(",").Count Then
                    tmpincomeAuto11 = tmpincomeAuto11 & "  End  ) )as Column11 ,"
                Else
                    tmpincomeAuto11 = tmpincomeAuto11 & " when  " & tmp_HeadSlip.HColF11.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto11 = tmpincomeAuto11 & "  0 as Column11 ,"
        End If
        ' Column12 block. Its alias text has an extra space before the comma, which SQL treats as
        ' plain whitespace, so the column is still named Column12.
        If tmp_HeadSlip.HColF12 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF12.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF12.Split(",").Count Then
                    tmpincomeAuto12 = tmpincomeAuto12 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF12.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column12  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto12 = tmpincomeAuto12 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF12.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF12.Split(",").Count Then
                    tmpincomeAuto12 = tmpincomeAuto12 & "  End  ) )as Column12  ,"
                Else
                    tmpincomeAuto12 = tmpincomeAuto12 & " when  " & tmp_HeadSlip.HColF12.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto12 = tmpincomeAuto12 & "  0 as Column12 ,"
        End If
        ' Column13 block. Under Option Compare Text only the empty string still equals "", so a
        ' field holding just a space counts as a one-piece list. It then yields when followed by
        ' blanks and then.
        If tmp_HeadSlip.HColF13 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF13.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF13.Split(",").Count Then
                    tmpincomeAuto13 = tmpincomeAuto13 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF13.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column13  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto13 = tmpincomeAuto13 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF13.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF13.Split(",").Count Then
                    tmpincomeAuto13 = tmpincomeAuto13 & "  End  ) )as Column13  ,"
                Else
                    tmpincomeAuto13 = tmpincomeAuto13 & " when  " & tmp_HeadSlip.HColF13.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto13 = tmpincomeAuto13 & "  0 as Column13 ,"
        End If
        ' Column14 block with worked numbers: HColF14 = "21,22" and rows (21, Amount 300,
        ' IncomeTypeNum 1), (22, Amount 120, IncomeTypeNum 1) and (23, Amount 999, IncomeTypeNum
        ' 1). The third row matches no arm and its CASE gives NULL, so SUM returns 420.
        If tmp_HeadSlip.HColF14 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF14.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF14.Split(",").Count Then
                    tmpincomeAuto14 = tmpincomeAuto14 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF14.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column14 ,"
                ElseIf i = 0 Then
                    tmpincomeAuto14 = tmpincomeAuto14 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF14.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF14.Split(",").Count Then
                    tmpincomeAuto14 = tmpincomeAuto14 & "  End  ) )as Column14 ,"
                Else
                    tmpincomeAuto14 = tmpincomeAuto14 & " when  " & tmp_HeadSlip.HColF14.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto14 = tmpincomeAuto14 & "  0 as Column14 ,"
        End If
        ' Column15 block. The value is pasted into the statement text, so the database parses it
        ' as SQL: a bare 15 is a number, while '15' would be a string compared under the
        ' database's own conversion rules.
        If tmp_HeadSlip.HColF15 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF15.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF15.Split(",").Count Then
                    tmpincomeAuto15 = tmpincomeAuto15 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF15.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column15  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto15 = tmpincomeAuto15 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF15.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF15.Split(",").Count Then
                    tmpincomeAuto15 = tmpincomeAuto15 & "  End  ) )as Column15  ,"
                Else
                    tmpincomeAuto15 = tmpincomeAuto15 & " when  " & tmp_HeadSlip.HColF15.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto15 = tmpincomeAuto15 & "  0 as Column15 ,"
        End If
        ' Column16 block. The pass count is the piece count plus one. Only the opening pass adds
        ' the two parentheses of sum(( and only the closing pass adds the two of ) ), which keeps
        ' them balanced.
        If tmp_HeadSlip.HColF16 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF16.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF16.Split(",").Count Then
                    tmpincomeAuto16 = tmpincomeAuto16 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF16.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column16  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto16 = tmpincomeAuto16 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF16.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF16.Split(",").Count Then
                    tmpincomeAuto16 = tmpincomeAuto16 & "  End  ) )as Column16  ,"
                Else
                    tmpincomeAuto16 = tmpincomeAuto16 & " when  " & tmp_HeadSlip.HColF16.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto16 = tmpincomeAuto16 & "  0 as Column16 ,"
        End If
        ' Column17 block. The alias is fixed text in three places: the combined branch, the
        ' closing branch and the zero branch. Renaming the column means changing all three so the
        ' two kinds of item agree.
        If tmp_HeadSlip.HColF17 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF17.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF17.Split(",").Count Then
                    tmpincomeAuto17 = tmpincomeAuto17 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF17.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column17  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto17 = tmpincomeAuto17 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF17.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF17.Split(",").Count Then
                    tmpincomeAuto17 = tmpincomeAuto17 & "  End  ) )as Column17  ,"
                Else
                    tmpincomeAuto17 = tmpincomeAuto17 & " when  " & tmp_HeadSlip.HColF17.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto17 = tmpincomeAuto17 & "  0 as Column17 ,"
        End If
        ' Column18 block. If no payment in a group has an IncomeAuto from HColF18, each CASE
        ' yields NULL and so does the SUM. An empty HColF18 instead produces a literal 0, so code
        ' reading Column18 can see NULL in one case and 0 in the other.
        If tmp_HeadSlip.HColF18 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF18.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF18.Split(",").Count Then
                    tmpincomeAuto18 = tmpincomeAuto18 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF18.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column18  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto18 = tmpincomeAuto18 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF18.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF18.Split(",").Count Then
                    tmpincomeAuto18 = tmpincomeAuto18 & "  End  ) )as Column18  ,"
                Else
                    tmpincomeAuto18 = tmpincomeAuto18 & " when  " & tmp_HeadSlip.HColF18.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto18 = tmpincomeAuto18 & "  0 as Column18 ,"
        End If
        ' Column19 block with mixed signs in one list: HColF19 = "30,31" and rows (30, Amount
        ' 1000, IncomeTypeNum 1) and (31, Amount 250, IncomeTypeNum -1) give 1000 - 250 = 750.
        If tmp_HeadSlip.HColF19 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF19.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF19.Split(",").Count Then
                    tmpincomeAuto19 = tmpincomeAuto19 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF19.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column19  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto19 = tmpincomeAuto19 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF19.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF19.Split(",").Count Then
                    tmpincomeAuto19 = tmpincomeAuto19 & "  End  ) )as Column19  ,"
                Else
                    tmpincomeAuto19 = tmpincomeAuto19 & " when  " & tmp_HeadSlip.HColF19.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto19 = tmpincomeAuto19 & "  0 as Column19 ,"
        End If
        ' Column20 block, writing only tmpincomeAuto20. No block reads another block's field, so
        ' the forty blocks would give the same result in any order.
        If tmp_HeadSlip.HColF20 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF20.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF20.Split(",").Count Then
                    tmpincomeAuto20 = tmpincomeAuto20 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF20.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column20  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto20 = tmpincomeAuto20 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF20.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF20.Split(",").Count Then
                    tmpincomeAuto20 = tmpincomeAuto20 & "  End  ) )as Column20  ,"
                Else
                    tmpincomeAuto20 = tmpincomeAuto20 & " when  " & tmp_HeadSlip.HColF20.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto20 = tmpincomeAuto20 & "  0 as Column20 ,"
        End If
        ' Column21 block. A list of n values adds n - 1 middle arms: "40,41,42,43,44" gives the
        ' opening with 40, four middle arms for 41 to 44, then End, six passes in total.
        If tmp_HeadSlip.HColF21 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF21.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF21.Split(",").Count Then
                    tmpincomeAuto21 = tmpincomeAuto21 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF21.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column21  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto21 = tmpincomeAuto21 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF21.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF21.Split(",").Count Then
                    tmpincomeAuto21 = tmpincomeAuto21 & "  End  ) )as Column21  ,"
                Else
                    tmpincomeAuto21 = tmpincomeAuto21 & " when  " & tmp_HeadSlip.HColF21.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto21 = tmpincomeAuto21 & "  0 as Column21 ,"
        End If
        ' Column22 block. Duplicates only lengthen the text: "5,5,5" produces three arms for 5,
        ' and a matching row still contributes its IncomeTypeNum * Amount once.
        If tmp_HeadSlip.HColF22 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF22.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF22.Split(",").Count Then
                    tmpincomeAuto22 = tmpincomeAuto22 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF22.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column22  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto22 = tmpincomeAuto22 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF22.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF22.Split(",").Count Then
                    tmpincomeAuto22 = tmpincomeAuto22 & "  End  ) )as Column22  ,"
                Else
                    tmpincomeAuto22 = tmpincomeAuto22 & " when  " & tmp_HeadSlip.HColF22.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto22 = tmpincomeAuto22 & "  0 as Column22 ,"
        End If
        ' Column23 block. A field holding only commas, such as ",,", splits into three empty
        ' pieces, so the opening arm and both middle arms have nothing between when and then.
        If tmp_HeadSlip.HColF23 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF23.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF23.Split(",").Count Then
                    tmpincomeAuto23 = tmpincomeAuto23 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF23.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column23  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto23 = tmpincomeAuto23 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF23.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF23.Split(",").Count Then
                    tmpincomeAuto23 = tmpincomeAuto23 & "  End  ) )as Column23  ,"
                Else
                    tmpincomeAuto23 = tmpincomeAuto23 & " when  " & tmp_HeadSlip.HColF23.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto23 = tmpincomeAuto23 & "  0 as Column23 ,"
        End If
        ' Column24 block. The empty test and the split both read tmp_HeadSlip.HColF24 as it stands
        ' when getHead runs, and that value ends up in the SQL. Later changes to tmp_HeadSlip show
        ' up only after the fields are cleared and getHead runs again.
        If tmp_HeadSlip.HColF24 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF24.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF24.Split(",").Count Then
                    tmpincomeAuto24 = tmpincomeAuto24 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF24.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column24  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto24 = tmpincomeAuto24 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF24.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF24.Split(",").Count Then
                    tmpincomeAuto24 = tmpincomeAuto24 & "  End  ) )as Column24  ,"
                Else
                    tmpincomeAuto24 = tmpincomeAuto24 & " when  " & tmp_HeadSlip.HColF24.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto24 = tmpincomeAuto24 & "  0 as Column24 ,"
        End If
        ' Column25 block. The THEN expression multiplies by PRT_Payment.Amount, so a matching row
        ' with Amount 0 adds 0. A matching row whose Amount or IncomeTypeNum is NULL gives a NULL
        ' product, which SUM skips.
        If tmp_HeadSlip.HColF25 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF25.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF25.Split(",").Count Then
                    tmpincomeAuto25 = tmpincomeAuto25 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF25.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column25  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto25 = tmpincomeAuto25 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF25.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF25.Split(",").Count Then
                    tmpincomeAuto25 = tmpincomeAuto25 & "  End  ) )as Column25  ,"
                Else
                    tmpincomeAuto25 = tmpincomeAuto25 & " when  " & tmp_HeadSlip.HColF25.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto25 = tmpincomeAuto25 & "  0 as Column25 ,"
        End If
        ' Column26 block. Example with HColF26 empty and HColF27 = "6": the two fields become 0 as
        ' Column26 , and sum((case PRT_Payment.IncomeAuto when 6 then X End))as Column27 , so
        ' neighbouring columns can differ in kind.
        If tmp_HeadSlip.HColF26 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF26.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF26.Split(",").Count Then
                    tmpincomeAuto26 = tmpincomeAuto26 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF26.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column26  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto26 = tmpincomeAuto26 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF26.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF26.Split(",").Count Then
                    tmpincomeAuto26 = tmpincomeAuto26 & "  End  ) )as Column26  ,"
                Else
                    tmpincomeAuto26 = tmpincomeAuto26 & " when  " & tmp_HeadSlip.HColF26.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto26 = tmpincomeAuto26 & "  0 as Column26 ,"
        End If
        ' Column27 block. Its closing text needs no space between the last parenthesis and as, but
        ' those two parentheses must stay paired with the sum(( written by the opening branch.
        If tmp_HeadSlip.HColF27 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF27.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF27.Split(",").Count Then
                    tmpincomeAuto27 = tmpincomeAuto27 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF27.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column27  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto27 = tmpincomeAuto27 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF27.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF27.Split(",").Count Then
                    tmpincomeAuto27 = tmpincomeAuto27 & "  End  ) )as Column27  ,"
                Else
                    tmpincomeAuto27 = tmpincomeAuto27 & " when  " & tmp_HeadSlip.HColF27.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto27 = tmpincomeAuto27 & "  0 as Column27 ,"
        End If
        ' Column28 block. The whole list maps to a single output column; to report values in
        ' separate columns, they have to go into different HColF fields.
        If tmp_HeadSlip.HColF28 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF28.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF28.Split(",").Count Then
                    tmpincomeAuto28 = tmpincomeAuto28 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF28.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column28  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto28 = tmpincomeAuto28 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF28.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF28.Split(",").Count Then
                    tmpincomeAuto28 = tmpincomeAuto28 & "  End  ) )as Column28  ,"
                Else
                    tmpincomeAuto28 = tmpincomeAuto28 & " when  " & tmp_HeadSlip.HColF28.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto28 = tmpincomeAuto28 & "  0 as Column28 ,"
        End If
        ' Column29 block. The CASE tests equality only, so each listed value must match an
        ' IncomeAuto exactly; ranges or patterns cannot be expressed through this list.
        If tmp_HeadSlip.HColF29 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF29.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF29.Split(",").Count Then
                    tmpincomeAuto29 = tmpincomeAuto29 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF29.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column29  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto29 = tmpincomeAuto29 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF29.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF29.Split(",").Count Then
                    tmpincomeAuto29 = tmpincomeAuto29 & "  End  ) )as Column29  ,"
                Else
                    tmpincomeAuto29 = tmpincomeAuto29 & " when  " & tmp_HeadSlip.HColF29.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto29 = tmpincomeAuto29 & "  0 as Column29 ,"
        End If
        ' Column30 block with worked numbers: HColF30 = "50" and three matching rows of Amount
        ' 100, 200 and 300, each with IncomeTypeNum 2, give 2*100 + 2*200 + 2*300 = 1200.
        If tmp_HeadSlip.HColF30 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF30.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF30.Split(",").Count Then
                    tmpincomeAuto30 = tmpincomeAuto30 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF30.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column30  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto30 = tmpincomeAuto30 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF30.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF30.Split(",").Count Then
                    tmpincomeAuto30 = tmpincomeAuto30 & "  End  ) )as Column30  ,"
                Else
                    tmpincomeAuto30 = tmpincomeAuto30 & " when  " & tmp_HeadSlip.HColF30.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto30 = tmpincomeAuto30 & "  0 as Column30 ,"
        End If
        ' Column31 block. With forty fixed blocks, the query gets at most forty such columns.
        ' Another column would need a further HColF field, a further tmpincomeAuto field and
        ' another block of this shape.
        If tmp_HeadSlip.HColF31 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF31.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF31.Split(",").Count Then
                    tmpincomeAuto31 = tmpincomeAuto31 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF31.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column31  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto31 = tmpincomeAuto31 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF31.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF31.Split(",").Count Then
                    tmpincomeAuto31 = tmpincomeAuto31 & "  End  ) )as Column31  ,"
                Else
                    tmpincomeAuto31 = tmpincomeAuto31 & " when  " & tmp_HeadSlip.HColF31.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto31 = tmpincomeAuto31 & "  0 as Column31 ,"
        End If
        ' Column32 block. A space inside a piece, as in "32 ,33", stays with the piece and lands
        ' just before then, where SQL ignores it.
        If tmp_HeadSlip.HColF32 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF32.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF32.Split(",").Count Then
                    tmpincomeAuto32 = tmpincomeAuto32 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF32.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column32  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto32 = tmpincomeAuto32 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF32.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF32.Split(",").Count Then
                    tmpincomeAuto32 = tmpincomeAuto32 & "  End  ) )as Column32  ,"
                Else
                    tmpincomeAuto32 = tmpincomeAuto32 & " when  " & tmp_HeadSlip.HColF32.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto32 = tmpincomeAuto32 & "  0 as Column32 ,"
        End If
        ' Column33 block. Only the comma separates values, so a list such as "1;2" stays one piece
        ' and is inserted whole into a single when arm.
        If tmp_HeadSlip.HColF33 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF33.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF33.Split(",").Count Then
                    tmpincomeAuto33 = tmpincomeAuto33 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF33.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column33  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto33 = tmpincomeAuto33 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF33.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF33.Split(",").Count Then
                    tmpincomeAuto33 = tmpincomeAuto33 & "  End  ) )as Column33  ,"
                Else
                    tmpincomeAuto33 = tmpincomeAuto33 & " when  " & tmp_HeadSlip.HColF33.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto33 = tmpincomeAuto33 & "  0 as Column33 ,"
        End If
        ' Column34 block. The combined branch and the closing branch write the same End ) )as
        ' Column34 , text, so either path leaves tmpincomeAuto34 ending in that alias and comma.
        If tmp_HeadSlip.HColF34 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF34.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF34.Split(",").Count Then
                    tmpincomeAuto34 = tmpincomeAuto34 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF34.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column34  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto34 = tmpincomeAuto34 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF34.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF34.Split(",").Count Then
                    tmpincomeAuto34 = tmpincomeAuto34 & "  End  ) )as Column34  ,"
                Else
                    tmpincomeAuto34 = tmpincomeAuto34 & " when  " & tmp_HeadSlip.HColF34.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto34 = tmpincomeAuto34 & "  0 as Column34 ,"
        End If
        ' Column35 block. Rows are matched on PRT_Payment.IncomeAuto alone, while the multiplier
        ' comes from PR_ConfigIncome. Which PR_ConfigIncome row pairs with a payment therefore
        ' depends on the join in the surrounding query.
        If tmp_HeadSlip.HColF35 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF35.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF35.Split(",").Count Then
                    tmpincomeAuto35 = tmpincomeAuto35 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF35.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column35  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto35 = tmpincomeAuto35 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF35.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF35.Split(",").Count Then
                    tmpincomeAuto35 = tmpincomeAuto35 & "  End  ) )as Column35  ,"
                Else
                    tmpincomeAuto35 = tmpincomeAuto35 & " when  " & tmp_HeadSlip.HColF35.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto35 = tmpincomeAuto35 & "  0 as Column35 ,"
        End If
        ' Column36 block. An empty HColF36 costs a single append of the zero item, while a
        ' three-value list costs four appends: opening, two middle arms and the closing.
        If tmp_HeadSlip.HColF36 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF36.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF36.Split(",").Count Then
                    tmpincomeAuto36 = tmpincomeAuto36 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF36.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column36  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto36 = tmpincomeAuto36 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF36.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF36.Split(",").Count Then
                    tmpincomeAuto36 = tmpincomeAuto36 & "  End  ) )as Column36  ,"
                Else
                    tmpincomeAuto36 = tmpincomeAuto36 & " when  " & tmp_HeadSlip.HColF36.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto36 = tmpincomeAuto36 & "  0 as Column36 ,"
        End If
        ' Column37 block. IncomeAuto codes shared with HColF36 or HColF38 are summed separately in
        ' each column, so adding totals across columns can count the same payment more than once.
        If tmp_HeadSlip.HColF37 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF37.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF37.Split(",").Count Then
                    tmpincomeAuto37 = tmpincomeAuto37 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF37.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column37  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto37 = tmpincomeAuto37 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF37.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF37.Split(",").Count Then
                    tmpincomeAuto37 = tmpincomeAuto37 & "  End  ) )as Column37  ,"
                Else
                    tmpincomeAuto37 = tmpincomeAuto37 & " when  " & tmp_HeadSlip.HColF37.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto37 = tmpincomeAuto37 & "  0 as Column37 ,"
        End If
        ' Column38 block with a negative result: HColF38 = "12" and matching rows (Amount 400,
        ' IncomeTypeNum -1) and (Amount 100, IncomeTypeNum 1) sum to -300.
        If tmp_HeadSlip.HColF38 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF38.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF38.Split(",").Count Then
                    tmpincomeAuto38 = tmpincomeAuto38 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF38.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column38  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto38 = tmpincomeAuto38 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF38.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF38.Split(",").Count Then
                    tmpincomeAuto38 = tmpincomeAuto38 & "  End  ) )as Column38  ,"
                Else
                    tmpincomeAuto38 = tmpincomeAuto38 & " when  " & tmp_HeadSlip.HColF38.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto38 = tmpincomeAuto38 & "  0 as Column38 ,"
        End If
        ' Column39 block. Its output does not depend on HColF40 or on the block after it;
        ' tmpincomeAuto39 is complete once this If ends.
        If tmp_HeadSlip.HColF39 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF39.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF39.Split(",").Count Then
                    tmpincomeAuto39 = tmpincomeAuto39 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF39.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column39  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto39 = tmpincomeAuto39 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF39.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF39.Split(",").Count Then
                    tmpincomeAuto39 = tmpincomeAuto39 & "  End  ) )as Column39  ,"
                Else
                    tmpincomeAuto39 = tmpincomeAuto39 & " when  " & tmp_HeadSlip.HColF39.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            tmpincomeAuto39 = tmpincomeAuto39 & "  0 as Column39 ,"
        End If
        ' Last block, for Column40. When getHead returns, tmpincomeAuto1 through tmpincomeAuto40
        ' have each received one comma-terminated select item, either a SUM over the listed
        ' IncomeAuto values or a constant 0.
        If tmp_HeadSlip.HColF40 <> "" Then
            Dim i As Integer = 0
            For i = 0 To tmp_HeadSlip.HColF40.Split(",").Count
                If i = 0 And i = tmp_HeadSlip.HColF40.Split(",").Count Then
                    tmpincomeAuto40 = tmpincomeAuto40 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF40.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column40  ,"
                ElseIf i = 0 Then
                    tmpincomeAuto40 = tmpincomeAuto40 & "  sum((case PRT_Payment.IncomeAuto when " & tmp_HeadSlip.HColF40.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                ElseIf i = tmp_HeadSlip.HColF40.Split(",").Count Then
                    tmpincomeAuto40 = tmpincomeAuto40 & "  End  ) )as Column40  ,"
                Else
                    tmpincomeAuto40 = tmpincomeAuto40 & " when  " & tmp_HeadSlip.HColF40.Split(",")(i) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                End If
            Next
        Else
            ' The zero item keeps Column40 in the select list even when nothing is configured for
            ' it, so code that reads Column40 by name still finds it.
            tmpincomeAuto40 = tmpincomeAuto40 & "  0 as Column40 ,"
        End If
    End Sub
#End Region
End Class
