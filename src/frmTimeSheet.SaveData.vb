' Writes the timesheet figures in the DataPerson table of dsDataPerson to PRT_TimeSheet, for the
' year, month and period chosen in the form's combo boxes. SaveData walks the table row by row.
' For each row it filters dvLoad on the row's PersonID and StatusType, which decides between an
' INSERT and an UPDATE, and each statement binds 146 positional values. Most figures come from the
' row. The OT1 to OT6 hour, minute and B values come from form-level fields that are read after
' GetTime runs. Every statement runs on one connExecute inside a single transaction, and the
' ChkUpdate flag then picks which message is shown. Option Compare Text makes this file's string
' comparisons case-insensitive.
Option Compare Text

Partial Public Class frmTimeSheet
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the StatusType of the row being saved. It is used twice: in the dvLoad filter and,
    ''' unchanged, in the UPDATE's WHERE key. Because it is a form field rather than a local, it
    ''' keeps the last row's value after SaveData returns, and any other code in the class that
    ''' reads it sees that value.
    ''' </summary>
    Dim tmpStatus As String

    ''' <summary>
    ''' Saves every DataPerson row in one pass and then reports the outcome in a message box. For
    ''' each row the steps are: read the key, filter dvLoad, call GetTime, then build and run either
    ''' the INSERT or the UPDATE on the shared cExecute. Any exception anywhere in the loop skips
    ''' Commit and goes to the single Catch, which calls Rollback. That covers a missing row column,
    ''' a failed conversion or a failed statement. The method returns nothing; callers learn the
    ''' result only through ChkUpdate and the message box.
    ''' </summary>
    Private Sub SaveData()

        ' Starts False so that any path that never reaches the assignment after Commit leaves it
        ' False and ends in the error message below.
        ChkUpdate = False
        ' x is a form-level index that the For loop below reuses. After a normal pass it equals
        ' the number of rows. After an exception it still holds the index of the row that was
        ' being written, because the loop stops at that point.
        x = 0
        Try
            ' A new connExecute is created on every call and reused for every statement in the
            ' loop. For each row, sqlStr and cmdConnection are set again before that row's
            ' parameters are added, so the parameters of one row are never mixed with the command
            ' text of another.
            cExecute = New connExecute
            ' Begun once, before the first row. In this method the transaction ends in only two
            ' ways: Commit after the loop, or Rollback in the Catch.
            cExecute.BeginTransaction()

            ' Runs from 0 to Rows.Count - 1. For an empty table the range is 0 To -1, so the body
            ' never runs. Commit is then called with nothing written, ChkUpdate becomes True, and
            ' the success message still appears.
            For x = 0 To dsDataPerson.Tables("DataPerson").Rows.Count - 1
                '***** Find User ID
                tmpPersonID = dsDataPerson.Tables("DataPerson").Rows(x).Item("PersonID")
                ' tmpStatus is read from the row here and reused below, untrimmed, for both the
                ' dvLoad filter and the UPDATE key.
                tmpStatus = dsDataPerson.Tables("DataPerson").Rows(x).Item("StatusType")

                ' Narrows dvLoad to the rows that share this PersonID and StatusType. For example,
                ' PersonID 0012 with StatusType M gives the filter PersonID='0012' and
                ' StatusType='M'. The filter names no year, month or period, so dvLoad must
                ' already hold only rows for the period the combo boxes select. If it reports a
                ' match but PRT_TimeSheet has no row for that period, the UPDATE's WHERE clause
                ' finds nothing and no row is written.
                dvLoad.RowFilter = "PersonID='" & tmpPersonID & "' and StatusType='" & tmpStatus & "'"

                ' Called after the filter is set and before the branch. The OT1H to OT6M and OT1B
                ' to OT6B values bound later are read from fields, not from the row. Whatever
                ' those fields hold after this call and any earlier code is what gets written for
                ' the row.
                GetTime()
                ' No matching dvLoad row means a new PRT_TimeSheet record is inserted. One or more
                ' matches take the UPDATE branch instead.
                If dvLoad.Count = 0 Then
                    '**** Insert New Record ****
                    cmdsqlStr = "Insert PRT_TimeSheet (WorkD,WorkH,WorkM,WorkB,WorkHoliday,WorkDec,HoliDayNoPay,HolidayPay," & _
                                "AbsentD,AbsentH,AbsentM,AbsentB,LeaveID,LeaveIH,LeaveIM,LeaveIB,LeaveDD,LeaveDH,LeaveDM," & _
                                "LeaveDB,LateH,LateM,LateB,EarlyH,EarlyM,EarlyB,OT1H,OT1M,OT1B,OT2H,OT2M,OT2B,OT3H,OT3M,OT3B," & _
                                "OT4H,OT4M,OT4B,OT5H,OT5M,OT5B,OT6B,ShiftN,ShiftOT,ShiftOVOT,FoodN,FoodOT,FoodOVOT,Special1," & _
                                "Special2,Special3,Special4,  PersonID,TSYear,TSMonth,TSPeriod,StatusType,OT6H,OT6M,OT1N_H,OT1N_M," & _
                                "OT1N_B,OT2N_H,OT2N_M,OT2N_B,OT3N_H,OT3N_M,OT3N_B,OT4N_H,OT4N_M,OT4N_B,OT5N_H,OT5N_M,OT5N_B," & _
                                "OT6N_H,OT6N_M,OT6N_B,OT1WH_H,OT1WH_M,OT1WH_B,OT2WH_H,OT2WH_M,OT2WH_B,OT3WH_H,OT3WH_M,OT3WH_B," & _
                                "OT4WH_H,OT4WH_M,OT4WH_B,OT5WH_H,OT5WH_M,OT5WH_B,OT6WH_H,OT6WH_M,OT6WH_B,OT1H_H,OT1H_M,OT1H_B," & _
                                "OT2H_H,OT2H_M,OT2H_B,OT3H_H,OT3H_M,OT3H_B,OT4H_H,OT4H_M,OT4H_B,OT5H_H,OT5H_M,OT5H_B,OT6H_H,OT6H_M," & _
                                "OT6H_B,SDate,TDate , OTTDK_03H , OTTDK_03M ,OTTDK_05H , OTTDK_05M , SDateOT , TDateOT ," & _
                                "L1,L2,L3,L4,L5,L6,L7,L8,L9,L10,L11,L12,L13,L14,L15,L16,L17,L18,L19,L20,Start_EndDate,SummerLeave , SumABS, " & _
                                "Brilanix_MLI , Brilanix_MLD )  values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ,? , ? ,? , ? )"
                    ' The INSERT lists 146 columns with 146 ? markers, and @p1 to @p146 are added
                    ' in that same column order. The ? markers are positional. Adding, removing or
                    ' reordering a column therefore means changing the column list, the marker
                    ' count and every later sqlParameter_Value call together. The key columns
                    ' PersonID to StatusType sit at positions 53 to 57, between Special4 and OT6H.
                    cExecute.sqlStr = cmdsqlStr
                    ' Called after sqlStr is set and before any parameter is added; the UPDATE
                    ' branch follows the same order.
                    cExecute.cmdConnection()

                    ' Under Option Compare Text this test also matches a lower-case w. Either
                    ' branch binds @p1 to @p3 from the row's WorkD, WorkH and WorkM.
                    If CkCWork = "W" Then
                        ' The "" & prefix turns a DBNull cell into an empty string before Val, and
                        ' Val of an empty string is 0, so a null count is saved as zero instead of
                        ' raising an error. Val reads only the leading number: 7.5 gives 7.5,
                        ' 12abc gives 12, and 1,234 stops at the comma and gives 1. The value
                        ' passed on is a Double, whichever type code is given.
                        cExecute.sqlParameter_Value("@p1", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("WorkD")))
                        cExecute.sqlParameter_Value("@p2", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("WorkH")))
                        cExecute.sqlParameter_Value("@p3", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("WorkM")))
                    Else
                        cExecute.sqlParameter_Value("@p1", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("WorkD")))
                        cExecute.sqlParameter_Value("@p2", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("WorkH")))
                        cExecute.sqlParameter_Value("@p3", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("WorkM")))
                    End If

                    ' The B columns (WorkB, AbsentB, LeaveIB, LeaveDB, LateB, EarlyB and the OT B
                    ' values) use the "DO" code, while days, hours and minutes use "I". Both kinds
                    ' come from Val, so a fractional entry such as 1.5 reaches sqlParameter_Value
                    ' as 1.5 even under the "I" code.
                    cExecute.sqlParameter_Value("@p4", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("WorkB")))
                    cExecute.sqlParameter_Value("@p5", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("WorkHoliday")))
                    cExecute.sqlParameter_Value("@p6", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("WorkDec")))
                    cExecute.sqlParameter_Value("@p7", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("HoliDayNoPay")))
                    cExecute.sqlParameter_Value("@p8", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("HoliDayPay")))
                    cExecute.sqlParameter_Value("@p9", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("AbsentD")))
                    cExecute.sqlParameter_Value("@p10", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("AbsentH")))
                    cExecute.sqlParameter_Value("@p11", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("AbsentM")))
                    cExecute.sqlParameter_Value("@p12", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("AbsentB")))
                    cExecute.sqlParameter_Value("@p13", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LeaveID")))
                    cExecute.sqlParameter_Value("@p14", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LeaveIH")))
                    cExecute.sqlParameter_Value("@p15", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LeaveIM")))
                    cExecute.sqlParameter_Value("@p16", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LeaveIB")))
                    cExecute.sqlParameter_Value("@p17", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LeaveDD")))
                    cExecute.sqlParameter_Value("@p18", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LeaveDH")))
                    cExecute.sqlParameter_Value("@p19", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LeaveDM")))
                    cExecute.sqlParameter_Value("@p20", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LeaveDB")))
                    cExecute.sqlParameter_Value("@p21", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LateH")))
                    cExecute.sqlParameter_Value("@p22", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LateM")))
                    cExecute.sqlParameter_Value("@p23", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LateB")))
                    cExecute.sqlParameter_Value("@p24", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("EarlyH")))
                    cExecute.sqlParameter_Value("@p25", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("EarlyM")))
                    cExecute.sqlParameter_Value("@p26", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("EarlyB")))

                    ' @p27 to @p41 come from the form-level OT1H to OT5B fields, not from the row,
                    ' and run hours, minutes, then B for each level. Val("" & ...) turns a field
                    ' that holds Nothing or empty text into 0.
                    cExecute.sqlParameter_Value("@p27", "I", Val("" & OT1H))
                    cExecute.sqlParameter_Value("@p28", "I", Val("" & OT1M))
                    cExecute.sqlParameter_Value("@p29", "DO", Val("" & OT1B))
                    cExecute.sqlParameter_Value("@p30", "I", Val("" & OT2H))
                    cExecute.sqlParameter_Value("@p31", "I", Val("" & OT2M))
                    cExecute.sqlParameter_Value("@p32", "DO", Val("" & OT2B))
                    cExecute.sqlParameter_Value("@p33", "I", Val("" & OT3H))
                    cExecute.sqlParameter_Value("@p34", "I", Val("" & OT3M))
                    cExecute.sqlParameter_Value("@p35", "DO", Val("" & OT3B))
                    cExecute.sqlParameter_Value("@p36", "I", Val("" & OT4H))
                    cExecute.sqlParameter_Value("@p37", "I", Val("" & OT4M))
                    cExecute.sqlParameter_Value("@p38", "DO", Val("" & OT4B))
                    cExecute.sqlParameter_Value("@p39", "I", Val("" & OT5H))
                    cExecute.sqlParameter_Value("@p40", "I", Val("" & OT5M))
                    cExecute.sqlParameter_Value("@p41", "DO", Val("" & OT5B))
                    ' OT6B sits at @p42 to match its place in the column list, while OT6H and OT6M
                    ' come much later, at @p58 and @p59, after the key columns.
                    cExecute.sqlParameter_Value("@p42", "DO", Val("" & OT6B))

                    ' ShiftN through Special4, @p43 to @p52, are read from the row and all use the
                    ' "DO" code.
                    cExecute.sqlParameter_Value("@p43", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("ShiftN")))
                    cExecute.sqlParameter_Value("@p44", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("ShiftOT")))
                    cExecute.sqlParameter_Value("@p45", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("ShiftOVOT")))
                    cExecute.sqlParameter_Value("@p46", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("FoodN")))
                    cExecute.sqlParameter_Value("@p47", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("FoodOT")))
                    cExecute.sqlParameter_Value("@p48", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("FoodOVOT")))
                    cExecute.sqlParameter_Value("@p49", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("Special1")))
                    cExecute.sqlParameter_Value("@p50", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("Special2")))
                    cExecute.sqlParameter_Value("@p51", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("Special3")))
                    cExecute.sqlParameter_Value("@p52", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("Special4")))


                    ' PersonID is trimmed for the INSERT, so an ID read as 0012 followed by spaces
                    ' is stored as 0012.
                    cExecute.sqlParameter_Value("@p53", "NM", Trim(tmpPersonID))
                    ' TSYear is the year combo's text with its spaces trimmed, used as written
                    ' without padding.
                    cExecute.sqlParameter_Value("@p54", "NV", Trim(cmbYear.Text))
                    ' TSMonth comes from the combo's position, not its text. SelectedIndex 0
                    ' becomes 1 and then 01, index 11 becomes 12, and no selection (-1) becomes 0
                    ' and then 00. Trim converts the number to a string so that PadLeft can widen
                    ' it to two characters.
                    cExecute.sqlParameter_Value("@p55", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    ' The period text is padded the same way: 1 is stored as 01, an empty combo
                    ' gives 00, and text of two or more characters is kept as it is.
                    cExecute.sqlParameter_Value("@p56", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                    ' StatusType is read from the row again and trimmed here instead of reusing
                    ' tmpStatus.
                    cExecute.sqlParameter_Value("@p57", "NV", Trim("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("StatusType")))

                    ' From here on the INSERT numbering runs five ahead of the UPDATE's, because
                    ' the five key columns took @p53 to @p57. OT6H is @p58 here and @p53 in the
                    ' UPDATE.
                    cExecute.sqlParameter_Value("@p58", "I", Val("" & OT6H))
                    cExecute.sqlParameter_Value("@p59", "I", Val("" & OT6M))
                    ' @p60 to @p113 bind the OT N, OT WH and OT H_ groups for levels 1 to 6. Each
                    ' level is bound as hours, minutes, then the B value, which is the exact order
                    ' of the column list.
                    cExecute.sqlParameter_Value("@p60", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1N_H")))
                    cExecute.sqlParameter_Value("@p61", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1N_M")))
                    cExecute.sqlParameter_Value("@p62", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1N_B")))
                    cExecute.sqlParameter_Value("@p63", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2N_H")))
                    cExecute.sqlParameter_Value("@p64", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2N_M")))
                    cExecute.sqlParameter_Value("@p65", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2N_B")))
                    cExecute.sqlParameter_Value("@p66", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3N_H")))
                    cExecute.sqlParameter_Value("@p67", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3N_M")))
                    cExecute.sqlParameter_Value("@p68", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3N_B")))
                    cExecute.sqlParameter_Value("@p69", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4N_H")))
                    cExecute.sqlParameter_Value("@p70", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4N_M")))
                    cExecute.sqlParameter_Value("@p71", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4N_B")))
                    cExecute.sqlParameter_Value("@p72", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5N_H")))
                    cExecute.sqlParameter_Value("@p73", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5N_M")))
                    cExecute.sqlParameter_Value("@p74", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5N_B")))
                    cExecute.sqlParameter_Value("@p75", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6N_H")))
                    cExecute.sqlParameter_Value("@p76", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6N_M")))
                    cExecute.sqlParameter_Value("@p77", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6N_B")))
                    cExecute.sqlParameter_Value("@p78", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1WH_H")))
                    cExecute.sqlParameter_Value("@p79", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1WH_M")))
                    cExecute.sqlParameter_Value("@p80", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1WH_B")))
                    cExecute.sqlParameter_Value("@p81", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2WH_H")))
                    cExecute.sqlParameter_Value("@p82", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2WH_M")))
                    cExecute.sqlParameter_Value("@p83", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2WH_B")))
                    cExecute.sqlParameter_Value("@p84", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3WH_H")))
                    cExecute.sqlParameter_Value("@p85", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3WH_M")))
                    cExecute.sqlParameter_Value("@p86", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3WH_B")))
                    cExecute.sqlParameter_Value("@p87", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4WH_H")))
                    cExecute.sqlParameter_Value("@p88", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4WH_M")))
                    cExecute.sqlParameter_Value("@p89", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4WH_B")))
                    cExecute.sqlParameter_Value("@p90", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5WH_H")))
                    cExecute.sqlParameter_Value("@p91", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5WH_M")))
                    cExecute.sqlParameter_Value("@p92", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5WH_B")))
                    cExecute.sqlParameter_Value("@p93", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6WH_H")))
                    cExecute.sqlParameter_Value("@p94", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6WH_M")))
                    cExecute.sqlParameter_Value("@p95", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6WH_B")))
                    cExecute.sqlParameter_Value("@p96", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1H_H")))
                    cExecute.sqlParameter_Value("@p97", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1H_M")))
                    cExecute.sqlParameter_Value("@p98", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1H_B")))
                    cExecute.sqlParameter_Value("@p99", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2H_H")))
                    cExecute.sqlParameter_Value("@p100", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2H_M")))
                    cExecute.sqlParameter_Value("@p101", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2H_B")))
                    cExecute.sqlParameter_Value("@p102", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3H_H")))
                    cExecute.sqlParameter_Value("@p103", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3H_M")))
                    cExecute.sqlParameter_Value("@p104", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3H_B")))
                    cExecute.sqlParameter_Value("@p105", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4H_H")))
                    cExecute.sqlParameter_Value("@p106", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4H_M")))
                    cExecute.sqlParameter_Value("@p107", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4H_B")))
                    cExecute.sqlParameter_Value("@p108", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5H_H")))
                    cExecute.sqlParameter_Value("@p109", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5H_M")))
                    cExecute.sqlParameter_Value("@p110", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5H_B")))
                    cExecute.sqlParameter_Value("@p111", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6H_H")))
                    cExecute.sqlParameter_Value("@p112", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6H_M")))
                    cExecute.sqlParameter_Value("@p113", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6H_B")))


                    ' SDate and TDate are passed as read, without the "" & and Val step, so a null
                    ' cell reaches sqlParameter_Value as DBNull.
                    cExecute.sqlParameter_Value("@p114", "D", dsDataPerson.Tables("DataPerson").Rows(x).Item("SDate"))
                    cExecute.sqlParameter_Value("@p115", "D", dsDataPerson.Tables("DataPerson").Rows(x).Item("TDate"))

                    ' The four OTTDK counts go through Val like the other numbers, so a null
                    ' becomes 0.
                    cExecute.sqlParameter_Value("@p116", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OTTDK_03H")))
                    cExecute.sqlParameter_Value("@p117", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OTTDK_03M")))
                    cExecute.sqlParameter_Value("@p118", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OTTDK_05H")))
                    cExecute.sqlParameter_Value("@p119", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OTTDK_05M")))

                    ' The SDateOT column takes the row's SDateEOT when it has a value and falls
                    ' back to SDate when it is null. It is therefore empty only when both are
                    ' null.
                    If IsDBNull(dsDataPerson.Tables("DataPerson").Rows(x).Item("SDateEOT")) Then
                        cExecute.sqlParameter_Value("@p120", "D", dsDataPerson.Tables("DataPerson").Rows(x).Item("SDate"))
                    Else
                        cExecute.sqlParameter_Value("@p120", "D", dsDataPerson.Tables("DataPerson").Rows(x).Item("SDateEOT"))
                    End If

                    ' Mirrors the SDateOT choice for the end of the range: the row column EDateEOT
                    ' feeds the table column TDateOT, with TDate as the fallback.
                    If IsDBNull(dsDataPerson.Tables("DataPerson").Rows(x).Item("EDateEOT")) Then
                        cExecute.sqlParameter_Value("@p121", "D", dsDataPerson.Tables("DataPerson").Rows(x).Item("TDate"))
                    Else
                        cExecute.sqlParameter_Value("@p121", "D", dsDataPerson.Tables("DataPerson").Rows(x).Item("EDateEOT"))
                    End If

                    ' L1 to L20, then Start_EndDate, SummerLeave and SumABS, are passed as read,
                    ' with no trimming and no "" & step. A null stays DBNull, and text keeps any
                    ' spaces it has.
                    cExecute.sqlParameter_Value("@p122", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L1"))
                    cExecute.sqlParameter_Value("@p123", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L2"))
                    cExecute.sqlParameter_Value("@p124", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L3"))
                    cExecute.sqlParameter_Value("@p125", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L4"))
                    cExecute.sqlParameter_Value("@p126", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L5"))
                    cExecute.sqlParameter_Value("@p127", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L6"))
                    cExecute.sqlParameter_Value("@p128", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L7"))
                    cExecute.sqlParameter_Value("@p129", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L8"))
                    cExecute.sqlParameter_Value("@p130", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L9"))
                    cExecute.sqlParameter_Value("@p131", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L10"))
                    cExecute.sqlParameter_Value("@p132", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L11"))
                    cExecute.sqlParameter_Value("@p133", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L12"))
                    cExecute.sqlParameter_Value("@p134", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L13"))
                    cExecute.sqlParameter_Value("@p135", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L14"))
                    cExecute.sqlParameter_Value("@p136", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L15"))
                    cExecute.sqlParameter_Value("@p137", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L16"))
                    cExecute.sqlParameter_Value("@p138", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L17"))
                    cExecute.sqlParameter_Value("@p139", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L18"))
                    cExecute.sqlParameter_Value("@p140", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L19"))
                    cExecute.sqlParameter_Value("@p141", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L20"))
                    cExecute.sqlParameter_Value("@p142", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("Start_EndDate"))
                    cExecute.sqlParameter_Value("@p143", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("SummerLeave"))
                    cExecute.sqlParameter_Value("@p144", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("SumABS"))

                    ' Reading the item throws when the DataPerson table has no Brilanix_MLI column.
                    ' The catch writes "0-00:00" instead, so the row still saves and the
                    ' transaction is not rolled back. An error raised by the call itself also
                    ' lands here.
                    Try
                        cExecute.sqlParameter_Value("@p145", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("Brilanix_MLI"))
                    Catch ex As Exception
                        cExecute.sqlParameter_Value("@p145", "NV", "0-00:00")
                    End Try

                    ' Same fallback for Brilanix_MLD, bound to the last marker, @p146.
                    Try
                        cExecute.sqlParameter_Value("@p146", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("Brilanix_MLD"))
                    Catch ex As Exception
                        cExecute.sqlParameter_Value("@p146", "NV", "0-00:00")
                    End Try

                    ' Kept immediately before ExecuteNonQuery in both branches. The statement runs
                    ' once per row, and any error it raises goes straight to the outer Catch,
                    ' leaving the remaining rows unsent.
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery()


                Else
                    ' The UPDATE sets the same values as the INSERT minus the five key columns:
                    ' 141 SET markers, then five WHERE markers for PersonID, TSYear, TSMonth,
                    ' TSPeriod and StatusType, 146 in all. A column added to one statement has to
                    ' be added to the other, at a matching position in its own numbering.
                    cmdsqlStr = "Update PRT_TimeSheet Set WorkD=?,WorkH=?,WorkM=?,WorkB=?,WorkHoliday=?,WorkDec=?,HoliDayNoPay=?,HolidayPay=?,AbsentD=?,AbsentH=?,AbsentM=?,AbsentB=?,LeaveID=?,LeaveIH=?,LeaveIM=?,LeaveIB=?,LeaveDD=?,LeaveDH=?,LeaveDM=?,LeaveDB=?,LateH=?,LateM=?,LateB=?,EarlyH=?,EarlyM=?,EarlyB=?,OT1H=?,OT1M=?,OT1B=?,OT2H=?,OT2M=?,OT2B=?,OT3H=?,OT3M=?,OT3B=?,OT4H=?,OT4M=?,OT4B=?,OT5H=?,OT5M=?,OT5B=?,OT6B=?,ShiftN=?,ShiftOT=?,ShiftOVOT=?,FoodN=?,FoodOT=?,FoodOVOT=?,Special1=?,Special2=?,Special3=?,Special4=? ,OT6H=?,OT6M=?,OT1N_H=?,OT1N_M=?,OT1N_B=?,OT2N_H=?,OT2N_M=?,OT2N_B=?,OT3N_H=?,OT3N_M=?,OT3N_B=?,OT4N_H=?,OT4N_M=?,OT4N_B=?,OT5N_H=?,OT5N_M=?,OT5N_B=?,OT6N_H=?,OT6N_M=?,OT6N_B=?,OT1WH_H=?,OT1WH_M=?,OT1WH_B=?,OT2WH_H=?,OT2WH_M=?,OT2WH_B=?,OT3WH_H=?,OT3WH_M=?,OT3WH_B=?,OT4WH_H=?,OT4WH_M=?,OT4WH_B=?,OT5WH_H=?,OT5WH_M=?,OT5WH_B=?,OT6WH_H=?,OT6WH_M=?,OT6WH_B=?,OT1H_H=?,OT1H_M=?,OT1H_B=?,OT2H_H=?,OT2H_M=?,OT2H_B=?,OT3H_H=?,OT3H_M=?,OT3H_B=?,OT4H_H=?,OT4H_M=?,OT4H_B=?,OT5H_H=?,OT5H_M=?,OT5H_B=?,OT6H_H=?,OT6H_M=?,OT6H_B=?,SDate=?,TDate=? ,OTTDK_03H = ?  , OTTDK_03M = ?,OTTDK_05H = ? , OTTDK_05M = ? ,SDateOT = ?  , TDateOT = ?  ,L1  = ?  ,L2 = ?  ,L3 = ?  ,L4 = ?  ,L5 = ?  ,L6 = ?  ,L7 = ?  ,L8 = ?  ,L9 = ?  ,L10 = ?  ,L11 = ?  ,L12 = ?  ,L13 = ?  ,L14 = ?  ,L15 = ?  ,L16 = ?  ,L17 = ?  ,L18 = ?  ,L19 = ?  ,L20 = ?  ,Start_EndDate = ?  ,SummerLeave = ?  , SumABS = ? , Brilanix_MLI = ? , Brilanix_MLD = ?   where PRT_TimeSheet.PersonID= ? and PRT_TimeSheet.TSYear= ? and PRT_TimeSheet.TSMonth= ? and PRT_TimeSheet.TSPeriod= ?  and PRT_TimeSheet.StatusType = ?"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    ' @p1 to @p52 bind exactly as in the INSERT. There is no CkCWork test around
                    ' WorkD, WorkH and WorkM on this side.
                    cExecute.sqlParameter_Value("@p1", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("WorkD")))
                    cExecute.sqlParameter_Value("@p2", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("WorkH")))
                    cExecute.sqlParameter_Value("@p3", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("WorkM")))
                    cExecute.sqlParameter_Value("@p4", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("WorkB")))
                    cExecute.sqlParameter_Value("@p5", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("WorkHoliday")))
                    cExecute.sqlParameter_Value("@p6", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("WorkDec")))
                    cExecute.sqlParameter_Value("@p7", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("HoliDayNoPay")))
                    cExecute.sqlParameter_Value("@p8", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("HoliDayPay")))
                    cExecute.sqlParameter_Value("@p9", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("AbsentD")))
                    cExecute.sqlParameter_Value("@p10", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("AbsentH")))
                    cExecute.sqlParameter_Value("@p11", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("AbsentM")))
                    cExecute.sqlParameter_Value("@p12", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("AbsentB")))
                    cExecute.sqlParameter_Value("@p13", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LeaveID")))
                    cExecute.sqlParameter_Value("@p14", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LeaveIH")))
                    cExecute.sqlParameter_Value("@p15", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LeaveIM")))
                    cExecute.sqlParameter_Value("@p16", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LeaveIB")))
                    cExecute.sqlParameter_Value("@p17", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LeaveDD")))
                    cExecute.sqlParameter_Value("@p18", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LeaveDH")))
                    cExecute.sqlParameter_Value("@p19", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LeaveDM")))
                    cExecute.sqlParameter_Value("@p20", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LeaveDB")))
                    cExecute.sqlParameter_Value("@p21", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LateH")))
                    cExecute.sqlParameter_Value("@p22", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LateM")))
                    cExecute.sqlParameter_Value("@p23", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("LateB")))
                    cExecute.sqlParameter_Value("@p24", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("EarlyH")))
                    cExecute.sqlParameter_Value("@p25", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("EarlyM")))
                    cExecute.sqlParameter_Value("@p26", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("EarlyB")))

                    ' Form-level OT1H to OT5B, then OT6B, bound in the same positions as in the
                    ' INSERT.
                    cExecute.sqlParameter_Value("@p27", "I", Val("" & OT1H))
                    cExecute.sqlParameter_Value("@p28", "I", Val("" & OT1M))
                    cExecute.sqlParameter_Value("@p29", "DO", Val("" & OT1B))
                    cExecute.sqlParameter_Value("@p30", "I", Val("" & OT2H))
                    cExecute.sqlParameter_Value("@p31", "I", Val("" & OT2M))
                    cExecute.sqlParameter_Value("@p32", "DO", Val("" & OT2B))
                    cExecute.sqlParameter_Value("@p33", "I", Val("" & OT3H))
                    cExecute.sqlParameter_Value("@p34", "I", Val("" & OT3M))
                    cExecute.sqlParameter_Value("@p35", "DO", Val("" & OT3B))
                    cExecute.sqlParameter_Value("@p36", "I", Val("" & OT4H))
                    cExecute.sqlParameter_Value("@p37", "I", Val("" & OT4M))
                    cExecute.sqlParameter_Value("@p38", "DO", Val("" & OT4B))
                    cExecute.sqlParameter_Value("@p39", "I", Val("" & OT5H))
                    cExecute.sqlParameter_Value("@p40", "I", Val("" & OT5M))
                    cExecute.sqlParameter_Value("@p41", "DO", Val("" & OT5B))
                    cExecute.sqlParameter_Value("@p42", "DO", Val("" & OT6B))

                    cExecute.sqlParameter_Value("@p43", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("ShiftN")))
                    cExecute.sqlParameter_Value("@p44", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("ShiftOT")))
                    cExecute.sqlParameter_Value("@p45", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("ShiftOVOT")))
                    cExecute.sqlParameter_Value("@p46", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("FoodN")))
                    cExecute.sqlParameter_Value("@p47", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("FoodOT")))
                    cExecute.sqlParameter_Value("@p48", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("FoodOVOT")))
                    cExecute.sqlParameter_Value("@p49", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("Special1")))
                    cExecute.sqlParameter_Value("@p50", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("Special2")))
                    cExecute.sqlParameter_Value("@p51", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("Special3")))
                    cExecute.sqlParameter_Value("@p52", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("Special4")))

                    ' OT6H and OT6M follow Special4 directly because the key columns moved to the
                    ' WHERE clause: they are @p53 and @p54 here, against @p58 and @p59 in the
                    ' INSERT.
                    cExecute.sqlParameter_Value("@p53", "I", Val("" & OT6H))
                    cExecute.sqlParameter_Value("@p54", "I", Val("" & OT6M))
                    ' @p55 to @p108 cover the OT N, OT WH and OT H_ groups in the same hours,
                    ' minutes, B order as the INSERT's @p60 to @p113.
                    cExecute.sqlParameter_Value("@p55", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1N_H")))
                    cExecute.sqlParameter_Value("@p56", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1N_M")))
                    cExecute.sqlParameter_Value("@p57", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1N_B")))
                    cExecute.sqlParameter_Value("@p58", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2N_H")))
                    cExecute.sqlParameter_Value("@p59", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2N_M")))
                    cExecute.sqlParameter_Value("@p60", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2N_B")))
                    cExecute.sqlParameter_Value("@p61", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3N_H")))
                    cExecute.sqlParameter_Value("@p62", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3N_M")))
                    cExecute.sqlParameter_Value("@p63", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3N_B")))
                    cExecute.sqlParameter_Value("@p64", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4N_H")))
                    cExecute.sqlParameter_Value("@p65", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4N_M")))
                    cExecute.sqlParameter_Value("@p66", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4N_B")))
                    cExecute.sqlParameter_Value("@p67", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5N_H")))
                    cExecute.sqlParameter_Value("@p68", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5N_M")))
                    cExecute.sqlParameter_Value("@p69", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5N_B")))
                    cExecute.sqlParameter_Value("@p70", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6N_H")))
                    cExecute.sqlParameter_Value("@p71", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6N_M")))
                    cExecute.sqlParameter_Value("@p72", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6N_B")))
                    cExecute.sqlParameter_Value("@p73", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1WH_H")))
                    cExecute.sqlParameter_Value("@p74", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1WH_M")))
                    cExecute.sqlParameter_Value("@p75", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1WH_B")))
                    cExecute.sqlParameter_Value("@p76", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2WH_H")))
                    cExecute.sqlParameter_Value("@p77", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2WH_M")))
                    cExecute.sqlParameter_Value("@p78", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2WH_B")))
                    cExecute.sqlParameter_Value("@p79", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3WH_H")))
                    cExecute.sqlParameter_Value("@p80", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3WH_M")))
                    cExecute.sqlParameter_Value("@p81", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3WH_B")))
                    cExecute.sqlParameter_Value("@p82", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4WH_H")))
                    cExecute.sqlParameter_Value("@p83", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4WH_M")))
                    cExecute.sqlParameter_Value("@p84", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4WH_B")))
                    cExecute.sqlParameter_Value("@p85", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5WH_H")))
                    cExecute.sqlParameter_Value("@p86", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5WH_M")))
                    cExecute.sqlParameter_Value("@p87", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5WH_B")))
                    cExecute.sqlParameter_Value("@p88", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6WH_H")))
                    cExecute.sqlParameter_Value("@p89", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6WH_M")))
                    cExecute.sqlParameter_Value("@p90", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6WH_B")))
                    cExecute.sqlParameter_Value("@p91", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1H_H")))
                    cExecute.sqlParameter_Value("@p92", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1H_M")))
                    cExecute.sqlParameter_Value("@p93", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT1H_B")))
                    cExecute.sqlParameter_Value("@p94", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2H_H")))
                    cExecute.sqlParameter_Value("@p95", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2H_M")))
                    cExecute.sqlParameter_Value("@p96", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT2H_B")))
                    cExecute.sqlParameter_Value("@p97", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3H_H")))
                    cExecute.sqlParameter_Value("@p98", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3H_M")))
                    cExecute.sqlParameter_Value("@p99", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT3H_B")))
                    cExecute.sqlParameter_Value("@p100", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4H_H")))
                    cExecute.sqlParameter_Value("@p101", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4H_M")))
                    cExecute.sqlParameter_Value("@p102", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT4H_B")))
                    cExecute.sqlParameter_Value("@p103", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5H_H")))
                    cExecute.sqlParameter_Value("@p104", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5H_M")))
                    cExecute.sqlParameter_Value("@p105", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT5H_B")))
                    cExecute.sqlParameter_Value("@p106", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6H_H")))
                    cExecute.sqlParameter_Value("@p107", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6H_M")))
                    cExecute.sqlParameter_Value("@p108", "DO", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OT6H_B")))

                    ' SDate and TDate pass through as read at @p109 and @p110, and the four OTTDK
                    ' counts follow through Val at @p111 to @p114.
                    cExecute.sqlParameter_Value("@p109", "D", dsDataPerson.Tables("DataPerson").Rows(x).Item("SDate"))
                    cExecute.sqlParameter_Value("@p110", "D", dsDataPerson.Tables("DataPerson").Rows(x).Item("TDate"))
                    cExecute.sqlParameter_Value("@p111", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OTTDK_03H")))
                    cExecute.sqlParameter_Value("@p112", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OTTDK_03M")))
                    cExecute.sqlParameter_Value("@p113", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OTTDK_05H")))
                    cExecute.sqlParameter_Value("@p114", "I", Val("" & dsDataPerson.Tables("DataPerson").Rows(x).Item("OTTDK_05M")))

                    ' Same SDateEOT-or-SDate choice as in the INSERT, bound here at @p115.
                    If IsDBNull(dsDataPerson.Tables("DataPerson").Rows(x).Item("SDateEOT")) Then
                        cExecute.sqlParameter_Value("@p115", "D", dsDataPerson.Tables("DataPerson").Rows(x).Item("SDate"))
                    Else
                        cExecute.sqlParameter_Value("@p115", "D", dsDataPerson.Tables("DataPerson").Rows(x).Item("SDateEOT"))
                    End If

                    ' TDateOT takes EDateEOT, or the row's TDate when EDateEOT is null.
                    If IsDBNull(dsDataPerson.Tables("DataPerson").Rows(x).Item("EDateEOT")) Then
                        cExecute.sqlParameter_Value("@p116", "D", dsDataPerson.Tables("DataPerson").Rows(x).Item("TDate"))
                    Else
                        cExecute.sqlParameter_Value("@p116", "D", dsDataPerson.Tables("DataPerson").Rows(x).Item("EDateEOT"))
                    End If
                    ' The text columns, @p117 to @p139, pass through as read, exactly as in the
                    ' INSERT.
                    cExecute.sqlParameter_Value("@p117", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L1"))
                    cExecute.sqlParameter_Value("@p118", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L2"))
                    cExecute.sqlParameter_Value("@p119", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L3"))
                    cExecute.sqlParameter_Value("@p120", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L4"))
                    cExecute.sqlParameter_Value("@p121", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L5"))
                    cExecute.sqlParameter_Value("@p122", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L6"))
                    cExecute.sqlParameter_Value("@p123", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L7"))
                    cExecute.sqlParameter_Value("@p124", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L8"))
                    cExecute.sqlParameter_Value("@p125", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L9"))
                    cExecute.sqlParameter_Value("@p126", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L10"))
                    cExecute.sqlParameter_Value("@p127", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L11"))
                    cExecute.sqlParameter_Value("@p128", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L12"))
                    cExecute.sqlParameter_Value("@p129", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L13"))
                    cExecute.sqlParameter_Value("@p130", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L14"))
                    cExecute.sqlParameter_Value("@p131", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L15"))
                    cExecute.sqlParameter_Value("@p132", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L16"))
                    cExecute.sqlParameter_Value("@p133", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L17"))
                    cExecute.sqlParameter_Value("@p134", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L18"))
                    cExecute.sqlParameter_Value("@p135", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L19"))
                    cExecute.sqlParameter_Value("@p136", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("L20"))
                    cExecute.sqlParameter_Value("@p137", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("Start_EndDate"))
                    cExecute.sqlParameter_Value("@p138", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("SummerLeave"))
                    cExecute.sqlParameter_Value("@p139", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("SumABS"))

                    ' A missing Brilanix_MLI or Brilanix_MLD column falls back to "0-00:00", as on
                    ' insert, which keeps the row in the transaction.
                    Try
                        cExecute.sqlParameter_Value("@p140", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("Brilanix_MLI"))
                    Catch ex As Exception
                        cExecute.sqlParameter_Value("@p140", "NV", "0-00:00")
                    End Try

                    Try
                        cExecute.sqlParameter_Value("@p141", "NV", dsDataPerson.Tables("DataPerson").Rows(x).Item("Brilanix_MLD"))
                    Catch ex As Exception
                        cExecute.sqlParameter_Value("@p141", "NV", "0-00:00")

                    End Try

                    ' The WHERE key takes tmpPersonID and tmpStatus as read from the row,
                    ' untrimmed, whereas the INSERT trims both. The key a row is updated with can
                    ' therefore differ in spacing from the one it was inserted with.
                    cExecute.sqlParameter_Value("@p142", "NM", tmpPersonID)
                    cExecute.sqlParameter_Value("@p143", "NV", Trim(cmbYear.Text))
                    ' Year, month and period are built exactly as for the INSERT, so the padded
                    ' values 01 for month and period written earlier are matched here by the same
                    ' padding.
                    cExecute.sqlParameter_Value("@p144", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p145", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p146", "NV", tmpStatus)

                    ' Runs the UPDATE. If no row has this key, nothing changes, no exception
                    ' arises and the loop moves on to the next row.
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery()
                End If
            Next
            ' Reached only when every row's statement ran without an exception. Commit closes the
            ' transaction for all rows at once.
            cExecute.Commit()
            ' Set only after Commit returns, so a Commit that throws also leaves ChkUpdate False
            ' through the Catch.
            ChkUpdate = True
        Catch ex As Exception
            ' Every exception from the Try lands here, including a missing row column, a failed
            ' cast, a parameter or a statement. The exception text is not shown or kept. ChkUpdate
            ' alone records the failure, and x still holds the index of the row that failed.
            cExecute.Rollback()
            ChkUpdate = False
        End Try


        ' ChkUpdate is the only link between the Try block and the messages. False shows the error
        ' box and leaves the method; True falls through to the confirmation.
        If ChkUpdate = False Then
            ' Uses the Tmsg error text and title with an Error icon. It carries no detail of which
            ' row failed.
            MessageBox.Show(Tmsg.ไม่สามารถทำการดึงข้อมูลได้_กรุณาตรวจสอบข้อมูล, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        ' Shown only after a successful Commit. That includes the case where DataPerson had no
        ' rows and nothing was written.
        MessageBox.Show(Tmsg.ดึงข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
End Class
