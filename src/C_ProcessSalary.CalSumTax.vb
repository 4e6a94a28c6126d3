' Computes the social-security amount of one income type (matched against PRT_Payment.IncomeAuto)
' that the tax step uses for the current employee. It reads the total from earlier periods
' (PaySocialTmp) and this month's already-paid total (PaySocialPay) through the shared
' sqlSumAmount query. It then adds Pay and projects it over the rest of the year, using either
' PeriodTotal or the months left in the tax year. The branch is chosen by state shared across the
' partial class: the C_Salary fields, CkPeriodSP, the end-date flags, ChkCust and the shared
' datasets and sqlStr. When the tax type is "C" no query runs, and the result is 0 or Pay.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Public Class C_ProcessSalary
    '===============รายการภาษีรายได้==============
    '====ประกัน สังคมย้อนหลัง
    Function Cal_SumTax(ByVal Type As String, ByVal Pay As Double, ByVal tmp As Boolean)
        'ถาม Tmp เอา Income ของ Tmp มาคำนวณด้วย
        Dim cn As New Mydata(adoConn)
        ' This local dataset only holds the count-of-periods query. Until that query first runs it
        ' has no "Count" table, so the Clear at the E7/E8 branches throws and the empty Catch
        ' swallows it.
        Dim ds As New DataSet
        Dim Count As Integer

        Dim PaySocialTmp, PaySocialPay, SumSocial As Double
        ' Months in the tax year used for projection: 12, or the break-tax month for break-tax
        ' employees of listed customer codes.
        Dim TotalTaxMonth As Integer

        ' Starts at 0 and is read only right after a checkemp call; if it is still 0, the plain
        ' month-based projection is used.
        Dim TmpCount As Integer

        '*******************************************************************************
        '       Tmp
        '*******************************************************************************

        Try
            ' dsTmp and dsPay are shared across calls and reused, so they are cleared first;
            ' otherwise Rows(0) could still hold an earlier query's row. Any failure of the clear
            ' is ignored.
            dsTmp.Clear()
        Catch ex As Exception
            'ไม่ต้องทำอะไร
        End Try
        '*******************************************************************************
        '    Pay
        '*******************************************************************************
        Try
            dsPay.Clear()
        Catch ex As Exception
            'ไม่ต้องทำอะไร
        End Try

        ' Only non-"C" tax types project a yearly amount; the last two branches handle "C"
        ' directly.
        If C_Salary.V_TaxType <> "C" Then
            '+++++++++++ คำนวณยอด Tmp และ Pay หา Social ย้อนหลังของ Tmp และ Pay +++++++
            If C_Salary.V_Month = "01" And CkPeriodSP = 0 Then
                'กรณีเดือน 1 แรก ไม่ต้องคิดยอด SSOtmp
                PaySocialTmp = 0
            ElseIf CkPeriodSP = 1 And C_Salary.V_Month = "01" Then
                ' The first three special-period branches run the same query over the
                ' TmpYearPastSP window. They are reached in January, for E8 with two customer
                ' codes, or for E7 once Count_PM reaches V_TotalPeriod. A special period outside
                ' these cases falls to the TmpYearPast window below.
                sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpYearPastSP & " and PRT_Payment.IncomeAuto='" & Type & "' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
                daTmp.GetDataset(dsTmp, sqlStr, "Tmp")
                ' Appending "" turns a DBNull sum (no matching rows) into an empty string, which
                ' Val reads as 0.
                PaySocialTmp = Val(dsTmp.Tables("Tmp").Rows(0).Item("Sum") & "")
            ElseIf CkPeriodSP = 1 And (ChkCust = "isuzuoperation" Or ChkCust = "jalmetec") And Type = "E8" Then
                sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpYearPastSP & " and PRT_Payment.IncomeAuto='" & Type & "' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
                daTmp.GetDataset(dsTmp, sqlStr, "Tmp")
                PaySocialTmp = Val(dsTmp.Tables("Tmp").Rows(0).Item("Sum") & "")
            ElseIf CkPeriodSP = 1 And Count_PM >= C_Salary.V_TotalPeriod And Type = "E7" Then  '++ เท่ากับหรือมากว่าให้ เพิ่มประกันสังคม จากเดิม = มาก่อน แต่ต้อง เท่ากับ คำนวน ประกันสังคม
                sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpYearPastSP & " and PRT_Payment.IncomeAuto='" & Type & "' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
                daTmp.GetDataset(dsTmp, sqlStr, "Tmp")
                PaySocialTmp = Val(dsTmp.Tables("Tmp").Rows(0).Item("Sum") & "")
            Else
                sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpYearPast & " and PRT_Payment.IncomeAuto='" & Type & "' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
                daTmp.GetDataset(dsTmp, sqlStr, "Tmp")
                PaySocialTmp = Val(dsTmp.Tables("Tmp").Rows(0).Item("Sum") & "")
            End If
            ' This month's already-recorded amount for this person and income type, keyed by the
            ' YM year-month string.
            sqlStr = LoadSQLPayroll.sqlSumAmount & " where PayYear + PayMonth =  '" & YM & "' and PRT_Payment.IncomeAuto='" & Type & "' and PR_ConfigIncome.ID_Company = " & CompanyID & "  and PRT_Payment.PersonID='" & C_Salary.V_PersonID & "' "
            daPay.GetDataset(dsPay, sqlStr, "Pay")
            PaySocialPay = Val(dsPay.Tables("Pay").Rows(0).Item("Sum") & "")

            '++++++++++++++++ กรณี Breaktax ไม่จ่ายเต็มปี +++++++++++++++++
            If (ChkCust = "brasafen" And C_Salary.V_TaxBreaktax = True) Or (ChkCust = "caldalix" And C_Salary.V_TaxBreaktax = True) Or (ChkCust = "draravio" And C_Salary.V_TaxBreaktax = True) Then
                ' For break-tax employees, projection stops at V_TaxBreaktaxMonth instead of month
                ' 12.
                TotalTaxMonth = C_Salary.V_TaxBreaktaxMonth
            ElseIf ChkCust = "breaktax" And C_Salary.V_TaxBreaktax = True Then
                TotalTaxMonth = C_Salary.V_TaxBreaktaxMonth
            Else
                TotalTaxMonth = 12
            End If
            ' When tmp is True, the earlier-period total PaySocialTmp is included in every sum
            ' below; the Else branch leaves it out.
            If tmp = True Then
                'งวดที่มีคำนวณ  Tmp
                If (ChkCust = "brasafen" And C_Salary.V_TaxBreaktax = True) Or (ChkCust = "caldalix" And C_Salary.V_TaxBreaktax = True) Or (ChkCust = "draravio" And C_Salary.V_TaxBreaktax = True) Then
                    '++++++ เวลา Calculate ที่งวดสุดท้าย  +++++
                    If C_Salary.V_MaxPeriod = Val(C_Salary.V_Period) And CkPeriodSP = 0 Then
                        ' An employee who ends or resigns gets no projection: only past, paid and
                        ' current amounts count.
                        If CkEndDate = True Or CkEndDateTaxResign = True Then
                            SumSocial = PaySocialTmp + (PaySocialPay + Pay)
                            'เพิ่มเพื่อ เช็ค เวลาที่เริ่มตั้งแต่ 15 ของเดิมลบ 1 ตลอดจนถึง สิ้นปี
                        Else
                            checkemp(TmpEmpStartDate, TmpYear, TmpCount)
                            If TmpCount <> 0 Then
                                ' Month is a string, and Option Strict Off turns it into a number.
                                ' Example: month "05", TotalTaxMonth 12, PaySocialTmp 3000,
                                ' PaySocialPay 0, Pay 750 gives 3000+750+750*7 = 9000. With
                                ' TmpCount 2 the multiplier becomes 8, giving 9750.
                                SumSocial = PaySocialTmp + (PaySocialPay + Pay) + (PaySocialPay + Pay) * ((TotalTaxMonth - C_Salary.V_Month) + TmpCount - 1)
                            Else
                                SumSocial = PaySocialTmp + (PaySocialPay + Pay) + (PaySocialPay + Pay) * (TotalTaxMonth - C_Salary.V_Month)
                            End If
                        End If
                    ElseIf C_Salary.V_MaxPeriod <> Val(C_Salary.V_Period) And Type = "E7" And C_Salary.V_SSFCal = "P" And CkPeriodSP = 0 Then
                        If CkEndDate = True Or CkEndDateTaxResign = True Then  '++++++++++ T 
                            SumSocial = PaySocialTmp + (PaySocialPay + Pay)
                        Else
                            ' Non-final period for E7 with SSFCal "P": this month's total is
                            ' repeated over the remaining PeriodTotal - 1.
                            SumSocial = PaySocialTmp + (PaySocialPay + Pay) + (PaySocialPay + Pay) * (PeriodTotal - 1)
                        End If
                        ' A projected total of exactly 8250 is replaced by 9000; every other value
                        ' passes through unchanged.
                        If SumSocial = 8250 Then
                            SumSocial = 9000
                        End If
                    Else
                        If CkEndDate = True Or CkEndDateTaxResign = True Then  '++++++++++ T 
                            SumSocial = PaySocialTmp + PaySocialPay
                        ElseIf CkPeriodSP = 0 Then
                            ' Example: PaySocialTmp 3000, PaySocialPay 375, Pay 375, PeriodTotal
                            ' 14 gives 3000+375+5250 = 8625.
                            SumSocial = PaySocialTmp + PaySocialPay + Pay * PeriodTotal
                        ElseIf Type = "E7" Or Type = "E8" Then
                            '==== จ่าย SP แล้ว ปกติไม่จ่าย 
                            sqlStr = "select Count(distinct(PayPeriod)) as SumPeriod From PRT_Payment where payyear + Paymonth ='" & C_Salary.V_Year & C_Salary.V_Month & "' and  Left(PayPeriod, 1) = '0' and Personid =" & C_Salary.V_PersonID & ""
                            Try
                                ds.Tables("Count").Clear()
                            Catch ex As Exception

                            End Try
                            cn.GetDataset(ds, sqlStr, "Count")
                            ' Count is the number of distinct normal periods (PayPeriod starting
                            ' with '0') already paid this month for the person.
                            Count = ds.Tables("Count").Rows(0).Item("SumPeriod")
                            If CkPeriodNormal() Then  '๋^Change(16062015)
                                ' If every normal period of the month is paid, E8 is projected
                                ' over PeriodTotal. E7 uses PeriodTotal / V_TotalPeriod instead,
                                ' and drops this month's paid amount when V_SSFPayEmpSp is 0.
                                If C_Salary.V_TotalPeriod = Count Then
                                    If (Type = "E8") Then
                                        SumSocial = PaySocialTmp + PaySocialPay + Pay * PeriodTotal
                                    ElseIf C_Salary.V_SSFPayEmpSp = 0 Then
                                        PaySocialPay = 0
                                        ' Example: PeriodTotal 14, V_TotalPeriod 2 gives Pay*7.
                                        SumSocial = PaySocialTmp + PaySocialPay + Pay * (PeriodTotal / C_Salary.V_TotalPeriod)
                                    Else
                                        SumSocial = PaySocialTmp + PaySocialPay + Pay * (PeriodTotal / C_Salary.V_TotalPeriod)
                                    End If
                                Else
                                    ' Unpaid normal periods are filled at Pay. Example:
                                    ' V_TotalPeriod 2, Count 1, Pay 375, PeriodTotal 14 adds
                                    ' 375+5250.
                                    SumSocial = PaySocialTmp + PaySocialPay + Pay * (C_Salary.V_TotalPeriod - Count) + Pay * PeriodTotal
                                End If
                            Else
                                ' Outside a normal period with nothing paid yet this month, all
                                ' V_TotalPeriod periods are counted at Pay.
                                If PaySocialPay = 0 Then
                                    SumSocial = PaySocialTmp + C_Salary.V_TotalPeriod * Pay + Pay * PeriodTotal
                                Else
                                    SumSocial = PaySocialTmp + Pay + Pay * PeriodTotal
                                End If
                            End If
                        Else
                            ' Other income types in a special period add one Pay for now plus the
                            ' PeriodTotal projection.
                            SumSocial = PaySocialTmp + Pay + Pay * PeriodTotal
                        End If
                    End If
                Else
                    '++++++ เวลา Calculate ที่งวดสุดท้าย  +++++
                    If C_Salary.V_MaxPeriod = Val(C_Salary.V_Period) And CkPeriodSP = 0 Then
                        ' Same structure as the break-tax branch above, without the checkemp
                        ' adjustment.
                        If CkEndDate = True Or CkEndDateTaxResign = True Then
                            SumSocial = PaySocialTmp + (PaySocialPay + Pay)
                        Else
                            SumSocial = PaySocialTmp + (PaySocialPay + Pay) + (PaySocialPay + Pay) * (TotalTaxMonth - C_Salary.V_Month)
                        End If

                    ElseIf C_Salary.V_MaxPeriod <> Val(C_Salary.V_Period) And Type = "E7" And C_Salary.V_SSFCal = "P" And CkPeriodSP = 0 Then
                        If CkEndDate = True Or CkEndDateTaxResign = True Then  '++++++++++ T 
                            SumSocial = PaySocialTmp + (PaySocialPay + Pay)
                        Else
                            ' Unlike the break-tax branch, the non-final E7 case here projects
                            ' over the months left rather than PeriodTotal - 1.
                            SumSocial = PaySocialTmp + (PaySocialPay + Pay) + (PaySocialPay + Pay) * (TotalTaxMonth - C_Salary.V_Month)
                        End If
                        If SumSocial = 8250 Then
                            SumSocial = 9000
                        End If
                    Else
                        If CkEndDate = True Or CkEndDateTaxResign = True Then  '++++++++++ T 
                            SumSocial = PaySocialTmp + PaySocialPay
                        ElseIf CkPeriodSP = 0 Then
                            SumSocial = PaySocialTmp + PaySocialPay + Pay * PeriodTotal
                        ElseIf Type = "E7" Or Type = "E8" Then
                            '==== จ่าย SP แล้ว ปกติไม่จ่าย 
                            sqlStr = "select Count(distinct(PayPeriod)) as SumPeriod From PRT_Payment where payyear + Paymonth ='" & C_Salary.V_Year & C_Salary.V_Month & "' and  Left(PayPeriod, 1) = '0' and Personid =" & C_Salary.V_PersonID & ""
                            Try
                                ds.Tables("Count").Clear()
                            Catch ex As Exception

                            End Try
                            ' The period count works as in the break-tax branch, and so does its
                            ' first-use Clear behaviour.
                            cn.GetDataset(ds, sqlStr, "Count")
                            Count = ds.Tables("Count").Rows(0).Item("SumPeriod")
                            If CkPeriodNormal() Then  '๋^Change(16062015)
                                If C_Salary.V_TotalPeriod = Count Then
                                    If (Type = "E8") Then
                                        SumSocial = PaySocialTmp + PaySocialPay + Pay * PeriodTotal
                                    ElseIf C_Salary.V_SSFPayEmpSp = 0 Then
                                        PaySocialPay = 0
                                        SumSocial = PaySocialTmp + PaySocialPay + Pay * (PeriodTotal / C_Salary.V_TotalPeriod)
                                    Else
                                        SumSocial = PaySocialTmp + PaySocialPay + Pay * (PeriodTotal / C_Salary.V_TotalPeriod)
                                    End If
                                Else
                                    SumSocial = PaySocialTmp + PaySocialPay + Pay * (C_Salary.V_TotalPeriod - Count) + Pay * PeriodTotal
                                End If
                            Else
                                If PaySocialPay = 0 Then
                                    SumSocial = PaySocialTmp + C_Salary.V_TotalPeriod * Pay + Pay * PeriodTotal
                                Else
                                    SumSocial = PaySocialTmp + Pay + Pay * PeriodTotal
                                End If
                            End If
                        Else
                            SumSocial = PaySocialTmp + Pay + Pay * PeriodTotal
                        End If
                    End If
                End If
            Else
                ' Without tmp, earlier periods are excluded and only the current month plus
                ' projection is summed.
                If (ChkCust = "brasafen" And C_Salary.V_TaxBreaktax = True) Or (ChkCust = "caldalix" And C_Salary.V_TaxBreaktax = True) Or (ChkCust = "draravio" And C_Salary.V_TaxBreaktax = True) Then
                    '+++++++++ งวดสุดท้าย ++++++++++++
                    If C_Salary.V_TotalPeriod = 1 Then
                        ' A monthly payroll has V_TotalPeriod 1. CDbl here throws on a non-numeric
                        ' V_Period, where the Val used in the tmp branch would give 0.
                        If C_Salary.V_MaxPeriod = CDbl(C_Salary.V_Period) And CkPeriodSP = 0 Then
                            If CkEndDate = True Or CkEndDateTaxResign = True Then
                                SumSocial = PaySocialPay + Pay
                            Else
                                checkemp(TmpEmpStartDate, TmpYear, TmpCount)  'เพิ่มการเช็ควันที่ ที่ ไม่ใช่ สิ้นเดือน
                                If TmpCount <> 0 Then
                                    ' Same month projection as the tmp branch, minus PaySocialTmp,
                                    ' with the checkemp extension when TmpCount is nonzero.
                                    SumSocial = PaySocialPay + Pay + (PaySocialPay + Pay) * ((TotalTaxMonth - C_Salary.V_Month) + TmpCount - 1)
                                Else
                                    SumSocial = PaySocialPay + Pay + (PaySocialPay + Pay) * (TotalTaxMonth - C_Salary.V_Month)
                                End If
                            End If
                        Else
                            If CkEndDate = True Or CkEndDateTaxResign = True Then  '++++++++++ T 
                                ' Ending employee in a non-final period: only what is already paid
                                ' counts.
                                SumSocial = PaySocialPay
                            Else
                                SumSocial = PaySocialPay + Pay * PeriodTotal
                            End If
                        End If
                    Else
                        If C_Salary.V_MaxPeriod = CDbl(C_Salary.V_Period) And CkPeriodSP = 0 Then
                            If CkEndDate = True Or CkEndDateTaxResign = True Then
                                SumSocial = Pay
                            Else
                                ' With a mid-month salary change, half of V_SalaryDiffWork is
                                ' added to the projected amount.
                                If ChkChangeSalaryWork = True Then
                                    If C_Salary.V_TaxCal = "M" And C_Salary.V_MaxPeriod = CDbl(C_Salary.V_Period) Then
                                        ' V_MaxPeriod already equals the period here, so only
                                        ' TaxCal "M" picks this formula. Example: PeriodTotal 5
                                        ' gives Pay*8.
                                        SumSocial = Pay * (PeriodTotal * 2 - 1 - 1) + PaySocialPay + C_Salary.V_SalaryDiffWork / 2
                                    Else
                                        SumSocial = Pay * (PeriodTotal - 1) + PaySocialPay + C_Salary.V_SalaryDiffWork / 2
                                    End If
                                Else
                                    ' Example: Pay 375, PaySocialPay 375, PeriodTotal 3 gives
                                    ' 375+750*2 = 1875.
                                    SumSocial = Pay + (PaySocialPay + Pay) * (PeriodTotal - 1)
                                End If
                            End If
                        Else
                            If CkEndDate = True Or CkEndDateTaxResign = True Then  '++++++++++ T 
                                ' Ending employee in a non-final period of a multi-period month
                                ' contributes nothing.
                                SumSocial = 0
                            Else
                                SumSocial = Pay * PeriodTotal
                            End If
                        End If
                    End If
                Else
                    '+++++++++ งวดสุดท้าย ++++++++++++ #####
                    If C_Salary.V_TotalPeriod = 1 Then
                        If C_Salary.V_MaxPeriod = CDbl(C_Salary.V_Period) And CkPeriodSP = 0 Then
                            If CkEndDate = True Or CkEndDateTaxResign = True Then
                                SumSocial = PaySocialPay + Pay
                            Else
                                ' Example: month "10", TotalTaxMonth 12, PaySocialPay 375, Pay 375
                                ' gives 750+750*2 = 2250.
                                SumSocial = PaySocialPay + Pay + (PaySocialPay + Pay) * (TotalTaxMonth - C_Salary.V_Month)
                            End If
                        Else
                            If CkEndDate = True Or CkEndDateTaxResign = True Then  '++++++++++ T 
                                SumSocial = PaySocialPay
                            Else
                                SumSocial = PaySocialPay + Pay * PeriodTotal
                            End If
                        End If
                    Else  '+++++++ งวดที่ไม่ใช่ งวดสุดท้าย หรือ หักปกติ ++++++++++++++
                        If C_Salary.V_MaxPeriod = CDbl(C_Salary.V_Period) And CkPeriodSP = 0 Then
                            If CkEndDate = True Or CkEndDateTaxResign = True Then
                                SumSocial = Pay
                            Else
                                If ChkChangeSalaryWork = True Then
                                    SumSocial = Pay * (PeriodTotal - 1) + PaySocialPay + C_Salary.V_SalaryDiffWork / 2
                                ElseIf C_Salary.V_TaxCal = "P" Then
                                    ' TaxCal "P" ignores this month's paid amount and projects Pay
                                    ' over PeriodTotal only.
                                    SumSocial = Pay * PeriodTotal
                                Else
                                    ' Example: month "10", Pay 375, PaySocialPay 375 gives
                                    ' 375+750*2 = 1875.
                                    SumSocial = Pay + (PaySocialPay + Pay) * (TotalTaxMonth - C_Salary.V_Month)
                                End If
                            End If
                        Else
                            If CkEndDate = True Or CkEndDateTaxResign = True Then  '++++++++++ T 
                                SumSocial = 0
                            Else
                                SumSocial = Pay * PeriodTotal
                            End If
                        End If
                    End If
                End If
            End If
        ElseIf C_Salary.V_TaxType = "C" And CkPeriodSP = 1 Then  '๋^Change(16062015)
            ' Tax type "C" in a special period contributes 0.
            SumSocial = 0
        Else
            ' Tax type "C" in any other period returns Pay as-is, with no history or projection.
            SumSocial = Pay
        End If

        ' The function has no As clause, so under Option Strict Off the Double is returned as
        ' Object.
        Return SumSocial
    End Function

End Class
