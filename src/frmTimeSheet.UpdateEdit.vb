' Writes the edited time-sheet rows held in the dsLoad "Load" table back to PRT_TimeSheet and
' tells the user whether it worked. UpdateEdit first pushes pending grid and binding edits into
' dsLoad, then loops over every row and issues one UPDATE per row in its own transaction. It binds
' 112 values taken from the row's columns. The year, month and period come from the cmbYear,
' cmbMonth and cmbPeriod selections, which are shared with the rest of the form. The form fields
' ChkUpdate and y carry the outcome and the current row index, and ChkUpdate decides which message
' box appears at the end.
Option Compare Text
Imports Microsoft.office.interop
Partial Public Class frmTimeSheet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves every row of dsLoad "Load" to the database and then reports success or failure. It
    ''' reads the form's current year, month and period selections, so those must still match the
    ''' data that was loaded into the grid.
    ''' </summary>
    Private Sub UpdateEdit()
        ' Starts as failure, so only a loop that runs to the end without throwing can turn it
        ' true.
        ChkUpdate = False

        ' Flushes cell edits still open in the grid into the bound data, so the loop below reads
        ' what the user typed rather than the earlier values.
        GridEX1.UpdateData()

        ' Ends the edit on the current "Load" row through the form's BindingContext. Without this,
        ' the row the cursor sits on could still hold proposed values that the row indexer doesn't
        ' return.
        BindingContext(dsLoad, "Load").EndCurrentEdit()

        ' The index y is a form field, not a local, so it is reset here. After a failure it holds
        ' the index of the row that threw.
        y = 0

        Try
            ' With an empty table the body never runs, ChkUpdate becomes true and the success
            ' message is shown even though nothing was written.
            For y = 0 To dsLoad.Tables("Load").Rows.Count() - 1
                ' A fresh connExecute is created for each row, so each row gets its own connection
                ' object and transaction. The Catch block below only sees the instance of the row
                ' that failed.
                cExecute = New connExecute("")

                cExecute.BeginTransaction()

                ' The SET list uses unnamed ? markers, so values bind by position and not by the
                ' @pN labels. The order of sqlParameter_Value calls below must follow this column
                ' order exactly. For example, the 42nd value goes to OT6B, and the 53rd and 54th
                ' go to OT6H and OT6M, which sit after Special4 here. In the WHERE part, single
                ' quotes are doubled before being spliced in, so a value such as A'B becomes A''B
                ' inside the literal. The month is SelectedIndex + 1, so the first list entry
                ' gives '1' with no leading zero, and no selection (index -1) gives '0'. A row
                ' with no matching record updates nothing, and the code doesn't check the affected
                ' count.
                cmdsqlStr = "Update PRT_TimeSheet Set WorkD=?,WorkH=?,WorkM=?,WorkB=?,WorkHoliday=?,WorkDec=?,HoliDayNoPay=?,HolidayPay=?,AbsentD=?,AbsentH=?,AbsentM=?,AbsentB=?," & _
                "LeaveID=?,LeaveIH=?,LeaveIM=?,LeaveIB=?,LeaveDD=?,LeaveDH=?,LeaveDM=?,LeaveDB=?,LateH=?,LateM=?,LateB=?,EarlyH=?,EarlyM=?,EarlyB=?,OT1H=?,OT1M=?,OT1B=?,OT2H=?,OT2M=?,OT2B=?,OT3H=?,OT3M=?,OT3B=?,OT4H=?,OT4M=?,OT4B=?,OT5H=?,OT5M=?," & _
                "OT5B=?,OT6B=?,ShiftN=?,ShiftOT=?,ShiftOVOT=?,FoodN=?,FoodOT=?,FoodOVOT=?,Special1=?,Special2=?,Special3=?,Special4=? ,OT6H=?,OT6M=?,OT1N_H=?,OT1N_M=?,OT1N_B=?,OT2N_H=?,OT2N_M=?,OT2N_B=?,OT3N_H=?,OT3N_M=?,OT3N_B=?,OT4N_H=?,OT4N_M=?,OT4N_B=?,OT5N_H=?,OT5N_M=?,OT5N_B=?," & _
                "OT6N_H=?,OT6N_M=?,OT6N_B=?,OT1WH_H=?,OT1WH_M=?,OT1WH_B=?,OT2WH_H=?,OT2WH_M=?,OT2WH_B=?,OT3WH_H=?,OT3WH_M=?,OT3WH_B=?,OT4WH_H=?,OT4WH_M=?,OT4WH_B=?,OT5WH_H=?,OT5WH_M=?,OT5WH_B=?,OT6WH_H=?,OT6WH_M=?,OT6WH_B=?,OT1H_H=?,OT1H_M=?,OT1H_B=?," & _
                "OT2H_H=?,OT2H_M=?,OT2H_B=?,OT3H_H=?,OT3H_M=?,OT3H_B=?,OT4H_H=?,OT4H_M=?,OT4H_B=?,OT5H_H=?,OT5H_M=?,OT5H_B=?,OT6H_H=?,OT6H_M=?,OT6H_B=?,SDate=?,TDate=? ,SDateOT =?,TDateOT=? where " & _
                "PRT_TimeSheet.PersonID= '" & Replace(dsLoad.Tables("Load").Rows(y)("PersonID") & "", "'", "''") & "' and PRT_TimeSheet.TSYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "' and PRT_TimeSheet.TSMonth='" & Trim(cmbMonth.SelectedIndex + 1) & "' and PRT_TimeSheet.TSPeriod='" & Replace(Trim(cmbPeriod.Text), "'", "''") & "' " & _
                " and PRT_TimeSheet.StatusType ='" & Replace(dsLoad.Tables("Load").Rows(y)("StatusType") & "", "'", "''") & "'"
                ' The command text must be assigned before cmdConnection builds the command that
                ' the parameters below are attached to.
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()

                ' Every numeric value is read as the column value & "" and passed through Val. A
                ' DBNull or empty cell becomes "" and binds as 0, and leading digits are kept:
                ' "7.5x" gives 7.5. Hour and minute style columns are sent with type code "I", and
                ' the B columns with "DO".
                cExecute.sqlParameter_Value("@p1", "I", Val(dsLoad.Tables("Load").Rows(y)("WorkD") & ""))
                cExecute.sqlParameter_Value("@p2", "I", Val(dsLoad.Tables("Load").Rows(y)("WorkH") & ""))
                cExecute.sqlParameter_Value("@p3", "I", Val(dsLoad.Tables("Load").Rows(y)("WorkM") & ""))
                cExecute.sqlParameter_Value("@p4", "DO", Val(dsLoad.Tables("Load").Rows(y)("WorkB") & ""))

                cExecute.sqlParameter_Value("@p5", "I", Val(dsLoad.Tables("Load").Rows(y)("WorkHoliday") & ""))
                cExecute.sqlParameter_Value("@p6", "I", Val(dsLoad.Tables("Load").Rows(y)("WorkDec") & ""))
                cExecute.sqlParameter_Value("@p7", "I", Val(dsLoad.Tables("Load").Rows(y)("HoliDayNoPay") & ""))
                cExecute.sqlParameter_Value("@p8", "I", Val(dsLoad.Tables("Load").Rows(y)("HoliDayPay") & ""))
                cExecute.sqlParameter_Value("@p9", "I", Val(dsLoad.Tables("Load").Rows(y)("AbsentD") & ""))
                cExecute.sqlParameter_Value("@p10", "I", Val(dsLoad.Tables("Load").Rows(y)("AbsentH") & ""))
                cExecute.sqlParameter_Value("@p11", "I", Val(dsLoad.Tables("Load").Rows(y)("AbsentM") & ""))
                cExecute.sqlParameter_Value("@p12", "DO", Val(dsLoad.Tables("Load").Rows(y)("AbsentB") & ""))
                cExecute.sqlParameter_Value("@p13", "I", Val(dsLoad.Tables("Load").Rows(y)("LeaveID") & ""))
                cExecute.sqlParameter_Value("@p14", "I", Val(dsLoad.Tables("Load").Rows(y)("LeaveIH") & ""))
                cExecute.sqlParameter_Value("@p15", "I", Val(dsLoad.Tables("Load").Rows(y)("LeaveIM") & ""))
                cExecute.sqlParameter_Value("@p16", "DO", Val(dsLoad.Tables("Load").Rows(y)("LeaveIB") & ""))
                cExecute.sqlParameter_Value("@p17", "I", Val(dsLoad.Tables("Load").Rows(y)("LeaveDD") & ""))
                cExecute.sqlParameter_Value("@p18", "I", Val(dsLoad.Tables("Load").Rows(y)("LeaveDH") & ""))
                cExecute.sqlParameter_Value("@p19", "I", Val(dsLoad.Tables("Load").Rows(y)("LeaveDM") & ""))
                cExecute.sqlParameter_Value("@p20", "DO", Val(dsLoad.Tables("Load").Rows(y)("LeaveDB") & ""))
                cExecute.sqlParameter_Value("@p21", "I", Val(dsLoad.Tables("Load").Rows(y)("LateH") & ""))
                cExecute.sqlParameter_Value("@p22", "I", Val(dsLoad.Tables("Load").Rows(y)("LateM") & ""))
                cExecute.sqlParameter_Value("@p23", "DO", Val(dsLoad.Tables("Load").Rows(y)("LateB") & ""))
                cExecute.sqlParameter_Value("@p24", "I", Val(dsLoad.Tables("Load").Rows(y)("EarlyH") & ""))
                cExecute.sqlParameter_Value("@p25", "I", Val(dsLoad.Tables("Load").Rows(y)("EarlyM") & ""))
                cExecute.sqlParameter_Value("@p26", "DO", Val(dsLoad.Tables("Load").Rows(y)("EarlyB") & ""))
                cExecute.sqlParameter_Value("@p27", "I", Val(dsLoad.Tables("Load").Rows(y)("OT1H") & ""))
                cExecute.sqlParameter_Value("@p28", "I", Val(dsLoad.Tables("Load").Rows(y)("OT1M") & ""))
                cExecute.sqlParameter_Value("@p29", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT1B") & ""))
                cExecute.sqlParameter_Value("@p30", "I", Val(dsLoad.Tables("Load").Rows(y)("OT2H") & ""))
                cExecute.sqlParameter_Value("@p31", "I", Val(dsLoad.Tables("Load").Rows(y)("OT2M") & ""))
                cExecute.sqlParameter_Value("@p32", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT2B") & ""))
                cExecute.sqlParameter_Value("@p33", "I", Val(dsLoad.Tables("Load").Rows(y)("OT3H") & ""))
                cExecute.sqlParameter_Value("@p34", "I", Val(dsLoad.Tables("Load").Rows(y)("OT3M") & ""))
                cExecute.sqlParameter_Value("@p35", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT3B") & ""))
                cExecute.sqlParameter_Value("@p36", "I", Val(dsLoad.Tables("Load").Rows(y)("OT4H") & ""))
                cExecute.sqlParameter_Value("@p37", "I", Val(dsLoad.Tables("Load").Rows(y)("OT4M") & ""))
                cExecute.sqlParameter_Value("@p38", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT4B") & ""))
                cExecute.sqlParameter_Value("@p39", "I", Val(dsLoad.Tables("Load").Rows(y)("OT5H") & ""))
                cExecute.sqlParameter_Value("@p40", "I", Val(dsLoad.Tables("Load").Rows(y)("OT5M") & ""))
                cExecute.sqlParameter_Value("@p41", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT5B") & ""))
                ' OT6B is bound here, out of the OTnH/OTnM/OTnB pattern, because it precedes
                ' ShiftN in the SET list, while OT6H and OT6M come later at @p53 and @p54.
                cExecute.sqlParameter_Value("@p42", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT6B") & ""))

                ' These ten columns (shift, food and special amounts) all use type code "DO", with
                ' no hour/minute pair.
                cExecute.sqlParameter_Value("@p43", "DO", Val(dsLoad.Tables("Load").Rows(y)("ShiftN") & ""))
                cExecute.sqlParameter_Value("@p44", "DO", Val(dsLoad.Tables("Load").Rows(y)("ShiftOT") & ""))
                cExecute.sqlParameter_Value("@p45", "DO", Val(dsLoad.Tables("Load").Rows(y)("ShiftOVOT") & ""))
                cExecute.sqlParameter_Value("@p46", "DO", Val(dsLoad.Tables("Load").Rows(y)("FoodN") & ""))
                cExecute.sqlParameter_Value("@p47", "DO", Val(dsLoad.Tables("Load").Rows(y)("FoodOT") & ""))
                cExecute.sqlParameter_Value("@p48", "DO", Val(dsLoad.Tables("Load").Rows(y)("FoodOVOT") & ""))
                cExecute.sqlParameter_Value("@p49", "DO", Val(dsLoad.Tables("Load").Rows(y)("Special1") & ""))
                cExecute.sqlParameter_Value("@p50", "DO", Val(dsLoad.Tables("Load").Rows(y)("Special2") & ""))
                cExecute.sqlParameter_Value("@p51", "DO", Val(dsLoad.Tables("Load").Rows(y)("Special3") & ""))
                cExecute.sqlParameter_Value("@p52", "DO", Val(dsLoad.Tables("Load").Rows(y)("Special4") & ""))

                ' OT6H and OT6M match the slots that follow Special4 in the SET list. Moving these
                ' two calls next to the other OT6 values would shift every later binding by two.
                cExecute.sqlParameter_Value("@p53", "I", Val(dsLoad.Tables("Load").Rows(y)("OT6H") & ""))
                cExecute.sqlParameter_Value("@p54", "I", Val(dsLoad.Tables("Load").Rows(y)("OT6M") & ""))

                ' The OT1N_ to OT6N_ group binds 18 values, an H, M and B for each of six levels,
                ' from @p55 through @p72, in the same order as the SQL.
                cExecute.sqlParameter_Value("@p55", "I", Val(dsLoad.Tables("Load").Rows(y)("OT1N_H") & ""))
                cExecute.sqlParameter_Value("@p56", "I", Val(dsLoad.Tables("Load").Rows(y)("OT1N_M") & ""))
                cExecute.sqlParameter_Value("@p57", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT1N_B") & ""))
                cExecute.sqlParameter_Value("@p58", "I", Val(dsLoad.Tables("Load").Rows(y)("OT2N_H") & ""))
                cExecute.sqlParameter_Value("@p59", "I", Val(dsLoad.Tables("Load").Rows(y)("OT2N_M") & ""))
                cExecute.sqlParameter_Value("@p60", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT2N_B") & ""))
                cExecute.sqlParameter_Value("@p61", "I", Val(dsLoad.Tables("Load").Rows(y)("OT3N_H") & ""))
                cExecute.sqlParameter_Value("@p62", "I", Val(dsLoad.Tables("Load").Rows(y)("OT3N_M") & ""))
                cExecute.sqlParameter_Value("@p63", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT3N_B") & ""))
                cExecute.sqlParameter_Value("@p64", "I", Val(dsLoad.Tables("Load").Rows(y)("OT4N_H") & ""))
                cExecute.sqlParameter_Value("@p65", "I", Val(dsLoad.Tables("Load").Rows(y)("OT4N_M") & ""))
                cExecute.sqlParameter_Value("@p66", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT4N_B") & ""))
                cExecute.sqlParameter_Value("@p67", "I", Val(dsLoad.Tables("Load").Rows(y)("OT5N_H") & ""))
                cExecute.sqlParameter_Value("@p68", "I", Val(dsLoad.Tables("Load").Rows(y)("OT5N_M") & ""))
                cExecute.sqlParameter_Value("@p69", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT5N_B") & ""))
                cExecute.sqlParameter_Value("@p70", "I", Val(dsLoad.Tables("Load").Rows(y)("OT6N_H") & ""))
                cExecute.sqlParameter_Value("@p71", "I", Val(dsLoad.Tables("Load").Rows(y)("OT6N_M") & ""))
                cExecute.sqlParameter_Value("@p72", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT6N_B") & ""))

                ' The OT1WH_ to OT6WH_ group fills @p73 through @p90 with the same H, M, B triple
                ' per level.
                cExecute.sqlParameter_Value("@p73", "I", Val(dsLoad.Tables("Load").Rows(y)("OT1WH_H") & ""))
                cExecute.sqlParameter_Value("@p74", "I", Val(dsLoad.Tables("Load").Rows(y)("OT1WH_M") & ""))
                cExecute.sqlParameter_Value("@p75", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT1WH_B") & ""))
                cExecute.sqlParameter_Value("@p76", "I", Val(dsLoad.Tables("Load").Rows(y)("OT2WH_H") & ""))
                cExecute.sqlParameter_Value("@p77", "I", Val(dsLoad.Tables("Load").Rows(y)("OT2WH_M") & ""))
                cExecute.sqlParameter_Value("@p78", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT2WH_B") & ""))
                cExecute.sqlParameter_Value("@p79", "I", Val(dsLoad.Tables("Load").Rows(y)("OT3WH_H") & ""))
                cExecute.sqlParameter_Value("@p80", "I", Val(dsLoad.Tables("Load").Rows(y)("OT3WH_M") & ""))
                cExecute.sqlParameter_Value("@p81", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT3WH_B") & ""))
                cExecute.sqlParameter_Value("@p82", "I", Val(dsLoad.Tables("Load").Rows(y)("OT4WH_H") & ""))
                cExecute.sqlParameter_Value("@p83", "I", Val(dsLoad.Tables("Load").Rows(y)("OT4WH_M") & ""))
                cExecute.sqlParameter_Value("@p84", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT4WH_B") & ""))
                cExecute.sqlParameter_Value("@p85", "I", Val(dsLoad.Tables("Load").Rows(y)("OT5WH_H") & ""))
                cExecute.sqlParameter_Value("@p86", "I", Val(dsLoad.Tables("Load").Rows(y)("OT5WH_M") & ""))
                cExecute.sqlParameter_Value("@p87", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT5WH_B") & ""))
                cExecute.sqlParameter_Value("@p88", "I", Val(dsLoad.Tables("Load").Rows(y)("OT6WH_H") & ""))
                cExecute.sqlParameter_Value("@p89", "I", Val(dsLoad.Tables("Load").Rows(y)("OT6WH_M") & ""))
                cExecute.sqlParameter_Value("@p90", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT6WH_B") & ""))

                ' The OT1H_ to OT6H_ group fills @p91 through @p108. These columns are distinct
                ' from OT1H to OT6H bound earlier.
                cExecute.sqlParameter_Value("@p91", "I", Val(dsLoad.Tables("Load").Rows(y)("OT1H_H") & ""))
                cExecute.sqlParameter_Value("@p92", "I", Val(dsLoad.Tables("Load").Rows(y)("OT1H_M") & ""))
                cExecute.sqlParameter_Value("@p93", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT1H_B") & ""))
                cExecute.sqlParameter_Value("@p94", "I", Val(dsLoad.Tables("Load").Rows(y)("OT2H_H") & ""))
                cExecute.sqlParameter_Value("@p95", "I", Val(dsLoad.Tables("Load").Rows(y)("OT2H_M") & ""))
                cExecute.sqlParameter_Value("@p96", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT2H_B") & ""))
                cExecute.sqlParameter_Value("@p97", "I", Val(dsLoad.Tables("Load").Rows(y)("OT3H_H") & ""))
                cExecute.sqlParameter_Value("@p98", "I", Val(dsLoad.Tables("Load").Rows(y)("OT3H_M") & ""))
                cExecute.sqlParameter_Value("@p99", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT3H_B") & ""))
                cExecute.sqlParameter_Value("@p100", "I", Val(dsLoad.Tables("Load").Rows(y)("OT4H_H") & ""))
                cExecute.sqlParameter_Value("@p101", "I", Val(dsLoad.Tables("Load").Rows(y)("OT4H_M") & ""))
                cExecute.sqlParameter_Value("@p102", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT4H_B") & ""))
                cExecute.sqlParameter_Value("@p103", "I", Val(dsLoad.Tables("Load").Rows(y)("OT5H_H") & ""))
                cExecute.sqlParameter_Value("@p104", "I", Val(dsLoad.Tables("Load").Rows(y)("OT5H_M") & ""))
                cExecute.sqlParameter_Value("@p105", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT5H_B") & ""))
                cExecute.sqlParameter_Value("@p106", "I", Val(dsLoad.Tables("Load").Rows(y)("OT6H_H") & ""))
                cExecute.sqlParameter_Value("@p107", "I", Val(dsLoad.Tables("Load").Rows(y)("OT6H_M") & ""))
                cExecute.sqlParameter_Value("@p108", "DO", Val(dsLoad.Tables("Load").Rows(y)("OT6H_B") & ""))

                ' A null start date is passed through unchanged as DBNull. Only a non-null value
                ' goes through ConvertDate before binding.
                If IsDBNull(dsLoad.Tables("Load").Rows(y)("SDate")) Then
                    cExecute.sqlParameter_Value("@p109", "D", dsLoad.Tables("Load").Rows(y)("SDate"))
                Else
                    cExecute.sqlParameter_Value("@p109", "D", ConvertDate(dsLoad.Tables("Load").Rows(y)("SDate")))
                End If

                ' The end date follows the same rule: DBNull is passed through, and anything else
                ' goes through ConvertDate.
                If IsDBNull(dsLoad.Tables("Load").Rows(y)("TDate")) Then
                    cExecute.sqlParameter_Value("@p110", "D", dsLoad.Tables("Load").Rows(y)("TDate"))
                Else
                    cExecute.sqlParameter_Value("@p110", "D", ConvertDate(dsLoad.Tables("Load").Rows(y)("TDate")))
                End If

                ' When the row has no SDateOT, the raw SDate value is bound in its place, without
                ' ConvertDate, and it may itself be DBNull.
                If IsDBNull(dsLoad.Tables("Load").Rows(y)("SDateOT")) Then
                    cExecute.sqlParameter_Value("@p111", "D", dsLoad.Tables("Load").Rows(y)("SDate"))
                Else
                    cExecute.sqlParameter_Value("@p111", "D", ConvertDate(dsLoad.Tables("Load").Rows(y)("SDateOT")))
                End If

                ' The fourth date slot, bound to TDateOT in the SQL, is taken from the EDateEOT
                ' column. When that column is null, the raw TDate value is bound instead, again
                ' without ConvertDate.
                If IsDBNull(dsLoad.Tables("Load").Rows(y)("EDateEOT")) Then
                    cExecute.sqlParameter_Value("@p112", "D", dsLoad.Tables("Load").Rows(y)("TDate"))
                Else
                    cExecute.sqlParameter_Value("@p112", "D", ConvertDate(dsLoad.Tables("Load").Rows(y)("EDateEOT")))
                End If

                ' The per-row sequence is BeginTransaction, set sqlStr, cmdConnection, bind
                ' parameters, Transaction, ExecuteNonQuery, Commit. New columns should be bound
                ' before this point so they are attached when the command runs.
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")

                ' Commit runs inside the loop, once per row. Rows processed before a later failure
                ' have already had Commit called and are not included in the Rollback below.
                cExecute.Commit()

            Next
            ' Reached only when every row's update and commit completed without an exception.
            ChkUpdate = True
        Catch ex As Exception
            ' Rolls back through the connExecute of the row that threw. The exception itself is
            ' discarded, so the only feedback is the generic failure message.
            cExecute.Rollback()
            ChkUpdate = False
        End Try
        ' Only the flag decides which message appears. The user is not told which row failed or
        ' how many rows were saved before it.
        If ChkUpdate = False Then
            ' The failure text and caption come from Tmsg and are shown with an error icon.
            MessageBox.Show(Tmsg.ไม่สามารถทำการบันทึกข้อมูลได้_กรุณาตรวจสอบข้อมูล, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' The success message is shown even when some WHERE clauses matched no record, because
            ' affected rows are not counted.
            MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub

End Class
