' Turns per-person deduction and time-based income amounts held on C_Salary into rows of
' PRT_Payment for the current period, one row per income code. Save_Absent handles the four
' deduction codes E1 to E4 and Save_TimeOther handles the ten codes A8 to A17. Each method follows
' the same path: combine a base amount with its P counterpart, adjust it, pass it through
' Check_Temp, then insert it together with the TmpCmb and TmpPos organisation values. Both methods
' reuse the shared cExecute, cmdsqlStr and ChkIncome, so they must not run at the same time on one
' instance. Option Compare Text makes string tests here case-insensitive, so "m" matches "M".
Option Compare Text
Imports Tiger.Report

Partial Public Class C_ProcessSalary
#Region "เพิ่ม"
    ''' <summary>
    ''' Writes one PRT_Payment row for each of E1 (absent), E2 (leave), E3 (late) and E4 (early),
    ''' and writes the rounded amounts back into C_Salary. Callers that read V_PayAbsent,
    ''' V_PayLeave, V_PayLate or V_PayEarly afterwards get the capped, rounded totals, not the raw
    ''' base values.
    ''' </summary>
    Public Function Save_Absent()
        Dim Income_Type As String
        Dim Income As Boolean
        Dim Income_Ck As Boolean
        Dim Income_PF As Boolean
        Dim Income_20 As Boolean
        ' The header line goes to the log file only when CK_File is on; the inserts below run
        ' either way.
        If CK_File = True Then
            chkString = " -----รายการหัก ขาด ลา มาสาย ประจำ ปี " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----"""
            File_WriteLine(chkString)
        End If
        ' Only type "M" applies the MaxSalary caps; every other type takes the Else branch, which
        ' has the same loop without any caps.
        If C_Salary.V_TypeProcessSalary = "M" Then
            Try
                ' One transaction covers all four inserts. A failure on any row rolls back the
                ' rows already sent, so a person never gets only part of E1 to E4.
                cExecute = New connExecute("")
                cExecute.BeginTransaction()

                ' The index chooses the income code and the set of flags for each pass; after the
                ' If block, Income_Type, ChkIncome and the four Boolean flags must all be set for
                ' the shared insert.
                For Income_no As Integer = 0 To 3

                    If Income_no = 0 Then
                        ' Each part is capped before the sum is taken, and the capped value is
                        ' stored back into C_Salary. When MaxSalaryAbsentP is 0, any positive
                        ' V_PayAbsentP is reduced to 0 here.
                        If C_Salary.V_PayAbsent > MaxSalaryAbsent Then
                            C_Salary.V_PayAbsent = MaxSalaryAbsent
                        End If
                        If C_Salary.V_PayAbsentP > MaxSalaryAbsentP Then
                            C_Salary.V_PayAbsentP = MaxSalaryAbsentP
                        End If
                        ' The sum is capped by the P limit when that limit is positive, and by the
                        ' base limit otherwise. Example: MaxSalaryAbsent 1000, MaxSalaryAbsentP
                        ' 1500, V_PayAbsent 1200, V_PayAbsentP 800 gives 1000 + 800 = 1800, which
                        ' is then capped to 1500.
                        ChkIncome = C_Salary.V_PayAbsent + C_Salary.V_PayAbsentP
                        If MaxSalaryAbsentP > 0 Then
                            If ChkIncome > MaxSalaryAbsentP Then
                                ChkIncome = MaxSalaryAbsentP
                            End If
                        Else
                            If ChkIncome > MaxSalaryAbsent Then
                                ChkIncome = MaxSalaryAbsent
                            End If
                        End If
                        ' Rounding happens after capping, with the "AB" code selecting the
                        ' rounding rule for absence, so the stored amount is the rounded value.
                        ChkIncome = RoundM(ChkIncome, "AB")
                        Income_Type = "E1"
                        ' ChkIncome is passed as both the second and third argument, and it is
                        ' stored only after this call returns.
                        Check_Temp(Income_Type, ChkIncome, ChkIncome)
                        ' The final amount replaces the base field, so later steps see the
                        ' combined, adjusted total rather than the original base value.
                        C_Salary.V_PayAbsent = ChkIncome
                        ' These four C_Salary switches decide whether this row counts toward tax,
                        ' SSF, PF and Chk20. Each income code has its own set.
                        Income = C_Salary.E_ChkTaxAB
                        Income_Ck = C_Salary.E_ChkSSFAB
                        Income_PF = C_Salary.E_ChkPFAB
                        Income_20 = C_Salary.E_Chk20AB
                    ElseIf Income_no = 1 Then
                        ' Leave follows the same two-stage capping as absence, using the
                        ' MaxSalaryLeave and MaxSalaryLeaveP limits.
                        If C_Salary.V_PayLeave > MaxSalaryLeave Then
                            C_Salary.V_PayLeave = MaxSalaryLeave
                        End If
                        If C_Salary.V_PayLeaveP > MaxSalaryLeaveP Then
                            C_Salary.V_PayLeaveP = MaxSalaryLeaveP
                        End If

                        ChkIncome = C_Salary.V_PayLeave + C_Salary.V_PayLeaveP
                        ' As with absence, a positive P limit takes precedence as the ceiling for
                        ' the combined leave amount.
                        If MaxSalaryLeaveP > 0 Then
                            If ChkIncome > MaxSalaryLeaveP Then
                                ChkIncome = MaxSalaryLeaveP
                            End If
                        Else
                            If ChkIncome > MaxSalaryLeave Then
                                ChkIncome = MaxSalaryLeave
                            End If
                        End If
                        ChkIncome = RoundM(ChkIncome, "LE")
                        Income_Type = "E2"
                        Check_Temp(Income_Type, ChkIncome, ChkIncome)
                        C_Salary.V_PayLeave = ChkIncome
                        Income = C_Salary.E_ChkTaxLE
                        Income_Ck = C_Salary.E_ChkSSFLE
                        Income_PF = C_Salary.E_ChkPFLE
                        Income_20 = C_Salary.E_Chk20LE
                    ElseIf Income_no = 2 Then
                        ' Late and early amounts are never capped, even for type "M"; they are
                        ' only summed and rounded.
                        ChkIncome = RoundM(C_Salary.V_PayLate + C_Salary.V_PayLateP, "LA")
                        Income_Type = "E3"
                        Check_Temp(Income_Type, ChkIncome, ChkIncome)
                        C_Salary.V_PayLate = ChkIncome
                        Income = C_Salary.E_ChkTaxLA
                        Income_Ck = C_Salary.E_ChkSSFLA
                        Income_PF = C_Salary.E_ChkPFLA
                        Income_20 = C_Salary.E_Chk20LA
                    ElseIf Income_no = 3 Then
                        ChkIncome = RoundM(C_Salary.V_PayEarly + C_Salary.V_PayEarlyP, "EA")
                        Income_Type = "E4"
                        Check_Temp(Income_Type, ChkIncome, ChkIncome)
                        C_Salary.V_PayEarly = ChkIncome
                        Income = C_Salary.E_ChkTaxER
                        Income_Ck = C_Salary.E_ChkSSFER
                        Income_PF = C_Salary.E_ChkPFER
                        Income_20 = C_Salary.E_Chk20ER
                    End If

                    '--- Insert ข้อมูล ----
                    cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount,ChkTax,ChkSSF,ChkPF,Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT,Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode , NoTawi50,Chk20  )Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ) "

                    ' The SQL text is set and the command is prepared again on every pass, before
                    ' any parameters are added for that row.
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    ' The placeholders are unnamed "?" marks, so the order of these calls is what
                    ' lines values up with the column list. Keep both lists in step when adding a
                    ' column.
                    cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
                    cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
                    cExecute.sqlParameter_Value("@p5", "NV", Income_Type)
                    ' Val turns the amount into a Double for the "DO" parameter.
                    cExecute.sqlParameter_Value("@p6", "DO", Val(ChkIncome))
                    cExecute.sqlParameter_Value("@p7", "B", Income)
                    cExecute.sqlParameter_Value("@p8", "B", Income_Ck)
                    cExecute.sqlParameter_Value("@p9", "B", Income_PF)

                    cExecute.sqlParameter_Value("@p10", "NV", TmpCmb1)
                    cExecute.sqlParameter_Value("@p11", "NV", TmpCmb2)
                    cExecute.sqlParameter_Value("@p12", "NV", TmpCmb3)
                    cExecute.sqlParameter_Value("@p13", "NV", TmpCmb4)
                    cExecute.sqlParameter_Value("@p14", "NV", TmpCmb5)
                    cExecute.sqlParameter_Value("@p15", "NV", TmpCmb6)
                    cExecute.sqlParameter_Value("@p16", "NV", TmpPos)
                    cExecute.sqlParameter_Value("@p17", "NV", TmpCmb1Code)
                    cExecute.sqlParameter_Value("@p18", "NV", TmpCmb2Code)
                    cExecute.sqlParameter_Value("@p19", "NV", TmpCmb3Code)
                    cExecute.sqlParameter_Value("@p20", "NV", TmpCmb4Code)
                    cExecute.sqlParameter_Value("@p21", "NV", TmpCmb5Code)
                    cExecute.sqlParameter_Value("@p22", "NV", TmpCmb6Code)
                    cExecute.sqlParameter_Value("@p23", "NV", TmpPosCode)
                    ' NoTawi50 is always written as 0 for these rows.
                    cExecute.sqlParameter_Value("@p24", "B", 0)
                    cExecute.sqlParameter_Value("@p25", "B", Income_20)

                    ' Transaction() is called before each ExecuteNonQuery so the command runs
                    ' inside the transaction opened above.
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")

                Next
                ' The commit runs only after all four rows succeed.
                cExecute.Commit()
            Catch ex As Exception
                ' The rollback discards every row from this call, and Throw passes the original
                ' exception on to the caller unchanged.
                cExecute.Rollback()
                Throw
            End Try


        Else
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()

                ' Same four codes, flags and insert as the "M" branch. The only difference is that
                ' neither the parts nor the sum are capped before rounding.
                For Income_no As Integer = 0 To 3

                    If Income_no = 0 Then
                        ' Example: V_PayAbsent 1200 plus V_PayAbsentP 800 gives 2000, which goes
                        ' straight to rounding whatever the MaxSalaryAbsent limits hold.
                        ChkIncome = C_Salary.V_PayAbsent + C_Salary.V_PayAbsentP
                        ChkIncome = RoundM(ChkIncome, "AB")
                        Income_Type = "E1"
                        Check_Temp(Income_Type, ChkIncome, ChkIncome)
                        C_Salary.V_PayAbsent = ChkIncome
                        Income = C_Salary.E_ChkTaxAB
                        Income_Ck = C_Salary.E_ChkSSFAB
                        Income_PF = C_Salary.E_ChkPFAB
                        Income_20 = C_Salary.E_Chk20AB
                    ElseIf Income_no = 1 Then
                        ChkIncome = C_Salary.V_PayLeave + C_Salary.V_PayLeaveP
                        ChkIncome = RoundM(ChkIncome, "LE")
                        Income_Type = "E2"
                        Check_Temp(Income_Type, ChkIncome, ChkIncome)
                        C_Salary.V_PayLeave = ChkIncome
                        Income = C_Salary.E_ChkTaxLE
                        Income_Ck = C_Salary.E_ChkSSFLE
                        Income_PF = C_Salary.E_ChkPFLE
                        Income_20 = C_Salary.E_Chk20LE
                    ElseIf Income_no = 2 Then
                        ChkIncome = RoundM(C_Salary.V_PayLate + C_Salary.V_PayLateP, "LA")
                        Income_Type = "E3"
                        Check_Temp(Income_Type, ChkIncome, ChkIncome)
                        C_Salary.V_PayLate = ChkIncome
                        Income = C_Salary.E_ChkTaxLA
                        Income_Ck = C_Salary.E_ChkSSFLA
                        Income_PF = C_Salary.E_ChkPFLA
                        Income_20 = C_Salary.E_Chk20LA
                    ElseIf Income_no = 3 Then
                        ChkIncome = RoundM(C_Salary.V_PayEarly + C_Salary.V_PayEarlyP, "EA")
                        Income_Type = "E4"
                        Check_Temp(Income_Type, ChkIncome, ChkIncome)
                        C_Salary.V_PayEarly = ChkIncome
                        Income = C_Salary.E_ChkTaxER
                        Income_Ck = C_Salary.E_ChkSSFER
                        Income_PF = C_Salary.E_ChkPFER
                        Income_20 = C_Salary.E_Chk20ER
                    End If

                    '--- Insert ข้อมูล ----
                    cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount,ChkTax,ChkSSF,ChkPF,Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT,Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode , NoTawi50,chk20  )Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ) "

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
                    cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
                    cExecute.sqlParameter_Value("@p5", "NV", Income_Type)
                    cExecute.sqlParameter_Value("@p6", "DO", Val(ChkIncome))
                    cExecute.sqlParameter_Value("@p7", "B", Income)
                    cExecute.sqlParameter_Value("@p8", "B", Income_Ck)
                    cExecute.sqlParameter_Value("@p9", "B", Income_PF)

                    cExecute.sqlParameter_Value("@p10", "NV", TmpCmb1)
                    cExecute.sqlParameter_Value("@p11", "NV", TmpCmb2)
                    cExecute.sqlParameter_Value("@p12", "NV", TmpCmb3)
                    cExecute.sqlParameter_Value("@p13", "NV", TmpCmb4)
                    cExecute.sqlParameter_Value("@p14", "NV", TmpCmb5)
                    cExecute.sqlParameter_Value("@p15", "NV", TmpCmb6)
                    cExecute.sqlParameter_Value("@p16", "NV", TmpPos)
                    cExecute.sqlParameter_Value("@p17", "NV", TmpCmb1Code)
                    cExecute.sqlParameter_Value("@p18", "NV", TmpCmb2Code)
                    cExecute.sqlParameter_Value("@p19", "NV", TmpCmb3Code)
                    cExecute.sqlParameter_Value("@p20", "NV", TmpCmb4Code)
                    cExecute.sqlParameter_Value("@p21", "NV", TmpCmb5Code)
                    cExecute.sqlParameter_Value("@p22", "NV", TmpCmb6Code)
                    cExecute.sqlParameter_Value("@p23", "NV", TmpPosCode)
                    cExecute.sqlParameter_Value("@p24", "B", 0)
                    cExecute.sqlParameter_Value("@p25", "B", Income_20)

                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")

                Next
                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
                Throw
            End Try
        End If


    End Function
#End Region
#Region "รายได้อื่น TimeOther"
    ''' <summary>
    ''' Writes ten PRT_Payment rows, codes A8 to A17, for the shift, food and special amounts that
    ''' arrive as money. Unlike Save_Absent, there is no capping or rounding, C_Salary is left as it
    ''' was, and the tax, SSF, PF and Chk20 flags are not set on these rows.
    ''' </summary>
    Public Function Save_TimeOther()
        Dim Income_Type As String
        ' This header goes through WritePayment on every call, with no CK_File check.
        WritePayment(" -----รายได้อื่นที่ Time ส่งเป็นจำนวนเงินมา " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----")
        Try
            cExecute = New connExecute("")
            cExecute.BeginTransaction()

            ' The counter starts at 1, so codes map as A(7 + Income_no): 1 becomes A8 and 10
            ' becomes A17.
            For Income_no As Integer = 1 To 10

                If Income_no = 1 Then
                    Income_Type = "A8"
                    ChkIncome = 0
                    ' Each amount is the base field plus its P counterpart. For example, V_ShiftN
                    ' 300 and V_ShiftNP 50 store 350 under A8.
                    ChkIncome = C_Salary.V_ShiftN + C_Salary.V_ShiftNP

                ElseIf Income_no = 2 Then
                    Income_Type = "A9"
                    ChkIncome = 0
                    ChkIncome = C_Salary.V_ShiftOT + C_Salary.V_ShiftOTP

                ElseIf Income_no = 3 Then
                    Income_Type = "A10"
                    ChkIncome = 0
                    ChkIncome = C_Salary.V_ShiftOVOT + C_Salary.V_ShiftOVOTP

                ElseIf Income_no = 4 Then
                    Income_Type = "A11"
                    ChkIncome = 0
                    ChkIncome = C_Salary.V_FoodN + C_Salary.V_FoodNP

                ElseIf Income_no = 5 Then
                    Income_Type = "A12"
                    ChkIncome = 0
                    ChkIncome = C_Salary.V_FoodOT + C_Salary.V_FoodOTP

                ElseIf Income_no = 6 Then
                    Income_Type = "A13"
                    ChkIncome = 0
                    ChkIncome = C_Salary.V_FoodOVOT + C_Salary.V_FoodOVOTP

                ElseIf Income_no = 7 Then
                    Income_Type = "A14"
                    ChkIncome = 0
                    ' The four Special pairs fill A14 to A17 in order, the same way as the shift
                    ' and food pairs.
                    ChkIncome = C_Salary.Special1 + C_Salary.Special1P

                ElseIf Income_no = 8 Then
                    Income_Type = "A15"
                    ChkIncome = 0
                    ChkIncome = C_Salary.Special2 + C_Salary.Special2P

                ElseIf Income_no = 9 Then
                    Income_Type = "A16"
                    ChkIncome = 0
                    ChkIncome = C_Salary.Special3 + C_Salary.Special3P

                ElseIf Income_no = 10 Then
                    Income_Type = "A17"
                    ChkIncome = 0
                    ChkIncome = C_Salary.Special4 + C_Salary.Special4P

                End If
                ' This call runs once for every code, including zero amounts, and a row is
                ' inserted even when ChkIncome is 0.
                Check_Temp(Income_Type, ChkIncome, ChkIncome)


                '--- Insert ข้อมูล ----
                cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount ,Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT,Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode,NoTawi50  )Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ) "

                ' This is the shorter insert with 21 columns. Because the flag columns are left
                ' out, they take whatever the table supplies for them.
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()

                ' The placeholders are positional here too, so the calls must follow the column
                ' order. Amount is @p6 and the organisation fields begin at @p7.
                cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
                cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
                cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
                cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
                cExecute.sqlParameter_Value("@p5", "NV", Income_Type)
                cExecute.sqlParameter_Value("@p6", "DO", Val(ChkIncome))


                cExecute.sqlParameter_Value("@p7", "NV", TmpCmb1)
                cExecute.sqlParameter_Value("@p8", "NV", TmpCmb2)
                cExecute.sqlParameter_Value("@p9", "NV", TmpCmb3)
                cExecute.sqlParameter_Value("@p10", "NV", TmpCmb4)
                cExecute.sqlParameter_Value("@p11", "NV", TmpCmb5)
                cExecute.sqlParameter_Value("@p12", "NV", TmpCmb6)
                cExecute.sqlParameter_Value("@p13", "NV", TmpPos)
                cExecute.sqlParameter_Value("@p14", "NV", TmpCmb1Code)
                cExecute.sqlParameter_Value("@p15", "NV", TmpCmb2Code)
                cExecute.sqlParameter_Value("@p16", "NV", TmpCmb3Code)
                cExecute.sqlParameter_Value("@p17", "NV", TmpCmb4Code)
                cExecute.sqlParameter_Value("@p18", "NV", TmpCmb5Code)
                cExecute.sqlParameter_Value("@p19", "NV", TmpCmb6Code)
                cExecute.sqlParameter_Value("@p20", "NV", TmpPosCode)
                ' NoTawi50 is written as 0, the same as for the deduction rows.
                cExecute.sqlParameter_Value("@p21", "B", 0)

                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")

            Next
            ' All ten rows are committed together. If any insert throws, the Catch block rolls
            ' back the whole set and rethrows the error.
            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
            Throw
        End Try
    End Function
#End Region
End Class
