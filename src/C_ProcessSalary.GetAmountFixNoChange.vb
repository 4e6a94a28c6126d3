' Computes the amount of one fixed-allowance row for the current pay period from the first row of
' dsAmountFix and shared settings on C_Salary, ModulClass and Module1. When V_ProAmountFix is Y,
' monthly runs and ixvibex daily runs prorate by calendar days between the row's DateStart and
' DateEnd, V_EmpStartDate and V_EmpEndDate, and other daily runs prorate by attendance counts.
' Otherwise the full amount is paid, or 0 when the row's window misses the period. In each path
' the date-window blocks run first, and a later leaving-date block can overwrite their result, so
' the order of the blocks matters. Option Compare Text makes the Y/N and customer-name tests
' case-insensitive.
Option Compare Text
Partial Public Class C_ProcessSalary
    ''' <summary>
    ''' The result is returned as a Double. mAmount starts at 0, so any path that assigns nothing
    ''' returns 0. dsAmountFix and the C_Salary period fields must be filled before the call,
    ''' because the branches read them directly.
    ''' </summary>
    Public Function GetAmountFixNoChange() As Double
        ' DPM is the inclusive day count of the work period, so a period ending 30 days after it
        ' starts gives 30 + 1 = 31. It is stored on ModulClass before any branch runs, because the
        ' 28-, 29- and 31-day adjustments below test it.
        ModulClass.DPM = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_PeriodDateEndWork) + 1
        Dim sql1 As String
        Dim sql2 As String
        Dim mrowAF As DataRow
        Dim mAmount As Double
        Dim DayTotal As Integer
        Dim NumDays As Integer
        ' DayTotal is the day base for the calendar-day proration: 30 for V_TotalPeriod 1, 15 for
        ' 2, 10 for 3 and 8 for 4. Any other value leaves it at the Integer default of 0, and
        ' every formula that divides by DayTotal then uses that 0.
        Select Case C_Salary.V_TotalPeriod
            Case 1
                DayTotal = 30
            Case 2
                DayTotal = 15
            Case 3
                DayTotal = 10
            Case 4
                DayTotal = 8
        End Select
        ' Only the first row of the AmountFix table is read, and Rows(0) throws when the table has
        ' no rows. mrowAF is the row itself, so the PeriodTotalAllowance multiplications below
        ' change AmountMoney inside dsAmountFix, and the new value stays there after this method
        ' returns.
        mrowAF = dsAmountFix.Tables("AmountFix").Rows(0)

        'Check Process Amount Fix
        If C_Salary.V_ProAmountFix = "Y" Then
            ' Process Amount
            If (C_Salary.V_TypeProcessSalary = "M") Or (C_Salary.V_TypeProcessSalary = "D" And Module1.ChkCust = "ixvibex") Then     'Procee Amount Fix for Monthly
                ' With proration on, monthly runs and ixvibex daily runs count calendar days. The
                ' four blocks that follow test disjoint combinations of empty DateStart and
                ' DateEnd, so exactly one of them runs, and their order among themselves does not
                ' matter.
                If IsDBNull(mrowAF("DateStart")) And IsDBNull(mrowAF("DateEnd")) Then
                    'sql1 = Date Start and Date End = null
                    sql1 = "A1"
                    ' With CkStartDate the count starts at V_EmpStartDate. Without it, the full
                    ' amount is paid.
                    If ModulClass.CkStartDate = True Then
                        ' AmountMoney is multiplied by PeriodTotalAllowance and written back into
                        ' the row, so 3000 becomes 6000 when PeriodTotalAllowance is 2. The
                        ' leaving-date block further down reads AmountMoney again and therefore
                        ' works from the multiplied value.
                        mrowAF("AmountMoney") = mrowAF("AmountMoney") * PeriodTotalAllowance
                        If Module1.ChkCust = "brasafen" And Not IsDBNull(mrowAF("typecur")) Then
                            chkcurr(mrowAF("typecur"), RateFP, CurrencyNFP, CurrencyCFP)
                            If RateFP <> 0 Then
                                mAmount = mrowAF("AmountMoney") * RateFP
                            End If
                        End If
                        ' With V_Chk30 set and V_ChkInReg N, the days are DayTotal minus the days
                        ' from period start to V_EmpStartDate, so a DayTotal of 30 and a start 10
                        ' days in give 20. Otherwise the calendar days from V_EmpStartDate to
                        ' period end are counted with both ends included, which gives 21 for the
                        ' same start in a 31-day period.
                        If C_Salary.V_Chk30 = True And C_Salary.V_ChkInReg = "N" Then
                            NumDays = DayTotal - DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_EmpStartDate)
                        Else
                            NumDays = DateDiff(DateInterval.Day, C_Salary.V_EmpStartDate, C_Salary.V_PeriodDateEndWork) + 1
                        End If
                        ' Both N branches divide by V_MonthProcess, and only a V_ChkRealWD other
                        ' than N divides by V_RealWD. With AmountMoney 3000, V_MonthProcess 30 and
                        ' NumDays 20, the result is 3000 / 30 * 20 = 2000.
                        If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) 'Requirement Payroll Working Days
                        ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) 'Requirement Payroll Working Days
                        Else
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                        End If
                        ' For soldato, the amount above is replaced by the V_DateWorkDCTK share
                        ' of V_WDTK.
                        If Module1.ChkCust = "soldato" And (ModulClass.CkEndDate = True Or ModulClass.CkStartDate = True) Then
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_WDTK) * C_Salary.V_DateWorkDCTK)
                        ElseIf Module1.ChkCust = "soldato" Then
                            mAmount = mrowAF("AmountMoney")
                        End If
                    Else
                        ' Without a hire date in the period, the full amount is paid, except for
                        ' the fusion deduction and the brasafen conversion below.
                        mAmount = mrowAF("AmountMoney")
                        If Module1.ChkCust = "fusion" Then
                            ' NumDays is DayTotal minus the six absence and leave day counters.
                            ' The second term deducts the daily rate divided by 8 and then by 60
                            ' for each unit of the six NumH counters. With AmountMoney 4800,
                            ' V_MonthProcess 30, DayTotal 30, two absence days and a NumH sum of
                            ' 90, the first term is 160 * 28 = 4480. The deduction is 160 / 8 / 60
                            ' * 90 = 30, which leaves 4450.
                            NumDays = DayTotal - NumDAbsent - NumDLeave - NumILeave - NumDAbsentP - NumDLeaveP - NumILeaveP
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) - ((((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) / 8) / 60) * (NumHILeaveP + NumHILeave + NumHAbsent + NumHAbsentP + NumHLeave + NumHLeaveP))
                        End If
                        ' brasafen amounts that carry a typecur are multiplied by RateFP. A RateFP
                        ' of 0 leaves the amount unconverted.
                        If Module1.ChkCust = "brasafen" And Not IsDBNull(mrowAF("typecur")) Then
                            chkcurr(mrowAF("typecur"), RateFP, CurrencyNFP, CurrencyCFP)
                            If RateFP <> 0 Then
                                mAmount = mrowAF("AmountMoney") * RateFP
                            End If
                        End If
                    End If
                End If
                ' For rows with only a DateEnd, an end before the period pays 0, and an end inside
                ' the period pays the days up to DateEnd. An end on or after the period end
                ' follows the open-ended rules. These formulas divide by DayTotal, not
                ' V_MonthProcess.
                If IsDBNull(mrowAF("DateStart")) And Not IsDBNull(mrowAF("DateEnd")) Then
                    'sql1 = Date Start = Null and Date End = Date
                    sql1 = "A2"
                    If mrowAF("DateEnd") < C_Salary.V_PeriodDateStartWork Then
                        mAmount = 0
                    ElseIf mrowAF("DateEnd") < C_Salary.V_PeriodDateEndWork Then
                        ' Counting from V_EmpStartDate includes both ends, but counting from
                        ' period start has no + 1. A DateEnd 9 days after period start therefore
                        ' gives 9 from period start, and 10 from a V_EmpStartDate that equals
                        ' period start.
                        If ModulClass.CkStartDate = True Then
                            NumDays = DateDiff(DateInterval.Day, C_Salary.V_EmpStartDate, mrowAF("DateEnd")) + 1
                        Else
                            NumDays = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, mrowAF("DateEnd"))
                        End If
                        ' Both N branches give AmountMoney / DayTotal * NumDays, so 3000 / 30 * 9
                        ' = 900. V_RealWD replaces DayTotal only when V_ChkRealWD is not N.
                        If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                            mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays) 'Requirement Payroll Working Days
                        ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                            mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays) 'Requirement Payroll Working Days
                        Else
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                        End If
                    Else
                        ' A DateEnd on or after the period end leaves the whole period open, so
                        ' the open-ended rules for CkStartDate apply. Here the divisor is DayTotal
                        ' rather than V_MonthProcess, and AmountMoney is not multiplied by
                        ' PeriodTotalAllowance.
                        If ModulClass.CkStartDate = True Then
                            If C_Salary.V_Chk30 = True And C_Salary.V_ChkInReg = "N" Then
                                NumDays = DayTotal - DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_EmpStartDate)
                            Else
                                NumDays = DateDiff(DateInterval.Day, C_Salary.V_EmpStartDate, C_Salary.V_PeriodDateEndWork) + 1
                            End If
                            If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                                mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays) 'Requirement Payroll Working Days
                            ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                                mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays) 'Requirement Payroll Working Days
                            Else
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                            End If
                            If Module1.ChkCust = "soldato" And (ModulClass.CkEndDate = True Or ModulClass.CkStartDate = True) Then
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_WDTK) * C_Salary.V_DateWorkDCTK)
                            ElseIf Module1.ChkCust = "soldato" Then
                                mAmount = mrowAF("AmountMoney")
                            End If
                        Else
                            mAmount = mrowAF("AmountMoney")
                            If Module1.ChkCust = "fusion" Then
                                NumDays = DayTotal - NumDAbsent - NumDLeave - NumILeave - NumDAbsentP - NumDLeaveP - NumILeaveP
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) - ((((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) / 8) / 60) * (NumHILeaveP + NumHILeave + NumHAbsent + NumHAbsentP + NumHLeave + NumHLeaveP))
                            End If
                        End If
                    End If
                End If

                'Procee Amount Fix for Fixed period
                If Not IsDBNull(mrowAF("DateStart")) And IsDBNull(mrowAF("DateEnd")) Then
                    'sql1 = Date Start = Date and Date End = Null
                    sql1 = "A3"
                    ' A DateStart on or before period start pays the full AmountMoney, and a
                    ' DateStart after period end pays 0. A DateStart in between is prorated from
                    ' DateStart to period end.
                    If mrowAF("DateStart") <= C_Salary.V_PeriodDateStartWork Then
                        mAmount = mrowAF("AmountMoney")
                    ElseIf mrowAF("DateStart") <= C_Salary.V_PeriodDateEndWork Then
                        ' The days from DateStart are counted the same way as from V_EmpStartDate.
                        ' This is the DayTotal convention when V_Chk30 is set and V_ChkInReg is N,
                        ' and inclusive calendar days otherwise.
                        If C_Salary.V_Chk30 = True And C_Salary.V_ChkInReg = "N" Then
                            NumDays = DayTotal - DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, mrowAF("DateStart"))
                        Else
                            NumDays = DateDiff(DateInterval.Day, mrowAF("DateStart"), C_Salary.V_PeriodDateEndWork) + 1
                        End If
                        If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                            ' These caps keep the count on a 30-day base: in a 31-day period a
                            ' count of 30 becomes 29, and any count of 31 becomes 30. A DateStart
                            ' one day after period start in a 31-day period gives 30 calendar
                            ' days, which are paid as 29, so 3000 / 30 * 29 = 2900.
                            If ModulClass.DPM = 31 And NumDays = 30 Then
                                NumDays = NumDays - 1
                            End If
                            If NumDays = 31 Then
                                NumDays = 30
                            End If
                            mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays) 'Requirement Payroll Working Days
                        ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                            mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays) 'Requirement Payroll Working Days
                        Else
                            ' When V_ChkRealWD is not N, fusion uses its attendance deduction in
                            ' place of the date count, and other customers divide the date count
                            ' by V_RealWD.
                            If Module1.ChkCust = "fusion" Then
                                NumDays = DayTotal - NumDAbsent - NumDLeave - NumILeave - NumDAbsentP - NumDLeaveP - NumILeaveP
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) - ((((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) / 8) / 60) * (NumHILeaveP + NumHILeave + NumHAbsent + NumHAbsentP + NumHLeave + NumHLeaveP))
                            Else
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                            End If
                        End If
                    Else
                        mAmount = 0
                    End If
                End If

                'Process Amount Fix for Fixed Period
                If Not IsDBNull(mrowAF("DateStart")) And Not IsDBNull(mrowAF("DateEnd")) Then
                    ' Rows with both dates go through three separate If tests on DateStart rather
                    ' than one If/ElseIf chain, so each test depends on its own strict or
                    ' inclusive bound. A DateStart exactly equal to V_PeriodDateEndWork matches
                    ' none of the three, and mAmount stays 0 here.
                    If mrowAF("DateStart") <= C_Salary.V_PeriodDateStartWork Then
                        If mrowAF("DateEnd") < C_Salary.V_PeriodDateStartWork Then
                            sql1 = "A4.1"
                            mAmount = 0
                        ElseIf mrowAF("DateEnd") < C_Salary.V_PeriodDateEndWork Then
                            sql1 = "A4.2"
                            ' There is no + 1 here, so a DateEnd 14 days after period start counts
                            ' 14, and 3000 / 30 * 14 = 1400. The attendance path counts the same
                            ' window with + 1.
                            NumDays = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, mrowAF("DateEnd"))
                            If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                                mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays) 'Requirement Payroll Working Days
                            ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                                mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays) 'Requirement Payroll Working Days
                            Else
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                            End If
                        Else
                            ' The window covers the whole period, so the full amount is paid, and
                            ' fusion's attendance deduction is the only exception.
                            mAmount = mrowAF("AmountMoney")
                            sql1 = "A4.3"
                            If Module1.ChkCust = "fusion" Then
                                NumDays = DayTotal - NumDAbsent - NumDLeave - NumILeave - NumDAbsentP - NumDLeaveP - NumILeaveP
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) - ((((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) / 8) / 60) * (NumHILeaveP + NumHILeave + NumHAbsent + NumHAbsentP + NumHLeave + NumHLeaveP))
                            End If

                        End If
                    End If
                    ' For a DateStart strictly inside the period and a DateEnd also inside it,
                    ' both ends are counted. A DateStart 4 days after period start and a DateEnd
                    ' 13 days after it give 10 days, so 3000 / 30 * 10 = 1000.
                    If mrowAF("DateStart") > C_Salary.V_PeriodDateStartWork And mrowAF("DateStart") < C_Salary.V_PeriodDateEndWork Then
                        If mrowAF("DateEnd") < C_Salary.V_PeriodDateEndWork Then
                            sql1 = "A4.4"
                            NumDays = DateDiff(DateInterval.Day, mrowAF("DateStart"), mrowAF("DateEnd")) + 1
                            If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                                mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays) 'Requirement Payroll Working Days
                            ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                                mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays) 'Requirement Payroll Working Days
                            Else
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                            End If
                        Else
                            ' If DateEnd is on or after the period end, the count runs from
                            ' DateStart to period end under the same V_Chk30 rule as the
                            ' open-ended-DateEnd case, but without the DPM caps.
                            If C_Salary.V_Chk30 = True And C_Salary.V_ChkInReg = "N" Then
                                NumDays = DayTotal - DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, mrowAF("DateStart"))
                            Else
                                NumDays = DateDiff(DateInterval.Day, mrowAF("DateStart"), C_Salary.V_PeriodDateEndWork) + 1
                            End If
                            sql1 = "A4.5"
                            sql2 = " and PDate >= '" & ConvertDate(mrowAF("DateStart")) & "' and Pdate <= '" & ConvertDate(C_Salary.V_PeriodDateEnd) & "'  "
                            If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                                mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays) 'Requirement Payroll Working Days
                            ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                                mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays) 'Requirement Payroll Working Days
                            Else
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                            End If
                        End If
                    End If

                    ' A DateStart after period end sets the result to 0.
                    If mrowAF("DateStart") > C_Salary.V_PeriodDateEndWork Then
                        sql1 = "A4.6"
                        mAmount = 0
                    End If
                End If

                ' This leaving-date block must stay after the four date-window blocks. When
                ' CkEndDate is set, it recomputes mAmount from the leaving date and replaces their
                ' result. With DateEnd empty, nothing here changes mAmount unless CkEndDate is
                ' True or the customer is soldato.
                If IsDBNull(mrowAF("DateEnd")) Then
                    If ModulClass.CkEndDate = True Then
                        ' NumDays counts up to V_EmpEndDate without + 1, starting from
                        ' V_EmpStartDate, period start or DateStart, whichever applies. A
                        ' DateStart on or after period end gives 0.
                        If IsDBNull(mrowAF("DateStart")) Then
                            If ModulClass.CkStartDate = True Then
                                NumDays = DateDiff(DateInterval.Day, C_Salary.V_EmpStartDate, C_Salary.V_EmpEndDate)
                            Else
                                NumDays = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_EmpEndDate)
                            End If
                        Else
                            ' A DateStart equal to period start falls to the ElseIf branch, which
                            ' counts from DateStart and so gives the same number as counting from
                            ' period start.
                            If mrowAF("DateStart") < C_Salary.V_PeriodDateStartWork Then
                                NumDays = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_EmpEndDate)
                            ElseIf mrowAF("DateStart") < C_Salary.V_PeriodDateEndWork Then
                                NumDays = DateDiff(DateInterval.Day, mrowAF("DateStart"), C_Salary.V_EmpEndDate)
                            Else
                                NumDays = 0
                            End If
                        End If
                        If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                            ' For a 29-day period one day is added, so a V_EmpEndDate 9 days after
                            ' period start counts 10 days and pays 3000 / 30 * 10 = 1000. Any
                            ' other DPM pays 9 days, which is 900.
                            If ModulClass.DPM = 29 Then
                                mAmount = ((mrowAF("AmountMoney") / DayTotal) * (NumDays + 1))
                            Else
                                mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays)
                            End If
                        ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                            ' ixvibex daily runs divide by V_MonthProcess when the hire date is
                            ' also in the period, and by DayTotal otherwise.
                            If Module1.ChkCust = "ixvibex" And C_Salary.V_TypeProcessSalary = "D" Then
                                If ModulClass.CkStartDate = True Then
                                    mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays)
                                Else
                                    mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays)
                                End If
                            ElseIf (Module1.ChkCust = "soldato") And (ModulClass.CkEndDate = True Or ModulClass.CkStartDate = True) Then
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_WDTK) * C_Salary.V_DateWorkDCTK)
                            ElseIf (Module1.ChkCust = "soldato") Then
                                mAmount = mrowAF("AmountMoney")
                            Else
                                mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays)
                            End If
                        Else
                            ' When V_ChkRealWD is not N, ixvibex daily runs still divide by
                            ' DayTotal, and all other customers divide by V_RealWD.
                            If Module1.ChkCust = "ixvibex" And C_Salary.V_TypeProcessSalary = "D" Then
                                mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays)
                            Else
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                            End If
                        End If
                    End If
                    ' This soldato override sits outside the CkEndDate test, so it applies to
                    ' every row without DateEnd and replaces any amount computed above. When
                    ' either flag is set, it pays the V_DateWorkDCTK share of V_WDTK. Otherwise it
                    ' pays the full AmountMoney.
                    If (Module1.ChkCust = "soldato") And (ModulClass.CkEndDate = True Or ModulClass.CkStartDate = True) Then
                        mAmount = ((mrowAF("AmountMoney") / C_Salary.V_WDTK) * C_Salary.V_DateWorkDCTK)
                    ElseIf (Module1.ChkCust = "soldato") Then
                        mAmount = mrowAF("AmountMoney")
                    End If
                Else
                    ' Rows with a DateEnd are recalculated only when CkEndDate is set. AmountMoney
                    ' is first multiplied by PeriodTotalAllowance and written back into the row,
                    ' so the soldato override below also reads the multiplied value.
                    If ModulClass.CkEndDate = True Then
                        mrowAF("AmountMoney") = mrowAF("AmountMoney") * PeriodTotalAllowance
                        If IsDBNull(mrowAF("DateStart")) Then
                            ' The count stops at whichever comes first, DateEnd or V_EmpEndDate.
                            ' Stopping at DateEnd adds + 1 and stopping at V_EmpEndDate does not,
                            ' so a V_EmpEndDate 9 days after period start with a later DateEnd
                            ' gives 9.
                            If C_Salary.V_EmpEndDate > mrowAF("DateEnd") Then
                                NumDays = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, mrowAF("DateEnd")) + 1
                            Else
                                NumDays = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_EmpEndDate)
                            End If
                        Else
                            ' With DateStart set, the count starts at the later of period start
                            ' and DateStart. It ends at the earlier of V_EmpEndDate and DateEnd,
                            ' in both cases without + 1.
                            If C_Salary.V_EmpEndDate < mrowAF("DateEnd") Then
                                If mrowAF("DateStart") < C_Salary.V_PeriodDateStartWork Then
                                    NumDays = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_EmpEndDate)
                                Else
                                    NumDays = DateDiff(DateInterval.Day, mrowAF("DateStart"), C_Salary.V_EmpEndDate)
                                End If
                                If NumDays < 0 Then
                                    NumDays = 0
                                End If
                            Else
                                If mrowAF("DateStart") < C_Salary.V_PeriodDateStartWork Then
                                    NumDays = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, mrowAF("DateEnd"))
                                Else
                                    NumDays = DateDiff(DateInterval.Day, mrowAF("DateStart"), mrowAF("DateEnd"))
                                End If
                            End If
                        End If
                        ' An end that falls before the start of the count makes DateDiff negative.
                        ' Clamping to 0 makes the amount 0 instead of negative.
                        If NumDays < 0 Then
                            NumDays = 0
                        End If
                        If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                            mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays)
                        ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                            mAmount = ((mrowAF("AmountMoney") / DayTotal) * NumDays)
                        Else
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                        End If
                    End If
                    ' The soldato override also runs for rows with a DateEnd. As a result, every
                    ' soldato row in this path ends with either the V_DateWorkDCTK share of V_WDTK
                    ' or the full AmountMoney, whatever the date window gave, including windows
                    ' that lie outside the period.
                    If (Module1.ChkCust = "soldato") And (ModulClass.CkEndDate = True Or ModulClass.CkStartDate = True) Then
                        mAmount = ((mrowAF("AmountMoney") / C_Salary.V_WDTK) * C_Salary.V_DateWorkDCTK)
                    ElseIf (Module1.ChkCust = "soldato") Then
                        mAmount = mrowAF("AmountMoney")
                    End If
                End If
            Else
                ' Daily runs other than ixvibex count attendance instead of calendar days. NumDays
                ' is V_DateWorkD plus V_DateHNormal, so 20 + 2 = 22, and 3000 / 30 * 22 = 2200.
                If IsDBNull(mrowAF("DateStart")) And IsDBNull(mrowAF("DateEnd")) Then
                    'sql1 = Date Start and Date End = null
                    sql1 = "A1"
                    ' With CkStartDate, the days come from attendance: V_DateWorkD plus
                    ' V_DateHNormal. PeriodTotalAllowance is applied to the row only in the two N
                    ' branches, so the V_RealWD branch uses the stored amount.
                    If ModulClass.CkStartDate = True Then
                        NumDays = C_Salary.V_DateWorkD + C_Salary.V_DateHNormal
                        If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                            mrowAF("AmountMoney") = mrowAF("AmountMoney") * PeriodTotalAllowance
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays)
                        ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                            mrowAF("AmountMoney") = mrowAF("AmountMoney") * PeriodTotalAllowance
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays)
                        Else
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                        End If
                    Else
                        ' Without CkStartDate the full amount is paid, with the same fusion
                        ' attendance deduction as the calendar-day path.
                        mAmount = mrowAF("AmountMoney")
                        If Module1.ChkCust = "fusion" Then
                            NumDays = DayTotal - NumDAbsent - NumDLeave - NumILeave - NumDAbsentP - NumDLeaveP - NumILeaveP
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) - ((((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) / 8) / 60) * (NumHILeaveP + NumHILeave + NumHAbsent + NumHAbsentP + NumHLeave + NumHLeaveP))
                        End If
                    End If
                End If
                If IsDBNull(mrowAF("DateStart")) And Not IsDBNull(mrowAF("DateEnd")) Then
                    'sql1 = Date Start = Null and Date End = Date
                    sql1 = "A2"
                    ' An end before the period pays 0. An end inside the period uses attendance
                    ' counts when CkStartDate is set, and otherwise the days from period start to
                    ' DateEnd without + 1. Both are divided by V_MonthProcess.
                    If mrowAF("DateEnd") < C_Salary.V_PeriodDateStartWork Then
                        mAmount = 0
                    ElseIf mrowAF("DateEnd") < C_Salary.V_PeriodDateEndWork Then
                        If ModulClass.CkStartDate = True Then
                            NumDays = C_Salary.V_DateWorkD + C_Salary.V_DateHNormal
                        Else
                            NumDays = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, mrowAF("DateEnd"))
                        End If
                        If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) 'Requirement Payroll Working Days
                        ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) 'Requirement Payroll Working Days
                        Else
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                        End If
                    Else
                        ' A DateEnd on or after the period end uses attendance counts when
                        ' CkStartDate is set. Otherwise the full amount is paid, with the fusion
                        ' deduction as the exception.
                        If ModulClass.CkStartDate = True Then
                            NumDays = C_Salary.V_DateWorkD + C_Salary.V_DateHNormal
                            If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) 'Requirement Payroll Working Days
                            ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) 'Requirement Payroll Working Days
                            Else
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                            End If
                        Else
                            mAmount = mrowAF("AmountMoney")
                            If Module1.ChkCust = "fusion" Then
                                NumDays = DayTotal - NumDAbsent - NumDLeave - NumILeave - NumDAbsentP - NumDLeaveP - NumILeaveP
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) - ((((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) / 8) / 60) * (NumHILeaveP + NumHILeave + NumHAbsent + NumHAbsentP + NumHLeave + NumHLeaveP))
                            End If
                        End If
                    End If
                End If

                If Not IsDBNull(mrowAF("DateStart")) And IsDBNull(mrowAF("DateEnd")) Then
                    'sql1 = Date Start = Date and Date End = Null
                    sql1 = "A3"
                    ' A DateStart on or before period start pays the full amount. A later start is
                    ' prorated up to the period end, or up to V_PeriodDateEndWorkP when
                    ' ChkChangeSalaryWork is set, and a start past that end pays 0.
                    If mrowAF("DateStart") <= C_Salary.V_PeriodDateStartWork Then
                        mAmount = mrowAF("AmountMoney")
                    Else
                        If ModulClass.ChkChangeSalaryWork = True Then
                            If mrowAF("DateStart") <= C_Salary.V_PeriodDateEndWorkP Then
                                If C_Salary.V_Chk30 = True And C_Salary.V_ChkInReg = "N" Then
                                    ' This count uses a literal 30 rather than DayTotal, so a
                                    ' DateStart 10 days after period start gives 20 whatever
                                    ' V_TotalPeriod is.
                                    NumDays = 30 - DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, mrowAF("DateStart"))
                                Else
                                    NumDays = DateDiff(DateInterval.Day, mrowAF("DateStart"), C_Salary.V_PeriodDateEndWorkP) + 1
                                End If
                                If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                                    If ModulClass.DPM = 31 And NumDays = 30 Then
                                        NumDays = NumDays - 1
                                    End If
                                    If NumDays = 31 Then
                                        NumDays = 30
                                    End If
                                    ' Besides the 31-day caps, a count that fills a 28- or 29-day
                                    ' period is raised to 30. With DPM 28, NumDays 28 and
                                    ' V_MonthProcess 30, the row pays 3000 / 30 * 30 = 3000.
                                    If (ModulClass.DPM = 28 And NumDays = 28) Or (ModulClass.DPM = 29 And NumDays = 29) Then
                                        NumDays = 30
                                    End If
                                    mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) 'Requirement Payroll Working Days
                                ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                                    mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) 'Requirement Payroll Working Days
                                Else
                                    If Module1.ChkCust = "fusion" Then
                                        NumDays = DayTotal - NumDAbsent - NumDLeave - NumILeave - NumDAbsentP - NumDLeaveP - NumILeaveP
                                        mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) - ((((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) / 8) / 60) * (NumHILeaveP + NumHILeave + NumHAbsent + NumHAbsentP + NumHLeave + NumHLeaveP))
                                    Else
                                        mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                                    End If
                                End If
                            Else
                                mAmount = 0
                            End If
                        Else
                            ' Without ChkChangeSalaryWork, the same rules run with
                            ' V_PeriodDateEndWork as the end of the count.
                            If mrowAF("DateStart") <= C_Salary.V_PeriodDateEndWork Then
                                If C_Salary.V_Chk30 = True And C_Salary.V_ChkInReg = "N" Then
                                    NumDays = 30 - DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, mrowAF("DateStart"))
                                Else
                                    NumDays = DateDiff(DateInterval.Day, mrowAF("DateStart"), C_Salary.V_PeriodDateEndWork) + 1
                                End If
                                If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                                    If ModulClass.DPM = 31 And NumDays = 30 Then
                                        NumDays = NumDays - 1
                                    End If
                                    If NumDays = 31 Then
                                        NumDays = 30
                                    End If
                                    If (ModulClass.DPM = 28 And NumDays = 28) Or (ModulClass.DPM = 29 And NumDays = 29) Then
                                        NumDays = 30
                                    End If
                                    mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) 'Requirement Payroll Working Days
                                ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                                    mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) 'Requirement Payroll Working Days
                                Else
                                    If Module1.ChkCust = "fusion" Then
                                        NumDays = DayTotal - NumDAbsent - NumDLeave - NumILeave - NumDAbsentP - NumDLeaveP - NumILeaveP
                                        mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) - ((((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) / 8) / 60) * (NumHILeaveP + NumHILeave + NumHAbsent + NumHAbsentP + NumHLeave + NumHLeaveP))
                                    Else
                                        mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                                    End If
                                End If
                            Else
                                mAmount = 0
                            End If
                        End If

                    End If
                End If

                'Process Amount Fix for Fixed Period
                If Not IsDBNull(mrowAF("DateStart")) And Not IsDBNull(mrowAF("DateEnd")) Then
                    ' The three DateStart tests match those of the calendar-day path, but here the
                    ' amounts divide by V_MonthProcess. A DateStart equal to V_PeriodDateEndWork
                    ' again matches none of them.
                    If mrowAF("DateStart") <= C_Salary.V_PeriodDateStartWork Then
                        If mrowAF("DateEnd") < C_Salary.V_PeriodDateStartWork Then
                            sql1 = "A4.1"
                            mAmount = 0
                        ElseIf mrowAF("DateEnd") < C_Salary.V_PeriodDateEndWork Then
                            sql1 = "A4.2"
                            ' This count includes DateEnd, so a DateEnd 14 days after period start
                            ' gives 15, where the calendar-day path gives 14.
                            NumDays = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, mrowAF("DateEnd")) + 1
                            If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays)
                            ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays)
                            Else
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                            End If
                        Else
                            mAmount = mrowAF("AmountMoney")
                            sql1 = "A4.3"
                            If Module1.ChkCust = "fusion" Then
                                NumDays = DayTotal - NumDAbsent - NumDLeave - NumILeave - NumDAbsentP - NumDLeaveP - NumILeaveP
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays) - ((((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) / 8) / 60) * (NumHILeaveP + NumHILeave + NumHAbsent + NumHAbsentP + NumHLeave + NumHLeaveP))
                            End If

                        End If
                    End If
                    If mrowAF("DateStart") > C_Salary.V_PeriodDateStartWork And mrowAF("DateStart") < C_Salary.V_PeriodDateEndWork Then
                        If mrowAF("DateEnd") < C_Salary.V_PeriodDateEndWork Then
                            sql1 = "A4.4"
                            NumDays = DateDiff(DateInterval.Day, mrowAF("DateStart"), mrowAF("DateEnd")) + 1
                            If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays)
                            ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays)
                            Else
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                            End If
                        Else
                            ' There is no V_Chk30 option here, so DateStart to period end is
                            ' always counted inclusively.
                            NumDays = DateDiff(DateInterval.Day, mrowAF("DateStart"), C_Salary.V_PeriodDateEndWork) + 1
                            sql1 = "A4.5"
                            sql2 = " and PDate >= '" & ConvertDate(mrowAF("DateStart")) & "' and Pdate <= '" & ConvertDate(C_Salary.V_PeriodDateEnd) & "'  "
                            If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays)
                            ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays)
                            Else
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                            End If
                        End If
                    End If

                    If mrowAF("DateStart") > C_Salary.V_PeriodDateEndWork Then
                        sql1 = "A4.6"
                        mAmount = 0
                    End If

                End If
                'Process Amount Fix for change working date
                If IsDBNull(mrowAF("DateEnd")) Then
                    ' With CkEndDate, every case except a DateStart on or after period end uses
                    ' V_DateWorkD plus V_DateHNormal. The dates only decide between that count and
                    ' 0.
                    If ModulClass.CkEndDate = True Then
                        If IsDBNull(mrowAF("DateStart")) Then
                            If ModulClass.CkStartDate = True Then

                                NumDays = C_Salary.V_DateWorkD + C_Salary.V_DateHNormal
                            Else
                                NumDays = C_Salary.V_DateWorkD + C_Salary.V_DateHNormal
                            End If
                        Else
                            If mrowAF("DateStart") < C_Salary.V_PeriodDateStartWork Then
                                NumDays = C_Salary.V_DateWorkD + C_Salary.V_DateHNormal
                            ElseIf mrowAF("DateStart") < C_Salary.V_PeriodDateEndWork Then
                                NumDays = C_Salary.V_DateWorkD + C_Salary.V_DateHNormal
                            Else
                                NumDays = 0
                            End If
                        End If

                        ' A PeriodTotalAllowance of 2 doubles AmountMoney inside the formula
                        ' without changing the row: 3000 * 2 / 30 * 22 = 4400. Any other value
                        ' uses AmountMoney as stored.
                        If PeriodTotalAllowance = 2 Then

                            If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then

                                mAmount = ((mrowAF("AmountMoney") * 2 / C_Salary.V_MonthProcess) * NumDays)

                            ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                                mAmount = ((mrowAF("AmountMoney") * 2 / C_Salary.V_MonthProcess) * NumDays)

                            Else

                                mAmount = ((mrowAF("AmountMoney") * 2 / C_Salary.V_RealWD) * NumDays)
                            End If

                        Else
                            If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then

                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays)
                            ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays)
                            Else
                                mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                            End If


                        End If

                    End If
                Else
                    ' For rows with a DateEnd and CkEndDate set, AmountMoney is multiplied by
                    ' PeriodTotalAllowance and stored in the row. Every case then counts
                    ' attendance, so the comparisons with V_EmpEndDate and DateStart leave NumDays
                    ' the same.
                    If ModulClass.CkEndDate = True Then
                        mrowAF("AmountMoney") = mrowAF("AmountMoney") * PeriodTotalAllowance
                        If IsDBNull(mrowAF("DateStart")) Then
                            If C_Salary.V_EmpEndDate > mrowAF("DateEnd") Then
                                NumDays = C_Salary.V_DateWorkD + C_Salary.V_DateHNormal
                            Else
                                NumDays = C_Salary.V_DateWorkD + C_Salary.V_DateHNormal
                            End If
                        Else
                            If C_Salary.V_EmpEndDate < mrowAF("DateEnd") Then
                                If mrowAF("DateStart") < C_Salary.V_PeriodDateStartWork Then
                                    NumDays = C_Salary.V_DateWorkD + C_Salary.V_DateHNormal
                                Else
                                    NumDays = C_Salary.V_DateWorkD + C_Salary.V_DateHNormal
                                End If
                                If NumDays < 0 Then
                                    NumDays = 0
                                End If
                            Else
                                If mrowAF("DateStart") < C_Salary.V_PeriodDateStartWork Then
                                    NumDays = C_Salary.V_DateWorkD + C_Salary.V_DateHNormal
                                Else
                                    NumDays = C_Salary.V_DateWorkD + C_Salary.V_DateHNormal
                                End If
                            End If
                        End If
                        If NumDays < 0 Then
                            NumDays = 0
                        End If
                        ' This result replaces any amount from the date-window blocks above.
                        If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays)
                        ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_MonthProcess) * NumDays)
                        Else
                            mAmount = ((mrowAF("AmountMoney") / C_Salary.V_RealWD) * NumDays)
                        End If

                    End If
                End If
            End If


        Else
            ' Without proration the amount is either all or nothing, decided by the date window.
            ' An open-ended row pays the full AmountMoney, and a brasafen row with a typecur pays
            ' AmountMoney times RateFP unless RateFP is 0.
            If IsDBNull(mrowAF("DateStart")) And IsDBNull(mrowAF("DateEnd")) Then
                'sql1 = Date Start and Date End = null
                sql1 = "A1"
                mAmount = mrowAF("AmountMoney")
                If Module1.ChkCust = "brasafen" And Not IsDBNull(mrowAF("typecur")) Then
                    chkcurr(mrowAF("typecur"), RateFP, CurrencyNFP, CurrencyCFP)
                    If RateFP <> 0 Then
                        mAmount = mrowAF("AmountMoney") * RateFP
                    End If
                End If
                ' With V_MonthAmountFix Y, the row's AmountMoney is split over
                ' PeriodTotalAmountFix, so 3000 / 2 = 1500. This replaces any amount set above.
                If C_Salary.V_MonthAmountFix = "Y" Then
                    mAmount = mrowAF("AmountMoney") / PeriodTotalAmountFix
                End If
            End If

            ' A DateEnd before period start pays 0, and any later DateEnd pays the full amount,
            ' because both remaining branches assign AmountMoney.
            If IsDBNull(mrowAF("DateStart")) And Not IsDBNull(mrowAF("DateEnd")) Then
                'sql1 = Date Start = Null and Date End = Date
                sql1 = "A2"
                If mrowAF("DateEnd") < C_Salary.V_PeriodDateStartWork Then
                    mAmount = 0
                ElseIf mrowAF("DateEnd") < C_Salary.V_PeriodDateEndWork Then
                    mAmount = mrowAF("AmountMoney")

                Else
                    mAmount = mrowAF("AmountMoney")
                End If
            End If

            If Not IsDBNull(mrowAF("DateStart")) And IsDBNull(mrowAF("DateEnd")) Then
                'sql1 = Date Start = Date and Date End = Null
                sql1 = "A3"
                ' A DateStart on or before period end pays the full amount, and only a DateStart
                ' after it pays 0.
                If mrowAF("DateStart") < C_Salary.V_PeriodDateStartWork Then
                    mAmount = mrowAF("AmountMoney")
                ElseIf mrowAF("DateStart") <= C_Salary.V_PeriodDateEndWork Then
                    mAmount = mrowAF("AmountMoney")
                Else
                    mAmount = 0
                End If
            End If
            ' With both dates set, the row pays 0 when DateEnd is before period start or DateStart
            ' is after period end, and the full amount in the other cases the tests match. A
            ' DateStart equal to V_PeriodDateEndWork matches no test and keeps 0.
            If Not IsDBNull(mrowAF("DateStart")) And Not IsDBNull(mrowAF("DateEnd")) Then
                If mrowAF("DateStart") <= C_Salary.V_PeriodDateStartWork Then
                    If mrowAF("DateEnd") < C_Salary.V_PeriodDateStartWork Then
                        sql1 = "A4.1"
                        mAmount = 0
                    ElseIf mrowAF("DateEnd") < C_Salary.V_PeriodDateEndWork Then
                        sql1 = "A4.2"
                        mAmount = mrowAF("AmountMoney")
                    Else
                        mAmount = mrowAF("AmountMoney")
                        sql1 = "A4.3"
                    End If
                End If
                If mrowAF("DateStart") > C_Salary.V_PeriodDateStartWork And mrowAF("DateStart") < C_Salary.V_PeriodDateEndWork Then
                    If mrowAF("DateEnd") < C_Salary.V_PeriodDateEndWork Then
                        sql1 = "A4.4"
                        mAmount = mrowAF("AmountMoney")
                    Else
                        sql1 = "A4.5"
                        mAmount = mrowAF("AmountMoney")
                    End If
                End If

                If mrowAF("DateStart") > C_Salary.V_PeriodDateEndWork Then
                    sql1 = "A4.6"
                    mAmount = 0
                End If

            End If
        End If
        ' mAmount is returned without rounding, and it is 0 when no branch assigned it.
        Return mAmount
    End Function
End Class
