' Projects a full-year total for a recurring income so that tax can be estimated, and works out
' fixed absence and leave deductions. Cal_SumAllow and Cal_SumAllowFix both read the amount
' already paid this year for an income type through dsPay/daPay. They then extend it over the
' months left, using the period fields of C_Salary and class flags such as CkPeriodSP and
' PeriodMaxFix. calAmountFix uses the A1 row of dsAdd and the dsTS timesheet rows to build up
' V_AmountFixAbsent and V_AmountFixLeave. Option Compare Text makes string tests case-insensitive,
' so KeyFix "y" matches "Y".
Option Compare Text

Imports Tiger.Calendar
Imports System.Data.SqlClient

Partial Public Class C_ProcessSalary

    ''' <summary>
    ''' No return type is declared, so the result is an Object holding a Double. Example for KeyFix
    ''' "Y" with one period: SumY 50000, Pay 5000, month 3 gives 55000 + 55000 * 9 = 550000.
    ''' </summary>
    Function Cal_SumAllow(ByVal Type As String, ByVal Pay As Double, ByVal KeyFix As String)
        Dim SumY As Double

        ' Any error from clearing the shared dsTmp is swallowed, so a dataset that was never
        ' filled does not stop the calculation.
        Try : dsTmp.Clear() : Catch ex As Exception : End Try

        ' Single quotes in Type are doubled so the text literal stays valid; CompanyID is joined
        ' in as it stands.
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpYearPresent & " and PRT_Payment.IncomeAuto='" & Replace(Type, "'", "''") & "' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
        dsPay.Clear()
        daPay.GetDataset(dsPay, sqlStr, "Pay")

        ' Appending "" turns a DBNull sum into an empty string, which Val reads as 0 when nothing
        ' was paid yet. Rows(0) relies on the sum query always returning one row.
        SumY = Val(dsPay.Tables("Pay").Rows(0).Item("Sum") & "")
        If KeyFix = "Y" Then
            If C_Salary.V_TotalPeriod = 1 Then
                Cal_SumAllow = SumY + Pay + ((SumY + Pay) * (12 - CDbl(C_Salary.V_Month)))
            ElseIf PeriodMaxFix = CDbl(C_Salary.V_Period) Then
                Cal_SumAllow = Pay + ((SumY + Pay) * (12 - CDbl(C_Salary.V_Month)))
            Else

                ' In other fixed periods, SumY is ignored and the result is the current pay times
                ' PeriodFixTotal.
                Cal_SumAllow = Pay * PeriodFixTotal
            End If
        Else

            If C_Salary.V_MaxPeriod = Val(C_Salary.V_Period) Then
                Cal_SumAllow = SumY + Pay + ((SumY + Pay) * (12 - CDbl(C_Salary.V_Month)))

            ElseIf CkPeriodSP = 0 Then

                ' Counts the periods left including the current one. Example: two periods a month,
                ' month 10, Pay 1000, SumY 18000 gives 24 - 20 + 1 = 5 periods, so 18000 + 5000 =
                ' 23000.
                Cal_SumAllow = SumY + (Pay * ((C_Salary.V_TotalPeriod * 12) - (C_Salary.V_TotalPeriod * CDbl(C_Salary.V_Month)) + 1))
            Else
                ' Same as above without the +1, so the example gives 22000.
                Cal_SumAllow = SumY + (Pay * ((C_Salary.V_TotalPeriod * 12) - (C_Salary.V_TotalPeriod * CDbl(C_Salary.V_Month))))
            End If
        End If
    End Function
    ''' <summary>
    ''' The local dsTmp hides the class field, which is why the field is cleared through Me below.
    ''' TmpPeriodTotal is the number of pay periods in a month, and the result is PayAlready.
    ''' </summary>
    Function Cal_SumAllowFix(ByVal Type As String, ByVal Pay As Double, ByVal KeyFix As String, ByVal TmpPeriodTotal As Integer, ByVal TmpMaxFix As Integer)
        Dim SumY, PayAlready As Double
        Dim PayInYear As Integer
        Dim daTmp As New Mydata(adoConn)
        Dim dsTmp As New DataSet
        Dim ModHire As Integer
        Dim MonthFix As Integer

        Try : Me.dsTmp.Clear() : Catch ex As Exception : End Try
        Dim MonthTax As Integer
        ' For three customer codes with a tax break on, projection runs to V_TaxBreaktaxMonth
        ' instead of month 12.
        If (Module1.ChkCust = "brasafen" And C_Salary.V_TaxBreaktax = True) Or (Module1.ChkCust = "caldalix" And C_Salary.V_TaxBreaktax = True) Or (Module1.ChkCust = "draravio" And C_Salary.V_TaxBreaktax = True) Then
            MonthTax = C_Salary.V_TaxBreaktaxMonth
        ElseIf Module1.ChkCust = "breaktax" And C_Salary.V_TaxBreaktax = True Then
            MonthTax = C_Salary.V_TaxBreaktaxMonth
        Else
            MonthTax = 12
        End If

        If CkPeriodSP = 0 Then
            If (Module1.ChkCust = "brasafen" And C_Salary.V_TaxBreaktax = True) Or (Module1.ChkCust = "caldalix" And C_Salary.V_TaxBreaktax = True) Or (Module1.ChkCust = "draravio" And C_Salary.V_TaxBreaktax = True) Then
                ' ModHire is passed to checkemp together with the start date and year, and is then
                ' read below.
                checkemp(TmpEmpStartDate, TmpYear, ModHire)

                If ModHire <> 0 Then
                    ' Example: one period a month, MonthTax 12, month 5, ModHire 2 gives 12 - 3 =
                    ' 9.
                    MonthFix = TmpPeriodTotal * MonthTax - ((Val(C_Salary.V_Month) - ModHire) * TmpPeriodTotal)
                Else
                    MonthFix = TmpPeriodTotal * MonthTax - (Val(C_Salary.V_Month) * TmpPeriodTotal)

                End If
            Else
                MonthFix = TmpPeriodTotal * MonthTax - (Val(C_Salary.V_Month) * TmpPeriodTotal)
            End If
        Else
            MonthFix = TmpPeriodTotal * MonthTax - (Val(C_Salary.V_Month) * TmpPeriodTotal)

            ' For special periods, a zero result is raised to 1.
            If MonthFix = 0 Then
                MonthFix = 1
            End If

        End If

        ' Counts the distinct pay periods this year for the income of the shared row dr, limited
        ' to people of the current company.
        sqlStr = "select Count(distinct(PayPeriod)) as SumPeriod From PRT_Payment where " & TmpYearPresent & " and IncomeAuto='" & Replace(dr.Item("IncomeAuto") & "", "'", "''") & "'  and Personid in (select personid from pnt_person where companyid = " & CompanyID & " )  "
        Try : dsTmp.Tables("Count").Clear() : Catch ex As Exception : End Try
        daTmp.GetDataset(dsTmp, sqlStr, "Count")
        ' The count query always yields one row; the value is stored as an Integer.
        PayInYear = dsTmp.Tables("Count").Rows(0).Item("SumPeriod")

        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpYearPresent & " and PRT_Payment.IncomeAuto='" & Replace(Type, "'", "''") & "' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
        dsPay.Clear()
        daPay.GetDataset(dsPay, sqlStr, "Pay")

        SumY = Val(dsPay.Tables("Pay").Rows(0).Item("Sum") & "")
        If KeyFix = "Y" Then
            'ปรับเพิ่มเงื่อนไข INCOME ประจำ หาลคาต่อเดือน เฉลี่ยทุกเดือน ตลอดปี

            If C_Salary.V_TaxType = "C" Then
                ' Tax type "C" uses only the current payment, with no projection.
                PayAlready = Pay
            Else

                If C_Salary.V_TotalPeriod = 1 Then
                    If CkPeriodSP = 0 Then
                        ' When employment ends this period, nothing is projected and only the
                        ' year-to-date amount plus the current pay is kept.
                        If CkEndDate Or CkEndDateTaxResign = True Then
                            PayAlready = SumY + Pay
                        Else
                            If (Module1.ChkCust = "brasafen" And C_Salary.V_TaxBreaktax = True) Or (Module1.ChkCust = "caldalix" And C_Salary.V_TaxBreaktax = True) Or (Module1.ChkCust = "draravio" And C_Salary.V_TaxBreaktax = True) Then
                                If ModHire <> 0 Then
                                    ' A nonzero ModHire changes the months left. Example: MonthTax
                                    ' 12, month 5, ModHire 2 gives a multiplier of 12 - 5 + 2 - 1
                                    ' = 8.
                                    PayAlready = SumY + Pay + ((SumY + Pay) * (MonthTax - C_Salary.V_Month + ModHire - 1))
                                Else
                                    PayAlready = SumY + Pay + ((SumY + Pay) * (MonthTax - C_Salary.V_Month))
                                End If
                            Else
                                PayAlready = SumY + Pay + ((SumY + Pay) * (MonthTax - C_Salary.V_Month))
                            End If

                        End If
                    Else
                        If CkEndDate Or CkEndDateTaxResign = True Then
                            PayAlready = 0
                        Else
                            If SumY = 0 Then
                                ' With nothing paid yet, the pay owed for unpaid periods is added
                                ' to the months left. Example: TmpPeriodTotal 2, PayInYear 0, Pay
                                ' 1000, month 6 gives 2000 + 6000 = 8000.
                                PayAlready = (Pay * (TmpPeriodTotal - PayInYear)) + (Pay * (MonthTax - C_Salary.V_Month)) ' กรณีจ่ายย้อนหลัง
                            Else
                                ' When something was already paid, only SumY times the months left
                                ' is used, and the current Pay is not added.
                                PayAlready = SumY * (MonthTax - C_Salary.V_Month)
                            End If
                        End If
                    End If
                ElseIf PeriodMaxFix = CDbl(C_Salary.V_Period) Then
                    If CkEndDate Or CkEndDateTaxResign = True Then
                        PayAlready = Pay
                    Else
                        PayAlready = Pay + ((SumY + Pay) * (MonthTax - C_Salary.V_Month))
                    End If
                Else
                    ' Starts from the periods of this year not yet paid. Example: TmpPeriodTotal
                    ' 2, PayInYear 1, Pay 1000 gives 1000; at month 6 another 1000 * 2 * 6 = 12000
                    ' is added below, for 13000.
                    PayAlready = Pay * (TmpPeriodTotal - PayInYear)
                    If CkEndDate Or CkEndDateTaxResign = True Then
                        PayAlready = PayAlready
                    Else
                        PayAlready = PayAlready + (Pay * TmpPeriodTotal * (MonthTax - C_Salary.V_Month))
                    End If

                End If
            End If
        Else
            'ปรับเพิ่มเงื่อนไข INCOME ประจำ หาลคาต่อเดือน เฉลี่ยทุกเดือน ตลอดปี

            If C_Salary.V_TaxType = "C" Then
                PayAlready = Pay
            Else
                ' Matches the non-fixed branch of Cal_SumAllow, but uses MonthTax instead of 12
                ' and stops projecting when employment ends.
                If C_Salary.V_MaxPeriod = Val(C_Salary.V_Period) Then
                    If CkEndDate Or CkEndDateTaxResign = True Then
                        PayAlready = SumY + Pay
                    Else
                        PayAlready = SumY + Pay + ((SumY + Pay) * (MonthTax - C_Salary.V_Month))
                    End If

                ElseIf CkPeriodSP = 0 Then
                    If CkEndDate Or CkEndDateTaxResign = True Then
                        PayAlready = SumY
                    Else
                        PayAlready = SumY + (Pay * ((C_Salary.V_TotalPeriod * MonthTax) - (C_Salary.V_TotalPeriod * CDbl(C_Salary.V_Month)) + 1))
                    End If

                Else
                    If CkEndDate Or CkEndDateTaxResign = True Then
                        PayAlready = SumY
                    Else
                        PayAlready = SumY + (Pay * ((C_Salary.V_TotalPeriod * MonthTax) - (C_Salary.V_TotalPeriod * CDbl(C_Salary.V_Month))))
                    End If
                End If

            End If
        End If
        Cal_SumAllowFix = PayAlready

    End Function
    ''' <summary>
    ''' Both totals are reset first and then rebuilt from the timesheet rows with status "N".
    ''' </summary>
    Private Sub calAmountFix()
        Dim i As Integer
        Dim NoLeaveH As Double = 0
        Dim NoAbsentH As Double = 0
        Dim NoLeaveM As Double = 0
        Dim NoAbsentM As Double = 0
        Dim SumDailyAB, SumDailyLA, SumDailyLE, SumHAbsentALLB, SumHLeaveALLLE, SumHLeaveALLLA As Double

        C_Salary.V_AmountFixAbsent = 0
        C_Salary.V_AmountFixLeave = 0

        ' drr(0) expects an A1 row in dsAdd. Its IncomeAB, IncomeLE and IncomeLA flags decide
        ' whether V_AmountFixALLB is part of the deduction base.
        drr = dsAdd.Tables("Add").Select("IncomeAuto='A1'")

        ' These rates do not depend on the row, so every "N" row gives the same values and the
        ' last one is kept.
        For i = 0 To dsTS.Tables("TS").Rows.Count - 1

            If dsTS.Tables("TS").Rows(i).Item("StatusType") = "N" Then
                If drr(0).Item("IncomeAB") = False Then
                    SumDailyAB = C_Salary.A_SumAB - C_Salary.E_SumAB
                    SumHAbsentALLB = C_Salary.A_SumAB - C_Salary.E_SumAB
                Else
                    SumDailyAB = C_Salary.V_AmountFixALLB + C_Salary.A_SumAB - C_Salary.E_SumAB
                    SumHAbsentALLB = C_Salary.V_AmountFixALLB + C_Salary.A_SumAB - C_Salary.E_SumAB
                    NoAbsentH = SumDailyAB
                End If
                If drr(0).Item("IncomeLE") = False Then
                    SumDailyLE = C_Salary.A_SumLE - C_Salary.E_SumLE
                    SumHLeaveALLLE = C_Salary.A_SumLE - C_Salary.E_SumLE
                Else
                    SumDailyLE = C_Salary.V_AmountFixALLB + C_Salary.A_SumLE - C_Salary.E_SumLE
                    SumHLeaveALLLE = C_Salary.V_AmountFixALLB + C_Salary.A_SumLE - C_Salary.E_SumLE
                    NoLeaveH = SumDailyLE
                End If
                If drr(0).Item("IncomeLA") = False Then
                    SumDailyLA = C_Salary.A_SumLA - C_Salary.E_SumLA
                    SumHLeaveALLLA = C_Salary.A_SumLA - C_Salary.E_SumLA
                Else
                    SumDailyLA = C_Salary.V_AmountFixALLB + C_Salary.A_SumLA - C_Salary.E_SumLA
                    SumHLeaveALLLA = C_Salary.V_AmountFixALLB + C_Salary.A_SumLA - C_Salary.E_SumLA
                End If

                If C_Salary.V_TypeProcessSalary = "M" Then
                    ' For monthly salary, the base is turned into a per-minute rate. Example:
                    ' 30000 / 30 / 8 / 60 = 12.5.
                    SumHAbsentALLB = SumHAbsentALLB / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                    SumHLeaveALLLE = SumHLeaveALLLE / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                    SumHLeaveALLLA = SumHLeaveALLLA / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60

                Else
                    ' For daily salary, the daily base is divided by hours and by 60 to give a
                    ' per-minute rate.
                    SumHAbsentALLB = SumDailyAB / C_Salary.V_HourMProcess / 60
                    SumHLeaveALLLE = SumDailyLE / C_Salary.V_HourMProcess / 60
                    SumHLeaveALLLA = SumDailyLA / C_Salary.V_HourMProcess / 60
                End If
            End If
        Next

        For i = 0 To dsTS.Tables("TS").Rows.Count - 1

            If dsTS.Tables("TS").Rows(i).Item("StatusType") = "N" Then
                If C_Salary.V_TypeProcessSalary = "D" Then

                    ' For each row, whole days are charged at the daily rate and NumHAbsent at the
                    ' per-minute rate, both scaled by the company multiplier, and then the row's
                    ' own AbsentB is added.
                    C_Salary.V_AmountFixAbsent = C_Salary.V_AmountFixAbsent + (NumDAbsent * (SumDailyAB) * C_Salary.V_CalAbsentDCom) + (NumHAbsent * (SumHAbsentALLB) * C_Salary.V_CalAbsentDCom) + Val(dsTS.Tables("TS").Rows(i).Item("AbsentB") & "")
                    C_Salary.V_AmountFixLeave = C_Salary.V_AmountFixLeave + (NumDLeave * (SumDailyLE) * C_Salary.V_CalLeaveDCom) + (NumHLeave * (SumHLeaveALLLE) * C_Salary.V_CalLeaveDCom) + Val(dsTS.Tables("TS").Rows(i).Item("LeaveDB") & "")
                Else
                    'ปรับเงื่อนไขการขาดงาน จากไตรมาสที่ 1 ที่เข้างานกลางเดือน ก็จะคำนวนวันที่ได้ค่าขาดงานปกติ


                    If (CkStartDate Or CkEndDate = True) And Not C_Salary.V_CWorkPeriod = "P" And ChkChangeSalaryWork = False Then
                        ' Because Or binds after "=", this runs when CkStartDate is set or
                        ' CkEndDate is true, the work period is not "P" and the salary did not
                        ' change. Both totals are then set to zero for that row.
                        C_Salary.V_AmountFixAbsent = 0
                        C_Salary.V_AmountFixLeave = 0

                    Else
                        ' Multiplying the per-minute rate by 60 and by V_HourMProcess gives back a
                        ' per-day rate for the day counts.
                        C_Salary.V_AmountFixAbsent = C_Salary.V_AmountFixAbsent + (NumDAbsent * ((SumHAbsentALLB * 60 * C_Salary.V_HourMProcess)) * C_Salary.V_CalAbsentMCom) + (NumHAbsent * (SumHAbsentALLB) * C_Salary.V_CalAbsentMCom) + Val(dsTS.Tables("TS").Rows(i).Item("AbsentB") & "")
                        C_Salary.V_AmountFixLeave = C_Salary.V_AmountFixLeave + (NumDLeave * (SumHLeaveALLLE * 60 * C_Salary.V_HourMProcess) * C_Salary.V_CalLeaveMCom) + (NumHLeave * (SumHLeaveALLLE) * C_Salary.V_CalLeaveMCom) + Val(dsTS.Tables("TS").Rows(i).Item("LeaveDB") & "")
                    End If
                End If
            End If

        Next

        ' Format rounds to two decimals and returns a string, which is converted back when it is
        ' assigned; zero formats as ".00", which reads as 0.
        C_Salary.V_AmountFixAbsent = Format(C_Salary.V_AmountFixAbsent, "#.00")
        C_Salary.V_AmountFixLeave = Format(C_Salary.V_AmountFixLeave, "#.00")

    End Sub


End Class
