' Works out overtime pay for one employee from the timesheet rows in dsTS and stores the results
' in C_Salary. A per-minute rate is built from the OT salary and allowances, and the branch used
' depends on ChkCust, the processing type ("M" or not) and the A1 row's IncomeOT flag. Hours are
' turned into minutes and multiplied by the rate and each OT multiplier. Then six pays (A2 to A7)
' are fed into the SSF, PF and tax totals, and their per-OT flags are set. Option Compare Text
' makes every string test here case-insensitive, including ChkCust and StatusType.
Option Compare Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Media

Partial Public Class C_ProcessSalary

    ''' <summary>
    ''' Works only through side effects on C_Salary and the class fields; no return value is set.
    ''' Expects the Add table to hold rows for IncomeAuto A1 to A7, because drr(0) is read without a
    ''' count check.
    ''' </summary>
    Public Function Cal_OT()

        'ๅๆ—ทๅบ•OT
        Dim pSumOT1 As Double = C_Salary.V_CalOT1 'ๅๆ—ท OT1 0
        Dim pSumOT2 As Double = C_Salary.V_CalOT2  'ๅๆ—ท OT2 0
        Dim pSumOT3 As Double = C_Salary.V_CalOT3   'ๅๆ—ท OT3 0
        Dim pSumOT4 As Double = C_Salary.V_CalOT4    'ๅๆ—ท OT4 0
        Dim pSumOT5 As Double = C_Salary.V_CalOT5     'ๅๆ—ท OT5 0
        Dim OT_Rate As Double
        Dim OT_RateP As Double
        Dim j As Integer
        ' For "melbevan" the multipliers for OT1 to OT5 are zeroed, so those pays come only from the
        ' V_PayBOT amounts. The values saved above are written back at the end, so any early exit
        ' added between here and there would leave them at zero.
        If ChkCust = "melbevan" Then
            C_Salary.V_CalOT1 = 0
            C_Salary.V_CalOT2 = 0
            C_Salary.V_CalOT3 = 0
            C_Salary.V_CalOT4 = 0
            C_Salary.V_CalOT5 = 0
        End If

        ' The A1 row's IncomeOT flag decides whether the OT salary is part of the rate at all. drr
        ' is a class field and is replaced again in the final loop.
        drr = dsAdd.Tables("Add").Select("IncomeAuto='A1'")

        ' Rows with StatusType "N" fill the regular figures (V_NumOTx, V_PayOTx). Every other
        ' status fills the P-suffixed figures.
        For j = 0 To dsTS.Tables("TS").Rows.Count - 1
            If dsTS.Tables("TS").Rows(j).Item("StatusType") = "N" Then

                ' Once any regular pay is non-zero, later "N" rows are skipped. The pays are
                ' worked out once, not summed per row.
                If C_Salary.V_PayOT1 <> 0 Or C_Salary.V_PayOT2 <> 0 Or C_Salary.V_PayOT3 <> 0 _
                                    Or C_Salary.V_PayOT4 <> 0 Or C_Salary.V_PayOT5 <> 0 Or C_Salary.V_PayOT6 <> 0 Then Continue For
                ' With IncomeOT off, only allowances count: the rate is A_SumOTC minus E_SumOTC,
                ' and the salary is left out.
                If drr(0).Item("IncomeOT") = False Then
                    OT_Rate = C_Salary.A_SumOTC - C_Salary.E_SumOTC
                ElseIf C_Salary.V_TypeProcessSalary = "M" Then
                    ' A half-month run with more than one period splits the salary by periods. For
                    ' example, 30000 / 2 = 15000, and after the later division by 15 days it gives
                    ' the same per-minute rate as a full month of 30 days.
                    If C_Salary.V_TotalPeriod <> 1 And C_Salary.V_MonthProcessOT = 15 Then
                        OT_Rate = C_Salary.V_SalaryOT / C_Salary.V_TotalPeriod + C_Salary.A_SumOTC - C_Salary.E_SumOTC
                    Else
                        OT_Rate = C_Salary.V_SalaryOT + C_Salary.A_SumOTC - C_Salary.E_SumOTC
                    End If


                ElseIf ChkCust = "zenvenor" Then

                    ' The allowance is spread over V_MonthProcessOT / PeriodMaxFix days. For
                    ' example, with 30 and 2 the divisor is 15, so an allowance of 3000 adds 200
                    ' to the day rate.
                    OT_Rate = C_Salary.V_SalaryOT + C_Salary.A_SumOTC / (C_Salary.V_MonthProcessOT / PeriodMaxFix) - C_Salary.E_SumOTC
                ElseIf ChkCust = "sybemex" Then
                    ' Gives an hourly rate directly. For example, salary 400, V_BaseOTDay 26,
                    ' A_SumOTC 2600 and V_BaseOTHour 8 give (10400 + 2600) / 208 = 62.5 per hour,
                    ' and the later / 60 gives about 1.0417 per minute.
                    OT_Rate = (C_Salary.V_SalaryOT * C_Salary.V_BaseOTDay + C_Salary.A_SumOTC) / (C_Salary.V_BaseOTDay * C_Salary.V_BaseOTHour)
                ElseIf ChkCust = "melrelia" Or ChkCust = "melvotec" Then
                    ' The allowance is added whole here, not divided by days as in the default
                    ' branch.
                    OT_Rate = C_Salary.V_SalaryOT + C_Salary.A_SumOTC - C_Salary.E_SumOTC
                Else
                    ' The default non-monthly day rate adds the allowance per day. For example,
                    ' 400 + 3000 / 30 - 0 = 500.
                    OT_Rate = C_Salary.V_SalaryOT + C_Salary.A_SumOTC / C_Salary.V_MonthProcessOT - C_Salary.E_SumOTC
                End If


                ' A monthly figure becomes a per-minute rate. For example, 30000 / 30 days / 8
                ' hours / 60 = about 2.0833.
                If C_Salary.V_TypeProcessSalary = "M" Then
                    OT_Rate = OT_Rate / C_Salary.V_MonthProcessOT / C_Salary.V_HourMProcessOT / 60
                    If ChkCust = "soldato" Then
                        If CkStartDate = True Or CkEndDate = True Then
                            ' A joiner or leaver takes the work days typed on the processing screen
                            ' (V_WDTK) in place of V_MonthProcessOT, as the salary does.
                            OT_Rate = OT_Rate * C_Salary.V_MonthProcessOT / C_Salary.V_WDTK
                        End If
                    End If
                Else
                    ' This branch already produced an hourly rate, so only the minute step is
                    ' left.
                    If ChkCust = "sybemex" Then
                        OT_Rate = OT_Rate / 60
                    ElseIf ChkCust = "daldevo_hos" And CkPeriodSP = 1 And TmpChkOTSpacial = "Y" And C_Salary.V_SalaryDateWorkB <> 0 Then
                        OT_Rate = OT_Rate / C_Salary.V_MonthProcessOT / C_Salary.V_HourMProcessOT / 60
                    Else
                        ' A day rate becomes a per-minute rate. For example, 500 / 8 / 60 = about
                        ' 1.0417.
                        OT_Rate = OT_Rate / C_Salary.V_HourMProcessOT / 60

                    End If
                End If

                If ChkCust = "elnevio" Then
                    ' "elnevio" takes precomputed V_PayBOT amounts, so the minute conversion and
                    ' the rate are not used.
                    GoTo J
                End If
                ' Each count becomes total minutes: the stored hours times 60 plus the extra
                ' minutes in the matching NumOT field. For example, 2 hours and 30 gives 150. This
                ' matches the per-minute OT_Rate.
                C_Salary.V_NumOT1 = (C_Salary.V_NumOT1 * 60) + NumOT1
                C_Salary.V_NumOT2 = (C_Salary.V_NumOT2 * 60) + NumOT2
                C_Salary.V_NumOT3 = (C_Salary.V_NumOT3 * 60) + NumOT3
                C_Salary.V_NumOT4 = (C_Salary.V_NumOT4 * 60) + NumOT4
                C_Salary.V_NumOT5 = (C_Salary.V_NumOT5 * 60) + NumOT5
                C_Salary.V_NumOT6 = (C_Salary.V_NumOT6 * 60) + NumOT6
                C_Salary.V_NumOT_3 = (C_Salary.V_NumOT_3 * 60) + NumOT_3
                C_Salary.V_NumOT_5 = (C_Salary.V_NumOT_5 * 60) + NumOT_5

J:
                If ChkCust = "elnevio" Then
                    C_Salary.V_PayOT1 = C_Salary.V_PayBOT1
                    C_Salary.V_PayOT2 = C_Salary.V_PayBOT2
                    C_Salary.V_PayOT3 = C_Salary.V_PayBOT3
                    C_Salary.V_PayOT4 = C_Salary.V_PayBOT4
                    C_Salary.V_PayOT5 = C_Salary.V_PayBOT5
                    C_Salary.V_PayOT6 = C_Salary.V_PayBOT6
                Else
                    ' Pay is rate × minutes × multiplier plus the V_PayBOT base amount. For
                    ' example, 2.0833 × 150 × 1.5 + 0 = 468.75.
                    C_Salary.V_PayOT1 = OT_Rate * C_Salary.V_NumOT1 * C_Salary.V_CalOT1 + C_Salary.V_PayBOT1
                    C_Salary.V_PayOT2 = OT_Rate * C_Salary.V_NumOT2 * C_Salary.V_CalOT2 + C_Salary.V_PayBOT2
                    C_Salary.V_PayOT3 = OT_Rate * C_Salary.V_NumOT3 * C_Salary.V_CalOT3 + C_Salary.V_PayBOT3
                    C_Salary.V_PayOT4 = OT_Rate * C_Salary.V_NumOT4 * C_Salary.V_CalOT4 + C_Salary.V_PayBOT4
                    C_Salary.V_PayOT5 = OT_Rate * C_Salary.V_NumOT5 * C_Salary.V_CalOT5 + C_Salary.V_PayBOT5

                    ' OT6 does not use OT_Rate. V_CalOT6B is a fixed amount per hour, so it is
                    ' divided by 60 to price each minute.
                    C_Salary.V_PayOT6 = ((C_Salary.V_CalOT6B / 60) * C_Salary.V_NumOT6) + C_Salary.V_PayBOT6
                    ' The NumOT_3 and NumOT_5 minutes are priced at the CalOT_3 and CalOT_5
                    ' multipliers and added into OT6. They get no pay slot of their own.
                    C_Salary.V_PayOT6 = C_Salary.V_PayOT6 + (OT_Rate * C_Salary.V_NumOT_3 * CalOT_3)
                    C_Salary.V_PayOT6 = C_Salary.V_PayOT6 + (OT_Rate * C_Salary.V_NumOT_5 * CalOT_5)


                End If


            Else

                ' Same skip rule as the regular branch, but applied to the P pays.
                If C_Salary.V_PayOT1P <> 0 Or C_Salary.V_PayOT2P <> 0 Or C_Salary.V_PayOT3P <> 0 _
                Or C_Salary.V_PayOT4P <> 0 Or C_Salary.V_PayOT5P <> 0 Or C_Salary.V_PayOT6P <> 0 Then Continue For
                ' The P rate mirrors the regular one. Several branches below mix the regular and P
                ' sources, for example the regular A_SumOTC with E_SumOTCP.
                If drr(0).Item("IncomeOT") = False Then
                    OT_RateP = C_Salary.A_SumOTC - C_Salary.E_SumOTC
                ElseIf ChkCust = "miravik" Then
                    ' This branch uses the regular V_SalaryOT even for P rows.
                    OT_RateP = C_Salary.V_SalaryOT + C_Salary.A_SumOTCP / C_Salary.V_MonthProcessOT - C_Salary.E_SumOTCP
                ElseIf C_Salary.V_TotalPeriod <> 1 And C_Salary.V_MonthProcessOT = 15 And C_Salary.V_TypeProcessSalary = "M" Then
                    OT_RateP = C_Salary.V_SalaryOTP / C_Salary.V_TotalPeriod + C_Salary.A_SumOTCP - C_Salary.E_SumOTCP
                ElseIf C_Salary.V_TypeProcessSalary = "D" And ChkCust = "cni" Then
                    OT_RateP = C_Salary.V_SalaryOTP + C_Salary.A_SumOTCP / C_Salary.V_MonthProcessOT - C_Salary.E_SumOTCP
                ElseIf ChkChangeSalaryOT = True And C_Salary.V_TypeProcessSalary = "M" Then
                    OT_RateP = C_Salary.V_SalaryOTP + C_Salary.A_SumOTC - C_Salary.E_SumOTCP
                ElseIf ChkChangeSalaryOT = False And ChkCust = "zaldezo" Then
                    OT_RateP = C_Salary.V_SalaryOT + C_Salary.A_SumOTC - C_Salary.E_SumOTCP
                ElseIf ChkCust = "melrelia" Or ChkCust = "melvotec" Then
                    OT_RateP = C_Salary.V_SalaryOTP + C_Salary.A_SumOTC - C_Salary.E_SumOTCP
                Else
                    OT_RateP = C_Salary.V_SalaryOTP + C_Salary.A_SumOTC / C_Salary.V_MonthProcessOT - C_Salary.E_SumOTCP
                End If

                If C_Salary.V_TypeProcessSalary = "M" Then

                    ' Same conversion as the regular monthly rate: days, then hours, then minutes.
                    OT_RateP = OT_RateP / C_Salary.V_MonthProcessOT / C_Salary.V_HourMProcessOT / 60
                Else
                    If ChkCust = "zenvenor" Then
                        ' For "zenvenor" in non-monthly runs, this replaces the OT_RateP chosen
                        ' above.
                        OT_RateP = C_Salary.V_SalaryOTP + C_Salary.A_SumOTC / (C_Salary.V_MonthProcessOT / PeriodMaxFix) - C_Salary.E_SumOTC
                        OT_RateP = OT_RateP / C_Salary.V_HourMProcessOT / 60
                    Else
                        ' A non-monthly P rate is a day rate, divided into minutes.
                        OT_RateP = OT_RateP / C_Salary.V_HourMProcessOT / 60
                    End If
                End If

                If ChkCust = "elnevio" Then
                    GoTo P
                End If
                ' Turns the P counts into minutes, the same way as the regular counts.
                C_Salary.V_NumOT1P = (C_Salary.V_NumOT1P * 60) + NumOT1P
                C_Salary.V_NumOT2P = (C_Salary.V_NumOT2P * 60) + NumOT2P
                C_Salary.V_NumOT3P = (C_Salary.V_NumOT3P * 60) + NumOT3P
                C_Salary.V_NumOT4P = (C_Salary.V_NumOT4P * 60) + NumOT4P
                C_Salary.V_NumOT5P = (C_Salary.V_NumOT5P * 60) + NumOT5P
                C_Salary.V_NumOT6P = (C_Salary.V_NumOT6P * 60) + NumOT6P
                C_Salary.V_NumOT_3P = (C_Salary.V_NumOT_3P * 60) + NumOT_3P
                C_Salary.V_NumOT_5P = (C_Salary.V_NumOT_5P * 60) + NumOT_5P
P:

                If ChkCust = "elnevio" Then
                    C_Salary.V_PayOT1P = C_Salary.V_PayBOT1P
                    C_Salary.V_PayOT2P = C_Salary.V_PayBOT2P
                    C_Salary.V_PayOT3P = C_Salary.V_PayBOT3P
                    C_Salary.V_PayOT4P = C_Salary.V_PayBOT4P
                    C_Salary.V_PayOT5P = C_Salary.V_PayBOT5P
                    C_Salary.V_PayOT6P = C_Salary.V_PayBOT6P
                Else
                    ' Same pay formulas as the regular branch, using OT_RateP, the P minutes and
                    ' the V_PayBOT P bases. The multipliers V_CalOT1 to V_CalOT5 are shared with
                    ' the regular pays.
                    C_Salary.V_PayOT1P = OT_RateP * C_Salary.V_NumOT1P * C_Salary.V_CalOT1 + C_Salary.V_PayBOT1P
                    C_Salary.V_PayOT2P = OT_RateP * C_Salary.V_NumOT2P * C_Salary.V_CalOT2 + C_Salary.V_PayBOT2P
                    C_Salary.V_PayOT3P = OT_RateP * C_Salary.V_NumOT3P * C_Salary.V_CalOT3 + C_Salary.V_PayBOT3P
                    C_Salary.V_PayOT4P = OT_RateP * C_Salary.V_NumOT4P * C_Salary.V_CalOT4 + C_Salary.V_PayBOT4P
                    C_Salary.V_PayOT5P = OT_RateP * C_Salary.V_NumOT5P * C_Salary.V_CalOT5 + C_Salary.V_PayBOT5P

                    C_Salary.V_PayOT6P = ((C_Salary.V_CalOT6B / 60) * C_Salary.V_NumOT6P) + C_Salary.V_PayBOT6P
                    C_Salary.V_PayOT6P = C_Salary.V_PayOT6P + (OT_RateP * C_Salary.V_NumOT_3P * CalOT_3)
                    C_Salary.V_PayOT6P = C_Salary.V_PayOT6P + (OT_RateP * C_Salary.V_NumOT_5P * CalOT_5)
                End If

            End If

        Next
        '=========01.04.2014

        If ChkCust = "bralatro" And CkPeriodSP = 1 Then
            ' After the loop, j equals Rows.Count, so j - 1 is the last TS row; with no row
            ' there is nothing to recalculate. The recalculation runs only when that last row is "P".
            If TmpChkOTSpacial = "Y" AndAlso j > 0 AndAlso dsTS.Tables("TS").Rows(j - 1).Item("StatusType") = "P" Then

                ' Fills the P pays for "P" rows only if they are still all zero after the main
                ' loop.
                For j = 0 To dsTS.Tables("TS").Rows.Count - 1
                    If dsTS.Tables("TS").Rows(j).Item("StatusType") = "P" Then

                        If C_Salary.V_PayOT1P <> 0 Or C_Salary.V_PayOT2P <> 0 Or C_Salary.V_PayOT3P <> 0 _
                        Or C_Salary.V_PayOT4P <> 0 Or C_Salary.V_PayOT5P <> 0 Or C_Salary.V_PayOT6P <> 0 Then Continue For
                        ' Unlike the main loop, the allowance-only rate here uses A_SumOTCP.
                        If drr(0).Item("IncomeOT") = False Then
                            OT_RateP = C_Salary.A_SumOTCP - C_Salary.E_SumOTCP
                        ElseIf C_Salary.V_TypeProcessSalary = "M" Then
                            If C_Salary.V_TotalPeriod <> 1 And C_Salary.V_MonthProcessOT = 15 Then
                                OT_RateP = C_Salary.V_SalaryOT / C_Salary.V_TotalPeriod + C_Salary.A_SumOTCP - C_Salary.E_SumOTCP
                            Else
                                OT_RateP = C_Salary.V_SalaryOT + C_Salary.A_SumOTCP - C_Salary.E_SumOTCP
                            End If



                        Else
                            OT_RateP = C_Salary.V_SalaryOT + C_Salary.A_SumOTCP / C_Salary.V_MonthProcessOT - C_Salary.E_SumOTCP
                        End If


                        If C_Salary.V_TypeProcessSalary = "M" Then

                            OT_RateP = OT_RateP / C_Salary.V_MonthProcessOT / C_Salary.V_HourMProcessOT / 60
                        Else

                            OT_RateP = OT_RateP / C_Salary.V_HourMProcessOT / 60

                        End If

                        ' V_NumOTxP is used as the main loop left it, already in minutes. No
                        ' V_PayBOT base amounts are added in this pass.
                        C_Salary.V_PayOT1P = OT_RateP * C_Salary.V_NumOT1P * C_Salary.V_CalOT1
                        C_Salary.V_PayOT2P = OT_RateP * C_Salary.V_NumOT2P * C_Salary.V_CalOT2
                        C_Salary.V_PayOT3P = OT_RateP * C_Salary.V_NumOT3P * C_Salary.V_CalOT3
                        C_Salary.V_PayOT4P = OT_RateP * C_Salary.V_NumOT4P * C_Salary.V_CalOT4
                        C_Salary.V_PayOT5P = OT_RateP * C_Salary.V_NumOT5P * C_Salary.V_CalOT5

                        C_Salary.V_PayOT6P = ((C_Salary.V_CalOT6B / 60) * C_Salary.V_NumOT6P)
                        C_Salary.V_PayOT6P = C_Salary.V_PayOT6P + (OT_RateP * C_Salary.V_NumOT_3P * CalOT_3)
                        C_Salary.V_PayOT6P = C_Salary.V_PayOT6P + (OT_RateP * C_Salary.V_NumOT_5P * CalOT_5)

                    End If
                Next
            End If
        End If

        ' Each pass handles one OT slot: j 1 to 6 maps to IncomeAuto A2 to A7. The pay is the
        ' regular pay plus the P pay for that slot.
        For j = 1 To 6
            Dim otPay As Double
            Dim IncomeAuto As String
            If j = 1 Then
                IncomeAuto = "A2"
                otPay = C_Salary.V_PayOT1 + C_Salary.V_PayOT1P
                Check_TempN(IncomeAuto, otPay, otPay, ChkEdit)
            ElseIf j = 2 Then
                IncomeAuto = "A3"


                otPay = C_Salary.V_PayOT2 + C_Salary.V_PayOT2P


                Check_TempN(IncomeAuto, otPay, otPay, ChkEdit)
            ElseIf j = 3 Then
                IncomeAuto = "A4"


                otPay = C_Salary.V_PayOT3 + C_Salary.V_PayOT3P


                Check_TempN(IncomeAuto, otPay, otPay, ChkEdit)
            ElseIf j = 4 Then
                IncomeAuto = "A5"


                otPay = C_Salary.V_PayOT4 + C_Salary.V_PayOT4P


                Check_TempN(IncomeAuto, otPay, otPay, ChkEdit)
            ElseIf j = 5 Then
                IncomeAuto = "A6"


                otPay = C_Salary.V_PayOT5 + C_Salary.V_PayOT5P


                Check_TempN(IncomeAuto, otPay, otPay, ChkEdit)
            ElseIf j = 6 Then
                IncomeAuto = "A7"


                otPay = C_Salary.V_PayOT6 + C_Salary.V_PayOT6P


                Check_TempN(IncomeAuto, otPay, otPay, ChkEdit)
            End If


            ' The SSF and PF bases get the rounded pay, priced by Cal_Cal under the rules for this
            ' income code.
            C_Salary.A_SumSSFC += Cal_Cal("SSF", IncomeAuto, RoundM(otPay, "OT"))
            C_Salary.A_SumPFC += Cal_Cal("PF", IncomeAuto, RoundM(otPay, "OT"))


            ' The same amounts are added again into the separate Sp totals.
            C_Salary.A_SumSSFCSp += Cal_Cal("SSF", IncomeAuto, RoundM(otPay, "OT"))
            C_Salary.A_SumPFCSp += Cal_Cal("PF", IncomeAuto, RoundM(otPay, "OT"))

            ' When Per5 is set for this code, the rounded pay times incomeTypenum is added to
            ' V_SavingPaySum. A null Per5 leaves the sum unchanged.
            If ChkCust = "zalnorex" Then
                Dim drr() As DataRow
                drr = dsAdd.Tables("Add").Select("IncomeAuto='" & IncomeAuto & "'")
                If Not IsDBNull(drr(0).Item("Per5")) Then
                    If drr(0).Item("Per5") = True Then
                        C_Salary.V_SavingPaySum += RoundM(otPay, "OT") * drr(0).Item("incomeTypenum")
                    End If
                Else
                    C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                End If
            End If
            ' Points drr at this slot's Add row. The tax and flag checks below all read from it.
            drr = dsAdd.Tables("Add").Select("IncomeAuto='" & IncomeAuto & "'")
            ' Only taxable codes reach the tax totals. Fixed incomes go through Cal_SumAllow, and
            ' the others add the rounded pay directly.
            If drr(0).Item("IncomeTax") = True Then
                If drr(0).Item("IncomeFix") = True Then
                    C_Salary.A_SumTotalTax += Cal_SumAllow(drr(0).Item("IncomeAuto"), RoundM(otPay, "OT"), "N")

                    ' The company-tax total is added only when dvPersonTaxCom has a row for this
                    ' code. The RowFilter stays set after the loop.
                    dvPersonTaxCom.RowFilter = "IncomeAuto= '" & IncomeAuto & "' "
                    If dvPersonTaxCom.Count <> 0 Then
                        C_Salary.A_SumTotalTaxCom += Cal_SumAllow(drr(0).Item("IncomeAuto"), otPay, "N")

                    End If
                Else

                    ' Non-fixed taxable income goes into A_SumTax as the rounded pay.
                    C_Salary.A_SumTax += RoundM(otPay, "OT")
                    dvPersonTaxCom.RowFilter = "IncomeAuto= '" & IncomeAuto & "' "
                    If dvPersonTaxCom.Count <> 0 Then
                        C_Salary.A_SumTaxCom += RoundM(otPay, "OT")
                    End If
                End If
            End If

            If drr(0).Item("IncomeTax") = True And C_Salary.V_TaxChk = True Then
                ' The flag is chosen by value: the first of V_PayOT1 to V_PayOT6 that equals otPay
                ' gets it. When two pays are equal, or otPay includes a P amount, the flag may land
                ' on a different OT than j.
                Select Case otPay

                    Case Is = C_Salary.V_PayOT1
                        C_Salary.A_ChkTaxOT1 = True
                    Case Is = C_Salary.V_PayOT2
                        C_Salary.A_ChkTaxOT2 = True
                    Case Is = C_Salary.V_PayOT3
                        C_Salary.A_ChkTaxOT3 = True
                    Case Is = C_Salary.V_PayOT4
                        C_Salary.A_ChkTaxOT4 = True
                    Case Is = C_Salary.V_PayOT5
                        C_Salary.A_ChkTaxOT5 = True
                    Case Is = C_Salary.V_PayOT6
                        C_Salary.A_ChkTaxOT6 = True
                End Select
            Else
                Select Case otPay

                    Case Is = C_Salary.V_PayOT1
                        C_Salary.A_ChkTaxOT1 = False
                    Case Is = C_Salary.V_PayOT2
                        C_Salary.A_ChkTaxOT2 = False
                    Case Is = C_Salary.V_PayOT3
                        C_Salary.A_ChkTaxOT3 = False
                    Case Is = C_Salary.V_PayOT4
                        C_Salary.A_ChkTaxOT4 = False
                    Case Is = C_Salary.V_PayOT5
                        C_Salary.A_ChkTaxOT5 = False
                    Case Is = C_Salary.V_PayOT6
                        C_Salary.A_ChkTaxOT6 = False
                End Select
            End If
            ' SSF flags are set the same way as the tax flags above, by matching otPay against
            ' V_PayOT1 to V_PayOT6. They are set only when both the code's IncomeSSF and V_SSFChk
            ' are on.
            If drr(0).Item("IncomeSSF") = True And C_Salary.V_SSFChk = True Then
                Select Case otPay
                    Case Is = C_Salary.V_PayOT1
                        C_Salary.A_ChkSSFOT1 = True
                    Case Is = C_Salary.V_PayOT2
                        C_Salary.A_ChkSSFOT2 = True
                    Case Is = C_Salary.V_PayOT3
                        C_Salary.A_ChkSSFOT3 = True
                    Case Is = C_Salary.V_PayOT4
                        C_Salary.A_ChkSSFOT4 = True
                    Case Is = C_Salary.V_PayOT5
                        C_Salary.A_ChkSSFOT5 = True
                    Case Is = C_Salary.V_PayOT6
                        C_Salary.A_ChkSSFOT6 = True
                End Select
            Else
                Select Case otPay

                    Case Is = C_Salary.V_PayOT1
                        C_Salary.A_ChkSSFOT1 = False
                    Case Is = C_Salary.V_PayOT2
                        C_Salary.A_ChkSSFOT2 = False
                    Case Is = C_Salary.V_PayOT3
                        C_Salary.A_ChkSSFOT3 = False
                    Case Is = C_Salary.V_PayOT4
                        C_Salary.A_ChkSSFOT4 = False
                    Case Is = C_Salary.V_PayOT5
                        C_Salary.A_ChkSSFOT5 = False
                    Case Is = C_Salary.V_PayOT6
                        C_Salary.A_ChkSSFOT6 = False
                End Select
            End If

            ' PF flags follow the same value-matching rule. Both IncomePF and V_PFChk must be on.
            If drr(0).Item("IncomePF") = True And C_Salary.V_PFChk = True Then
                Select Case otPay
                    Case Is = C_Salary.V_PayOT1
                        C_Salary.A_ChkPFOT1 = True
                    Case Is = C_Salary.V_PayOT2
                        C_Salary.A_ChkPFOT2 = True
                    Case Is = C_Salary.V_PayOT3
                        C_Salary.A_ChkPFOT3 = True
                    Case Is = C_Salary.V_PayOT4
                        C_Salary.A_ChkPFOT4 = True
                    Case Is = C_Salary.V_PayOT5
                        C_Salary.A_ChkPFOT5 = True
                    Case Is = C_Salary.V_PayOT6
                        C_Salary.A_ChkPFOT6 = True
                End Select
            Else
                Select Case otPay

                    Case Is = C_Salary.V_PayOT1
                        C_Salary.A_ChkPFOT1 = False
                    Case Is = C_Salary.V_PayOT2
                        C_Salary.A_ChkPFOT2 = False
                    Case Is = C_Salary.V_PayOT3
                        C_Salary.A_ChkPFOT3 = False
                    Case Is = C_Salary.V_PayOT4
                        C_Salary.A_ChkPFOT4 = False
                    Case Is = C_Salary.V_PayOT5
                        C_Salary.A_ChkPFOT5 = False
                    Case Is = C_Salary.V_PayOT6
                        C_Salary.A_ChkPFOT6 = False
                End Select
            End If


            ' The Income20 flags are also gated by V_PFChk, not by a check of their own.
            If drr(0).Item("Income20") = True And C_Salary.V_PFChk = True Then
                Select Case otPay
                    Case Is = C_Salary.V_PayOT1
                        C_Salary.A_Chk20OT1 = True
                    Case Is = C_Salary.V_PayOT2
                        C_Salary.A_Chk20OT2 = True
                    Case Is = C_Salary.V_PayOT3
                        C_Salary.A_Chk20OT3 = True
                    Case Is = C_Salary.V_PayOT4
                        C_Salary.A_Chk20OT4 = True
                    Case Is = C_Salary.V_PayOT5
                        C_Salary.A_Chk20OT5 = True
                    Case Is = C_Salary.V_PayOT6
                        C_Salary.A_Chk20OT6 = True
                End Select
            Else
                Select Case otPay

                    Case Is = C_Salary.V_PayOT1
                        C_Salary.A_Chk20OT1 = False
                    Case Is = C_Salary.V_PayOT2
                        C_Salary.A_Chk20OT2 = False
                    Case Is = C_Salary.V_PayOT3
                        C_Salary.A_Chk20OT3 = False
                    Case Is = C_Salary.V_PayOT4
                        C_Salary.A_Chk20OT4 = False
                    Case Is = C_Salary.V_PayOT5
                        C_Salary.A_Chk20OT5 = False
                    Case Is = C_Salary.V_PayOT6
                        C_Salary.A_Chk20OT6 = False
                End Select
            End If


            ' Every slot's rounded pay is added to A_SumTaxSalary, whether or not the code is
            ' taxable.
            C_Salary.A_SumTaxSalary = C_Salary.A_SumTaxSalary + RoundM(otPay, "OT")
        Next

        ' Restores the multipliers saved at the start. This must stay the last step for "melbevan".
        If ChkCust = "melbevan" Then
            C_Salary.V_CalOT1 = pSumOT1
            C_Salary.V_CalOT2 = pSumOT2
            C_Salary.V_CalOT3 = pSumOT3
            C_Salary.V_CalOT4 = pSumOT4
            C_Salary.V_CalOT5 = pSumOT5
        End If

    End Function


End Class
