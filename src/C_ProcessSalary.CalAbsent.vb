' Computes the absence, leave, late-arrival and early-leave deductions for one salary run and
' posts them into the payroll totals held on C_Salary. A first pass over the TS rows turns base
' amounts into per-minute rates. Rows whose StatusType is "N" feed the full-period fields, and all
' other rows feed the P fields. A second pass multiplies the NumD and NumH counts by those rates
' and adds each row's stored B amounts. The results are rounded to two decimals and, on monthly
' runs, capped by the MaxSalary fields. Each of the codes E1 to E4 is then pushed through Cal_Cal,
' RoundM and Cal_SumAllow into the OT, SSF, PF and tax accumulators, and its flags are set.
' Because Option Compare Text is on, every string test here, such as StatusType = "N" or the
' ChkCust checks, ignores case.
Option Compare Text

Partial Public Class C_ProcessSalary
#Region "Cal_Absent ยอดลดหักการลา/ขาดงาน/สาย"
    ''' <summary>
    ''' Nothing is returned; the results are left in the C_Salary pay fields, the E_Sum
    ''' accumulators, the E_Chk flags and the four MaxSalary fields, which callers read afterwards.
    ''' The counts, dsTS, dsAdd and the C_Salary inputs must already be loaded, and dsAdd must hold
    ''' rows for A1 and E1 to E4.
    ''' </summary>
    Function Cal_Absent()

        ' Each call starts from zero. The second pass adds into the full-period fields, and the
        ' first pass compares against the caps, so values left over from a previous run would
        ' otherwise carry into this one.
        C_Salary.V_PayAbsent = 0 'ยอดเงินขาดงาน
        C_Salary.V_PayLeave = 0 'ยอดเงินลา
        C_Salary.V_PayLate = 0
        C_Salary.V_PayEarly = 0
        C_Salary.V_PayAbsentP = 0
        C_Salary.V_PayLeaveP = 0
        C_Salary.V_PayLateP = 0
        C_Salary.V_PayEarlyP = 0
        MaxSalaryLeave = 0
        MaxSalaryAbsent = 0
        MaxSalaryLeaveP = 0
        MaxSalaryAbsentP = 0
        Dim I As Integer
        ' SumSalaryMATSalary ends as the per-minute absence rate. SumSalaryMATSalaryP,
        ' SumSalaryLateP and SumSalaryEarlyP end as the per-minute leave, late and early rates for
        ' N rows, despite their suffix. SumSalaryAbsent and SumSalaryLeave keep the undivided
        ' base, and the V_Hour variables carry the matching rates for non-N rows.
        Dim SumSalaryMATSalaryP As Double = 0
        Dim SumSalaryMATSalary As Double = 0
        Dim SumSalaryAbsent As Double = 0
        Dim SumSalaryAbsentP As Double = 0
        Dim SumSalaryLeave As Double = 0
        Dim SumSalaryLeaveP As Double = 0
        Dim SumSalaryLate As Double = 0
        Dim SumSalaryLateP As Double = 0
        Dim SumSalaryEarly As Double = 0
        Dim SumSalaryEarlyP As Double = 0
        Dim SumSalaryLatePart As Double
        Dim SumSalaryEarlyPart As Double
        Dim V_HourLe As Double = 0
        Dim V_HourLeP As Double = 0
        Dim V_HourLa As Double = 0
        Dim V_HourEa As Double = 0
        Dim V_PayTemp As Double = 0
        Dim V_IncomeT As String = Nothing
        Dim V_TypeAB As String = Nothing
        SumSalaryLate = 0
        SumSalaryLateP = 0
        SumSalaryEarly = 0
        SumSalaryEarlyP = 0
        ' The A1 row's IncomeAB, IncomeLE, IncomeLA and IncomeER flags decide whether the salary
        ' amount is added to each base. drr(0) is only read inside the loop, so a missing A1 row
        ' fails only when TS has rows.
        drr = dsAdd.Tables("Add").Select("IncomeAuto='A1'")
        ' Each row overwrites these values instead of adding to them, so the last N row fixes the
        ' full-period rates and the last non-N row fixes the partial ones. A non-N row that comes
        ' before any N row compares against MaxSalaryAbsent and MaxSalaryLeave while they are
        ' still 0.
        For I = 0 To dsTS.Tables("TS").Rows.Count - 1
            If dsTS.Tables("TS").Rows(I)("StatusType") = "N" Then
                ' Base is A_SumAB minus E_SumAB, plus V_SalaryALLB when IncomeAB is true. For
                ' example, 15000 + 1000 - 500 gives 15500, which also becomes the absence cap
                ' MaxSalaryAbsent.
                If drr(0)("IncomeAB") = False Then
                    SumSalaryMATSalary = C_Salary.A_SumAB - C_Salary.E_SumAB
                    SumSalaryAbsent = C_Salary.A_SumAB - C_Salary.E_SumAB
                    MaxSalaryAbsent = SumSalaryMATSalary
                Else
                    SumSalaryMATSalary = C_Salary.V_SalaryALLB + C_Salary.A_SumAB - C_Salary.E_SumAB
                    SumSalaryAbsent = C_Salary.V_SalaryALLB + C_Salary.A_SumAB - C_Salary.E_SumAB
                    MaxSalaryAbsent = SumSalaryMATSalary
                End If
                ' Leave follows the same rule with the LE sums and sets its own cap,
                ' MaxSalaryLeave.
                If drr(0)("IncomeLE") = False Then
                    SumSalaryMATSalaryP = C_Salary.A_SumLE - C_Salary.E_SumLE
                    SumSalaryLeave = C_Salary.A_SumLE - C_Salary.E_SumLE
                    MaxSalaryLeave = SumSalaryMATSalaryP
                Else
                    SumSalaryMATSalaryP = C_Salary.V_SalaryALLB + C_Salary.A_SumLE - C_Salary.E_SumLE
                    SumSalaryLeave = C_Salary.V_SalaryALLB + C_Salary.A_SumLE - C_Salary.E_SumLE
                    MaxSalaryLeave = SumSalaryMATSalaryP
                End If
                ' Late and early bases are built the same way but have no cap.
                If drr(0)("IncomeLA") = False Then
                    SumSalaryLate = C_Salary.A_SumLA - C_Salary.E_SumLA
                    SumSalaryLateP = C_Salary.A_SumLA - C_Salary.E_SumLA
                Else
                    SumSalaryLate = C_Salary.V_SalaryALLB + C_Salary.A_SumLA - C_Salary.E_SumLA
                    SumSalaryLateP = C_Salary.V_SalaryALLB + C_Salary.A_SumLA - C_Salary.E_SumLA
                End If
                If drr(0)("IncomeER") = False Then
                    SumSalaryEarly = C_Salary.A_SumER - C_Salary.E_SumER
                    SumSalaryEarlyP = C_Salary.A_SumER - C_Salary.E_SumER
                Else
                    SumSalaryEarly = C_Salary.V_SalaryALLB + C_Salary.A_SumER - C_Salary.E_SumER
                    SumSalaryEarlyP = C_Salary.V_SalaryALLB + C_Salary.A_SumER - C_Salary.E_SumER
                End If


                ' On monthly runs the base becomes a per-minute rate: base / V_MonthProcess /
                ' V_HourMProcess / 60. For example, 15000 / 30 / 8 / 60 is about 1.0417 per
                ' minute, which the second pass turns back into 500 per day.
                If C_Salary.V_TypeProcessSalary = "M" Then
                    If ChkCust = "family" Then
                        ' In this start-date case with V_SalaryCal "P", the N-row bases keep their
                        ' undivided amounts. The per-minute values go into the V_Hour variables
                        ' instead.
                        If CkStartDate And C_Salary.V_SalaryCal = "P" Then
                            V_HourLe = SumSalaryMATSalary / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                            V_HourLeP = SumSalaryMATSalaryP / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                            V_HourLa = SumSalaryLateP / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                            V_HourEa = SumSalaryEarlyP / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                        Else
                            SumSalaryMATSalary = SumSalaryMATSalary / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                            SumSalaryMATSalaryP = SumSalaryMATSalaryP / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                            SumSalaryLateP = SumSalaryLateP / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                            SumSalaryEarlyP = SumSalaryEarlyP / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                        End If
                    ElseIf ChkCust = "sync" And C_Salary.V_ChkRealWD = "Y" Then
                        SumSalaryMATSalary = SumSalaryMATSalary / C_Salary.V_RealALLED / C_Salary.V_HourMProcess / 60
                        SumSalaryMATSalaryP = SumSalaryMATSalaryP / C_Salary.V_RealALLED / C_Salary.V_HourMProcess / 60
                        SumSalaryLateP = SumSalaryLateP / C_Salary.V_RealALLED / C_Salary.V_HourMProcess / 60
                        SumSalaryEarlyP = SumSalaryEarlyP / C_Salary.V_RealALLED / C_Salary.V_HourMProcess / 60
                    Else
                        SumSalaryMATSalary = SumSalaryMATSalary / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                        SumSalaryMATSalaryP = SumSalaryMATSalaryP / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                        SumSalaryLateP = SumSalaryLateP / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                        SumSalaryEarlyP = SumSalaryEarlyP / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60

                    End If
                Else
                    ' On non-monthly runs the base is treated as a day amount and divided only by
                    ' hours and 60. For example, 400 / 8 / 60 is about 0.8333 per minute.
                    ' SumSalaryAbsent and SumSalaryLeave keep the 400 for per-day use at the
                    ' second pass.
                    SumSalaryMATSalary = SumSalaryAbsent / C_Salary.V_HourMProcess / 60
                    SumSalaryMATSalaryP = SumSalaryLeave / C_Salary.V_HourMProcess / 60
                    SumSalaryLateP = SumSalaryLate / C_Salary.V_HourMProcess / 60
                    SumSalaryEarlyP = SumSalaryEarly / C_Salary.V_HourMProcess / 60
                End If
            Else
                ' Non-N rows build their bases the same way from V_SalaryALLBP. V_HourLe starts as
                ' that base and is turned into a rate further down.
                If drr(0)("IncomeAB") = False Then

                    SumSalaryAbsentP = C_Salary.A_SumAB - C_Salary.E_SumAB
                    V_HourLe = C_Salary.A_SumAB - C_Salary.E_SumAB
                    MaxSalaryAbsentP = SumSalaryAbsentP
                Else

                    SumSalaryAbsentP = C_Salary.V_SalaryALLBP + C_Salary.A_SumAB - C_Salary.E_SumAB
                    V_HourLe = C_Salary.V_SalaryALLBP + C_Salary.A_SumAB - C_Salary.E_SumAB
                    ' When a row has no SDate or TDate but has WorkD and WorkH, and V_SalaryCal is
                    ' "T", the partial cap is 0. The combined cap on monthly runs then falls back
                    ' to MaxSalaryAbsent.
                    If IsDBNull(dsTS.Tables("TS").Rows(I)("SDate")) And IsDBNull(dsTS.Tables("TS").Rows(I)("TDate")) And IsDBNull(dsTS.Tables("TS").Rows(I)("WorkD")) = False And IsDBNull(dsTS.Tables("TS").Rows(I)("WorkH")) = False And C_Salary.V_SalaryCal = "T" Then

                        MaxSalaryAbsentP = 0
                    Else
                        ' For this ChkCust value, if the partial cap left from an earlier row (or
                        ' 0 from the top) is below the full cap, the partial cap becomes the full
                        ' base. Otherwise it is the larger of the partial base and the full cap.
                        ' For example, 9000 against 15000 gives 15000.
                        If MaxSalaryAbsentP < MaxSalaryAbsent And ChkCust = "fusion" Then

                            MaxSalaryAbsentP = SumSalaryAbsent
                        Else
                            MaxSalaryAbsentP = SumSalaryAbsentP
                            If MaxSalaryAbsent > MaxSalaryAbsentP Then

                                MaxSalaryAbsentP = MaxSalaryAbsent
                            End If
                        End If
                    End If

                    ' In the start-date case with V_SalaryCal "P", this overrides whatever was
                    ' chosen above and sets the partial cap to the full-period base.
                    If ChkCust = "family" Then
                        If CkStartDate And C_Salary.V_SalaryCal = "P" Then
                            MaxSalaryAbsentP = SumSalaryAbsent
                        End If
                    End If
                End If
                ' Leave for non-N rows follows the same cap rules as absence, using MaxSalaryLeave
                ' and SumSalaryLeave.
                If drr(0)("IncomeLE") = False Then
                    SumSalaryLeaveP = C_Salary.A_SumLE - C_Salary.E_SumLE
                    V_HourLeP = C_Salary.A_SumLE - C_Salary.E_SumLE
                    MaxSalaryLeaveP = SumSalaryLeaveP
                Else
                    SumSalaryLeaveP = C_Salary.V_SalaryALLBP + C_Salary.A_SumLE - C_Salary.E_SumLE
                    V_HourLeP = C_Salary.V_SalaryALLBP + C_Salary.A_SumLE - C_Salary.E_SumLE
                    If IsDBNull(dsTS.Tables("TS").Rows(I)("SDate")) And IsDBNull(dsTS.Tables("TS").Rows(I)("TDate")) And IsDBNull(dsTS.Tables("TS").Rows(I)("WorkD")) = False And IsDBNull(dsTS.Tables("TS").Rows(I)("WorkH")) = False And C_Salary.V_SalaryCal = "T" Then
                        MaxSalaryLeaveP = 0
                    Else
                        ' The outcome matches the absence case: either the full base, or the
                        ' larger of the partial base and the full cap.
                        If MaxSalaryLeaveP < MaxSalaryLeave And ChkCust = "fusion" Then
                            MaxSalaryLeaveP = SumSalaryLeave
                        Else
                            If ChkCust = "carabao" Then
                                MaxSalaryLeaveP = SumSalaryLeaveP
                                If MaxSalaryLeave > MaxSalaryLeaveP Then
                                    MaxSalaryLeaveP = MaxSalaryLeave
                                End If
                            Else
                                MaxSalaryLeaveP = SumSalaryLeaveP
                                If MaxSalaryLeave > MaxSalaryLeaveP Then
                                    MaxSalaryLeaveP = MaxSalaryLeave
                                End If
                            End If

                        End If
                    End If

                    ' This gives the same start-date override as for absence.
                    If ChkCust = "family" Then
                        If CkStartDate And C_Salary.V_SalaryCal = "P" Then
                            MaxSalaryLeaveP = SumSalaryLeave
                        End If
                    End If
                End If
                ' Late and early bases for non-N rows carry no cap.
                If drr(0)("IncomeLA") = False Then
                    SumSalaryLatePart = C_Salary.A_SumLA - C_Salary.E_SumLA
                    V_HourLa = C_Salary.A_SumLA - C_Salary.E_SumLA
                Else
                    SumSalaryLatePart = C_Salary.V_SalaryALLBP + C_Salary.A_SumLA - C_Salary.E_SumLA
                    V_HourLa = C_Salary.V_SalaryALLBP + C_Salary.A_SumLA - C_Salary.E_SumLA
                End If
                If drr(0)("IncomeER") = False Then
                    SumSalaryEarlyPart = C_Salary.A_SumER - C_Salary.E_SumER
                    V_HourEa = C_Salary.A_SumER - C_Salary.E_SumER
                Else
                    SumSalaryEarlyPart = C_Salary.V_SalaryALLBP + C_Salary.A_SumER - C_Salary.E_SumER
                    V_HourEa = C_Salary.V_SalaryALLBP + C_Salary.A_SumER - C_Salary.E_SumER
                End If

                ' On monthly runs, the partial bases held in the V_Hour variables are converted to
                ' per-minute rates.
                If C_Salary.V_TypeProcessSalary = "M" Then
                    If ChkCust = "family" Then
                        ' This case ignores the partial bases just built and recomputes the rates
                        ' from the N-row amounts.
                        If CkStartDate And C_Salary.V_SalaryCal = "P" Then
                            V_HourLe = SumSalaryMATSalary / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                            V_HourLeP = SumSalaryMATSalaryP / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                            V_HourLa = SumSalaryLateP / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                            V_HourEa = SumSalaryEarlyP / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                        Else
                            V_HourLe = V_HourLe / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                            V_HourLeP = V_HourLeP / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                            V_HourLa = V_HourLa / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                            V_HourEa = V_HourEa / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                        End If
                    ElseIf ChkCust = "sync" And C_Salary.V_ChkRealWD = "Y" Then
                        V_HourLe = V_HourLe / C_Salary.V_RealALLED / C_Salary.V_HourMProcess / 60
                        V_HourLeP = V_HourLeP / C_Salary.V_RealALLED / C_Salary.V_HourMProcess / 60
                        V_HourLa = V_HourLa / C_Salary.V_RealALLED / C_Salary.V_HourMProcess / 60
                        V_HourEa = V_HourEa / C_Salary.V_RealALLED / C_Salary.V_HourMProcess / 60
                    Else
                        V_HourLe = V_HourLe / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                        V_HourLeP = V_HourLeP / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                        V_HourLa = V_HourLa / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                        V_HourEa = V_HourEa / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60

                    End If
                Else
                    ' On non-monthly runs, the partial bases become per-minute rates from hours
                    ' alone. For example, 240 / 8 / 60 = 0.5.
                    V_HourLe = SumSalaryAbsentP / C_Salary.V_HourMProcess / 60
                    V_HourLeP = SumSalaryLeaveP / C_Salary.V_HourMProcess / 60
                    V_HourLa = SumSalaryLatePart / C_Salary.V_HourMProcess / 60
                    V_HourEa = SumSalaryEarlyPart / C_Salary.V_HourMProcess / 60
                End If


            End If
        Next
        'คำนวณตัดคาดทำงาน
        For I = 0 To dsTS.Tables("TS").Rows.Count - 1
            ' In the second pass, N rows add into the full-period fields, so the B amounts of
            ' every N row are summed. Val(x & "") turns a DBNull column into an empty string, so a
            ' missing B amount counts as 0.
            If dsTS.Tables("TS").Rows(I)("StatusType") = "N" Then
                ' This is the daily formula: days times the daily base, plus minutes times the
                ' per-minute rate. For example, with 2 absent days, a base of 400, CalAbsentDCom 1
                ' and 30 at 0.8333, the result is 800 + 25 = 825 plus AbsentB.
                If C_Salary.V_TypeProcessSalary = "D" Then
                    C_Salary.V_PayAbsent = C_Salary.V_PayAbsent + ((NumDAbsent * SumSalaryAbsent) * C_Salary.V_CalAbsentDCom) + (NumHAbsent * SumSalaryMATSalary * C_Salary.V_CalAbsentDCom) + Val(dsTS.Tables("TS").Rows(I)("AbsentB") & "")
                    C_Salary.V_PayLeave = C_Salary.V_PayLeave + ((NumDLeave * SumSalaryLeave) * C_Salary.V_CalLeaveDCom) + (NumHLeave * SumSalaryMATSalaryP * C_Salary.V_CalLeaveDCom) + Val(dsTS.Tables("TS").Rows(I)("LeaveDB") & "")
                    C_Salary.V_PayLate = C_Salary.V_PayLate + (NumHLate * SumSalaryLateP) + Val(dsTS.Tables("TS").Rows(I)("LateB") & "")
                    C_Salary.V_PayEarly = C_Salary.V_PayEarly + (NumHEarly * SumSalaryEarlyP) + Val(dsTS.Tables("TS").Rows(I)("EarlyB") & "")
                Else
                    ' When the start or end date flag is set, V_CWorkPeriod isn't "P" and the
                    ' salary didn't change, absence and leave are forced to 0 on every N row. Late
                    ' and early still accumulate.
                    If (CkStartDate Or CkEndDate) And C_Salary.V_CWorkPeriod <> "P" And Not ChkChangeSalaryWork Then
                        C_Salary.V_PayAbsent = 0
                        C_Salary.V_PayLeave = 0
                    Else
                        ' The per-day amount is rebuilt as rate * 60 * V_HourMProcess. For
                        ' example, 1.0417 * 60 * 8 is about 500, so 2 days plus 30 at 1.0417 gives
                        ' about 1031.25 before CalAbsentMCom and AbsentB.
                        C_Salary.V_PayAbsent = C_Salary.V_PayAbsent + ((NumDAbsent * (SumSalaryMATSalary * 60 * C_Salary.V_HourMProcess)) * C_Salary.V_CalAbsentMCom) + (NumHAbsent * SumSalaryMATSalary * C_Salary.V_CalAbsentMCom) + Val(dsTS.Tables("TS").Rows(I)("AbsentB") & "")
                        C_Salary.V_PayLeave = C_Salary.V_PayLeave + ((NumDLeave * (SumSalaryMATSalaryP * 60 * C_Salary.V_HourMProcess)) * C_Salary.V_CalLeaveMCom) + (NumHLeave * SumSalaryMATSalaryP * C_Salary.V_CalLeaveMCom) + Val(dsTS.Tables("TS").Rows(I)("LeaveDB") & "")

                    End If


                    C_Salary.V_PayLate = C_Salary.V_PayLate + (NumHLate * SumSalaryLateP) + Val(dsTS.Tables("TS").Rows(I)("LateB") & "")
                    C_Salary.V_PayEarly = C_Salary.V_PayEarly + (NumHEarly * SumSalaryEarlyP) + Val(dsTS.Tables("TS").Rows(I)("EarlyB") & "")
                End If
            Else
                ' For daily runs the partial day amount is SumSalaryAbsentP, and the per-minute
                ' rate comes from V_HourLe.
                If C_Salary.V_TypeProcessSalary = "D" Then
                    ' Partial amounts are assigned, not added, so only the last non-N row counts.
                    ' These P fields are reset at the top, so with no non-N row they stay
                    ' 0.
                    C_Salary.V_PayAbsentP = (NumDAbsentP * SumSalaryAbsentP * C_Salary.V_CalAbsentDCom) + (NumHAbsentP * V_HourLe * C_Salary.V_CalAbsentDCom) + Val(dsTS.Tables("TS").Rows(I)("AbsentB") & "")
                    C_Salary.V_PayLeaveP = ((NumDLeaveP * SumSalaryLeaveP) * C_Salary.V_CalLeaveDCom) + (NumHLeaveP * V_HourLeP * C_Salary.V_CalLeaveDCom) + Val(dsTS.Tables("TS").Rows(I)("LeaveDB") & "")
                    C_Salary.V_PayLateP = (NumHLateP * V_HourLa) + Val(dsTS.Tables("TS").Rows(I)("LateB") & "")
                    C_Salary.V_PayEarlyP = (NumHEarlyP * V_HourEa) + Val(dsTS.Tables("TS").Rows(I)("EarlyB") & "")
                Else
                    ' On monthly runs the partial day amount is rebuilt from the V_HourLe
                    ' per-minute rate in the same way as for full-period rows.
                    C_Salary.V_PayAbsentP = ((NumDAbsentP * (V_HourLe * 60 * C_Salary.V_HourMProcess)) * C_Salary.V_CalAbsentMCom) + (NumHAbsentP * V_HourLe * C_Salary.V_CalAbsentMCom) + Val(dsTS.Tables("TS").Rows(I)("AbsentB") & "")
                    C_Salary.V_PayLeaveP = ((NumDLeaveP * (V_HourLeP * 60 * C_Salary.V_HourMProcess)) * C_Salary.V_CalLeaveMCom) + (NumHLeaveP * V_HourLeP * C_Salary.V_CalLeaveMCom) + Val(dsTS.Tables("TS").Rows(I)("LeaveDB") & "")
                    C_Salary.V_PayLateP = (NumHLateP * V_HourLa) + Val(dsTS.Tables("TS").Rows(I)("LateB") & "")
                    C_Salary.V_PayEarlyP = (NumHEarlyP * V_HourEa) + Val(dsTS.Tables("TS").Rows(I)("EarlyB") & "")
                End If
            End If
        Next
        ' Format with "#.00" rounds to two decimals, and the string converts back on assignment.
        ' This happens before the monthly caps, so the caps compare rounded values.
        C_Salary.V_PayAbsent = Format(C_Salary.V_PayAbsent, "#.00")
        C_Salary.V_PayAbsentP = Format(C_Salary.V_PayAbsentP, "#.00")
        ' For this ChkCust value, the late deduction is replaced by the first AmountMoney in the
        ' E3 rows of PRT_Amount limited by TmpSqlAmount. It stays 0 when no row comes back, and
        ' the partial late amount is always 0.
        If ChkCust = "gartenix" Then
            C_Salary.V_PayLate = 0
            C_Salary.V_PayLateP = 0
            sqlStr = " select * from PRT_Amount where IncomeAuto ='E3'  and " & TmpSqlAmount
            da.GetDataset(ds, sqlStr, "AmountE3")
            If ds.Tables("AmountE3").Rows.Count <> 0 Then
                C_Salary.V_PayLate = ds.Tables("AmountE3").Rows(0)("AmountMoney")

            End If
            C_Salary.V_PayLate = Format(C_Salary.V_PayLate, "#.00")
            C_Salary.V_PayLateP = Format(0, "#.00")
        Else
            C_Salary.V_PayLate = Format(C_Salary.V_PayLate, "#.00")
            C_Salary.V_PayLateP = Format(C_Salary.V_PayLateP, "#.00")
        End If


        ' Leave and early amounts get the same two-decimal rounding as absence and late.
        C_Salary.V_PayLeave = Format(C_Salary.V_PayLeave, "#.00")
        C_Salary.V_PayLeaveP = Format(C_Salary.V_PayLeaveP, "#.00")
        C_Salary.V_PayEarly = Format(C_Salary.V_PayEarly, "#.00")
        C_Salary.V_PayEarlyP = Format(C_Salary.V_PayEarlyP, "#.00")

        ' On monthly runs each of E1 to E4 is capped and combined, then sent to the OT, savings
        ' and reset steps for its code. The shared block after the branch posts SSF, PF and tax
        ' and sets the flags.
        If C_Salary.V_TypeProcessSalary = "M" Then

            For I = 1 To 4
                If I = 1 Then
                    V_IncomeT = "E1"
                    ' Full and partial amounts are capped separately. For example, 600 against a
                    ' cap of 500 becomes 500, and 200 against 300 stays 200.
                    If C_Salary.V_PayAbsent > MaxSalaryAbsent Then C_Salary.V_PayAbsent = MaxSalaryAbsent
                    If C_Salary.V_PayAbsentP > MaxSalaryAbsentP Then C_Salary.V_PayAbsentP = MaxSalaryAbsentP
                    V_PayTemp = C_Salary.V_PayAbsent + C_Salary.V_PayAbsentP
                    ' Whatever V_PayTemp holds after this call is what the combined cap, SSF, PF
                    ' and tax steps use below.
                    Check_TempN(V_IncomeT, V_PayTemp, V_PayTemp, ChkEdit)

                    ' Unless V_SalaryCal is "P", the combined amount is capped by the partial cap
                    ' when that is above 0, otherwise by the full cap. For example, 500 + 200 =
                    ' 700 with MaxSalaryAbsentP 300 becomes 300.
                    If C_Salary.V_SalaryCal <> "P" Then
                        If MaxSalaryAbsentP > 0 Then
                            If V_PayTemp > MaxSalaryAbsentP Then V_PayTemp = MaxSalaryAbsentP
                        Else
                            If V_PayTemp > MaxSalaryAbsent Then V_PayTemp = MaxSalaryAbsent
                        End If
                    End If

                    ' OT receives the full and partial amounts, each rounded on its own, from the
                    ' capped pay fields rather than from V_PayTemp.
                    C_Salary.E_SumOTC += Cal_Cal("OT", V_IncomeT, RoundM(C_Salary.V_PayAbsent, "AB"))
                    C_Salary.E_SumOTCP += Cal_Cal("OT", V_IncomeT, RoundM(C_Salary.V_PayAbsentP, "AB"))
                    ' For this ChkCust value, V_SavingPaySum gains the rounded full amount times
                    ' incomeTypenum when Per5 is true. A null Per5 leaves it unchanged, and the
                    ' partial amount is never included.
                    If ChkCust = "zalnorex" Then
                        Dim DrTemp1() As DataRow
                        DrTemp1 = dsAdd.Tables("Add").Select("IncomeAuto='" & V_IncomeT & "'")
                        If Not IsDBNull(DrTemp1(0)("Per5")) Then
                            If DrTemp1(0)("Per5") = True Then
                                C_Salary.V_SavingPaySum += RoundM(C_Salary.V_PayAbsent, "AB") * DrTemp1(0)("incomeTypenum")
                            End If
                        Else
                            C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                        End If
                    End If
                    V_TypeAB = "AB"

                    ' For this ChkCust value at the end date or on a salary change, the absence
                    ' amounts are zeroed and both OT accumulators are reset to 0 as a whole.
                    ' V_PayTemp is not reset, so SSF, PF and tax below still use it.
                    If ChkCust = "soldato" Then
                        If CkEndDate Or ChkChangeSalaryWork Then
                            C_Salary.V_PayAbsent = 0
                            C_Salary.V_PayAbsentP = 0
                            C_Salary.E_SumOTC = 0
                            C_Salary.E_SumOTCP = 0
                        End If
                    End If

                ElseIf I = 2 Then 'ลากิจ 
                    V_IncomeT = "E2"
                    ' Leave caps work the same way as absence, with MaxSalaryLeave and
                    ' MaxSalaryLeaveP.
                    If C_Salary.V_PayLeave > MaxSalaryLeave Then C_Salary.V_PayLeave = MaxSalaryLeave
                    If C_Salary.V_PayLeaveP > MaxSalaryLeaveP Then C_Salary.V_PayLeaveP = MaxSalaryLeaveP
                    V_PayTemp = C_Salary.V_PayLeave + C_Salary.V_PayLeaveP
                    Check_TempN(V_IncomeT, V_PayTemp, V_PayTemp, ChkEdit)
                    ' The combined leave cap follows the same rule, preferring MaxSalaryLeaveP
                    ' when it is above 0.
                    If C_Salary.V_SalaryCal <> "P" Then

                        If MaxSalaryLeaveP > 0 Then
                            If V_PayTemp > MaxSalaryLeaveP Then V_PayTemp = MaxSalaryLeaveP
                        Else
                            If V_PayTemp > MaxSalaryLeave Then V_PayTemp = MaxSalaryLeave
                        End If
                    End If


                    V_TypeAB = "LE"
                    ' OT receives the full and partial leave amounts rounded separately with the
                    ' LE rule.
                    C_Salary.E_SumOTC += Cal_Cal("OT", V_IncomeT, RoundM(C_Salary.V_PayLeave, "LE"))
                    C_Salary.E_SumOTCP += Cal_Cal("OT", V_IncomeT, RoundM(C_Salary.V_PayLeaveP, "LE"))
                    ' The savings addition for E2 uses only the rounded full leave amount, and
                    ' only when that code's Per5 is true.
                    If ChkCust = "zalnorex" Then
                        Dim DrTemp2() As DataRow
                        DrTemp2 = dsAdd.Tables("Add").Select("IncomeAuto='" & V_IncomeT & "'")
                        If Not IsDBNull(DrTemp2(0)("Per5")) Then
                            If DrTemp2(0)("Per5") = True Then
                                C_Salary.V_SavingPaySum += RoundM(C_Salary.V_PayLeave, "LE") * DrTemp2(0)("incomeTypenum")
                            End If
                        Else
                            C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                        End If
                    End If
                    ' The same end-date or salary-change reset applies for leave, again clearing
                    ' the whole OT accumulators.
                    If ChkCust = "soldato" Then
                        If CkEndDate Or ChkChangeSalaryWork Then
                            C_Salary.V_PayLeave = 0
                            C_Salary.V_PayLeaveP = 0
                            C_Salary.E_SumOTC = 0
                            C_Salary.E_SumOTCP = 0
                        End If
                    End If
                ElseIf I = 3 Then 'ลาสาย
                    V_IncomeT = "E3"
                    ' Late amounts have no caps on monthly runs, and the partial late amount is 0
                    ' for the one ChkCust value handled above.
                    V_PayTemp = C_Salary.V_PayLate + C_Salary.V_PayLateP
                    Check_TempN(V_IncomeT, V_PayTemp, V_PayTemp, ChkEdit)
                    ' Late OT uses the LA rounding rule for each part.
                    C_Salary.E_SumOTC += Cal_Cal("OT", V_IncomeT, RoundM(C_Salary.V_PayLate, "LA"))
                    C_Salary.E_SumOTCP += Cal_Cal("OT", V_IncomeT, RoundM(C_Salary.V_PayLateP, "LA"))
                    If ChkCust = "zalnorex" Then
                        Dim DrTemp3() As DataRow
                        DrTemp3 = dsAdd.Tables("Add").Select("IncomeAuto='" & V_IncomeT & "'")
                        If Not IsDBNull(DrTemp3(0)("Per5")) Then
                            If DrTemp3(0)("Per5") = True Then
                                C_Salary.V_SavingPaySum += RoundM(C_Salary.V_PayLate, "LA") * DrTemp3(0)("incomeTypenum")
                            End If
                        Else
                            C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                        End If
                    End If
                    V_TypeAB = "LA"
                ElseIf I = 4 Then 'ออกเร็ว
                    V_IncomeT = "E4"
                    ' Early amounts are likewise uncapped.
                    V_PayTemp = C_Salary.V_PayEarly + C_Salary.V_PayEarlyP
                    Check_TempN(V_IncomeT, V_PayTemp, V_PayTemp, ChkEdit)
                    ' Early OT uses the EA rounding rule for each part.
                    C_Salary.E_SumOTC += Cal_Cal("OT", V_IncomeT, RoundM(C_Salary.V_PayEarly, "EA"))
                    C_Salary.E_SumOTCP += Cal_Cal("OT", V_IncomeT, RoundM(C_Salary.V_PayEarlyP, "EA"))
                    If ChkCust = "zalnorex" Then
                        Dim DrTemp4() As DataRow
                        DrTemp4 = dsAdd.Tables("Add").Select("IncomeAuto='" & V_IncomeT & "'")
                        If Not IsDBNull(DrTemp4(0)("Per5")) Then
                            If DrTemp4(0)("Per5") = True Then
                                C_Salary.V_SavingPaySum += RoundM(C_Salary.V_PayEarly, "EA") * DrTemp4(0)("incomeTypenum")
                            End If
                        Else
                            C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                        End If
                    End If
                    V_TypeAB = "EA"


                End If
                ' The combined amount is rounded with the type code set in the branch above before
                ' SSF and PF take their shares, so all four codes share this posting block.
                V_PayTemp = RoundM(V_PayTemp, V_TypeAB)
                C_Salary.E_SumSSFC += Cal_Cal("SSF", V_IncomeT, V_PayTemp)
                C_Salary.E_SumPFC += Cal_Cal("PF", V_IncomeT, V_PayTemp)
                ' drr now points at the current E code's row instead of A1, and drr(0) requires
                ' that row to exist.
                drr = dsAdd.Tables("Add").Select("IncomeAuto='" & V_IncomeT & "'")
                ' Taxable non-fixed incomes add to E_SumTax. E_SumTaxCom also grows only when
                ' dvPersonTaxCom has a row for this code.
                If drr(0)("IncomeTax") = True Then
                    If drr(0)("IncomeFix") = True Then
                        ' Fixed incomes replace E_SumTotalTax with the Cal_SumAllow result instead
                        ' of adding to it, and the code passed is the current E code.
                        C_Salary.E_SumTotalTax = Cal_SumAllow(V_IncomeT, V_PayTemp, "N")
                        ' This RowFilter is still set on dvPersonTaxCom when the method returns.
                        dvPersonTaxCom.RowFilter = "IncomeAuto= '" & V_IncomeT & "' "
                        If dvPersonTaxCom.Count <> 0 Then
                            C_Salary.E_SumTotalTaxCom = Cal_SumAllow(V_IncomeT, V_PayTemp, "N")
                        End If
                    Else
                        C_Salary.E_SumTax += V_PayTemp
                        dvPersonTaxCom.RowFilter = "IncomeAuto= '" & V_IncomeT & "' "
                        If dvPersonTaxCom.Count <> 0 Then

                            C_Salary.E_SumTaxCom += V_PayTemp

                        End If
                    End If

                End If

                ' Each flag is set True only when both the income row and the matching switch on
                ' C_Salary allow it, and False otherwise. Every call therefore overwrites all four
                ' flags of each kind.
                If drr(0)("IncomeTax") = True And C_Salary.V_TaxChk = True Then
                    Select Case V_IncomeT
                        Case "E1"
                            C_Salary.E_ChkTaxAB = True
                        Case "E4"
                            C_Salary.E_ChkTaxER = True
                        Case "E3"
                            C_Salary.E_ChkTaxLA = True
                        Case "E2"
                            C_Salary.E_ChkTaxLE = True
                    End Select
                Else

                    Select Case V_IncomeT
                        Case "E1"
                            C_Salary.E_ChkTaxAB = False
                        Case "E4"
                            C_Salary.E_ChkTaxER = False
                        Case "E3"
                            C_Salary.E_ChkTaxLA = False
                        Case "E2"
                            C_Salary.E_ChkTaxLE = False
                    End Select

                End If
                ' The SSF flags follow the same both-must-allow rule using IncomeSSF and V_SSFChk.
                If drr(0)("IncomeSSF") = True And C_Salary.V_SSFChk = True Then
                    Select Case V_IncomeT
                        Case "E1"
                            C_Salary.E_ChkSSFAB = True
                        Case "E4"
                            C_Salary.E_ChkSSFER = True
                        Case "E3"
                            C_Salary.E_ChkSSFLA = True
                        Case "E2"
                            C_Salary.E_ChkSSFLE = True
                    End Select
                Else

                    Select Case V_IncomeT
                        Case "E1"
                            C_Salary.E_ChkSSFAB = False
                        Case "E4"
                            C_Salary.E_ChkSSFER = False
                        Case "E3"
                            C_Salary.E_ChkSSFLA = False
                        Case "E2"
                            C_Salary.E_ChkSSFLE = False
                    End Select

                End If
                ' The PF flags follow the same rule using IncomePF and V_PFChk.
                If drr(0)("IncomePF") = True And C_Salary.V_PFChk = True Then
                    Select Case V_IncomeT
                        Case "E1"
                            C_Salary.E_ChkPFAB = True
                        Case "E4"
                            C_Salary.E_ChkPFER = True
                        Case "E3"
                            C_Salary.E_ChkPFLA = True
                        Case "E2"
                            C_Salary.E_ChkPFLE = True
                    End Select
                Else

                    Select Case V_IncomeT
                        Case "E1"
                            C_Salary.E_ChkPFAB = False
                        Case "E4"
                            C_Salary.E_ChkPFER = False
                        Case "E3"
                            C_Salary.E_ChkPFLA = False
                        Case "E2"
                            C_Salary.E_ChkPFLE = False
                    End Select

                End If
                ' The 20 flags follow the same rule using Income20 and V_20Chk.
                If drr(0)("Income20") = True And C_Salary.V_20Chk = True Then
                    Select Case V_IncomeT
                        Case "E1"
                            C_Salary.E_Chk20AB = True
                        Case "E4"
                            C_Salary.E_Chk20ER = True
                        Case "E3"
                            C_Salary.E_Chk20LA = True
                        Case "E2"
                            C_Salary.E_Chk20LE = True
                    End Select
                Else

                    Select Case V_IncomeT
                        Case "E1"
                            C_Salary.E_Chk20AB = False
                        Case "E4"
                            C_Salary.E_Chk20ER = False
                        Case "E3"
                            C_Salary.E_Chk20LA = False
                        Case "E2"
                            C_Salary.E_Chk20LE = False
                    End Select

                End If



                ' For this ChkCust value at the end date or on a salary change, E1 and E2 reset
                ' E_SumTaxSalary to 0 as a whole, and E3 and E4 add nothing. Otherwise each code
                ' adds its rounded amount.
                If ChkCust = "soldato" Then
                    If CkEndDate Or ChkChangeSalaryWork Then
                        If V_IncomeT = "E1" Or V_IncomeT = "E2" Then
                            C_Salary.E_SumTaxSalary = 0
                        End If
                    Else
                        C_Salary.E_SumTaxSalary += V_PayTemp
                    End If
                Else
                    C_Salary.E_SumTaxSalary += V_PayTemp
                End If

            Next
        Else
            ' On non-monthly runs there are no caps. OT and savings get the unrounded two-decimal
            ' amounts, while SSF, PF and tax get the rounded combined amount.
            For I = 1 To 4
                If I = 1 Then
                    V_IncomeT = "E1"
                    V_PayTemp = C_Salary.V_PayAbsent + C_Salary.V_PayAbsentP
                    Check_TempN(V_IncomeT, V_PayTemp, V_PayTemp, ChkEdit)
                    ' Unlike the monthly branch, OT receives the pay fields without RoundM.
                    C_Salary.E_SumOTC += Cal_Cal("OT", V_IncomeT, C_Salary.V_PayAbsent)
                    C_Salary.E_SumOTCP += Cal_Cal("OT", V_IncomeT, C_Salary.V_PayAbsentP)
                    ' The savings addition uses the unrounded full absence amount times
                    ' incomeTypenum when Per5 is true.
                    If ChkCust = "zalnorex" Then
                        Dim DrTemp5() As DataRow
                        DrTemp5 = dsAdd.Tables("Add").Select("IncomeAuto='" & V_IncomeT & "'")
                        If Not IsDBNull(DrTemp5(0)("Per5")) Then
                            If DrTemp5(0)("Per5") = True Then
                                C_Salary.V_SavingPaySum += C_Salary.V_PayAbsent * DrTemp5(0)("incomeTypenum")
                            End If
                        Else
                            C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                        End If

                    End If
                    V_TypeAB = "AB"

                ElseIf I = 2 Then 'ลากิจ 
                    V_IncomeT = "E2"
                    V_PayTemp = C_Salary.V_PayLeave + C_Salary.V_PayLeaveP
                    Check_TempN(V_IncomeT, V_PayTemp, V_PayTemp, ChkEdit)
                    ' Leave OT likewise receives the unrounded full and partial amounts.
                    C_Salary.E_SumOTC += Cal_Cal("OT", V_IncomeT, C_Salary.V_PayLeave)
                    C_Salary.E_SumOTCP += Cal_Cal("OT", V_IncomeT, C_Salary.V_PayLeaveP)
                    If ChkCust = "zalnorex" Then
                        Dim DrTemp6() As DataRow
                        DrTemp6 = dsAdd.Tables("Add").Select("IncomeAuto='" & V_IncomeT & "'")
                        If Not IsDBNull(DrTemp6(0)("Per5")) Then
                            If DrTemp6(0)("Per5") = True Then
                                C_Salary.V_SavingPaySum += C_Salary.V_PayLeave * DrTemp6(0)("incomeTypenum")
                            End If
                        Else
                            C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                        End If

                    End If
                    V_TypeAB = "LE"

                ElseIf I = 3 Then 'ลาสาย
                    V_IncomeT = "E3"
                    V_PayTemp = C_Salary.V_PayLate + C_Salary.V_PayLateP
                    Check_TempN(V_IncomeT, V_PayTemp, V_PayTemp, ChkEdit)
                    ' Late OT receives the amounts as formatted, with no cap applied first.
                    C_Salary.E_SumOTC += Cal_Cal("OT", V_IncomeT, C_Salary.V_PayLate)
                    C_Salary.E_SumOTCP += Cal_Cal("OT", V_IncomeT, C_Salary.V_PayLateP)
                    If ChkCust = "zalnorex" Then
                        Dim DrTemp7() As DataRow
                        DrTemp7 = dsAdd.Tables("Add").Select("IncomeAuto='" & V_IncomeT & "'")
                        If Not IsDBNull(DrTemp7(0)("Per5")) Then
                            If DrTemp7(0)("Per5") = True Then
                                C_Salary.V_SavingPaySum += C_Salary.V_PayLate * DrTemp7(0)("incomeTypenum")
                            End If
                        Else
                            C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                        End If
                    End If
                    V_TypeAB = "LA"

                ElseIf I = 4 Then 'ออกเร็ว
                    V_IncomeT = "E4"
                    V_PayTemp = C_Salary.V_PayEarly + C_Salary.V_PayEarlyP
                    Check_TempN(V_IncomeT, V_PayTemp, V_PayTemp, ChkEdit)
                    ' Early OT follows the same unrounded pattern as the other codes in this
                    ' branch.
                    C_Salary.E_SumOTC += Cal_Cal("OT", V_IncomeT, C_Salary.V_PayEarly)
                    C_Salary.E_SumOTCP += Cal_Cal("OT", V_IncomeT, C_Salary.V_PayEarlyP)
                    If ChkCust = "zalnorex" Then
                        Dim DrTemp8() As DataRow
                        DrTemp8 = dsAdd.Tables("Add").Select("IncomeAuto='" & V_IncomeT & "'")
                        If Not IsDBNull(DrTemp8(0)("Per5")) Then
                            If DrTemp8(0)("Per5") = True Then
                                C_Salary.V_SavingPaySum += C_Salary.V_PayEarly * DrTemp8(0)("incomeTypenum")
                            End If
                        Else
                            C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                        End If
                    End If
                    V_TypeAB = "EA"
                End If
                ' This is the same posting block as on monthly runs: round by type, then SSF, PF,
                ' tax and the four flag sets.
                V_PayTemp = RoundM(V_PayTemp, V_TypeAB)
                C_Salary.E_SumSSFC += Cal_Cal("SSF", V_IncomeT, V_PayTemp)
                C_Salary.E_SumPFC += Cal_Cal("PF", V_IncomeT, V_PayTemp)
                ' The E code's row must exist in dsAdd, or drr(0) fails here.
                drr = dsAdd.Tables("Add").Select("IncomeAuto='" & V_IncomeT & "'")
                ' Fixed incomes replace the tax totals through Cal_SumAllow, while other taxable
                ' incomes add V_PayTemp.
                If drr(0)("IncomeTax") = True Then
                    If drr(0)("IncomeFix") = True Then
                        C_Salary.E_SumTotalTax = Cal_SumAllow(V_IncomeT, V_PayTemp, "N")
                        dvPersonTaxCom.RowFilter = "IncomeAuto= '" & V_IncomeT & "' "
                        If dvPersonTaxCom.Count <> 0 Then
                            C_Salary.E_SumTotalTaxCom = Cal_SumAllow(V_IncomeT, V_PayTemp, "N")
                        End If
                    Else
                        C_Salary.E_SumTax += V_PayTemp
                        dvPersonTaxCom.RowFilter = "IncomeAuto= '" & V_IncomeT & "' "
                        If dvPersonTaxCom.Count <> 0 Then

                            C_Salary.E_SumTaxCom += V_PayTemp

                        End If
                    End If

                End If

                ' These flags are overwritten on every call, exactly as in the monthly branch.
                If drr(0)("IncomeTax") = True And C_Salary.V_TaxChk = True Then
                    Select Case V_IncomeT
                        Case "E1"
                            C_Salary.E_ChkTaxAB = True
                        Case "E4"
                            C_Salary.E_ChkTaxER = True
                        Case "E3"
                            C_Salary.E_ChkTaxLA = True
                        Case "E2"
                            C_Salary.E_ChkTaxLE = True
                    End Select
                Else

                    Select Case V_IncomeT
                        Case "E1"
                            C_Salary.E_ChkTaxAB = False
                        Case "E4"
                            C_Salary.E_ChkTaxER = False
                        Case "E3"
                            C_Salary.E_ChkTaxLA = False
                        Case "E2"
                            C_Salary.E_ChkTaxLE = False
                    End Select

                End If
                If drr(0)("IncomeSSF") = True And C_Salary.V_SSFChk = True Then
                    Select Case V_IncomeT
                        Case "E1"
                            C_Salary.E_ChkSSFAB = True
                        Case "E4"
                            C_Salary.E_ChkSSFER = True
                        Case "E3"
                            C_Salary.E_ChkSSFLA = True
                        Case "E2"
                            C_Salary.E_ChkSSFLE = True
                    End Select
                Else

                    Select Case V_IncomeT
                        Case "E1"
                            C_Salary.E_ChkSSFAB = False
                        Case "E4"
                            C_Salary.E_ChkSSFER = False
                        Case "E3"
                            C_Salary.E_ChkSSFLA = False
                        Case "E2"
                            C_Salary.E_ChkSSFLE = False
                    End Select

                End If
                If drr(0)("IncomePF") = True And C_Salary.V_PFChk = True Then
                    Select Case V_IncomeT
                        Case "E1"
                            C_Salary.E_ChkPFAB = True
                        Case "E4"
                            C_Salary.E_ChkPFER = True
                        Case "E3"
                            C_Salary.E_ChkPFLA = True
                        Case "E2"
                            C_Salary.E_ChkPFLE = True
                    End Select
                Else

                    Select Case V_IncomeT
                        Case "E1"
                            C_Salary.E_ChkPFAB = False
                        Case "E4"
                            C_Salary.E_ChkPFER = False
                        Case "E3"
                            C_Salary.E_ChkPFLA = False
                        Case "E2"
                            C_Salary.E_ChkPFLE = False
                    End Select

                End If
                If drr(0)("Income20") = True And C_Salary.V_20Chk = True Then
                    Select Case V_IncomeT
                        Case "E1"
                            C_Salary.E_Chk20AB = True
                        Case "E4"
                            C_Salary.E_Chk20ER = True
                        Case "E3"
                            C_Salary.E_Chk20LA = True
                        Case "E2"
                            C_Salary.E_Chk20LE = True
                    End Select
                Else

                    Select Case V_IncomeT
                        Case "E1"
                            C_Salary.E_Chk20AB = False
                        Case "E4"
                            C_Salary.E_Chk20ER = False
                        Case "E3"
                            C_Salary.E_Chk20LA = False
                        Case "E2"
                            C_Salary.E_Chk20LE = False
                    End Select

                End If
                ' On non-monthly runs every code adds its rounded amount to E_SumTaxSalary, with
                ' no end-date exception.
                C_Salary.E_SumTaxSalary += V_PayTemp
            Next
        End If
    End Function
#End Region
End Class
