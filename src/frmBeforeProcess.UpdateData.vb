' Writes one employee's pre-processing figures for the chosen year, month and period to the
' database: two PRT_TimeSheet rows, told apart by StatusType N and P, then PRT_Amount rows for
' incomes and for deductions. The ckh value in the first row of each timesheet view decides
' whether that record is updated or inserted. For amount rows, each row's own ckh value and
' whether its AmountMoney is zero decide between delete, update, insert or nothing. Every
' statement uses one key built the same way from tmpID, the year text, the month index plus one
' and the period text. Changed timesheet fields become text through CheckData for the log, and
' amount changes are logged row by row.
Option Compare Text
Imports PayrollNet.Module1
Imports System.Data.OleDb
Partial Public Class frmBeforeProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the current employee's figures before a pay run in four parts, in this order: the
    ''' normal (N) timesheet record, the prepared (P) timesheet record, the per-period incomes, then
    ''' the per-period deductions. Each part runs in its own transaction. A failure rolls back only
    ''' that part and leaves the sub, so parts already committed stay saved and later parts are not
    ''' attempted. Timesheet failures show the error and return, and the success message shows only
    ''' after all four parts.
    ''' </summary>
    Sub UpdateData()
        ' Pushes any cell still being edited in the grid into its bound row. EndCurrentEdit then
        ' closes the row edit on the DataPerson binding. Without both calls, a value the user
        ' typed but did not leave would not be in the table that the parameters and the change log
        ' read.
        GridEX1.UpdateData()
        ' Pr holds a binding position. It is later used as the row index for reading the Original
        ' and Current versions in the change-log blocks.
        Dim Pr As Integer
        BindingContext(dsDataPerson, "DataPerson").EndCurrentEdit()

        ' This position is overwritten before it is used, at the start of the N update branch and
        ' again at the start of the P update branch.
        Pr = BindingContext(dsDataPerson, "DataPerson").Position 'เก็บ Rowe ปัจจุบัน

        ' เก็บข้อมูลหน้าจอนี้

        Dim Md As Mydata
        ' ou is the starting index of the loops over the amount views. It is set to 0 before the
        ' income loop and keeps that value for the deduction loop.
        Dim ou As Integer

        ' Does the same grid flush and EndCurrentEdit for the prepared (P) figures as for the
        ' normal ones. The P insert or update below then sees the values on screen.
        GridEX4.UpdateData()
        BindingContext(dsDataPersonBe, "DataPersonBe").EndCurrentEdit()

        ' Of the locals declared here, MyDv, inc, AmPer, AmMo, sId, id and ckhOld are used by the
        ' two amount loops. OBj collects the change-log text for the timesheet parts.
        Dim MyDs As DataSet
        Dim MyDv As DataView
        Dim inc As Integer
        Dim AmPer As String
        Dim AmMo As String
        Dim sId As String
        Dim id As String
        Dim OBj As String
        ' ckhOld keeps a copy of each visible amount row's ckh value before a loop changes them.
        ' If the loop fails, the copy is written back so the flags again match the rolled-back
        ' database.
        Dim ckhOld() As Object

        ' ก่อนประมวลผล Process 
        ' SQL Update ก่อนประมวลผล
        If dvDataPerson.Item(0)("ckh") = 0 Then
            ' Reached when the first row of the N view has ckh 0, meaning an N record already
            ' exists for this key and is updated in place. Any other ckh value goes to the Else
            ' branch, which inserts a new N record instead.
            Try
                Pr = BindingContext(dsDataPerson, "DataPerson").Position
                ' Each timesheet part creates its own connExecute and begins its own transaction.
                ' A failure here therefore touches nothing committed earlier, and the error path
                ' rolls back only this object.
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                ' The SQL sets 54 columns and filters on four key values plus the literal
                ' StatusType 'N'. This gives 58 ? markers. The markers are positional, so the
                ' values below follow the SET order exactly, then PersonID, TSYear, TSMonth and
                ' TSPeriod. Moving a column in this text means moving its parameter call to the
                ' same place.
                cmdsqlStr = "Update PRT_TimeSheet Set WorkD=?,WorkH=?,WorkM=?,WorkB=?,WorkHoliday=?,WorkDec=?,HoliDayNoPay=?,HolidayPay=?,AbsentD=?,AbsentH=?,AbsentM=?,AbsentB=?,LeaveID=?,LeaveIH=?,LeaveIM=?,LeaveIB=?,LeaveDD=?,LeaveDH=?,LeaveDM=?,LeaveDB=?,LateH=?,LateM=?,LateB=?,EarlyH=?,EarlyM=?,EarlyB=?,OT1H=?,OT1M=?,OT1B=?,OT2H=?,OT2M=?,OT2B=?,OT3H=?,OT3M=?,OT3B=?,OT4H=?,OT4M=?,OT4B=?,OT5H=?,OT5M=?,OT5B=?,OT6B=?,ShiftN=?,ShiftOT=?,ShiftOVOT=?,FoodN=?,FoodOT=?,FoodOVOT=?,Special1=?,Special2=?,Special3=?,Special4=?,OT6H=?,OT6M=? where PRT_TimeSheet.PersonID= ? and PRT_TimeSheet.TSYear=? and PRT_TimeSheet.TSMonth=? and PRT_TimeSheet.TSPeriod=? and PRT_TimeSheet.StatusType ='N'"


                ' The SQL text is assigned before cmdConnection is called. Every part uses this
                ' same order: set sqlStr, call cmdConnection, add parameters, call Transaction,
                ' then ExecuteNonQuery.
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                ' Starts the change list empty, so the log for this N save holds only entries
                ' appended by the CheckData calls below.
                OBj = ""

                ' Each value comes from row 0 of the DataPerson table. Appending "" turns a null
                ' cell into an empty string before Val, so an empty cell is written as 0. Val
                ' reads leading digits: "8" gives 8, "7.5" gives 7.5, "" gives 0 and "3 x" gives
                ' 3. Hour, minute and count columns are passed with "I".
                cExecute.sqlParameter_Value("@p1", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("WorkD") & ""))
                cExecute.sqlParameter_Value("@p2", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("WorkH") & ""))
                cExecute.sqlParameter_Value("@p3", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("WorkM") & ""))
                ' Columns whose names end in B are passed with "DO" instead of "I", and so are the
                ' Shift, Food and Special columns further down. Keep the same code when adding a
                ' column of the same kind.
                cExecute.sqlParameter_Value("@p4", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("WorkB") & ""))
                cExecute.sqlParameter_Value("@p5", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("WorkHoliday") & ""))
                cExecute.sqlParameter_Value("@p6", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("WorkDec") & ""))
                cExecute.sqlParameter_Value("@p7", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("HoliDayNoPay") & ""))
                cExecute.sqlParameter_Value("@p8", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("HoliDayPay") & ""))
                cExecute.sqlParameter_Value("@p9", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("AbsentD") & ""))
                cExecute.sqlParameter_Value("@p10", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("AbsentH") & ""))
                cExecute.sqlParameter_Value("@p11", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("AbsentM") & ""))
                cExecute.sqlParameter_Value("@p12", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("AbsentB") & ""))
                cExecute.sqlParameter_Value("@p13", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LeaveID") & ""))
                cExecute.sqlParameter_Value("@p14", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LeaveIH") & ""))
                cExecute.sqlParameter_Value("@p15", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LeaveIM") & ""))
                cExecute.sqlParameter_Value("@p16", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LeaveIB") & ""))
                cExecute.sqlParameter_Value("@p17", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LeaveDD") & ""))
                cExecute.sqlParameter_Value("@p18", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LeaveDH") & ""))
                cExecute.sqlParameter_Value("@p19", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LeaveDM") & ""))
                cExecute.sqlParameter_Value("@p20", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LeaveDB") & ""))
                cExecute.sqlParameter_Value("@p21", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LateH") & ""))
                cExecute.sqlParameter_Value("@p22", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LateM") & ""))
                cExecute.sqlParameter_Value("@p23", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LateB") & ""))
                cExecute.sqlParameter_Value("@p24", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("EarlyH") & ""))
                cExecute.sqlParameter_Value("@p25", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("EarlyM") & ""))
                cExecute.sqlParameter_Value("@p26", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("EarlyB") & ""))
                cExecute.sqlParameter_Value("@p27", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT1H") & ""))
                cExecute.sqlParameter_Value("@p28", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT1M") & ""))
                cExecute.sqlParameter_Value("@p29", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT1B") & ""))
                cExecute.sqlParameter_Value("@p30", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT2H") & ""))
                cExecute.sqlParameter_Value("@p31", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT2M") & ""))
                cExecute.sqlParameter_Value("@p32", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT2B") & ""))
                cExecute.sqlParameter_Value("@p33", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT3H") & ""))
                cExecute.sqlParameter_Value("@p34", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT3M") & ""))
                cExecute.sqlParameter_Value("@p35", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT3B") & ""))
                cExecute.sqlParameter_Value("@p36", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT4H") & ""))
                cExecute.sqlParameter_Value("@p37", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT4M") & ""))
                cExecute.sqlParameter_Value("@p38", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT4B") & ""))
                cExecute.sqlParameter_Value("@p39", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT5H") & ""))
                cExecute.sqlParameter_Value("@p40", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT5M") & ""))
                cExecute.sqlParameter_Value("@p41", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT5B") & ""))
                ' OT6B is set here, before the shift and food columns, while OT6H and OT6M come
                ' last in the SET list. That is why they appear as the 53rd and 54th values and
                ' not beside OT6B.
                cExecute.sqlParameter_Value("@p42", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT6B") & ""))
                cExecute.sqlParameter_Value("@p43", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("ShiftN") & ""))
                cExecute.sqlParameter_Value("@p44", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("ShiftOT") & ""))
                cExecute.sqlParameter_Value("@p45", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("ShiftOVOT") & ""))
                cExecute.sqlParameter_Value("@p46", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("FoodN") & ""))
                cExecute.sqlParameter_Value("@p47", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("FoodOT") & ""))
                cExecute.sqlParameter_Value("@p48", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("FoodOVOT") & ""))
                cExecute.sqlParameter_Value("@p49", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("Special1") & ""))
                cExecute.sqlParameter_Value("@p50", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("Special2") & ""))
                cExecute.sqlParameter_Value("@p51", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("Special3") & ""))
                cExecute.sqlParameter_Value("@p52", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("Special4") & ""))
                cExecute.sqlParameter_Value("@p53", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT6H") & ""))
                cExecute.sqlParameter_Value("@p54", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT6M") & ""))
                ' The four key values fill the WHERE clause in order: PersonID, TSYear, TSMonth
                ' and TSPeriod. tmpID is passed untrimmed here, while the insert branch trims it.
                cExecute.sqlParameter_Value("@p55", "NM", tmpID)
                ' The year is taken from the combo text as typed, with only surrounding spaces
                ' removed. The same text appears in every key and every log label in this sub.
                cExecute.sqlParameter_Value("@p56", "NV", Trim(cmbYear.Text))
                ' The month key comes from the list position, not the text. SelectedIndex 0
                ' becomes 1, then "1", padded to "01". Index 11 becomes "12" and is left as it is.
                ' With no selection the index is -1, which gives 0 and then "00".
                cExecute.sqlParameter_Value("@p57", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                ' The period text is padded to two characters on the left: "1" becomes "01" and
                ' "12" stays "12". A period already two or more characters long is not changed.
                cExecute.sqlParameter_Value("@p58", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                ' Transaction is called after the last parameter is added and before
                ' ExecuteNonQuery. Commit follows right after, so this N record is saved before
                ' any later part starts.
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
                ' After a successful save the flag is 0. A second save of the same screen then
                ' takes the update branch instead of inserting another N row for the same key.
                dvDataPerson.Item(0).Item("ckh") = 0
            Catch ex As Exception
                ' A failed write rolls back, shows the error and leaves. The prepared record and
                ' the amounts are then not saved, and no log line is written.
                cExecute.Rollback()
                ' Err.Description holds the message of the exception just caught, so the user sees
                ' the provider's error text.
                MsgBox(Err.Description)
                Exit Sub
            End Try

            ' Builds the change-log text by comparing each field's Original version with its
            ' Current version in row Pr. The empty Catch below means any exception here simply
            ' ends the list early. For example, reading the Original version of a newly added row
            ' throws, so the text keeps only the entries already appended and the log call after
            ' the block still runs.
            Try
                ' Only this first call appends "" to the Original value. The others pass the raw
                ' objects, but CheckData appends "" to both sides itself, so the result is the
                ' same. With Original 20 and Current 22 this adds "WorkD 20 -> 22, ". An unchanged
                ' field adds nothing.
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("WorkD", DataRowVersion.Original) & "", dsDataPerson.Tables("DataPerson").Rows(Pr).Item("WorkD", DataRowVersion.Current), "WorkD")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("WorkH", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("WorkH", DataRowVersion.Current), "WorkH")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("WorkM", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("WorkM", DataRowVersion.Current), "WorkM")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("WorkB", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("WorkB", DataRowVersion.Current), "WorkB")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("WorkHoliday", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("WorkHoliday", DataRowVersion.Current), "WorkHoliday")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("WorkDec", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("WorkDec", DataRowVersion.Current), "WorkDec")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("HoliDayNoPay", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("HoliDayNoPay", DataRowVersion.Current), "HoliDayNoPay")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("HoliDayPay", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("HoliDayPay", DataRowVersion.Current), "HoliDayPay")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("AbsentD", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("AbsentD", DataRowVersion.Current), "AbsentD")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("AbsentH", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("AbsentH", DataRowVersion.Current), "AbsentH")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("AbsentM", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("AbsentM", DataRowVersion.Current), "AbsentM")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("AbsentB", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("AbsentB", DataRowVersion.Current), "AbsentB")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LeaveID", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LeaveID", DataRowVersion.Current), "LeaveID")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LeaveIH", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LeaveIH", DataRowVersion.Current), "LeaveIH")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LeaveIM", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LeaveIM", DataRowVersion.Current), "LeaveIM")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LeaveIB", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LeaveIB", DataRowVersion.Current), "LeaveIB")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LeaveDD", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LeaveDD", DataRowVersion.Current), "LeaveDD")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LeaveDH", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LeaveDH", DataRowVersion.Current), "LeaveDH")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LeaveDM", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LeaveDM", DataRowVersion.Current), "LeaveDM")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LeaveDB", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LeaveDB", DataRowVersion.Current), "LeaveDB")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LateH", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LateH", DataRowVersion.Current), "LateH")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LateM", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LateM", DataRowVersion.Current), "LateM")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LateB", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("LateB", DataRowVersion.Current), "LateB")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("EarlyH", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("EarlyH", DataRowVersion.Current), "EarlyH")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("EarlyM", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("EarlyM", DataRowVersion.Current), "EarlyM")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("EarlyB", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("EarlyB", DataRowVersion.Current), "EarlyB")
                ' For the first overtime group the log lists minutes before hours, unlike the
                ' other groups. This changes only the order of entries in the log text, not what
                ' is saved.
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT1M", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT1M", DataRowVersion.Current), "OT1M")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT1H", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT1H", DataRowVersion.Current), "OT1H")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT1B", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT1B", DataRowVersion.Current), "OT1B")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT2H", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT2H", DataRowVersion.Current), "OT2H")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT2M", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT2M", DataRowVersion.Current), "OT2M")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT2B", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT2B", DataRowVersion.Current), "OT2B")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT3H", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT3H", DataRowVersion.Current), "OT3H")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT3M", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT3M", DataRowVersion.Current), "OT3M")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT3B", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT3B", DataRowVersion.Current), "OT3B")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT4H", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT4H", DataRowVersion.Current), "OT4H")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT4M", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT4M", DataRowVersion.Current), "OT4M")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT4B", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT4B", DataRowVersion.Current), "OT4B")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT5H", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT5H", DataRowVersion.Current), "OT5H")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT5M", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT5M", DataRowVersion.Current), "OT5M")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT5B", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT5B", DataRowVersion.Current), "OT5B")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT6B", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT6B", DataRowVersion.Current), "OT6B")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("ShiftN", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("ShiftN", DataRowVersion.Current), "ShiftN")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("ShiftOT", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("ShiftOT", DataRowVersion.Current), "ShiftOT")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("ShiftOVOT", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("ShiftOVOT", DataRowVersion.Current), "ShiftOVOT")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("FoodN", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("FoodN", DataRowVersion.Current), "FoodN")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("FoodOT", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("FoodOT", DataRowVersion.Current), "FoodOT")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("FoodOVOT", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("FoodOVOT", DataRowVersion.Current), "FoodOVOT")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("Special1", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("Special1", DataRowVersion.Current), "Special1")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("Special2", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("Special2", DataRowVersion.Current), "Special2")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("Special3", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("Special3", DataRowVersion.Current), "Special3")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("Special4", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("Special4", DataRowVersion.Current), "Special4")
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT6H", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT6H", DataRowVersion.Current), "OT6H")
                ' The last entries cover OT6H and OT6M, matching their place at the end of the SET
                ' list. After this the text is passed as the last argument of SaveLogFile,
                ' together with a label built from the same year, month and period strings as the
                ' key.
                OBj = OBj & CheckData(dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT6M", DataRowVersion.Original), dsDataPerson.Tables("DataPerson").Rows(Pr).Item("OT6M", DataRowVersion.Current), "OT6M")

            Catch ex As Exception

            End Try
            ' เก็บ Log File
            SaveLogFile(txtPersonCode.Text, 0, "ก่อนประมวลผล(N) " & Trim(cmbYear.Text) & " - " & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & " - " & Trim(cmbPeriod.Text).PadLeft(2, "0"), "-", "-", OBj)
        Else
            ' Insert path for a missing N record. Unlike the update branch, it builds no change
            ' list and writes no SaveLogFile entry, so only the database row records the new
            ' figures.
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                ' The insert names 52 figure columns, then PersonID, TSYear, TSMonth, TSPeriod,
                ' StatusType, OT6H and OT6M, for 59 ? markers. The parameter order differs from
                ' the update: the key comes 53rd to 56th, the status 57th, and OT6H and OT6M 58th
                ' and 59th. Changes to one statement must be mirrored in the other with this order
                ' in mind.
                cmdsqlStr = "Insert PRT_TimeSheet (WorkD,WorkH,WorkM,WorkB,WorkHoliday,WorkDec,HoliDayNoPay,HolidayPay,AbsentD,AbsentH,AbsentM,AbsentB,LeaveID,LeaveIH,LeaveIM,LeaveIB,LeaveDD,LeaveDH,LeaveDM,LeaveDB,LateH,LateM,LateB,EarlyH,EarlyM,EarlyB,OT1H,OT1M,OT1B,OT2H,OT2M,OT2B,OT3H,OT3M,OT3B,OT4H,OT4M,OT4B,OT5H,OT5M,OT5B,OT6B,ShiftN,ShiftOT,ShiftOVOT,FoodN,FoodOT,FoodOVOT,Special1,Special2,Special3,Special4,  PersonID,TSYear,TSMonth,TSPeriod,StatusType,OT6H,OT6M) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()

                ' These figures are read from row 0 with the same null-to-zero conversion as the
                ' update, so an N record inserted from a blank screen holds 0 in every figure
                ' column.
                cExecute.sqlParameter_Value("@p1", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("WorkD") & ""))
                cExecute.sqlParameter_Value("@p2", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("WorkH") & ""))
                cExecute.sqlParameter_Value("@p3", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("WorkM") & ""))
                cExecute.sqlParameter_Value("@p4", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("WorkB") & ""))
                cExecute.sqlParameter_Value("@p5", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("WorkHoliday") & ""))
                cExecute.sqlParameter_Value("@p6", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("WorkDec") & ""))
                cExecute.sqlParameter_Value("@p7", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("HoliDayNoPay") & ""))
                cExecute.sqlParameter_Value("@p8", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("HoliDayPay") & ""))
                cExecute.sqlParameter_Value("@p9", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("AbsentD") & ""))
                cExecute.sqlParameter_Value("@p10", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("AbsentH") & ""))
                cExecute.sqlParameter_Value("@p11", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("AbsentM") & ""))
                cExecute.sqlParameter_Value("@p12", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("AbsentB") & ""))
                cExecute.sqlParameter_Value("@p13", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LeaveID") & ""))
                cExecute.sqlParameter_Value("@p14", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LeaveIH") & ""))
                cExecute.sqlParameter_Value("@p15", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LeaveIM") & ""))
                cExecute.sqlParameter_Value("@p16", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LeaveIB") & ""))
                cExecute.sqlParameter_Value("@p17", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LeaveDD") & ""))
                cExecute.sqlParameter_Value("@p18", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LeaveDH") & ""))
                cExecute.sqlParameter_Value("@p19", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LeaveDM") & ""))
                cExecute.sqlParameter_Value("@p20", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LeaveDB") & ""))
                cExecute.sqlParameter_Value("@p21", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LateH") & ""))
                cExecute.sqlParameter_Value("@p22", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LateM") & ""))
                cExecute.sqlParameter_Value("@p23", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("LateB") & ""))
                cExecute.sqlParameter_Value("@p24", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("EarlyH") & ""))
                cExecute.sqlParameter_Value("@p25", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("EarlyM") & ""))
                cExecute.sqlParameter_Value("@p26", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("EarlyB") & ""))
                cExecute.sqlParameter_Value("@p27", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT1H") & ""))
                cExecute.sqlParameter_Value("@p28", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT1M") & ""))
                cExecute.sqlParameter_Value("@p29", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT1B") & ""))
                cExecute.sqlParameter_Value("@p30", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT2H") & ""))
                cExecute.sqlParameter_Value("@p31", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT2M") & ""))
                cExecute.sqlParameter_Value("@p32", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT2B") & ""))
                cExecute.sqlParameter_Value("@p33", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT3H") & ""))
                cExecute.sqlParameter_Value("@p34", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT3M") & ""))
                cExecute.sqlParameter_Value("@p35", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT3B") & ""))
                cExecute.sqlParameter_Value("@p36", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT4H") & ""))
                cExecute.sqlParameter_Value("@p37", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT4M") & ""))
                cExecute.sqlParameter_Value("@p38", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT4B") & ""))
                cExecute.sqlParameter_Value("@p39", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT5H") & ""))
                cExecute.sqlParameter_Value("@p40", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT5M") & ""))
                cExecute.sqlParameter_Value("@p41", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT5B") & ""))
                cExecute.sqlParameter_Value("@p42", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT6B") & ""))
                cExecute.sqlParameter_Value("@p43", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("ShiftN") & ""))
                cExecute.sqlParameter_Value("@p44", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("ShiftOT") & ""))
                cExecute.sqlParameter_Value("@p45", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("ShiftOVOT") & ""))
                cExecute.sqlParameter_Value("@p46", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("FoodN") & ""))
                cExecute.sqlParameter_Value("@p47", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("FoodOT") & ""))
                cExecute.sqlParameter_Value("@p48", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("FoodOVOT") & ""))
                cExecute.sqlParameter_Value("@p49", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("Special1") & ""))
                cExecute.sqlParameter_Value("@p50", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("Special2") & ""))
                cExecute.sqlParameter_Value("@p51", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("Special3") & ""))
                cExecute.sqlParameter_Value("@p52", "DO", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("Special4") & ""))
                ' Here the person key is trimmed before binding. Year, month and period use the
                ' same padding as the update branch, so the inserted row matches the WHERE clause
                ' that a later update will use.
                cExecute.sqlParameter_Value("@p53", "NM", Trim(tmpID))
                cExecute.sqlParameter_Value("@p54", "NV", Trim(cmbYear.Text))
                cExecute.sqlParameter_Value("@p55", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                cExecute.sqlParameter_Value("@p56", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                ' StatusType is passed as a value, while the update writes 'N' into the SQL text.
                ' Both mark this as the normal record of the pair.
                cExecute.sqlParameter_Value("@p57", "NV", "N")
                ' OT6H and OT6M are bound after the status value because that is where they sit in
                ' the column list.
                cExecute.sqlParameter_Value("@p58", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT6H") & ""))
                cExecute.sqlParameter_Value("@p59", "I", Val(dsDataPerson.Tables("DataPerson").Rows(0).Item("OT6M") & ""))
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
                ' Clearing the flag after the insert sends the next save of this screen to the
                ' update branch, which keeps to one N row per key.
                dvDataPerson.Item(0).Item("ckh") = 0
            Catch ex As Exception
                ' Rolls back only this insert and leaves the sub. The P record and both amount
                ' sets are not attempted on this call.
                cExecute.Rollback()
                MsgBox(Err.Description)
                Exit Sub
            End Try
        End If
        ' ก่อนประมวลผล Prepare
        ' SQL Update ก่อนประมวลผล
        If dvDataPersonBe.Item(0)("ckh") = 0 Then
            ' Reached when the first row of the prepared view has ckh 0, so an existing P record
            ' for the same key is updated. This choice does not depend on the N branch: one record
            ' can be updated while the other is inserted.
            Try
                ' Pr now takes the position of the DataPersonBe binding. The P change-log block
                ' below reads that row's versions, not the DataPerson row used for N.
                Pr = BindingContext(dsDataPersonBe, "DataPersonBe").Position
                ' A fresh connExecute and transaction for the P record. The N record has already
                ' been committed by the time this runs.
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                ' The same 54 SET columns and four key filters as the N update, but limited to
                ' StatusType 'P'. The two records for one key differ only in that status.
                cmdsqlStr = "Update PRT_TimeSheet Set WorkD=?,WorkH=?,WorkM=?,WorkB=?,WorkHoliday=?,WorkDec=?,HoliDayNoPay=?,HolidayPay=?,AbsentD=?,AbsentH=?,AbsentM=?,AbsentB=?,LeaveID=?,LeaveIH=?,LeaveIM=?,LeaveIB=?,LeaveDD=?,LeaveDH=?,LeaveDM=?,LeaveDB=?,LateH=?,LateM=?,LateB=?,EarlyH=?,EarlyM=?,EarlyB=?,OT1H=?,OT1M=?,OT1B=?,OT2H=?,OT2M=?,OT2B=?,OT3H=?,OT3M=?,OT3B=?,OT4H=?,OT4M=?,OT4B=?,OT5H=?,OT5M=?,OT5B=?,OT6B=?,ShiftN=?,ShiftOT=?,ShiftOVOT=?,FoodN=?,FoodOT=?,FoodOVOT=?,Special1=?,Special2=?,Special3=?,Special4=?,OT6H=?,OT6M=? where PRT_TimeSheet.PersonID= ? and PRT_TimeSheet.TSYear=? and PRT_TimeSheet.TSMonth=? and PRT_TimeSheet.TSPeriod=? and PRT_TimeSheet.StatusType ='P'"


                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()

                ' Values come from row 0 of DataPersonBe, converted through Val in the same way as
                ' the N figures, with null or blank cells written as 0.
                cExecute.sqlParameter_Value("@p1", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("WorkD") & ""))
                cExecute.sqlParameter_Value("@p2", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("WorkH") & ""))
                cExecute.sqlParameter_Value("@p3", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("WorkM") & ""))
                cExecute.sqlParameter_Value("@p4", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("WorkB") & ""))
                cExecute.sqlParameter_Value("@p5", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("WorkHoliday") & ""))
                cExecute.sqlParameter_Value("@p6", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("WorkDec") & ""))
                cExecute.sqlParameter_Value("@p7", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("HoliDayNoPay") & ""))
                cExecute.sqlParameter_Value("@p8", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("HoliDayPay") & ""))
                cExecute.sqlParameter_Value("@p9", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("AbsentD") & ""))
                cExecute.sqlParameter_Value("@p10", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("AbsentH") & ""))
                cExecute.sqlParameter_Value("@p11", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("AbsentM") & ""))
                cExecute.sqlParameter_Value("@p12", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("AbsentB") & ""))
                cExecute.sqlParameter_Value("@p13", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LeaveID") & ""))
                cExecute.sqlParameter_Value("@p14", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LeaveIH") & ""))
                cExecute.sqlParameter_Value("@p15", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LeaveIM") & ""))
                cExecute.sqlParameter_Value("@p16", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LeaveIB") & ""))
                cExecute.sqlParameter_Value("@p17", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LeaveDD") & ""))
                cExecute.sqlParameter_Value("@p18", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LeaveDH") & ""))
                cExecute.sqlParameter_Value("@p19", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LeaveDM") & ""))
                cExecute.sqlParameter_Value("@p20", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LeaveDB") & ""))
                cExecute.sqlParameter_Value("@p21", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LateH") & ""))
                cExecute.sqlParameter_Value("@p22", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LateM") & ""))
                cExecute.sqlParameter_Value("@p23", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LateB") & ""))
                cExecute.sqlParameter_Value("@p24", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("EarlyH") & ""))
                cExecute.sqlParameter_Value("@p25", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("EarlyM") & ""))
                cExecute.sqlParameter_Value("@p26", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("EarlyB") & ""))
                cExecute.sqlParameter_Value("@p27", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT1H") & ""))
                cExecute.sqlParameter_Value("@p28", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT1M") & ""))
                cExecute.sqlParameter_Value("@p29", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT1B") & ""))
                cExecute.sqlParameter_Value("@p30", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT2H") & ""))
                cExecute.sqlParameter_Value("@p31", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT2M") & ""))
                cExecute.sqlParameter_Value("@p32", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT2B") & ""))
                cExecute.sqlParameter_Value("@p33", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT3H") & ""))
                cExecute.sqlParameter_Value("@p34", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT3M") & ""))
                cExecute.sqlParameter_Value("@p35", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT3B") & ""))
                cExecute.sqlParameter_Value("@p36", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT4H") & ""))
                cExecute.sqlParameter_Value("@p37", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT4M") & ""))
                cExecute.sqlParameter_Value("@p38", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT4B") & ""))
                cExecute.sqlParameter_Value("@p39", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT5H") & ""))
                cExecute.sqlParameter_Value("@p40", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT5M") & ""))
                cExecute.sqlParameter_Value("@p41", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT5B") & ""))
                cExecute.sqlParameter_Value("@p42", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT6B") & ""))
                cExecute.sqlParameter_Value("@p43", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("ShiftN") & ""))
                cExecute.sqlParameter_Value("@p44", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("ShiftOT") & ""))
                cExecute.sqlParameter_Value("@p45", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("ShiftOVOT") & ""))
                cExecute.sqlParameter_Value("@p46", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("FoodN") & ""))
                cExecute.sqlParameter_Value("@p47", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("FoodOT") & ""))
                cExecute.sqlParameter_Value("@p48", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("FoodOVOT") & ""))
                cExecute.sqlParameter_Value("@p49", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("Special1") & ""))
                cExecute.sqlParameter_Value("@p50", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("Special2") & ""))
                cExecute.sqlParameter_Value("@p51", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("Special3") & ""))
                cExecute.sqlParameter_Value("@p52", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("Special4") & ""))
                ' As in the N update, OT6H and OT6M follow Special4 so that they line up with the
                ' last two SET markers.
                cExecute.sqlParameter_Value("@p53", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT6H") & ""))
                cExecute.sqlParameter_Value("@p54", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT6M") & ""))
                ' The key values are built exactly as for N, so both records address the same
                ' person, year, month and period.
                cExecute.sqlParameter_Value("@p55", "NM", tmpID)
                cExecute.sqlParameter_Value("@p56", "NV", Trim(cmbYear.Text))
                cExecute.sqlParameter_Value("@p57", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                cExecute.sqlParameter_Value("@p58", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                ' Commits the P record on its own. A later failure in the amount loops does not
                ' undo it.
                cExecute.Commit()
                ' Keeps the flag at 0 so the next save updates this P row again.
                dvDataPersonBe.Item(0).Item("ckh") = 0
            Catch ex As Exception
                ' Rolls back only the P update and leaves the sub, so the income and deduction
                ' amounts are not saved on this call.
                cExecute.Rollback()
                MsgBox(Err.Description)
                Exit Sub
            End Try

            Try
                ' Empties the change list again, so the P log entry does not carry the N entries
                ' collected earlier in this call.
                OBj = ""
                ' Compares the prepared row at the DataPersonBe position. An unchanged field
                ' contributes "", so a save without edits logs an empty change list.
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("WorkD", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("WorkD", DataRowVersion.Current), "WorkD")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("WorkH", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("WorkH", DataRowVersion.Current), "WorkH")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("WorkM", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("WorkM", DataRowVersion.Current), "WorkM")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("WorkB", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("WorkB", DataRowVersion.Current), "WorkB")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("WorkHoliday", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("WorkHoliday", DataRowVersion.Current), "WorkHoliday")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("WorkDec", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("WorkDec", DataRowVersion.Current), "WorkDec")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("HoliDayNoPay", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("HoliDayNoPay", DataRowVersion.Current), "HoliDayNoPay")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("HoliDayPay", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("HoliDayPay", DataRowVersion.Current), "HoliDayPay")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("AbsentD", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("AbsentD", DataRowVersion.Current), "AbsentD")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("AbsentH", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("AbsentH", DataRowVersion.Current), "AbsentH")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("AbsentM", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("AbsentM", DataRowVersion.Current), "AbsentM")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("AbsentB", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("AbsentB", DataRowVersion.Current), "AbsentB")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LeaveID", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LeaveID", DataRowVersion.Current), "LeaveID")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LeaveIH", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LeaveIH", DataRowVersion.Current), "LeaveIH")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LeaveIM", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LeaveIM", DataRowVersion.Current), "LeaveIM")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LeaveIB", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LeaveIB", DataRowVersion.Current), "LeaveIB")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LeaveDD", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LeaveDD", DataRowVersion.Current), "LeaveDD")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LeaveDH", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LeaveDH", DataRowVersion.Current), "LeaveDH")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LeaveDM", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LeaveDM", DataRowVersion.Current), "LeaveDM")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LeaveDB", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LeaveDB", DataRowVersion.Current), "LeaveDB")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LateH", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LateH", DataRowVersion.Current), "LateH")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LateM", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LateM", DataRowVersion.Current), "LateM")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LateB", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("LateB", DataRowVersion.Current), "LateB")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("EarlyH", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("EarlyH", DataRowVersion.Current), "EarlyH")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("EarlyM", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("EarlyM", DataRowVersion.Current), "EarlyM")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("EarlyB", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("EarlyB", DataRowVersion.Current), "EarlyB")
                ' The log order for the first overtime group is again minutes then hours, matching
                ' the N block.
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT1M", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT1M", DataRowVersion.Current), "OT1M")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT1H", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT1H", DataRowVersion.Current), "OT1H")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT1B", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT1B", DataRowVersion.Current), "OT1B")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT2H", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT2H", DataRowVersion.Current), "OT2H")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT2M", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT2M", DataRowVersion.Current), "OT2M")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT2B", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT2B", DataRowVersion.Current), "OT2B")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT3H", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT3H", DataRowVersion.Current), "OT3H")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT3M", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT3M", DataRowVersion.Current), "OT3M")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT3B", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT3B", DataRowVersion.Current), "OT3B")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT4H", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT4H", DataRowVersion.Current), "OT4H")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT4M", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT4M", DataRowVersion.Current), "OT4M")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT4B", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT4B", DataRowVersion.Current), "OT4B")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT5H", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT5H", DataRowVersion.Current), "OT5H")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT5M", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT5M", DataRowVersion.Current), "OT5M")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT5B", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT5B", DataRowVersion.Current), "OT5B")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT6B", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT6B", DataRowVersion.Current), "OT6B")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("ShiftN", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("ShiftN", DataRowVersion.Current), "ShiftN")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("ShiftOT", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("ShiftOT", DataRowVersion.Current), "ShiftOT")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("ShiftOVOT", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("ShiftOVOT", DataRowVersion.Current), "ShiftOVOT")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("FoodN", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("FoodN", DataRowVersion.Current), "FoodN")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("FoodOT", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("FoodOT", DataRowVersion.Current), "FoodOT")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("FoodOVOT", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("FoodOVOT", DataRowVersion.Current), "FoodOVOT")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("Special1", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("Special1", DataRowVersion.Current), "Special1")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("Special2", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("Special2", DataRowVersion.Current), "Special2")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("Special3", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("Special3", DataRowVersion.Current), "Special3")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("Special4", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("Special4", DataRowVersion.Current), "Special4")
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT6H", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT6H", DataRowVersion.Current), "OT6H")
                ' After the last entry the text goes to SaveLogFile with a label marked (P). Any
                ' exception in this block is swallowed, so the log call still runs with the
                ' partial list.
                OBj = OBj & CheckData(dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT6M", DataRowVersion.Original), dsDataPersonBe.Tables("DataPersonBe").Rows(Pr).Item("OT6M", DataRowVersion.Current), "OT6M")
            Catch ex As Exception

            End Try
            ' เก็บ Log File
            SaveLogFile(txtPersonCode.Text, 0, "ก่อนประมวลผล(P) " & Trim(cmbYear.Text) & " - " & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & " - " & Trim(cmbPeriod.Text).PadLeft(2, "0"), "-", "-", OBj)
        Else
            ' Insert path for a missing P record. As with N, no change list or SaveLogFile entry
            ' is written for an insert.
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                ' Same 59-column insert and parameter order as the N insert. Only the status value
                ' and the source table differ.
                cmdsqlStr = "Insert PRT_TimeSheet (WorkD,WorkH,WorkM,WorkB,WorkHoliday,WorkDec,HoliDayNoPay,HolidayPay,AbsentD,AbsentH,AbsentM,AbsentB,LeaveID,LeaveIH,LeaveIM,LeaveIB,LeaveDD,LeaveDH,LeaveDM,LeaveDB,LateH,LateM,LateB,EarlyH,EarlyM,EarlyB,OT1H,OT1M,OT1B,OT2H,OT2M,OT2B,OT3H,OT3M,OT3B,OT4H,OT4M,OT4B,OT5H,OT5M,OT5B,OT6B,ShiftN,ShiftOT,ShiftOVOT,FoodN,FoodOT,FoodOVOT,Special1,Special2,Special3,Special4,  PersonID,TSYear,TSMonth,TSPeriod,StatusType,OT6H,OT6M) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()

                cExecute.sqlParameter_Value("@p1", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("WorkD") & ""))
                cExecute.sqlParameter_Value("@p2", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("WorkH") & ""))
                cExecute.sqlParameter_Value("@p3", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("WorkM") & ""))
                cExecute.sqlParameter_Value("@p4", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("WorkB") & ""))
                cExecute.sqlParameter_Value("@p5", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("WorkHoliday") & ""))
                cExecute.sqlParameter_Value("@p6", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("WorkDec") & ""))
                cExecute.sqlParameter_Value("@p7", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("HoliDayNoPay") & ""))
                cExecute.sqlParameter_Value("@p8", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("HoliDayPay") & ""))
                cExecute.sqlParameter_Value("@p9", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("AbsentD") & ""))
                cExecute.sqlParameter_Value("@p10", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("AbsentH") & ""))
                cExecute.sqlParameter_Value("@p11", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("AbsentM") & ""))
                cExecute.sqlParameter_Value("@p12", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("AbsentB") & ""))
                cExecute.sqlParameter_Value("@p13", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LeaveID") & ""))
                cExecute.sqlParameter_Value("@p14", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LeaveIH") & ""))
                cExecute.sqlParameter_Value("@p15", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LeaveIM") & ""))
                cExecute.sqlParameter_Value("@p16", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LeaveIB") & ""))
                cExecute.sqlParameter_Value("@p17", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LeaveDD") & ""))
                cExecute.sqlParameter_Value("@p18", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LeaveDH") & ""))
                cExecute.sqlParameter_Value("@p19", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LeaveDM") & ""))
                cExecute.sqlParameter_Value("@p20", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LeaveDB") & ""))
                cExecute.sqlParameter_Value("@p21", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LateH") & ""))
                cExecute.sqlParameter_Value("@p22", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LateM") & ""))
                cExecute.sqlParameter_Value("@p23", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("LateB") & ""))
                cExecute.sqlParameter_Value("@p24", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("EarlyH") & ""))
                cExecute.sqlParameter_Value("@p25", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("EarlyM") & ""))
                cExecute.sqlParameter_Value("@p26", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("EarlyB") & ""))
                cExecute.sqlParameter_Value("@p27", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT1H") & ""))
                cExecute.sqlParameter_Value("@p28", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT1M") & ""))
                cExecute.sqlParameter_Value("@p29", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT1B") & ""))
                cExecute.sqlParameter_Value("@p30", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT2H") & ""))
                cExecute.sqlParameter_Value("@p31", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT2M") & ""))
                cExecute.sqlParameter_Value("@p32", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT2B") & ""))
                cExecute.sqlParameter_Value("@p33", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT3H") & ""))
                cExecute.sqlParameter_Value("@p34", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT3M") & ""))
                cExecute.sqlParameter_Value("@p35", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT3B") & ""))
                cExecute.sqlParameter_Value("@p36", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT4H") & ""))
                cExecute.sqlParameter_Value("@p37", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT4M") & ""))
                cExecute.sqlParameter_Value("@p38", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT4B") & ""))
                cExecute.sqlParameter_Value("@p39", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT5H") & ""))
                cExecute.sqlParameter_Value("@p40", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT5M") & ""))
                cExecute.sqlParameter_Value("@p41", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT5B") & ""))
                cExecute.sqlParameter_Value("@p42", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT6B") & ""))
                cExecute.sqlParameter_Value("@p43", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("ShiftN") & ""))
                cExecute.sqlParameter_Value("@p44", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("ShiftOT") & ""))
                cExecute.sqlParameter_Value("@p45", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("ShiftOVOT") & ""))
                cExecute.sqlParameter_Value("@p46", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("FoodN") & ""))
                cExecute.sqlParameter_Value("@p47", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("FoodOT") & ""))
                cExecute.sqlParameter_Value("@p48", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("FoodOVOT") & ""))
                cExecute.sqlParameter_Value("@p49", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("Special1") & ""))
                cExecute.sqlParameter_Value("@p50", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("Special2") & ""))
                cExecute.sqlParameter_Value("@p51", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("Special3") & ""))
                cExecute.sqlParameter_Value("@p52", "DO", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("Special4") & ""))
                ' The person key is trimmed, and year, month and period follow the shared
                ' two-digit format.
                cExecute.sqlParameter_Value("@p53", "NM", Trim(tmpID))
                cExecute.sqlParameter_Value("@p54", "NV", Trim(cmbYear.Text))
                cExecute.sqlParameter_Value("@p55", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                cExecute.sqlParameter_Value("@p56", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                ' Marks the inserted row as the prepared record of the pair.
                cExecute.sqlParameter_Value("@p57", "NV", "P")
                cExecute.sqlParameter_Value("@p58", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT6H") & ""))
                cExecute.sqlParameter_Value("@p59", "I", Val(dsDataPersonBe.Tables("DataPersonBe").Rows(0).Item("OT6M") & ""))
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
                ' After the insert the flag is 0, so the next save updates this P row.
                dvDataPersonBe.Item(0).Item("ckh") = 0
            Catch ex As Exception
                ' Rolls back only the P insert. The committed N record stays, and the amount loops
                ' are skipped.
                cExecute.Rollback()
                MsgBox(Err.Description)
                Exit Sub
            End Try
        End If

        '------------------------------------------------------------------
        Md = New Mydata(ModulClass.adoConn)
        MyDs = New DataSet
        MyDv = New DataView
        ' The year, month and period key for PRT_Amount is built once into sId, AmMo and AmPer. It
        ' uses the same formatting as the timesheet key, so amount rows line up with the timesheet
        ' rows of the same period.
        sId = Trim(cmbYear.Text)
        AmMo = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        AmPer = Trim(cmbPeriod.Text).PadLeft(2, "0")
        ' Both amount loops and both restore loops start from this index.
        ou = 0
        ' Flushes the income grid and ends the edit on the Inde table of dsInDe. The row states
        ' then show which rows the user changed.
        GridEX3.UpdateData()
        BindingContext(dsInDe, "Inde").EndCurrentEdit()

        ' update one row
        MyDv.RowStateFilter = DataViewRowState.ModifiedCurrent
        ' The row-state filter is set before the table, so only rows whose state is Modified are
        ' visible, in their current version. Unchanged rows and newly added rows are skipped. For
        ' example, with five income rows and edits to two, Count is 2 and the loop runs for
        ' indexes 0 and 1.
        MyDv.Table = dsInDe.Tables("Inde")
        ' With no modified rows, Count is 0 and this sizes the array with upper bound -1. The copy
        ' loop, the save loop and the restore loop then do nothing, and the commit runs on an
        ' empty transaction.
        ReDim ckhOld(MyDv.Count - 1)
        For inc = ou To MyDv.Count - 1
            ' Copies each visible row's ckh before the save loop changes it. Delete sets ckh to 0
            ' and insert sets it to 1, and these changes must be undone if the transaction fails.
            ckhOld(inc) = MyDv(inc)("ckh")
        Next
        ' One connExecute and one transaction cover all income rows. If the third row fails, the
        ' first two are rolled back with it, while the timesheet records committed earlier stay
        ' saved.
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try
            For inc = ou To MyDv.Count - 1  ' ทยอยอัพเดต
                ' The person key for deletes and updates is taken from tmpID on every pass. The
                ' insert branch reads tmpID directly.
                id = tmpID
                ' A ckh of 1 marks an amount row that already exists in PRT_Amount, since this
                ' code sets 1 after an insert and 0 after a delete. The branches are: existing and
                ' zero means delete, existing and non-zero means update, not existing and non-zero
                ' means insert, and not existing and zero means do nothing.
                If MyDv(inc)("ckh") = 1 Then   ' update เฉพาะแถวที่เปลี่ยน
                    ' A blank or null amount converts to 0, so clearing the cell removes the
                    ' stored amount instead of saving a zero.
                    If Val(MyDv(inc)("AmountMoney") & "") = 0 Then
                        ' The delete targets one amount line by person, period, month, year and
                        ' IncomeAuto. Its five values are bound in that order.
                        cmdsqlStr = "Delete PRT_Amount " & _
                                    " where PersonID=?" & _
                                    " and AmountPeriod=?" & _
                                    " and AmountMonth=?" & _
                                    " and AmountYear=?" & _
                                    " and IncomeAuto=?"
                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()
                        cExecute.sqlParameter_Value("@p1", "NM", id)
                        cExecute.sqlParameter_Value("@p2", "NV", AmPer)
                        cExecute.sqlParameter_Value("@p3", "NV", AmMo)
                        cExecute.sqlParameter_Value("@p4", "NV", sId)
                        ' IncomeAuto is trimmed for the delete and update keys but not for the
                        ' insert.
                        cExecute.sqlParameter_Value("@p5", "NV", Trim(MyDv(inc)("IncomeAuto")))
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        ' After a delete the row is marked as not stored. If the user later enters
                        ' a non-zero amount, the insert branch runs.
                        MyDv(inc)("ckh") = 0
                    Else
                        ' Updates the single stored amount for this key. The new amount is the
                        ' first marker and the five key values follow in the WHERE order.
                        cmdsqlStr = "Update PRT_Amount Set AmountMoney=? " & _
                                    " where PersonID=?" & _
                                    " and AmountPeriod=?" & _
                                    " and AmountMonth=?" & _
                                    " and AmountYear=?" & _
                                    " and IncomeAuto=?"
                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()


                        ' The raw cell value is bound here, while the insert wraps it in Val. A
                        ' non-zero amount always reaches this branch, because zero was sent to the
                        ' delete above.
                        cExecute.sqlParameter_Value("@p1", "DO", MyDv(inc)("AmountMoney"))
                        cExecute.sqlParameter_Value("@p2", "NM", id)
                        cExecute.sqlParameter_Value("@p3", "NV", AmPer)
                        cExecute.sqlParameter_Value("@p4", "NV", AmMo)
                        cExecute.sqlParameter_Value("@p5", "NV", sId)
                        cExecute.sqlParameter_Value("@p6", "NV", Trim(MyDv(inc)("IncomeAuto")))
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        ' The log entry records the Original version of AmountMoney as the old
                        ' value and the current amount as the new value, for example 1500 to 1800.
                        ' It is written before Commit, so it is already made even if a later row
                        ' fails and the transaction is rolled back.
                        SaveLogFileBe(txtPersonCode.Text, 0, ("ประมวลผล>>แก้ไขรายได้ต่องวด>>") & MyDv(inc)("IncomeName"), MyDv(inc).Row("AmountMoney", DataRowVersion.Original), _
                        Val(MyDv(inc)("AmountMoney")), _
                          "" & Trim(cmbYear.Text) & " - " & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & " - " & Trim(cmbPeriod.Text).PadLeft(2, "0"))
                    End If
                Else
                    ' A row not yet stored is inserted only when its amount is non-zero. A
                    ' modified row that is still zero writes nothing and gets no log entry.
                    If Not Val(MyDv(inc)("AmountMoney") & "") = 0 Then
                        ' The insert lists the five key columns in the same order as the delete's
                        ' WHERE clause and adds AmountMoney last, for six ? markers.
                        cmdsqlStr = "Insert Into PRT_Amount (PersonID,AmountPeriod,AmountMonth,AmountYear,IncomeAuto,AmountMoney" & _
                                    ") values (?,?,?,?,?,?)"
                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()


                        ' The person key, then period, month and year, then IncomeAuto and the
                        ' amount, follow the column list above.
                        cExecute.sqlParameter_Value("@p1", "NM", tmpID)
                        cExecute.sqlParameter_Value("@p2", "NV", AmPer)
                        cExecute.sqlParameter_Value("@p3", "NV", AmMo)
                        cExecute.sqlParameter_Value("@p4", "NV", sId)
                        cExecute.sqlParameter_Value("@p5", "NV", MyDv(inc)("IncomeAuto"))
                        cExecute.sqlParameter_Value("@p6", "DO", Val(MyDv(inc)("AmountMoney")))
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        ' Marks the row as stored, so the next save of this row updates or deletes
                        ' it instead of inserting a second line for the same key.
                        MyDv(inc)("ckh") = 1
                        ' The old value is logged as "-" because no amount existed before this
                        ' insert.
                        SaveLogFileBe(txtPersonCode.Text, 0, ("ประมวลผล>>เพิ่มรายได้ต่องวด>>") & MyDv(inc)("IncomeName"), "-", _
                        Val(MyDv(inc)("AmountMoney")), _
                         "" & Trim(cmbYear.Text) & " - " & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & " - " & Trim(cmbPeriod.Text).PadLeft(2, "0"))
                    End If
                    
                End If
            Next
            ' Commits all income changes together, only after every visible row has been handled
            ' without an exception.
            cExecute.Commit()
        Catch ex As Exception
            ' The rollback undoes every income statement of this pass, but log entries already
            ' written stay. The deductions are not attempted.
            cExecute.Rollback()
            MsgBox(Err.Description)
            ' Writes the saved flags back by index. The view's table and filter are unchanged, so
            ' each index still points to the same row as in the snapshot, and the next save makes
            ' the same delete, update or insert choices.
            For inc = ou To UBound(ckhOld)
                MyDv(inc)("ckh") = ckhOld(inc)
            Next
            Exit Sub
        End Try
        ' Flushes the deduction grid and ends the edit on dsDe. That dataset also names its table
        ' "Inde", so the same table name is used with a different dataset.
        GridEX5.UpdateData()
        BindingContext(dsDe, "Inde").EndCurrentEdit()

        ' update one row
        MyDv.RowStateFilter = DataViewRowState.ModifiedCurrent
        ' MyDv is reused. The ModifiedCurrent filter stays in force, and switching the table to
        ' the deduction data makes the view show only the edited deduction rows.
        MyDv.Table = dsDe.Tables("Inde")
        ' The snapshot is rebuilt for the deduction rows. The income snapshot is no longer needed
        ' once the income transaction has committed.
        ReDim ckhOld(MyDv.Count - 1)
        For inc = ou To MyDv.Count - 1
            ckhOld(inc) = MyDv(inc)("ckh")
        Next
        ' A separate connExecute and transaction for deductions. Income changes are already
        ' committed, so a failure here leaves them saved.
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try
            ' The same four-way choice as for incomes applies: existing and zero means delete,
            ' existing and non-zero means update, new and non-zero means insert, and new and zero
            ' means nothing.
            For inc = ou To MyDv.Count - 1  ' ทยอยอัพเดต
                id = tmpID
                If MyDv(inc)("ckh") = 1 Then   ' update เฉพาะแถวที่เปลี่ยน
                    ' A blank or null deduction converts to 0 and causes the stored line to be
                    ' deleted.
                    If Val(MyDv(inc)("AmountMoney") & "") = 0 Then
                        cmdsqlStr = "Delete PRT_Amount " & _
                                    " where PersonID=?" & _
                                    " and AmountPeriod=?" & _
                                    " and AmountMonth=?" & _
                                    " and AmountYear=?" & _
                                    " and IncomeAuto=?"
                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()
                        cExecute.sqlParameter_Value("@p1", "NM", id)
                        cExecute.sqlParameter_Value("@p2", "NV", AmPer)
                        cExecute.sqlParameter_Value("@p3", "NV", AmMo)
                        cExecute.sqlParameter_Value("@p4", "NV", sId)
                        cExecute.sqlParameter_Value("@p5", "NV", Trim(MyDv(inc)("IncomeAuto")))
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        ' Marks the deleted deduction as not stored, so a later non-zero value
                        ' inserts it again.
                        MyDv(inc)("ckh") = 0
                    Else
                        ' Deduction lines live in the same PRT_Amount table as incomes and use the
                        ' same key columns. The IncomeAuto value keeps the two kinds apart.
                        cmdsqlStr = "Update PRT_Amount Set AmountMoney=? " & _
                                    " where PersonID=?" & _
                                    " and AmountPeriod=?" & _
                                    " and AmountMonth=?" & _
                                    " and AmountYear=?" & _
                                    " and IncomeAuto=?"
                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()


                        cExecute.sqlParameter_Value("@p1", "DO", MyDv(inc)("AmountMoney"))
                        cExecute.sqlParameter_Value("@p2", "NM", id)
                        cExecute.sqlParameter_Value("@p3", "NV", AmPer)
                        cExecute.sqlParameter_Value("@p4", "NV", AmMo)
                        cExecute.sqlParameter_Value("@p5", "NV", sId)
                        cExecute.sqlParameter_Value("@p6", "NV", Trim(MyDv(inc)("IncomeAuto")))
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        ' Logs the deduction's old and new amounts under the deduction label. As
                        ' with incomes, this happens before Commit.
                        SaveLogFileBe(txtPersonCode.Text, 0, ("ประมวลผล>>แก้ไขรายหักต่องวด>>") & MyDv(inc)("IncomeName"), MyDv(inc).Row("AmountMoney", DataRowVersion.Original), _
                        Val(MyDv(inc)("AmountMoney")), _
                           "" & Trim(cmbYear.Text) & " - " & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & " - " & Trim(cmbPeriod.Text).PadLeft(2, "0"))
                    End If
                Else
                    ' Only a non-zero new deduction is inserted. A zero one writes nothing.
                    If Not Val(MyDv(inc)("AmountMoney") & "") = 0 Then
                        cmdsqlStr = "Insert Into PRT_Amount (PersonID,AmountPeriod,AmountMonth,AmountYear,IncomeAuto,AmountMoney" & _
                                    ") values (?,?,?,?,?,?)"
                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()
                        cExecute.sqlParameter_Value("@p1", "NM", tmpID)
                        cExecute.sqlParameter_Value("@p2", "NV", AmPer)
                        cExecute.sqlParameter_Value("@p3", "NV", AmMo)
                        cExecute.sqlParameter_Value("@p4", "NV", sId)
                        cExecute.sqlParameter_Value("@p5", "NV", MyDv(inc)("IncomeAuto"))
                        cExecute.sqlParameter_Value("@p6", "DO", Val(MyDv(inc)("AmountMoney")))
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        ' Marks the inserted deduction as stored, so the next save updates or
                        ' deletes it.
                        MyDv(inc)("ckh") = 1
                        ' The old value is "-" because the line did not exist before.
                        SaveLogFileBe(txtPersonCode.Text, 0, ("ประมวลผล>>เพิ่มรายหักต่องวด>>") & MyDv(inc)("IncomeName"), "-", _
                        Val(MyDv(inc)("AmountMoney")), _
                          "" & Trim(cmbYear.Text) & " - " & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & " - " & Trim(cmbPeriod.Text).PadLeft(2, "0"))
                    End If
                End If
            Next
            ' Commits all deduction statements together after the last visible row.
            cExecute.Commit()
        Catch ex As Exception
            ' Undoes every deduction statement of this pass, restores the deduction flags from the
            ' snapshot and leaves before the success message.
            cExecute.Rollback()
            MsgBox(Err.Description)
            For inc = ou To UBound(ckhOld)
                MyDv(inc)("ckh") = ckhOld(inc)
            Next
            Exit Sub
        End Try

        ' Reached only when no part left early, so the message confirms that all four parts have
        ' been committed.
        MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    ''' <summary>
    ''' One entry of the change log: "Field old -> new, " when the value changed, else "".
    ''' </summary>
    Private Function CheckData(ByVal OldValue As Object, ByVal NewValue As Object, ByVal FieldName As String) As String
        ' Appending "" turns a null on either side into an empty string before the comparison.
        ' With Option Compare Text, the = test on the two strings ignores letter case. For
        ' example, 8 and 8 give "8" = "8" and no entry.
        If (OldValue & "") = (NewValue & "") Then
            Return ""
        End If
        ' Builds one entry with a trailing comma and space, so entries can be joined directly.
        ' Original 3 and Current 5 for LateM give "LateM 3 -> 5, ". A null old value shows as
        ' empty text, as in "LateM  -> 5, ".
        Return FieldName & " " & OldValue & " -> " & NewValue & ", "
    End Function
End Class
