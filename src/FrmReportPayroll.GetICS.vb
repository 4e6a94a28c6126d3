' Builds the extra-column setup for the payroll report from settings held in the form's dataset.
' For each of columns 41 to 57 whose Thai caption is filled in, it takes the next number from the
' shared count_ counter. It files the Thai caption, English caption and income field text under
' that number in four keyed lists. The method only adds to these lists and the counter, so their
' state before the call sets the starting number. Option Compare Text makes the string tests in
' this file text comparisons rather than binary ones.
Option Compare Text

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends one entry per configured extra column, taking columns 41 to 57 in ascending order
    ''' from the first row of PRT_ConfigPayrollReport. Any other rows are ignored. The table needs
    ''' at least one row and every Column41 to Column57 NameT, NameE, Field and FieldE column,
    ''' because indexing a missing row or column throws. count_ is not reset here, so numbering
    ''' continues from whatever value it already holds. Calling this again without clearing the
    ''' lists and the counter adds the same columns again under new numbers.
    ''' </summary>
    Public Sub GetICS()
        ' Appending "" turns a DBNull field into an empty string, so a NULL Thai caption is
        ' treated like a blank one and the whole column is skipped. Only the Thai caption decides
        ' whether a column is included; the English caption and field values are not checked for
        ' that.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column41NameT") & "" <> "" Then
            ' count_ rises only for included columns, so the numbers stay consecutive with no gaps
            ' for blank ones. For example, with count_ at 5, Column41 and Column43 set and
            ' Column42 blank, the two entries get 6 and 7.
            count_ += 1
            ' All four lists get an entry under the same count_ value, which is what pairs a
            ' caption with its income field across the lists.
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column41NameT") & "")
            ' The English caption is stored even when blank or NULL, so captionListE has an entry
            ' for every number added to captionListT.
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column41NameE") & "")
            ' Column41Field takes precedence, and Column41FieldE is read only when Column41Field
            ' is blank or NULL.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column41Field") & "" <> "" Then
                ' IncomeList gets the field text with every single quote removed, while incomenot
                ' keeps the text unchanged. A value of 'A1' becomes A1 in IncomeList and stays
                ' 'A1' in incomenot.
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column41Field") & "").Replace("'", ""))
                ' Because only IncomeList is stripped, the two entries under one number differ
                ' exactly when the field text holds a single quote; text with no quotes is stored
                ' identically in both lists.
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column41Field") & ""))
            Else
                ' This branch still adds entries when FieldE is blank too, so IncomeList and
                ' incomenot always get one entry, possibly empty, for every number added to the
                ' caption lists. A captioned column does not guarantee a non-empty field.
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column41FieldE") & "").Replace("'", ""))
                ' The fallback text is handled the same way as Column41Field: stripped of single
                ' quotes for IncomeList and kept as read for incomenot, with a NULL Column41FieldE
                ' stored as an empty string in both.
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column41FieldE") & ""))
            End If

        End If
        ' Columns 42 to 57 repeat the same steps with their own column names. A change to one
        ' block needs the same change in all of them, or the four lists stop lining up by count_.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column42NameT") & "" <> "" Then
            ' Numbering depends on the blocks above. Entering with count_ at 0, a blank Column41
            ' and a filled Column42 gives Column42 the number 1, while a filled Column41 would
            ' push it to 2.
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column42NameT") & "")
            ' Column42NameE is read even though its value never affects inclusion, so the table
            ' must still have this column for the block to run.
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column42NameE") & "")
            ' A field holding only spaces is not equal to an empty string, so it counts as filled,
            ' takes precedence over Column42FieldE and is stored as spaces.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column42Field") & "" <> "" Then
                ' Replace removes every single quote, not just leading and trailing ones, so a'b'c
                ' becomes abc here.
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column42Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column42Field") & ""))
            Else
                ' Reached when Column42Field is blank or NULL, so Column42FieldE supplies the
                ' text; when both are blank, the entries under this number are empty strings.
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column42FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column42FieldE") & ""))
            End If
        End If
        ' A Thai caption made only of spaces passes this test, so the column is included and
        ' numbered even though its caption has no visible text.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column43NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column43NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column43NameE") & "")
            ' The test runs on the text after DBNull has become an empty string, so a NULL
            ' Column43Field and an empty one both fall through to Column43FieldE.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column43Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column43Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column43Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column43FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column43FieldE") & ""))
            End If
        End If
        ' Whether Column44 is included depends only on its own Thai caption; blank captions or
        ' fields in earlier columns do not affect this block beyond the number it receives.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column44NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column44NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column44NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column44Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column44Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column44Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column44FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column44FieldE") & ""))
            End If
        End If
        ' With count_ at 10 on entry and Columns 41 to 44 all captioned, this column gets 15; each
        ' blank caption among 41 to 44 lowers that by one.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column45NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column45NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column45NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column45Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column45Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column45Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column45FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column45FieldE") & ""))
            End If
        End If
        ' An exception in any earlier block, such as a missing column name, stops the method
        ' there. The entries already added stay in the lists, and count_ stays advanced for them.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column46NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column46NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column46NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column46Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column46Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column46Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column46FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column46FieldE") & ""))
            End If
        End If
        ' Blocks run strictly in column order, so numbers follow column position: a captioned
        ' Column47 gets a higher number than any captioned column before it in the same call.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column47NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column47NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column47NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column47Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column47Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column47Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column47FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column47FieldE") & ""))
            End If
        End If
        ' Once the Thai caption test passes, Column48NameE and Column48Field are read, plus
        ' Column48FieldE when Column48Field is blank. Each must therefore exist in the table even
        ' when its value is empty.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column48NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column48NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column48NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column48Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column48Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column48Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column48FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column48FieldE") & ""))
            End If
        End If
        ' Field and FieldE are never combined: when both are filled, only Column49Field is kept,
        ' and Column49FieldE is not read at all.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column49NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column49NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column49NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column49Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column49Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column49Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column49FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column49FieldE") & ""))
            End If
        End If
        ' Column50 is the tenth of the seventeen blocks. With count_ at 0 on entry and all ten
        ' captions from 41 to 50 filled, it gets 10.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column50NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column50NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column50NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column50Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column50Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column50Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column50FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column50FieldE") & ""))
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column51NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column51NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column51NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column51Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column51Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column51Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column51FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column51FieldE") & ""))
            End If
        End If
        ' Captions are stored without trimming or quote removal; only the field text loses its
        ' single quotes, so a caption such as a'b keeps its quote.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column52NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column52NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column52NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column52Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column52Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column52Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column52FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column52FieldE") & ""))
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column53NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column53NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column53NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column53Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column53Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column53Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column53FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column53FieldE") & ""))
            End If
        End If
        ' Because count_ is a running total, removing or reordering one of these blocks shifts the
        ' numbers of every captioned column after it. That changes the keys that code reading the
        ' lists will find.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column54NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column54NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column54NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column54Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column54Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column54Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column54FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column54FieldE") & ""))
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column55NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column55NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column55NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column55Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column55Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column55Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column55FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column55FieldE") & ""))
            End If
        End If
        ' A filled Column56FieldE has no effect while Column56Field is filled; clearing
        ' Column56Field in the table is what switches this column to Column56FieldE.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column56NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column56NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column56NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column56Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column56Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column56Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column56FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column56FieldE") & ""))
            End If
        End If
        ' After this final block, count_ equals its entry value plus the number of columns 41 to
        ' 57 with a non-blank Thai caption. A full run raises it by at most 17 and leaves it
        ' unchanged when all captions are blank.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column57NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column57NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column57NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column57Field") & "" <> "" Then
                ' The text in incomenot keeps any single quotes from Column57Field, unlike the
                ' entry just added to IncomeList under the same number.
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column57Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column57Field") & ""))
            Else
                ' Even with both Column57Field and Column57FieldE blank, this captioned column
                ' still gets an empty entry under its number in IncomeList and incomenot, so
                ' lookups by that number find an entry.
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column57FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column57FieldE") & ""))
            End If
        End If
    End Sub

End Class
