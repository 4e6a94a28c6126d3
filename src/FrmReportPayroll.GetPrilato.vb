' Builds up to 38 keyed entries from the first row of the PRT_ConfigPayrollReport table in ds, one
' for each of slots 41 through 78 whose NameT cell holds text. Each used slot raises the counter
' count_ by one and adds an entry under that new key to captionListT, captionListE, IncomeList and
' incomenot, so the four lists stay aligned key by key. The caller must load ds and set count_ and
' the four lists to their starting state before calling GetPrilato, and it reads the results from
' those same members afterwards. Option Compare Text makes every <> "" test in this file a text
' comparison rather than a binary one.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.Shared
Partial Public Class FrmReportPayroll
    Inherits Form


    ''' <summary>
    ''' Reads only row 0 of PRT_ConfigPayrollReport and walks slots Column41 through Column78 in
    ''' numeric order. Each slot whose NameT is non-empty gets the next count_ value as its key in
    ''' captionListT, captionListE, IncomeList and incomenot. Neither count_ nor the lists are reset
    ''' here, so numbering continues from whatever count_ holds on entry, and the caller owns their
    ''' starting state. The table must be present with at least one row, and every NameT, NameE,
    ''' Field and FieldE column read below must exist. Otherwise a lookup throws partway through,
    ''' leaving the earlier slots already added.
    ''' </summary>
    Public Sub GetPrilato()
        ' Concatenating with "" turns a DBNull cell into an empty string, so a NULL NameT and an
        ' empty NameT both skip the slot. A name made only of spaces is not empty and still
        ' creates a column.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column41NameT") & "" <> "" Then
            ' count_ rises only for slots that pass the NameT test, so keys stay consecutive even
            ' when slots are skipped. For example, with count_ at 5 on entry and only
            ' Column41NameT and Column43NameT filled, slot 41 gets key 6 and slot 43 gets key 7.
            ' Slot 42 takes no key.
            count_ += 1
            ' Captions are stored as read. The quote stripping applied to field values is not
            ' applied here.
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column41NameT") & "")
            ' The English caption is added even when it is empty. Only the Thai caption decides
            ' whether the slot is used, so captionListE can hold "" for a counted key.
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column41NameE") & "")
            ' Field takes precedence. FieldE is read only when Field is NULL or empty.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column41Field") & "" <> "" Then
                ' Every single quote is removed, not just leading or trailing ones. A stored value
                ' of 'A1' becomes A1, and A'1 also becomes A1.
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column41Field") & "").Replace("'", ""))
                ' incomenot keeps the value exactly as stored, quotes included. The two field
                ' lists differ only where the field text contains a single quote.
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column41Field") & ""))
            Else
                ' If FieldE is empty too, IncomeList and incomenot still get an empty entry under
                ' this key. That keeps all four lists keyed alike for every counted slot.
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column41FieldE") & "").Replace("'", ""))
                ' In this branch incomenot also takes the FieldE text as stored. An empty Field
                ' with a FieldE of A'1 leaves A1 in IncomeList and A'1 here.
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column41FieldE") & ""))
            End If

        End If
        ' Same pattern as slot 41, and each later block differs only in its slot number. The
        ' blocks run in ascending order, which is what makes key order follow slot number. Moving
        ' a block moves that slot's position among the keys.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column42NameT") & "" <> "" Then
            ' Slot 42's key is count_ on entry plus one when slot 41 was skipped, or plus two when
            ' slot 41 was counted. In general, a slot's key is count_ on entry plus the number of
            ' counted slots from 41 up to and including that slot.
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column42NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column42NameE") & "")

            ' A Field made only of quotes, such as '', is not empty, so it wins over FieldE.
            ' IncomeList then gets an empty string after stripping, incomenot gets '', and FieldE
            ' is not read at all.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column42Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column42Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column42Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column42FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column42FieldE") & ""))
            End If
        End If

        ' With count_ at 0 on entry and slots 41, 42 and 43 all filled, this block raises count_
        ' to 3. With only slot 43 filled, it raises count_ to 1 instead.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column43NameT") & "" <> "" Then
            count_ += 1
            ' A NameT that passes this block's test always gives captionListT a non-empty value,
            ' because the test and the Add use the same concatenated text of the same cell.
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column43NameT") & "")
            ' Every value added to the two caption lists is a String, since & with "" yields a
            ' String here. A NULL NameE is stored as "", never as DBNull or Nothing.
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column43NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column43Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column43Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column43Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column43FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column43FieldE") & ""))
            End If
        End If

        ' A slot with an empty NameT adds nothing even when its Field or FieldE is filled. Those
        ' cells are not read, so a field configured without a NameT caption never reaches
        ' IncomeList or incomenot.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column44NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column44NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column44NameE") & "")
            ' The test does not trim. A Field of a single space counts as filled, so IncomeList
            ' and incomenot both get " " for this key and FieldE is ignored.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column44Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column44Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column44Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column44FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column44FieldE") & ""))
            End If

        End If

        ' Each block either makes all four Add calls or none. When the method returns normally,
        ' each of the four lists has gained exactly as many entries as count_ has risen.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column45NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column45NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column45NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column45Field") & "" <> "" Then
                ' String.Replace matches characters ordinally and is not affected by Option
                ' Compare Text, so only the plain apostrophe is removed. Typographic quote marks
                ' and double quotes stay in the IncomeList value.
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column45Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column45Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column45FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column45FieldE") & ""))
            End If

        End If

        ' Cells are read only after a test passes. A missing Column46Field column throws only when
        ' Column46NameT is filled, and a missing FieldE column throws only when Field is also
        ' empty. A missing NameT column throws on every call, and a missing table or an empty row
        ' set throws at slot 41 before any list changes.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column46NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column46NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column46NameE") & "")
            ' Field is read once for this test and again for each Add. Nothing in this method
            ' writes to the row between those reads, so the test and the stored value come from
            ' the same text.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column46Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column46Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column46Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column46FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column46FieldE") & ""))
            End If

        End If

        ' With count_ at 10 on entry and slots 41 through 46 all empty, slot 47 takes key 11, the
        ' first key this call hands out.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column47NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column47NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column47NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column47Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column47Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column47Field") & ""))
            Else
                ' A NULL Field sends the slot here just as an empty one does. For example, a NULL
                ' Field with a FieldE of X'Y gives XY in IncomeList and X'Y in incomenot.
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column47FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column47FieldE") & ""))
            End If

        End If
        ' The four Add calls for a slot run in order, after count_ has already risen. If a read
        ' between them throws, for example because Column48NameE is missing, count_ has moved and
        ' captionListT holds the new key while captionListE, IncomeList and incomenot do not.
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
        ' When count_ starts at 0 and every slot is filled, slot 49 gets key 9, since it is the
        ' ninth slot counting from 41.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column49NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column49NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column49NameE") & "")
            ' Only Field decides the branch, and FieldE is never tested. If both are filled,
            ' FieldE is not read and IncomeList gets the Field text.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column49Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column49Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column49Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column49FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column49FieldE") & ""))
            End If

        End If
        ' Slot 50 is the tenth slot. Its key ranges from count_ on entry plus 1, when every
        ' earlier slot was skipped, up to count_ on entry plus 10, when every earlier slot was
        ' counted.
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
        ' Keys rise by exactly one per counted slot. After this block, count_ minus its entry
        ' value equals the number of counted slots among 41 through 51.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column51NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column51NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column51NameE") & "")
            ' Field and FieldE feed the same two lists under the same key, and nothing records
            ' which one was used. A reader of IncomeList cannot tell the two sources apart.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column51Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column51Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column51Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column51FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column51FieldE") & ""))
            End If

        End If
        ' Skipping a slot leaves count_ unchanged. With slot 52 blank, a filled slot 53 takes the
        ' key that slot 52 would have had.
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
        ' With count_ at 20 on entry and only slots 45, 50 and 53 filled, this block sets count_
        ' to 23.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column53NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column53NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column53NameE") & "")
            ' Quote removal can give two slots the same IncomeList value. A Field of 'A' in one
            ' slot and A in another both become A, under different keys.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column53Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column53Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column53Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column53FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column53FieldE") & ""))
            End If

        End If
        ' Slot 54 is the fourteenth slot. With count_ at 0 and every earlier slot filled, it takes
        ' key 14. With count_ at 0 and only the even slots 42 through 54 filled, it takes key 7.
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
        ' count_ only ever rises by one here and is never reset. Calling GetPrilato twice on the
        ' same row without resetting adds the same slots again under new keys: if the first call
        ' takes count_ from 0 to 5, the second takes it from 5 to 10 and stores the same captions
        ' under keys 6 to 10.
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
        ' Slot 56 is the sixteenth slot. With count_ at 0 and every earlier slot filled, it takes
        ' key 16, and count_ then reads 16.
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
        ' With count_ at 0 and only slots 41, 56 and 57 filled, slot 57 takes key 3.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column57NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column57NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column57NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column57Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column57Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column57Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column57FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column57FieldE") & ""))
            End If

        End If
        ' If slot 58 is the only filled slot, it takes key count_ on entry plus one, and each of
        ' the four lists gains just that one key in this call.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column58NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column58NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column58NameE") & "")
            ' A Field of 'a'b' loses all three quotes and gives ab in IncomeList, while incomenot
            ' stores 'a'b' unchanged.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column58Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column58Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column58Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column58FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column58FieldE") & ""))
            End If

        End If
        ' Slots 41 through 59 are 19 slots, so after this block count_ is at most 19 above its
        ' entry value.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column59NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column59NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column59NameE") & "")
            ' The choice between Field and FieldE is made per slot. Slot 59 can use Field while
            ' slot 58 used FieldE, so IncomeList mixes the two sources key by key.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column59Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column59Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column59Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column59FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column59FieldE") & ""))
            End If

        End If
        ' After this block, 20 of the 38 slots have been read, and the 18 slots from 61 through 78
        ' remain.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column60NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column60NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column60NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column60Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column60Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column60Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column60FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column60FieldE") & ""))
            End If

        End If
        ' With count_ at 100 on entry and exactly five filled slots before slot 61, slot 61 takes
        ' key 106.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column61NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column61NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column61NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column61Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column61Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column61Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column61FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column61FieldE") & ""))
            End If

        End If

        ' With count_ at 0 and only the odd slots 41 through 61 filled, 11 keys have been handed
        ' out, so a filled slot 62 takes key 12.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column62NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column62NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column62NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column62Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column62Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column62Field") & ""))
            Else
                ' FieldE is stripped of quotes exactly as Field is. The choice between them
                ' changes only which text is used, not how quotes are handled.
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column62FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column62FieldE") & ""))
            End If

        End If

        ' Slot 63 is the twenty-third slot, so it can take any key from count_ on entry plus 1
        ' through count_ on entry plus 23.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column63NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column63NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column63NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column63Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column63Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column63Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column63FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column63FieldE") & ""))
            End If

        End If
        ' With count_ at 0 and only slots 60 through 64 filled, slot 60 takes key 1 and slot 64
        ' takes key 5.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column64NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column64NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column64NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column64Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column64Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column64Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column64FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column64FieldE") & ""))
            End If

        End If
        ' Whether slot 65 is used depends only on Column65NameT. The captions and field text of
        ' other slots affect only the key number it receives.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column65NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column65NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column65NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column65Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column65Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column65Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column65FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column65FieldE") & ""))
            End If

        End If
        ' With count_ at 2 on entry and 24 filled slots among 41 through 65, a filled slot 66
        ' takes key 27.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column66NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column66NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column66NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column66Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column66Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column66Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column66FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column66FieldE") & ""))
            End If

        End If

        ' Skipped slots leave no empty placeholders. With slot 67 blank, none of the four lists
        ' gains an entry, and count_ keeps the value slot 66 left.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column67NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column67NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column67NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column67Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column67Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column67Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column67FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column67FieldE") & ""))
            End If

        End If

        ' Slots 41 through 68 are 28 slots, so with count_ at 0 and all of them filled, this block
        ' sets count_ to 28.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column68NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column68NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column68NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column68Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column68Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column68Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column68FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column68FieldE") & ""))
            End If

        End If

        ' With count_ at 50 on entry and only slots 41 and 69 filled, slot 41 takes key 51 and
        ' slot 69 takes key 52.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column69NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column69NameT") & "")
            ' NameE is read for every counted slot, so Column69NameE must exist whenever
            ' Column69NameT is filled.
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column69NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column69Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column69Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column69Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column69FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column69FieldE") & ""))
            End If

        End If

        ' Slot 70 is the thirtieth slot, and eight slots, 71 through 78, follow it.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column70NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column70NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column70NameE") & "")
            ' A Field of ' ' (quote, space, quote) is not empty, so it is chosen over FieldE.
            ' After the quotes are removed, IncomeList gets a single space.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column70Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column70Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column70Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column70FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column70FieldE") & ""))
            End If

        End If
        ' With count_ at 0 and only the ten slots 62 through 71 filled, slot 71 takes key 10.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column71NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column71NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column71NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column71Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column71Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column71Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column71FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column71FieldE") & ""))
            End If

        End If

        ' Slot 72 is the thirty-second slot. With count_ at 0 and every slot filled, it takes key
        ' 32 and leaves count_ at 32 for slot 73.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column72NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column72NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column72NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column72Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column72Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column72Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column72FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column72FieldE") & ""))
            End If

        End If
        ' With count_ at 0 and every slot filled except slot 72, slot 73 takes key 32 rather than
        ' 33, because slot 72 handed out no key.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column73NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column73NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column73NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column73Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column73Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column73Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column73FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column73FieldE") & ""))
            End If

        End If


        ' After this slot, four slots remain (75 through 78), so once this block has run, count_
        ' can rise by at most four more in this call.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column74NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column74NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column74NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column74Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column74Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column74Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column74FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column74FieldE") & ""))
            End If

        End If

        ' With count_ at 0 and only slots 75 through 78 filled, slot 75 takes key 1 and slot 78
        ' takes key 4.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column75NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column75NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column75NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column75Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column75Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column75Field") & ""))
            Else
                ' A FieldE made only of quotes, such as '', gives "" in IncomeList and '' in
                ' incomenot, so the two lists can differ even when the IncomeList value is empty.
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column75FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column75FieldE") & ""))
            End If

        End If
        ' With count_ at 0 and every slot filled, slot 76 takes key 36, since it is the
        ' thirty-sixth slot counting from 41.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column76NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column76NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column76NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column76Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column76Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column76Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column76FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column76FieldE") & ""))
            End If

        End If
        ' A blank NameT in slot 77 leaves count_ at the value slot 76 set, so a filled slot 78
        ' takes the next key directly after it.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column77NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column77NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column77NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column77Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column77Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column77Field") & ""))
            Else
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column77FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column77FieldE") & ""))
            End If

        End If
        ' If slot 78 is the only filled slot, it takes key count_ on entry plus one, even though
        ' it is the last slot read.
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column78NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column78NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column78NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column78Field") & "" <> "" Then
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column78Field") & "").Replace("'", ""))
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column78Field") & ""))
            Else
                ' Slot 78 is the last slot this method reads.
                IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column78FieldE") & "").Replace("'", ""))
                ' When the method returns normally, count_ holds the last key it handed out, or
                ' its entry value if no slot was counted. Later code can continue numbering from
                ' that value without reusing a key.
                incomenot.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column78FieldE") & ""))
            End If

        End If


    End Sub

End Class
