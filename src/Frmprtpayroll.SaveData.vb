' Writes one person's timesheet for one period from the form's working row into PRT_TimeSheet. It
' inserts a new record when no stored row was found and updates the existing one otherwise. The
' row used is the form-level index x into ds table "Pnt_person", but the OT1 to OT5 hour, minute
' and B values and OT6B come from form fields set before the call. The insert-or-update choice
' rests only on whether dsF table "f" holds rows, so that table must already describe the current
' person, year, month, period and status. Every statement goes through the shared cExecute helper
' in a fixed order, and the outcome is left in the form field ChkUpdate.
Option Compare Text
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Janus.Windows.GridEX.EditControls
Imports ClosedXML
Imports ClosedXML.Excel
Partial Public Class Frmprtpayroll
    Inherits System.Windows.Forms.Form


#Region "Fucntion Method"

    ''' <summary>
    ''' Takes no arguments and returns nothing: all input is form state (ds, dsF, x and the OT
    ''' fields) and all output is the database write plus ChkUpdate. A caller that saves several
    ''' people must move x, refresh dsF table "f" and set the OT fields for each person before each
    ''' call, because this method reads only the single row at index x.
    ''' </summary>
    Private Sub SaveData()
        ' xMonth and xPeriod are the month and period key texts. They are built once here and
        ' reused by both branches, so a row written by the insert and a later update use identical
        ' key strings.
        Dim xMonth, xPeriod As String
        ' Values under 10 get a leading zero: TSPeriod 3 becomes "0" & 3 = "03", while 12 stays
        ' "12". The CDec conversion runs before the Try block, so a cell that cannot be converted
        ' raises out of this method and does not reach the Catch, Rollback or message box below.
        If CDec(ds.Tables("Pnt_person").Rows(x)("TSPeriod")) < 10 Then
            ' The zero is prepended to the cell's own text and the result trimmed, so the stored
            ' key is always two characters for the values 1 to 9.
            xPeriod = Trim(CStr("0" & ds.Tables("Pnt_person").Rows(x)("TSPeriod")))
        Else
            ' Values of 10 or more are only trimmed, so " 11 " is saved as "11"; no padding is
            ' added, and three-digit values keep all their digits.
            xPeriod = Trim(ds.Tables("Pnt_person").Rows(x)("TSPeriod"))
        End If
        ' The same padding rule applies to the month: TSMonth 7 gives "07", and TSMonth 10 gives
        ' "10". This text fills TSMonth in the insert column list and in the update's WHERE
        ' clause.
        If CDec(ds.Tables("Pnt_person").Rows(x)("TSMonth")) < 10 Then
            xMonth = Trim(CStr("0" & ds.Tables("Pnt_person").Rows(x)("TSMonth")))
        Else
            xMonth = Trim(ds.Tables("Pnt_person").Rows(x)("TSMonth"))
        End If
        ' Everything from here to End Try is guarded. Any exception raised while building the SQL,
        ' adding parameters, or in Transaction or ExecuteNonQuery ends in Rollback and ChkUpdate =
        ' False, not in an unhandled error.
        Try
            ' An empty dsF table "f" means no stored timesheet row exists for this key, so a new
            ' one is inserted. Any row count above zero, including more than one, takes the update
            ' branch, which then relies on the WHERE clause to find the row.
            If dsF.Tables("f").Rows.Count = 0 Then
                ' The SQL uses bare ? markers and never names @p1 to @p144, so values attach to
                ' columns only by the order in which they are added below. The column list places
                ' the five key columns PersonID, TSYear, TSMonth, TSPeriod and StatusType after
                ' Special4 and before OT6H and OT6M, and the 144 parameter calls follow that
                ' order. Adding or moving a column means putting its parameter call at the
                ' matching position.
                cmdsqlStr = "Insert PRT_TimeSheet (WorkD,WorkH,WorkM,WorkB,WorkHoliday,WorkDec,HoliDayNoPay,HolidayPay,AbsentD,AbsentH,AbsentM,AbsentB,LeaveID,LeaveIH,LeaveIM,LeaveIB,LeaveDD,LeaveDH,LeaveDM,LeaveDB,LateH,LateM,LateB,EarlyH,EarlyM,EarlyB,OT1H,OT1M,OT1B,OT2H,OT2M,OT2B,OT3H,OT3M,OT3B,OT4H,OT4M,OT4B,OT5H,OT5M,OT5B,OT6B,ShiftN,ShiftOT,ShiftOVOT,FoodN,FoodOT,FoodOVOT,Special1,Special2,Special3,Special4,  PersonID,TSYear,TSMonth,TSPeriod,StatusType,OT6H,OT6M,OT1N_H,OT1N_M,OT1N_B,OT2N_H,OT2N_M,OT2N_B,OT3N_H,OT3N_M,OT3N_B,OT4N_H,OT4N_M,OT4N_B,OT5N_H,OT5N_M,OT5N_B,OT6N_H,OT6N_M,OT6N_B,OT1WH_H,OT1WH_M,OT1WH_B,OT2WH_H,OT2WH_M,OT2WH_B,OT3WH_H,OT3WH_M,OT3WH_B,OT4WH_H,OT4WH_M,OT4WH_B,OT5WH_H,OT5WH_M,OT5WH_B,OT6WH_H,OT6WH_M,OT6WH_B,OT1H_H,OT1H_M,OT1H_B,OT2H_H,OT2H_M,OT2H_B,OT3H_H,OT3H_M,OT3H_B,OT4H_H,OT4H_M,OT4H_B,OT5H_H,OT5H_M,OT5H_B,OT6H_H,OT6H_M,OT6H_B,SDate,TDate " & _
                                     ", OTTDK_03H " & _
                                     ", OTTDK_03M " & _
                                     ",OTTDK_05H " & _
                                     ", OTTDK_05M " & _
                                     ", SDateOT " & _
                                     ", TDateOT " & _
                                     ",L1" & _
                                     ",L2" & _
                                     ",L3" & _
                                     ",L4" & _
                                     ",L5" & _
                                     ",L6" & _
                                     ",L7" & _
                                     ",L8" & _
                                     ",L9" & _
                                     ",L10" & _
                                     ",L11" & _
                                     ",L12" & _
                                     ",L13" & _
                                     ",L14" & _
                                     ",L15" & _
                                     ",L16" & _
                                     ",L17" & _
                                     ",L18" & _
                                     ",L19" & _
                                     ",L20" & _
                                     ",Start_EndDate" & _
                                     ",SummerLeave " & _
                                     ", SumABS " & _
                                     ")" & _
                                     "  values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ,? , ? )"
                ' Order of calls on cExecute: the SQL text is assigned first, then cmdConnection
                ' is called, and only then are parameters added. The update branch repeats this
                ' same sequence.
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                ' Numeric cells pass through Val(cell & ""). A DBNull cell concatenates to "" and
                ' Val("") is 0, so missing counts are saved as zero instead of failing. Val reads
                ' only the leading number with "." as the decimal point, so "8.5" gives 8.5 and
                ' "12x" gives 12.
                cExecute.sqlParameter_Value("@p1", "I", Val(ds.Tables("Pnt_person").Rows(x)("WorkD") & ""))
                cExecute.sqlParameter_Value("@p2", "I", Val(ds.Tables("Pnt_person").Rows(x)("WorkH") & ""))
                cExecute.sqlParameter_Value("@p3", "I", Val(ds.Tables("Pnt_person").Rows(x)("WorkM") & ""))
                ' The second argument changes by column. Day, hour and minute counts are added
                ' with "I", while every column ending in B, and the shift, food and special
                ' amounts further down, are added with "DO".
                cExecute.sqlParameter_Value("@p4", "DO", Val(ds.Tables("Pnt_person").Rows(x)("WorkB") & ""))
                cExecute.sqlParameter_Value("@p5", "I", Val(ds.Tables("Pnt_person").Rows(x)("WorkHoliday") & ""))
                cExecute.sqlParameter_Value("@p6", "I", Val(ds.Tables("Pnt_person").Rows(x)("WorkDec") & ""))
                cExecute.sqlParameter_Value("@p7", "I", Val(ds.Tables("Pnt_person").Rows(x)("HoliDayNoPay") & ""))
                ' The row is read with the name HoliDayPay. DataRow lookup by column name falls
                ' back to a case-insensitive match when there is no exact match, so differences in
                ' capital letters between this name and the row's column do not break the read.
                cExecute.sqlParameter_Value("@p8", "I", Val(ds.Tables("Pnt_person").Rows(x)("HoliDayPay") & ""))
                cExecute.sqlParameter_Value("@p9", "I", Val(ds.Tables("Pnt_person").Rows(x)("AbsentD") & ""))
                cExecute.sqlParameter_Value("@p10", "I", Val(ds.Tables("Pnt_person").Rows(x)("AbsentH") & ""))
                cExecute.sqlParameter_Value("@p11", "I", Val(ds.Tables("Pnt_person").Rows(x)("AbsentM") & ""))
                cExecute.sqlParameter_Value("@p12", "DO", Val(ds.Tables("Pnt_person").Rows(x)("AbsentB") & ""))

                ' Leave figures follow the same grouping as work and absence: a day count, an hour
                ' count and a minute count with "I", then the B amount with "DO", in that order
                ' for both leave groups.
                cExecute.sqlParameter_Value("@p13", "I", Val(ds.Tables("Pnt_person").Rows(x)("LeaveID") & ""))
                cExecute.sqlParameter_Value("@p14", "I", Val(ds.Tables("Pnt_person").Rows(x)("LeaveIH") & ""))
                cExecute.sqlParameter_Value("@p15", "I", Val(ds.Tables("Pnt_person").Rows(x)("LeaveIM") & ""))
                cExecute.sqlParameter_Value("@p16", "DO", Val(ds.Tables("Pnt_person").Rows(x)("LeaveIB") & ""))
                cExecute.sqlParameter_Value("@p17", "I", Val(ds.Tables("Pnt_person").Rows(x)("LeaveDD") & ""))
                cExecute.sqlParameter_Value("@p18", "I", Val(ds.Tables("Pnt_person").Rows(x)("LeaveDH") & ""))
                cExecute.sqlParameter_Value("@p19", "I", Val(ds.Tables("Pnt_person").Rows(x)("LeaveDM") & ""))
                cExecute.sqlParameter_Value("@p20", "DO", Val(ds.Tables("Pnt_person").Rows(x)("LeaveDB") & ""))


                ' The late and early groups have no day count, only hour, minute and B, so each
                ' adds three parameters instead of four. That moves the overtime block to start at
                ' @p27.
                cExecute.sqlParameter_Value("@p21", "I", Val(ds.Tables("Pnt_person").Rows(x)("LateH") & ""))
                cExecute.sqlParameter_Value("@p22", "I", Val(ds.Tables("Pnt_person").Rows(x)("LateM") & ""))
                cExecute.sqlParameter_Value("@p23", "DO", Val(ds.Tables("Pnt_person").Rows(x)("LateB") & ""))
                cExecute.sqlParameter_Value("@p24", "I", Val(ds.Tables("Pnt_person").Rows(x)("EarlyH") & ""))
                cExecute.sqlParameter_Value("@p25", "I", Val(ds.Tables("Pnt_person").Rows(x)("EarlyM") & ""))
                cExecute.sqlParameter_Value("@p26", "DO", Val(ds.Tables("Pnt_person").Rows(x)("EarlyB") & ""))

                ' OT1 to OT5 values are read from form-level variables, not from the Pnt_person
                ' row, so they must be set for the current person before SaveData runs; otherwise
                ' values left from an earlier person are written. Val(OT1H & "") turns an unset or
                ' empty variable into 0.
                cExecute.sqlParameter_Value("@p27", "I", Val(OT1H & ""))
                cExecute.sqlParameter_Value("@p28", "I", Val(OT1M & ""))
                cExecute.sqlParameter_Value("@p29", "DO", Val(OT1B & ""))
                cExecute.sqlParameter_Value("@p30", "I", Val(OT2H & ""))
                cExecute.sqlParameter_Value("@p31", "I", Val(OT2M & ""))
                cExecute.sqlParameter_Value("@p32", "DO", Val(OT2B & ""))
                cExecute.sqlParameter_Value("@p33", "I", Val(OT3H & ""))
                cExecute.sqlParameter_Value("@p34", "I", Val(OT3M & ""))
                cExecute.sqlParameter_Value("@p35", "DO", Val(OT3B & ""))
                cExecute.sqlParameter_Value("@p36", "I", Val(OT4H & ""))
                cExecute.sqlParameter_Value("@p37", "I", Val(OT4M & ""))
                cExecute.sqlParameter_Value("@p38", "DO", Val(OT4B & ""))

                ' OT5 closes the form-variable block. Its hour and minute use "I" and its B uses
                ' "DO", like OT1 to OT4 above.
                cExecute.sqlParameter_Value("@p39", "I", Val(OT5H & ""))
                cExecute.sqlParameter_Value("@p40", "I", Val(OT5M & ""))
                cExecute.sqlParameter_Value("@p41", "DO", Val(OT5B & ""))
                ' OT6B sits here beside the other B amounts to match its place in the column list.
                ' OT6H and OT6M are added later, as @p58 and @p59, because the column list names
                ' them after the key columns.
                cExecute.sqlParameter_Value("@p42", "DO", Val(OT6B & ""))
                ' Shift, food and the four special values come from the row and are all added with
                ' "DO". An empty or DBNull cell becomes 0 through the same Val(cell & "") step.
                cExecute.sqlParameter_Value("@p43", "DO", Val(ds.Tables("Pnt_person").Rows(x)("ShiftN") & ""))
                cExecute.sqlParameter_Value("@p44", "DO", Val(ds.Tables("Pnt_person").Rows(x)("ShiftOT") & ""))
                cExecute.sqlParameter_Value("@p45", "DO", Val(ds.Tables("Pnt_person").Rows(x)("ShiftOVOT") & ""))
                cExecute.sqlParameter_Value("@p46", "DO", Val(ds.Tables("Pnt_person").Rows(x)("FoodN") & ""))
                cExecute.sqlParameter_Value("@p47", "DO", Val(ds.Tables("Pnt_person").Rows(x)("FoodOT") & ""))
                cExecute.sqlParameter_Value("@p48", "DO", Val(ds.Tables("Pnt_person").Rows(x)("FoodOVOT") & ""))
                cExecute.sqlParameter_Value("@p49", "DO", Val(ds.Tables("Pnt_person").Rows(x)("Special1") & ""))
                cExecute.sqlParameter_Value("@p50", "DO", Val(ds.Tables("Pnt_person").Rows(x)("Special2") & ""))
                cExecute.sqlParameter_Value("@p51", "DO", Val(ds.Tables("Pnt_person").Rows(x)("Special3") & ""))
                cExecute.sqlParameter_Value("@p52", "DO", Val(ds.Tables("Pnt_person").Rows(x)("Special4") & ""))

                ' First key column. The person id is trimmed text, and the row is read as
                ' "personid"; DataRow lookup ignores case when no exact match exists. The same
                ' Trim(CStr(...)) formatting is used in the update's WHERE clause, so an updated
                ' row matches the one an insert wrote.
                cExecute.sqlParameter_Value("@p53", "NM", Trim(CStr(ds.Tables("Pnt_person").Rows(x)("personid") & "")))

                ' TSYear is sent as trimmed text with no padding. A DBNull year becomes "" through
                ' the & "" concatenation, and that empty text is what the key column receives.
                cExecute.sqlParameter_Value("@p54", "NV", Trim(CStr(ds.Tables("Pnt_person").Rows(x)("TSYear") & "")))

                ' xMonth and xPeriod carry the padded texts built at the top. For example, month 5
                ' and period 2 are stored as "05" and "02".
                cExecute.sqlParameter_Value("@p55", "NV", xMonth)

                cExecute.sqlParameter_Value("@p56", "NV", xPeriod)
                ' StatusType is the fifth key value. Trim(cell & "") maps DBNull to "", and the
                ' update filters on the same text, so a status of "" is still matched
                ' consistently.
                cExecute.sqlParameter_Value("@p57", "NV", Trim(ds.Tables("Pnt_person").Rows(x)("StatusType") & ""))

                ' OT6H and OT6M are added here, right after the key columns, because the insert
                ' column list places them after StatusType rather than next to OT6B.
                cExecute.sqlParameter_Value("@p58", "I", Val(OT6H & ""))
                cExecute.sqlParameter_Value("@p59", "I", Val(OT6M & ""))

                ' The N, WH and H overtime groups each hold six rates with hour, minute and B
                ' values read straight from the row. That is 18 parameters per group and 54 in
                ' all, running @p60 to @p113.
                cExecute.sqlParameter_Value("@p60", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT1N_H") & ""))
                cExecute.sqlParameter_Value("@p61", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT1N_M") & ""))
                cExecute.sqlParameter_Value("@p62", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT1N_B") & ""))
                cExecute.sqlParameter_Value("@p63", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT2N_H") & ""))
                cExecute.sqlParameter_Value("@p64", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT2N_M") & ""))
                cExecute.sqlParameter_Value("@p65", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT2N_B") & ""))
                cExecute.sqlParameter_Value("@p66", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT3N_H") & ""))
                cExecute.sqlParameter_Value("@p67", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT3N_M") & ""))
                cExecute.sqlParameter_Value("@p68", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT3N_B") & ""))
                cExecute.sqlParameter_Value("@p69", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT4N_H") & ""))
                cExecute.sqlParameter_Value("@p70", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT4N_M") & ""))
                cExecute.sqlParameter_Value("@p71", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT4N_B") & ""))

                ' Rates 5 and 6 of the N group complete the group at @p77; the WH group begins
                ' right after it.
                cExecute.sqlParameter_Value("@p72", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT5N_H") & ""))
                cExecute.sqlParameter_Value("@p73", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT5N_M") & ""))
                cExecute.sqlParameter_Value("@p74", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT5N_B") & ""))
                cExecute.sqlParameter_Value("@p75", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT6N_H") & ""))
                cExecute.sqlParameter_Value("@p76", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT6N_M") & ""))
                cExecute.sqlParameter_Value("@p77", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT6N_B") & ""))

                ' WH group: six rates, each with hour and minute as "I" and B as "DO", @p78 to
                ' @p95, in the same order as the column list.
                cExecute.sqlParameter_Value("@p78", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT1WH_H") & ""))
                cExecute.sqlParameter_Value("@p79", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT1WH_M") & ""))
                cExecute.sqlParameter_Value("@p80", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT1WH_B") & ""))
                cExecute.sqlParameter_Value("@p81", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT2WH_H") & ""))
                cExecute.sqlParameter_Value("@p82", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT2WH_M") & ""))
                cExecute.sqlParameter_Value("@p83", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT2WH_B") & ""))
                cExecute.sqlParameter_Value("@p84", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT3WH_H") & ""))
                cExecute.sqlParameter_Value("@p85", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT3WH_M") & ""))
                cExecute.sqlParameter_Value("@p86", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT3WH_B") & ""))
                cExecute.sqlParameter_Value("@p87", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT4WH_H") & ""))
                cExecute.sqlParameter_Value("@p88", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT4WH_M") & ""))
                cExecute.sqlParameter_Value("@p89", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT4WH_B") & ""))

                ' OT5WH keeps the hour, minute, B order used for every rate, so each triple
                ' occupies three consecutive parameter numbers.
                cExecute.sqlParameter_Value("@p90", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT5WH_H") & ""))
                cExecute.sqlParameter_Value("@p91", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT5WH_M") & ""))
                cExecute.sqlParameter_Value("@p92", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT5WH_B") & ""))

                ' OT6WH ends the WH group at @p95.
                cExecute.sqlParameter_Value("@p93", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT6WH_H") & ""))
                cExecute.sqlParameter_Value("@p94", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT6WH_M") & ""))
                cExecute.sqlParameter_Value("@p95", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT6WH_B") & ""))

                ' H group: the same triple pattern for rates 1 to 6, @p96 to @p113. These are row
                ' columns and are separate from the form variables OT6H and OT6M bound earlier.
                cExecute.sqlParameter_Value("@p96", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT1H_H") & ""))
                cExecute.sqlParameter_Value("@p97", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT1H_M") & ""))
                cExecute.sqlParameter_Value("@p98", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT1H_B") & ""))
                cExecute.sqlParameter_Value("@p99", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT2H_H") & ""))
                cExecute.sqlParameter_Value("@p100", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT2H_M") & ""))
                cExecute.sqlParameter_Value("@p101", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT2H_B") & ""))
                cExecute.sqlParameter_Value("@p102", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT3H_H") & ""))
                cExecute.sqlParameter_Value("@p103", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT3H_M") & ""))
                cExecute.sqlParameter_Value("@p104", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT3H_B") & ""))
                cExecute.sqlParameter_Value("@p105", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT4H_H") & ""))
                cExecute.sqlParameter_Value("@p106", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT4H_M") & ""))
                cExecute.sqlParameter_Value("@p107", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT4H_B") & ""))
                cExecute.sqlParameter_Value("@p108", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT5H_H") & ""))
                cExecute.sqlParameter_Value("@p109", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT5H_M") & ""))
                cExecute.sqlParameter_Value("@p110", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT5H_B") & ""))
                cExecute.sqlParameter_Value("@p111", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT6H_H") & ""))
                cExecute.sqlParameter_Value("@p112", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT6H_M") & ""))
                cExecute.sqlParameter_Value("@p113", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT6H_B") & ""))
                ' SDate and TDate are passed as the raw cell values with "D". They skip Val and
                ' Trim, so the row's value, DBNull included, reaches sqlParameter_Value unchanged.
                cExecute.sqlParameter_Value("@p114", "D", ds.Tables("Pnt_person").Rows(x)("SDate"))
                cExecute.sqlParameter_Value("@p115", "D", ds.Tables("Pnt_person").Rows(x)("TDate"))
                ' The OTTDK_03 and OTTDK_05 pairs have hours and minutes only, no B amount, and
                ' all four are added with "I".
                cExecute.sqlParameter_Value("@p116", "I", Val(ds.Tables("Pnt_person").Rows(x)("OTTDK_03H") & ""))
                cExecute.sqlParameter_Value("@p117", "I", Val(ds.Tables("Pnt_person").Rows(x)("OTTDK_03M") & ""))
                cExecute.sqlParameter_Value("@p118", "I", Val(ds.Tables("Pnt_person").Rows(x)("OTTDK_05H") & ""))
                cExecute.sqlParameter_Value("@p119", "I", Val(ds.Tables("Pnt_person").Rows(x)("OTTDK_05M") & ""))
                ' SDateOT falls back to SDate when the row's SDateEOT cell is DBNull. For example,
                ' a row with SDate filled and SDateEOT empty stores the same date in both SDate
                ' and SDateOT.
                If IsDBNull(ds.Tables("Pnt_person").Rows(x)("SDateEOT")) Then
                    cExecute.sqlParameter_Value("@p120", "D", ds.Tables("Pnt_person").Rows(x)("SDate"))
                Else
                    cExecute.sqlParameter_Value("@p120", "D", ds.Tables("Pnt_person").Rows(x)("SDateEOT"))
                End If
                ' TDateOT takes EDateEOT when it is present and TDate otherwise, mirroring the
                ' start-date fallback just above. The two fallbacks are checked independently, so
                ' one can use the EOT date while the other falls back.
                If IsDBNull(ds.Tables("Pnt_person").Rows(x)("EDateEOT")) Then
                    cExecute.sqlParameter_Value("@p121", "D", ds.Tables("Pnt_person").Rows(x)("TDate"))
                Else
                    cExecute.sqlParameter_Value("@p121", "D", ds.Tables("Pnt_person").Rows(x)("EDateEOT"))
                End If
                ' L1 to L20 pass the raw cell with "NV", with no Trim and no & "". A DBNull here
                ' is therefore handed on as is, unlike the numeric columns, which turn DBNull into
                ' 0.
                cExecute.sqlParameter_Value("@p122", "NV", ds.Tables("Pnt_person").Rows(x)("L1"))
                cExecute.sqlParameter_Value("@p123", "NV", ds.Tables("Pnt_person").Rows(x)("L2"))
                cExecute.sqlParameter_Value("@p124", "NV", ds.Tables("Pnt_person").Rows(x)("L3"))
                cExecute.sqlParameter_Value("@p125", "NV", ds.Tables("Pnt_person").Rows(x)("L4"))
                cExecute.sqlParameter_Value("@p126", "NV", ds.Tables("Pnt_person").Rows(x)("L5"))
                cExecute.sqlParameter_Value("@p127", "NV", ds.Tables("Pnt_person").Rows(x)("L6"))
                cExecute.sqlParameter_Value("@p128", "NV", ds.Tables("Pnt_person").Rows(x)("L7"))
                cExecute.sqlParameter_Value("@p129", "NV", ds.Tables("Pnt_person").Rows(x)("L8"))
                cExecute.sqlParameter_Value("@p130", "NV", ds.Tables("Pnt_person").Rows(x)("L9"))
                ' L10 to L20 continue the same raw pass-through, @p131 to @p141.
                cExecute.sqlParameter_Value("@p131", "NV", ds.Tables("Pnt_person").Rows(x)("L10"))
                cExecute.sqlParameter_Value("@p132", "NV", ds.Tables("Pnt_person").Rows(x)("L11"))
                cExecute.sqlParameter_Value("@p133", "NV", ds.Tables("Pnt_person").Rows(x)("L12"))
                cExecute.sqlParameter_Value("@p134", "NV", ds.Tables("Pnt_person").Rows(x)("L13"))
                cExecute.sqlParameter_Value("@p135", "NV", ds.Tables("Pnt_person").Rows(x)("L14"))
                cExecute.sqlParameter_Value("@p136", "NV", ds.Tables("Pnt_person").Rows(x)("L15"))
                cExecute.sqlParameter_Value("@p137", "NV", ds.Tables("Pnt_person").Rows(x)("L16"))
                cExecute.sqlParameter_Value("@p138", "NV", ds.Tables("Pnt_person").Rows(x)("L17"))
                cExecute.sqlParameter_Value("@p139", "NV", ds.Tables("Pnt_person").Rows(x)("L18"))
                cExecute.sqlParameter_Value("@p140", "NV", ds.Tables("Pnt_person").Rows(x)("L19"))
                cExecute.sqlParameter_Value("@p141", "NV", ds.Tables("Pnt_person").Rows(x)("L20"))
                ' Start_EndDate, SummerLeave and SumABS are also passed raw as "NV". They are the
                ' last three columns of the insert list, ending at @p144.
                cExecute.sqlParameter_Value("@p142", "NV", ds.Tables("Pnt_person").Rows(x)("Start_EndDate"))
                cExecute.sqlParameter_Value("@p143", "NV", ds.Tables("Pnt_person").Rows(x)("SummerLeave"))
                cExecute.sqlParameter_Value("@p144", "NV", ds.Tables("Pnt_person").Rows(x)("SumABS"))
                ' Transaction is called only after all 144 parameters are added and just before
                ' ExecuteNonQuery. If anything in this sequence throws, the Catch calls Rollback
                ' on the same helper.
                cExecute.Transaction()
                cExecute.ExecuteNonQuery()

            Else
                ' The update sets 139 columns and then filters on the five key columns. Because
                ' the ? markers bind by position, the SET values take @p1 to @p139 and the key
                ' values take @p140 to @p144, so the key parameters must stay last. An UPDATE
                ' whose WHERE matches no row changes nothing.
                cmdsqlStr = "Update PRT_TimeSheet Set " & _
                                     "WorkD=?," & _
                                     "WorkH=?," & _
                                     "WorkM=?," & _
                                     "WorkB=?," & _
                                     "WorkHoliday=?," & _
                                     "WorkDec=?," & _
                                     "HoliDayNoPay=?," & _
                                     "HolidayPay=?," & _
                                     "AbsentD=?," & _
                                     "AbsentH=?," & _
                                     "AbsentM=?," & _
                                     "AbsentB=?," & _
                                     "LeaveID=?," & _
                                     "LeaveIH=?," & _
                                     "LeaveIM=?," & _
                                     "LeaveIB=?," & _
                                     "LeaveDD=?," & _
                                     "LeaveDH=?," & _
                                     "LeaveDM=?," & _
                                     "LeaveDB=?," & _
                                     "LateH=?," & _
                                     "LateM=?," & _
                                     "LateB=?," & _
                                     "EarlyH=?," & _
                                     "EarlyM=?," & _
                                     "EarlyB=?," & _
                                     "OT1H=?," & _
                                     "OT1M=?," & _
                                     "OT1B=?," & _
                                     "OT2H=?," & _
                                     "OT2M=?," & _
                                     "OT2B=?," & _
                                     "OT3H=?," & _
                                     "OT3M=?," & _
                                     "OT3B=?," & _
                                     "OT4H=?," & _
                                     "OT4M=?," & _
                                     "OT4B=?," & _
                                     "OT5H=?," & _
                                     "OT5M=?," & _
                                     "OT5B=?," & _
                                     "OT6B=?," & _
                                     "ShiftN=?," & _
                                     "ShiftOT=?," & _
                                     "ShiftOVOT=?," & _
                                     "FoodN=?," & _
                                     "FoodOT=?," & _
                                     "FoodOVOT=?," & _
                                     "Special1=?," & _
                                     "Special2=?," & _
                                     "Special3=?," & _
                                     "Special4=? " & _
                                     ",OT6H=?," & _
                                     "OT6M=?," & _
                                     "OT1N_H=?," & _
                                     "OT1N_M=?," & _
                                     "OT1N_B=?," & _
                                     "OT2N_H=?," & _
                                     "OT2N_M=?," & _
                                     "OT2N_B=?," & _
                                     "OT3N_H=?," & _
                                     "OT3N_M=?," & _
                                     "OT3N_B=?," & _
                                     "OT4N_H=?," & _
                                     "OT4N_M=?," & _
                                     "OT4N_B=?," & _
                                     "OT5N_H=?," & _
                                     "OT5N_M=?," & _
                                     "OT5N_B=?," & _
                                     "OT6N_H=?," & _
                                     "OT6N_M=?," & _
                                     "OT6N_B=?," & _
                                     "OT1WH_H=?," & _
                                     "OT1WH_M=?," & _
                                     "OT1WH_B=?," & _
                                     "OT2WH_H=?," & _
                                     "OT2WH_M=?," & _
                                     "OT2WH_B=?," & _
                                     "OT3WH_H=?," & _
                                     "OT3WH_M=?," & _
                                     "OT3WH_B=?," & _
                                     "OT4WH_H=?," & _
                                     "OT4WH_M=?," & _
                                     "OT4WH_B=?," & _
                                     "OT5WH_H=?," & _
                                     "OT5WH_M=?," & _
                                     "OT5WH_B=?," & _
                                     "OT6WH_H=?," & _
                                     "OT6WH_M=?," & _
                                     "OT6WH_B=?," & _
                                     "OT1H_H=?," & _
                                     "OT1H_M=?," & _
                                     "OT1H_B=?," & _
                                     "OT2H_H=?," & _
                                     "OT2H_M=?," & _
                                     "OT2H_B=?," & _
                                     "OT3H_H=?," & _
                                     "OT3H_M=?," & _
                                     "OT3H_B=?," & _
                                     "OT4H_H=?," & _
                                     "OT4H_M=?," & _
                                     "OT4H_B=?," & _
                                     "OT5H_H=?," & _
                                     "OT5H_M=?," & _
                                     "OT5H_B=?," & _
                                     "OT6H_H=?," & _
                                     "OT6H_M=?," & _
                                     "OT6H_B=?," & _
                                     "SDate=?," & _
                                     "TDate=? " & _
                             ",OTTDK_03H = ? " & _
                             " , OTTDK_03M = ?" & _
                             ",OTTDK_05H = ? " & _
                             ", OTTDK_05M = ? " & _
                             ",SDateOT = ? " & _
                             " , TDateOT = ? " & _
                             " ,L1  = ? " & _
                             " ,L2 = ? " & _
                             " ,L3 = ? " & _
                             " ,L4 = ? " & _
                             " ,L5 = ? " & _
                             " ,L6 = ? " & _
                             " ,L7 = ? " & _
                             " ,L8 = ? " & _
                             " ,L9 = ? " & _
                             " ,L10 = ? " & _
                             " ,L11 = ? " & _
                             " ,L12 = ? " & _
                             " ,L13 = ? " & _
                             " ,L14 = ? " & _
                             " ,L15 = ? " & _
                             " ,L16 = ? " & _
                             " ,L17 = ? " & _
                             " ,L18 = ? " & _
                             " ,L19 = ? " & _
                             " ,L20 = ? " & _
                             " ,Start_EndDate = ? " & _
                             " ,SummerLeave = ? " & _
                             " , SumABS = ?  " & _
                        " where PRT_TimeSheet.PersonID= ?  and PRT_TimeSheet.TSYear=? and PRT_TimeSheet.TSMonth=? and PRT_TimeSheet.TSPeriod=?  and PRT_TimeSheet.StatusType = ?"
                ' Same call order as the insert branch: assign sqlStr, call cmdConnection, then
                ' add parameters in marker order.
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                ' Work through Special4 (@p1 to @p52) are bound exactly as in the insert. The two
                ' branches differ only from @p53 on.
                cExecute.sqlParameter_Value("@p1", "I", Val(ds.Tables("Pnt_person").Rows(x)("WorkD") & ""))
                cExecute.sqlParameter_Value("@p2", "I", Val(ds.Tables("Pnt_person").Rows(x)("WorkH") & ""))
                cExecute.sqlParameter_Value("@p3", "I", Val(ds.Tables("Pnt_person").Rows(x)("WorkM") & ""))
                cExecute.sqlParameter_Value("@p4", "DO", Val(ds.Tables("Pnt_person").Rows(x)("WorkB") & ""))
                cExecute.sqlParameter_Value("@p5", "I", Val(ds.Tables("Pnt_person").Rows(x)("WorkHoliday") & ""))
                cExecute.sqlParameter_Value("@p6", "I", Val(ds.Tables("Pnt_person").Rows(x)("WorkDec") & ""))
                cExecute.sqlParameter_Value("@p7", "I", Val(ds.Tables("Pnt_person").Rows(x)("HoliDayNoPay") & ""))
                cExecute.sqlParameter_Value("@p8", "I", Val(ds.Tables("Pnt_person").Rows(x)("HoliDayPay") & ""))
                cExecute.sqlParameter_Value("@p9", "I", Val(ds.Tables("Pnt_person").Rows(x)("AbsentD") & ""))
                cExecute.sqlParameter_Value("@p10", "I", Val(ds.Tables("Pnt_person").Rows(x)("AbsentH") & ""))
                cExecute.sqlParameter_Value("@p11", "I", Val(ds.Tables("Pnt_person").Rows(x)("AbsentM") & ""))
                cExecute.sqlParameter_Value("@p12", "DO", Val(ds.Tables("Pnt_person").Rows(x)("AbsentB") & ""))

                cExecute.sqlParameter_Value("@p13", "I", Val(ds.Tables("Pnt_person").Rows(x)("LeaveID") & ""))
                cExecute.sqlParameter_Value("@p14", "I", Val(ds.Tables("Pnt_person").Rows(x)("LeaveIH") & ""))
                cExecute.sqlParameter_Value("@p15", "I", Val(ds.Tables("Pnt_person").Rows(x)("LeaveIM") & ""))
                cExecute.sqlParameter_Value("@p16", "DO", Val(ds.Tables("Pnt_person").Rows(x)("LeaveIB") & ""))
                cExecute.sqlParameter_Value("@p17", "I", Val(ds.Tables("Pnt_person").Rows(x)("LeaveDD") & ""))
                cExecute.sqlParameter_Value("@p18", "I", Val(ds.Tables("Pnt_person").Rows(x)("LeaveDH") & ""))
                cExecute.sqlParameter_Value("@p19", "I", Val(ds.Tables("Pnt_person").Rows(x)("LeaveDM") & ""))
                cExecute.sqlParameter_Value("@p20", "DO", Val(ds.Tables("Pnt_person").Rows(x)("LeaveDB") & ""))


                ' The late and early triples keep the same positions, @p21 to @p26, as in the
                ' insert.
                cExecute.sqlParameter_Value("@p21", "I", Val(ds.Tables("Pnt_person").Rows(x)("LateH") & ""))
                cExecute.sqlParameter_Value("@p22", "I", Val(ds.Tables("Pnt_person").Rows(x)("LateM") & ""))
                cExecute.sqlParameter_Value("@p23", "DO", Val(ds.Tables("Pnt_person").Rows(x)("LateB") & ""))
                cExecute.sqlParameter_Value("@p24", "I", Val(ds.Tables("Pnt_person").Rows(x)("EarlyH") & ""))
                cExecute.sqlParameter_Value("@p25", "I", Val(ds.Tables("Pnt_person").Rows(x)("EarlyM") & ""))
                cExecute.sqlParameter_Value("@p26", "DO", Val(ds.Tables("Pnt_person").Rows(x)("EarlyB") & ""))

                ' The OT1 to OT5 values and OT6B again come from the form variables, so the same
                ' requirement holds: set them for the current person before calling SaveData.
                cExecute.sqlParameter_Value("@p27", "I", Val(OT1H & ""))
                cExecute.sqlParameter_Value("@p28", "I", Val(OT1M & ""))
                cExecute.sqlParameter_Value("@p29", "DO", Val(OT1B & ""))
                cExecute.sqlParameter_Value("@p30", "I", Val(OT2H & ""))
                cExecute.sqlParameter_Value("@p31", "I", Val(OT2M & ""))
                cExecute.sqlParameter_Value("@p32", "DO", Val(OT2B & ""))
                cExecute.sqlParameter_Value("@p33", "I", Val(OT3H & ""))
                cExecute.sqlParameter_Value("@p34", "I", Val(OT3M & ""))
                cExecute.sqlParameter_Value("@p35", "DO", Val(OT3B & ""))
                cExecute.sqlParameter_Value("@p36", "I", Val(OT4H & ""))
                cExecute.sqlParameter_Value("@p37", "I", Val(OT4M & ""))
                cExecute.sqlParameter_Value("@p38", "DO", Val(OT4B & ""))

                cExecute.sqlParameter_Value("@p39", "I", Val(OT5H & ""))
                cExecute.sqlParameter_Value("@p40", "I", Val(OT5M & ""))
                cExecute.sqlParameter_Value("@p41", "DO", Val(OT5B & ""))
                cExecute.sqlParameter_Value("@p42", "DO", Val(OT6B & ""))
                ' Shift, food and special amounts are added with "DO" at @p43 to @p52, matching
                ' the SET order.
                cExecute.sqlParameter_Value("@p43", "DO", Val(ds.Tables("Pnt_person").Rows(x)("ShiftN") & ""))
                cExecute.sqlParameter_Value("@p44", "DO", Val(ds.Tables("Pnt_person").Rows(x)("ShiftOT") & ""))
                cExecute.sqlParameter_Value("@p45", "DO", Val(ds.Tables("Pnt_person").Rows(x)("ShiftOVOT") & ""))
                cExecute.sqlParameter_Value("@p46", "DO", Val(ds.Tables("Pnt_person").Rows(x)("FoodN") & ""))
                cExecute.sqlParameter_Value("@p47", "DO", Val(ds.Tables("Pnt_person").Rows(x)("FoodOT") & ""))
                cExecute.sqlParameter_Value("@p48", "DO", Val(ds.Tables("Pnt_person").Rows(x)("FoodOVOT") & ""))
                cExecute.sqlParameter_Value("@p49", "DO", Val(ds.Tables("Pnt_person").Rows(x)("Special1") & ""))
                cExecute.sqlParameter_Value("@p50", "DO", Val(ds.Tables("Pnt_person").Rows(x)("Special2") & ""))
                cExecute.sqlParameter_Value("@p51", "DO", Val(ds.Tables("Pnt_person").Rows(x)("Special3") & ""))
                cExecute.sqlParameter_Value("@p52", "DO", Val(ds.Tables("Pnt_person").Rows(x)("Special4") & ""))

                ' Unlike the insert, OT6H and OT6M follow Special4 directly, because the key
                ' columns moved to the WHERE clause. They are @p53 and @p54 here instead of @p58
                ' and @p59.
                cExecute.sqlParameter_Value("@p53", "I", Val(OT6H & ""))
                cExecute.sqlParameter_Value("@p54", "I", Val(OT6M & ""))

                ' From here on each parameter number is five lower than in the insert; for
                ' example, OT1N_H is @p55 here and @p60 there. The difference is the five key
                ' values that now sit at the end.
                cExecute.sqlParameter_Value("@p55", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT1N_H") & ""))
                cExecute.sqlParameter_Value("@p56", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT1N_M") & ""))
                cExecute.sqlParameter_Value("@p57", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT1N_B") & ""))
                cExecute.sqlParameter_Value("@p58", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT2N_H") & ""))
                cExecute.sqlParameter_Value("@p59", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT2N_M") & ""))
                cExecute.sqlParameter_Value("@p60", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT2N_B") & ""))
                cExecute.sqlParameter_Value("@p61", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT3N_H") & ""))
                cExecute.sqlParameter_Value("@p62", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT3N_M") & ""))
                cExecute.sqlParameter_Value("@p63", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT3N_B") & ""))
                cExecute.sqlParameter_Value("@p64", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT4N_H") & ""))
                cExecute.sqlParameter_Value("@p65", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT4N_M") & ""))
                cExecute.sqlParameter_Value("@p66", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT4N_B") & ""))

                cExecute.sqlParameter_Value("@p67", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT5N_H") & ""))
                cExecute.sqlParameter_Value("@p68", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT5N_M") & ""))
                cExecute.sqlParameter_Value("@p69", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT5N_B") & ""))
                cExecute.sqlParameter_Value("@p70", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT6N_H") & ""))
                cExecute.sqlParameter_Value("@p71", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT6N_M") & ""))
                cExecute.sqlParameter_Value("@p72", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT6N_B") & ""))

                ' WH group, @p73 to @p90, in the same hour, minute, B order as the SET list.
                cExecute.sqlParameter_Value("@p73", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT1WH_H") & ""))
                cExecute.sqlParameter_Value("@p74", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT1WH_M") & ""))
                cExecute.sqlParameter_Value("@p75", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT1WH_B") & ""))
                cExecute.sqlParameter_Value("@p76", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT2WH_H") & ""))
                cExecute.sqlParameter_Value("@p77", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT2WH_M") & ""))
                cExecute.sqlParameter_Value("@p78", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT2WH_B") & ""))
                cExecute.sqlParameter_Value("@p79", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT3WH_H") & ""))
                cExecute.sqlParameter_Value("@p80", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT3WH_M") & ""))
                cExecute.sqlParameter_Value("@p81", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT3WH_B") & ""))
                cExecute.sqlParameter_Value("@p82", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT4WH_H") & ""))
                cExecute.sqlParameter_Value("@p83", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT4WH_M") & ""))
                cExecute.sqlParameter_Value("@p84", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT4WH_B") & ""))

                cExecute.sqlParameter_Value("@p85", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT5WH_H") & ""))
                cExecute.sqlParameter_Value("@p86", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT5WH_M") & ""))
                cExecute.sqlParameter_Value("@p87", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT5WH_B") & ""))

                cExecute.sqlParameter_Value("@p88", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT6WH_H") & ""))
                cExecute.sqlParameter_Value("@p89", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT6WH_M") & ""))
                cExecute.sqlParameter_Value("@p90", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT6WH_B") & ""))

                ' H group, @p91 to @p108. It is read from the row and is separate from the form
                ' variables OT6H and OT6M.
                cExecute.sqlParameter_Value("@p91", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT1H_H") & ""))
                cExecute.sqlParameter_Value("@p92", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT1H_M") & ""))
                cExecute.sqlParameter_Value("@p93", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT1H_B") & ""))
                cExecute.sqlParameter_Value("@p94", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT2H_H") & ""))
                cExecute.sqlParameter_Value("@p95", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT2H_M") & ""))
                cExecute.sqlParameter_Value("@p96", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT2H_B") & ""))
                cExecute.sqlParameter_Value("@p97", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT3H_H") & ""))
                cExecute.sqlParameter_Value("@p98", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT3H_M") & ""))
                cExecute.sqlParameter_Value("@p99", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT3H_B") & ""))
                cExecute.sqlParameter_Value("@p100", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT4H_H") & ""))
                cExecute.sqlParameter_Value("@p101", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT4H_M") & ""))
                cExecute.sqlParameter_Value("@p102", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT4H_B") & ""))
                cExecute.sqlParameter_Value("@p103", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT5H_H") & ""))
                cExecute.sqlParameter_Value("@p104", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT5H_M") & ""))
                cExecute.sqlParameter_Value("@p105", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT5H_B") & ""))
                cExecute.sqlParameter_Value("@p106", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT6H_H") & ""))
                cExecute.sqlParameter_Value("@p107", "I", Val(ds.Tables("Pnt_person").Rows(x)("OT6H_M") & ""))
                cExecute.sqlParameter_Value("@p108", "DO", Val(ds.Tables("Pnt_person").Rows(x)("OT6H_B") & ""))
                ' Raw SDate and TDate, as in the insert, at @p109 and @p110.
                cExecute.sqlParameter_Value("@p109", "D", ds.Tables("Pnt_person").Rows(x)("SDate"))
                cExecute.sqlParameter_Value("@p110", "D", ds.Tables("Pnt_person").Rows(x)("TDate"))
                ' The OTTDK hour and minute pairs, @p111 to @p114, use "I" with the Val(cell & "")
                ' zero default.
                cExecute.sqlParameter_Value("@p111", "I", Val(ds.Tables("Pnt_person").Rows(x)("OTTDK_03H") & ""))
                cExecute.sqlParameter_Value("@p112", "I", Val(ds.Tables("Pnt_person").Rows(x)("OTTDK_03M") & ""))
                cExecute.sqlParameter_Value("@p113", "I", Val(ds.Tables("Pnt_person").Rows(x)("OTTDK_05H") & ""))
                cExecute.sqlParameter_Value("@p114", "I", Val(ds.Tables("Pnt_person").Rows(x)("OTTDK_05M") & ""))
                ' Same SDateEOT-or-SDate fallback as the insert, so an update recomputes SDateOT
                ' from the current row each time it runs.
                If IsDBNull(ds.Tables("Pnt_person").Rows(x)("SDateEOT")) Then
                    cExecute.sqlParameter_Value("@p115", "D", ds.Tables("Pnt_person").Rows(x)("SDate"))
                Else
                    cExecute.sqlParameter_Value("@p115", "D", ds.Tables("Pnt_person").Rows(x)("SDateEOT"))
                End If
                ' Same EDateEOT-or-TDate fallback, bound at @p116.
                If IsDBNull(ds.Tables("Pnt_person").Rows(x)("EDateEOT")) Then
                    cExecute.sqlParameter_Value("@p116", "D", ds.Tables("Pnt_person").Rows(x)("TDate"))
                Else
                    cExecute.sqlParameter_Value("@p116", "D", ds.Tables("Pnt_person").Rows(x)("EDateEOT"))
                End If
                ' L1 to L20 at @p117 to @p136, passed raw so that DBNull is not changed to text.
                cExecute.sqlParameter_Value("@p117", "NV", ds.Tables("Pnt_person").Rows(x)("L1"))
                cExecute.sqlParameter_Value("@p118", "NV", ds.Tables("Pnt_person").Rows(x)("L2"))
                cExecute.sqlParameter_Value("@p119", "NV", ds.Tables("Pnt_person").Rows(x)("L3"))
                cExecute.sqlParameter_Value("@p120", "NV", ds.Tables("Pnt_person").Rows(x)("L4"))
                cExecute.sqlParameter_Value("@p121", "NV", ds.Tables("Pnt_person").Rows(x)("L5"))
                cExecute.sqlParameter_Value("@p122", "NV", ds.Tables("Pnt_person").Rows(x)("L6"))
                cExecute.sqlParameter_Value("@p123", "NV", ds.Tables("Pnt_person").Rows(x)("L7"))
                cExecute.sqlParameter_Value("@p124", "NV", ds.Tables("Pnt_person").Rows(x)("L8"))
                cExecute.sqlParameter_Value("@p125", "NV", ds.Tables("Pnt_person").Rows(x)("L9"))
                cExecute.sqlParameter_Value("@p126", "NV", ds.Tables("Pnt_person").Rows(x)("L10"))
                cExecute.sqlParameter_Value("@p127", "NV", ds.Tables("Pnt_person").Rows(x)("L11"))
                cExecute.sqlParameter_Value("@p128", "NV", ds.Tables("Pnt_person").Rows(x)("L12"))
                cExecute.sqlParameter_Value("@p129", "NV", ds.Tables("Pnt_person").Rows(x)("L13"))
                cExecute.sqlParameter_Value("@p130", "NV", ds.Tables("Pnt_person").Rows(x)("L14"))
                cExecute.sqlParameter_Value("@p131", "NV", ds.Tables("Pnt_person").Rows(x)("L15"))
                cExecute.sqlParameter_Value("@p132", "NV", ds.Tables("Pnt_person").Rows(x)("L16"))
                cExecute.sqlParameter_Value("@p133", "NV", ds.Tables("Pnt_person").Rows(x)("L17"))
                cExecute.sqlParameter_Value("@p134", "NV", ds.Tables("Pnt_person").Rows(x)("L18"))
                cExecute.sqlParameter_Value("@p135", "NV", ds.Tables("Pnt_person").Rows(x)("L19"))
                cExecute.sqlParameter_Value("@p136", "NV", ds.Tables("Pnt_person").Rows(x)("L20"))
                ' The last three SET values come just before the WHERE keys. Adding a SET column
                ' means inserting its parameter here, ahead of @p140.
                cExecute.sqlParameter_Value("@p137", "NV", ds.Tables("Pnt_person").Rows(x)("Start_EndDate"))
                cExecute.sqlParameter_Value("@p138", "NV", ds.Tables("Pnt_person").Rows(x)("SummerLeave"))
                cExecute.sqlParameter_Value("@p139", "NV", ds.Tables("Pnt_person").Rows(x)("SumABS"))
                ' The five WHERE values use the same formatting as the insert's key values; for
                ' example, period 4 becomes "04" in both. This is how the update finds the row an
                ' earlier insert wrote.
                cExecute.sqlParameter_Value("@p140", "NM", Trim(CStr(ds.Tables("Pnt_person").Rows(x)("personid") & "")))
                cExecute.sqlParameter_Value("@p141", "NV", Trim(CStr(ds.Tables("Pnt_person").Rows(x)("TSYear") & "")))
                ' Month and period reuse xMonth and xPeriod from the top, so both branches compare
                ' the same padded text.
                cExecute.sqlParameter_Value("@p142", "NV", xMonth)
                cExecute.sqlParameter_Value("@p143", "NV", xPeriod)
                cExecute.sqlParameter_Value("@p144", "NV", Trim(ds.Tables("Pnt_person").Rows(x)("StatusType") & ""))
                ' Same Transaction then ExecuteNonQuery order as the insert branch.
                cExecute.Transaction()
                cExecute.ExecuteNonQuery()
            End If
            ' Reached only when the chosen statement ran without throwing. It does not look at how
            ' many rows the update changed, so an update that matched no row still sets ChkUpdate
            ' to True.
            ChkUpdate = True
        Catch ex As Exception
            ' Rollback runs for any exception inside the Try, including one raised while
            ' parameters were still being added, before Transaction had been called.
            cExecute.Rollback()
            ' ChkUpdate is the only failure signal left for code that runs after SaveData; the
            ' exception itself is not passed on.
            ChkUpdate = False
        End Try
        ' The check runs after the Try, so each failed call shows exactly one dialog, after the
        ' rollback. The empty Else means a successful save shows nothing.
        If ChkUpdate = False Then
            ' The dialog text is fixed and does not include ex.Message, so the user sees the same
            ' error whatever the cause.
            MessageBox.Show("ไม่สามารถทำการดึงข้อมูลได้_กรุณาตรวจสอบข้อมูล", "แจ้ง", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Exit Sub is the last statement reached on failure and leaves the method with
            ' ChkUpdate still False.
            Exit Sub
        Else
        End If
    End Sub

#End Region

End Class
