' Computes withholding tax for the current pay run and projects yearly income of one income type
' from stored payments. Option Compare Text makes every string test here case-insensitive,
' including tax codes, modes and customer keys. Cal_Tax picks a method by V_TaxType and loads rate
' tables. When the company bears tax, it feeds each result back into V_TaxSum and calls Cal_CalTax
' again until TaxYTD stops changing. The routines pass data through shared state rather than
' parameters: V_TaxSum goes in, TaxYTD, TaxYTDN and V_TaxPayEmp come out, and CkPersonTaxCom and
' CkPersonTaxEnd mark which pass is running.
Option Compare Text

Partial Public Class C_ProcessSalary

    ''' <summary>
    ''' Results are left in C_Salary fields such as V_TaxPayEmp and V_TaxPayCom; the function itself
    ''' never assigns a return value.
    ''' </summary>
    Public Function Cal_Tax()
        '====Begin คำนาณ ยอดภาษีรวม
        'modplus 19072550


        If C_Salary.V_TaxCal = "M" Then
            ' With monthly calculation (V_TaxCal "M"), only the last period of the month goes on;
            ' every other period returns before any tax figure is touched.
            If Not C_Salary.V_MaxPeriod = C_Salary.V_Period Then Exit Function

        End If
        'Load TaxSc Begin Cal Tax Company
        If (Not C_Salary.V_TaxType = "P") And (Not C_Salary.V_TaxType = "V") Then LoadTax()

        ' Both flags are reset on every call so a value left by an earlier company pass or closing
        ' pass cannot reach Cal_CalTax. LoadTax has just run for every type except P and V.
        CkPersonTaxCom = "N"
        CkPersonTaxEnd = "N"
        Select Case C_Salary.V_TaxType

            Case "X"
                ' In mode C a company share is also written to V_TaxPayCom; otherwise one
                ' Cal_CalTax pass sets only the employee figures.
                If C_Salary.V_TaxMode = "C" Then
                    Dim TaxSumEmp1, TaxSumCom1 As Double
                    Dim TaxYTDCK, Total1, Total2, TaxYTCK As Double
                    Dim TaxYTDAB, TaxYTNAB, SumTaxAB As Double
                    Dim iTaxCount As Integer
                    ' The employee's own sums are kept aside because V_TaxSum is overwritten for
                    ' the first pass and restored after it.
                    TaxSumEmp1 = C_Salary.V_TaxSum(0)
                    TaxSumCom1 = C_Salary.V_TaxSum(1)

                    C_Salary.V_TaxSum(0) = C_Salary.V_TaxSumPersonCom(0)
                    C_Salary.V_TaxSum(1) = C_Salary.V_TaxSumPersonCom(1)
                    TaxYTDCK = 0 : Total1 = 0
                    CkPersonTaxCom = "AB"
                    ' The first pass, flagged AB, runs on V_TaxSumPersonCom. Its TaxYTD, TaxYTDN
                    ' and V_TaxPayEmp become a baseline that later rounds subtract, so only tax
                    ' above it is added to income.
                    Cal_CalTax()

                    TaxYTDAB = TaxYTD
                    TaxYTNAB = TaxYTDN

                    SumTaxAB = C_Salary.V_TaxPayEmp
                    C_Salary.V_TaxSum(0) = TaxSumEmp1
                    C_Salary.V_TaxSum(1) = TaxSumCom1

                    TaxSumEmp1 = C_Salary.V_TaxSum(0)
                    TaxSumCom1 = C_Salary.V_TaxSum(1)
                    TaxYTDCK = 0 : Total1 = 0

                    CkPersonTaxCom = "N"
                    ' Second pass on the employee's own sums. Total1 is still 0, so the block
                    ' below runs whenever this pass yields a nonzero TaxYTD.
                    Cal_CalTax()
                    TaxYTDCK = TaxYTD
                    If Not TaxYTDCK = Total1 Then
                        ' A negative V_DifTax makes the round add TaxYTDN instead of TaxYTD to the
                        ' employee sum.
                        If C_Salary.V_DifTax < 0 And C_Salary.V_TaxMode = "C" Then TaxYTD = TaxYTDN

                        ' The taxable sum becomes income plus tax above the baseline, e.g. base
                        ' 600000, TaxYTD 40000, baseline 10000 gives 630000.
                        C_Salary.V_TaxSum(0) = TaxSumEmp1 + TaxYTD - TaxYTDAB
                        C_Salary.V_TaxSum(1) = TaxSumCom1 + TaxYTDN - TaxYTNAB
                        Cal_CalTax()
                        Total1 = TaxYTD
                    End If

                    ' Each round recomputes tax on income that includes the previous round's tax.
                    ' The loop ends only when two successive TaxYTD values are exactly equal.
                    Do Until TaxYTDCK = Total1
                        TaxYTDCK = Total1


                        If C_Salary.V_DifTax < 0 And C_Salary.V_TaxMode = "C" Then TaxYTD = TaxYTDN

                        C_Salary.V_TaxSum(0) = TaxSumEmp1 + TaxYTD - TaxYTDAB
                        C_Salary.V_TaxSum(1) = TaxSumCom1 + TaxYTDN - TaxYTNAB
                        Cal_CalTax()
                        Total1 = TaxYTD

                        iTaxCount = iTaxCount + 1

                    Loop

                    ' For this customer, when no company tax is recorded but employee tax is, and
                    ' A_SumTaxCom is below E_SumTax, the negative gap is added to V_TaxSum(1) to
                    ' form a new employee sum, followed by one more pass.
                    If Module1.ChkCust = "veltenor" Then
                        If C_Salary.E_SumTaxCom = 0 And Not C_Salary.E_SumTax = 0 And C_Salary.A_SumTaxCom - C_Salary.E_SumTax < 0 Then
                            C_Salary.V_TaxSum(0) = C_Salary.V_TaxSum(1) + (C_Salary.A_SumTaxCom - C_Salary.E_SumTax)
                            Cal_CalTax()
                        End If
                    End If

                    'Pending  ตัด อเมริกัน
                    If Not Module1.ChkCust = "veltenor" And Not C_Salary.E_SumTax = 0 And TaxYTD - TaxYTDN < 0 Then
                        ' For other customers with nonzero E_SumTax and TaxYTD below TaxYTDN, the
                        ' negative difference goes into V_DifTax and lowers both pay figures,
                        ' which end equal. E.g. V_TaxPayEmp 1000, TaxYTD 5000, TaxYTDN 5200 gives
                        ' -200 and both become 800.
                        SumTaxAB = TaxYTD - TaxYTDN
                        C_Salary.V_DifTax = SumTaxAB
                        C_Salary.V_TaxPayCom = C_Salary.V_TaxPayEmp + SumTaxAB
                        C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayCom
                    Else

                        ' The company share is the final V_TaxPayEmp minus the first-pass figure,
                        ' e.g. 800 - 500 = 300.
                        C_Salary.V_TaxPayCom = C_Salary.V_TaxPayEmp - SumTaxAB
                    End If

                    'modplus 19072550
                    If Module1.ChkCust = "veltenor" And C_Salary.V_TaxSumAmountsumtaxPast <> C_Salary.V_TaxSum(1) Then
                        ' When the stored past sum differs from V_TaxSum(1), the company sum is
                        ' replaced by it. The employee sum is rebuilt from it plus the A/E tax
                        ' difference, plus V_TaxPayCom only when that share is positive.
                        C_Salary.V_TaxSum(1) = C_Salary.V_TaxSumAmountsumtaxPast
                        If C_Salary.V_TaxPayCom > 0 Then

                            C_Salary.V_TaxSum(0) = C_Salary.V_TaxSum(1) + (C_Salary.A_SumTax - C_Salary.E_SumTax) + C_Salary.V_TaxPayCom
                        Else
                            C_Salary.V_TaxSum(0) = C_Salary.V_TaxSum(1) + (C_Salary.A_SumTax - C_Salary.E_SumTax)
                        End If
                        ' Y marks this as the closing Cal_CalTax pass.
                        CkPersonTaxEnd = "Y"
                        Cal_CalTax()
                    End If
                Else
                    CkPersonTaxCom = "N"
                    Cal_CalTax()
                End If

            ' Same first pass, baseline and loop as X, without the customer-specific steps. In
            ' mode C the company share is the final V_TaxPayEmp minus the first-pass V_TaxPayEmp.
            Case "C"
                If C_Salary.V_TaxMode = "C" Then

                    Dim TaxSumEmp1, TaxSumCom1 As Double
                    Dim TaxYTDCK, Total1, Total2, TaxYTCK As Double
                    Dim TaxYTDAB, TaxYTNAB, SumTaxAB As Double
                    TaxSumEmp1 = C_Salary.V_TaxSum(0)
                    TaxSumCom1 = C_Salary.V_TaxSum(1)

                    C_Salary.V_TaxSum(0) = C_Salary.V_TaxSumPersonCom(0)
                    C_Salary.V_TaxSum(1) = C_Salary.V_TaxSumPersonCom(1)
                    TaxYTDCK = 0 : Total1 = 0
                    CkPersonTaxCom = "AB"
                    Cal_CalTax()

                    TaxYTDAB = TaxYTD
                    TaxYTNAB = TaxYTDN

                    SumTaxAB = C_Salary.V_TaxPayEmp
                    C_Salary.V_TaxSum(0) = TaxSumEmp1
                    C_Salary.V_TaxSum(1) = TaxSumCom1

                    TaxSumEmp1 = C_Salary.V_TaxSum(0)
                    TaxSumCom1 = C_Salary.V_TaxSum(1)
                    TaxYTDCK = 0 : Total1 = 0

                    CkPersonTaxCom = "N"
                    Cal_CalTax()
                    TaxYTDCK = TaxYTD
                    If Not TaxYTDCK = Total1 Then
                        If C_Salary.V_DifTax < 0 And C_Salary.V_TaxMode = "C" Then TaxYTD = TaxYTDN

                        C_Salary.V_TaxSum(0) = TaxSumEmp1 + TaxYTD - TaxYTDAB
                        C_Salary.V_TaxSum(1) = TaxSumCom1 + TaxYTDN - TaxYTNAB
                        Cal_CalTax()
                        Total1 = TaxYTD
                    End If

                    Do Until TaxYTDCK = Total1
                        TaxYTDCK = Total1


                        If C_Salary.V_DifTax < 0 And C_Salary.V_TaxMode = "C" Then TaxYTD = TaxYTDN

                        C_Salary.V_TaxSum(0) = TaxSumEmp1 + TaxYTD - TaxYTDAB
                        C_Salary.V_TaxSum(1) = TaxSumCom1 + TaxYTDN - TaxYTNAB
                        Cal_CalTax()
                        Total1 = TaxYTD


                    Loop


                    C_Salary.V_TaxPayCom = C_Salary.V_TaxPayEmp - SumTaxAB
                Else
                    CkPersonTaxCom = "N"
                    Cal_CalTax()
                End If

            ' Unlike X and C, each round adds the whole TaxYTD to both sums rather than the excess
            ' over the baseline, and the first pass keeps only TaxYTD.
            Case "A"
                If C_Salary.V_TaxMode = "C" Then
                    Dim TaxSumEmp1, TaxSumCom1 As Double
                    Dim TaxYTDCK, Total1, Total2, TaxYTCK As Double
                    Dim TaxYTDAB, TaxYTNAB, SumTaxAB As Double
                    TaxSumEmp1 = C_Salary.V_TaxSum(0)
                    TaxSumCom1 = C_Salary.V_TaxSum(1)

                    C_Salary.V_TaxSum(0) = C_Salary.V_TaxSumPersonCom(0)
                    C_Salary.V_TaxSum(1) = C_Salary.V_TaxSumPersonCom(1)
                    TaxYTDCK = 0 : Total1 = 0
                    CkPersonTaxCom = "AB"
                    Cal_CalTax()

                    TaxYTDAB = TaxYTD

                    SumTaxAB = C_Salary.V_TaxPayEmp
                    C_Salary.V_TaxSum(0) = TaxSumEmp1
                    C_Salary.V_TaxSum(1) = TaxSumCom1

                    TaxSumEmp1 = C_Salary.V_TaxSum(0)
                    TaxSumCom1 = C_Salary.V_TaxSum(1)
                    TaxYTDCK = 0 : Total1 = 0

                    CkPersonTaxCom = "N"
                    Cal_CalTax()
                    TaxYTDCK = TaxYTD

                    If Not TaxYTDCK = Total1 Then

                        ' E.g. base sums 500000 and 480000 with TaxYTD 30000 become 530000 and
                        ' 510000 before the next pass.
                        C_Salary.V_TaxSum(0) = TaxSumEmp1 + TaxYTD
                        C_Salary.V_TaxSum(1) = TaxSumCom1 + TaxYTD
                        Cal_CalTax()
                        Total1 = TaxYTD
                    End If

                    Do Until TaxYTDCK = Total1
                        TaxYTDCK = Total1
                        C_Salary.V_TaxSum(0) = TaxSumEmp1 + TaxYTD
                        C_Salary.V_TaxSum(1) = TaxSumCom1 + TaxYTD
                        Cal_CalTax()
                        Total1 = TaxYTD


                    Loop
                    '20080213
                    If CkPeriodSP = 0 Then 'ถ้าไม่ได้อยู่ในช่วงพิเศษ
                        ' Outside a special period (CkPeriodSP 0), the Cal_CalTax result is
                        ' replaced by an even split of the tax still due. In a special period,
                        ' V_TaxPayEmp keeps the value the loop left.
                        If Module1.ChkCust = "bralebex" And C_Salary.V_TaxpwcIASChk Then
                            C_Salary.V_TaxAll = C_Salary.V_TaxPay(0) - C_Salary.V_TaxSumPayPastDEtax
                        Else
                            C_Salary.V_TaxAll = C_Salary.V_TaxPay(0) - C_Salary.V_TaxSumPayPast
                        End If

                        ' A zero PeriodTotal divides by 1, so the whole balance falls in this
                        ' period. E.g. V_TaxPay(0) 36000 less past 12000 over 8 periods gives
                        ' 3000.
                        If PeriodTotal = 0 Then C_Salary.V_TaxPeriod = C_Salary.V_TaxAll / 1 Else C_Salary.V_TaxPeriod = C_Salary.V_TaxAll / PeriodTotal
                        C_Salary.V_TaxPayEmp = C_Salary.V_TaxPeriod
                        ' In mode C the company is charged the same per-period amount.
                        C_Salary.V_TaxPayCom = C_Salary.V_TaxPayEmp
                    Else


                    End If
                Else
                    CkPersonTaxCom = "N"
                    Cal_CalTax()
                    If CkPeriodSP = 0 Then 'ถ้าไม่ได้อยู่ในช่วงพิเศษ
                        If Module1.ChkCust = "bralebex" And C_Salary.V_TaxpwcIASChk Then
                            C_Salary.V_TaxAll = C_Salary.V_TaxPay(0) - C_Salary.V_TaxSumPayPastDEtax
                        Else
                            C_Salary.V_TaxAll = C_Salary.V_TaxPay(0) - C_Salary.V_TaxSumPayPast
                        End If

                        ' Same split as in mode C, but only the employee figure is set.
                        If PeriodTotal = 0 Then C_Salary.V_TaxPeriod = C_Salary.V_TaxAll / 1 Else C_Salary.V_TaxPeriod = C_Salary.V_TaxAll / PeriodTotal
                        C_Salary.V_TaxPayEmp = C_Salary.V_TaxPeriod

                    Else

                    End If
                End If


            Case "V"
                If C_Salary.V_TaxMode = "C" Then
                    ' Fixed tax: V_TaxFix is used directly, and in mode C the company share equals
                    ' it.
                    C_Salary.V_TaxPayEmp = C_Salary.V_TaxFix
                    C_Salary.V_TaxPayCom = C_Salary.V_TaxPayEmp
                Else
                    C_Salary.V_TaxPayEmp = C_Salary.V_TaxFix
                End If
            Case "P"
                ' Percentage tax uses a customer-specific loader; LoadTax was skipped above for
                ' this type.
                If Module1.ChkCust = "quatelio" Then
                    LoadTaxPerN()
                Else
                    LoadTaxPer()
                End If
            Case "95"
                ' LoadTax has already run for this type before LoadTax95.
                LoadTax95()

            ' Other codes get only the LoadTax call above; no pay figure is set here.
            Case Else

        End Select

    End Function

    ''' <summary>
    ''' Picks the Lao tax loader by customer key; nothing is returned.
    ''' </summary>
    Public Function Cal_TaxLao()
        If Module1.ChkCust = "bellerio" Then
            LoadTaxLao_bellerio()
        Else
            LoadTaxLao()
        End If
    End Function

    ''' <summary>
    ''' Returns projected yearly income of income type Type, counting Pay for the current payment.
    ''' When tmp is False, PastPay is never added and only current amounts and projections are used.
    ''' </summary>
    Public Function Cal_SumTaxSal(ByVal Type As String, ByVal Pay As Double, ByVal tmp As Boolean)

        Dim aTran As Mydata = New Mydata(adoConn)
        Dim dstranNet As DataSet = New DataSet
        Dim PastPay, PresentPay, SumTax As Double
        '-----เริ่ม Sql เลือก รายได้  แต่ละเดือน----
        'Module 28072549 op
        Try
            ' dsTmp and dsPay are shared and emptied first so sums from an earlier call cannot
            ' stay; any failure while clearing is ignored.
            dsTmp.Clear()
        Catch ex As Exception
        End Try
        Try
            dsPay.Clear()
        Catch ex As Exception
        End Try
        'Module 28072549 ed


        If C_Salary.V_Month = "01" Then
            ' Month "01" skips the past query and counts no earlier income.
            PastPay = 0

        Else


            ' Quotes in Type are doubled before it enters the SQL text; CompanyID and the
            ' TmpYearPast filter are appended as they are.
            ModulClass.sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpYearPast & " and PRT_Payment.IncomeAuto='" & Replace(Type, "'", "''") & "' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
            'modfy 27/05/2549 exclude pay_period department 27/07/2549
            daTmp.GetDataset(dsTmp, ModulClass.sqlStr, "Tmp")

            ' '----ต้องไปวางหน้า Loadยอด มาคำนาณแล้ว เอา ชุดก้อนก้อน มาบวก ไม่ให้มีการ ซ้ำ---
            PastPay = Val(dsTmp.Tables("Tmp").Rows(0)("Sum") & "")
            '-----เริ่ม Sql เลือก PastPay รายได้ เก่า ก่อน Current date---
        End If
        '-----Begin คำนาณ ยอดภาษีรวม
        'V_TaxPay ยอดรายรับรวม ที่ใส่ใน V_TaxPay(i)
        ModulClass.sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpYearPresent & " and PRT_Payment.IncomeAuto='" & Replace(Type, "'", "''") & "' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
        daPay.GetDataset(dsPay, ModulClass.sqlStr, "Pay")
        ' Appending "" turns a null Sum into an empty string and Val makes it 0, so no matching
        ' rows give zero instead of an error.
        PresentPay = Val(dsPay.Tables("Pay").Rows(0)("Sum") & "")

        If tmp Then
            If C_Salary.V_MaxPeriod = C_Salary.V_Period Then
                ' V_Month is a string converted for the subtraction. E.g. month "05", PastPay
                ' 40000, PresentPay 8000, Pay 2000 gives 40000 + 10000 + 10000 × 7 = 120000.
                SumTax = PastPay + (PresentPay + Pay) + ((PresentPay + Pay) * (12 - C_Salary.V_Month))
            ElseIf CkPeriodSP = 0 Then
                SumTax = PastPay + PresentPay + (Pay * (PeriodTotal))
            Else
                ' In a special period one fewer future period is counted.
                SumTax = PastPay + PresentPay + (Pay * ((PeriodTotal) - 1))
            End If

        Else
            ' Single payment per month: the month's stored amount and Pay are used without past
            ' income.
            If C_Salary.V_TotalPeriod = 1 Then 'เพิ่มถ้าจ่าย 1 งวด และคำนาณ อัตรา เงินเดือนภาษีหลังจ่าย Modplus 17072550
                If C_Salary.V_MaxPeriod = C_Salary.V_Period Then
                    SumTax = PresentPay + Pay + ((PresentPay + Pay) * (12 - C_Salary.V_Month))
                Else
                    If CkPeriodSP = 0 Then
                        SumTax = PresentPay + (Pay * (PeriodTotal))
                    ElseIf CkPeriodNormal() Then
                        ' A normal period counts only Pay times PeriodTotal, leaving out
                        ' PresentPay; otherwise one extra Pay is added.
                        SumTax = Pay * (PeriodTotal)
                    Else
                        SumTax = Pay * (PeriodTotal) + Pay
                    End If
                End If
            Else
                If C_Salary.V_MaxPeriod = C_Salary.V_Period Then
                    ' As in the single-period branch, the month's pay includes this payment.
                    SumTax = PresentPay + Pay + ((PresentPay + Pay) * (12 - C_Salary.V_Month))
                ElseIf CkPeriodSP = 0 Then
                    SumTax = PresentPay + (Pay * (PeriodTotal))
                Else
                    ' Counts this person's distinct pay periods beginning with '0' in the current
                    ' year and month.
                    ModulClass.sqlStr = "select Count(distinct(PayPeriod)) as SumPeriod From PRT_Payment where payyear + Paymonth ='" & Replace(C_Salary.V_Year, "'", "''") & Replace(C_Salary.V_Month, "'", "''") & "' and  Left(PayPeriod, 1) = '0' " _
                        & " and Personid =  " & Val(C_Salary.V_PersonID & "")
                    Try
                        ' dstranNet is created on each call, so the table may not exist yet; the
                        ' error is swallowed.
                        dstranNet.Tables("Count").Clear()
                    Catch ex As Exception

                    End Try
                    aTran.GetDataset(dstranNet, ModulClass.sqlStr, "Count")
                    Dim PeriodFlg As Integer
                    PeriodFlg = dstranNet.Tables("Count").Rows(0).Item("SumPeriod")
                    If CkPeriodNormal() Then
                        ' When the recorded periods match V_TotalPeriod, PresentPay is left out
                        ' and only Pay times PeriodTotal counts.
                        If C_Salary.V_TotalPeriod = PeriodFlg Then
                            SumTax = Pay * (PeriodTotal)
                        Else
                            SumTax = PresentPay + (Pay * (PeriodTotal))
                        End If

                    Else
                        If PresentPay = 0 Then
                            ' With nothing stored yet this month, Pay is counted V_TotalPeriod
                            ' more times. E.g. Pay 5000, PeriodTotal 6, V_TotalPeriod 2 gives
                            ' 30000 + 10000 = 40000.
                            SumTax = PresentPay + (Pay * (PeriodTotal)) + (Pay * (C_Salary.V_TotalPeriod))
                        Else
                            SumTax = PresentPay + (Pay * (PeriodTotal)) + Pay
                        End If

                    End If

                End If
            End If
        End If
        ' No As clause, so the Double is returned boxed as Object.
        Cal_SumTaxSal = SumTax
        Exit Function

    End Function

    ''' <summary>
    ''' Runs the same queries and branches as Cal_SumTaxSal and gives the same projection. It uses
    ''' the same shared dsTmp and dsPay, which it clears first.
    ''' </summary>
    Public Function Cal_SumTaxSal_NEW_RD(ByVal Type As String, ByVal Pay As Double, ByVal tmp As Boolean)

        Dim aTran As Mydata = New Mydata(adoConn)
        Dim dstranNet As DataSet = New DataSet
        Dim PastPay, PresentPay, SumTax As Double
        '-----เริ่ม Sql เลือก รายได้  แต่ละเดือน----
        'Module 28072549 op
        Try
            dsTmp.Clear()
        Catch ex As Exception
        End Try
        Try
            dsPay.Clear()
        Catch ex As Exception
        End Try
        'Module 28072549 ed


        If C_Salary.V_Month = "01" Then
            ' January again means no earlier income.
            PastPay = 0

        Else


            ModulClass.sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpYearPast & " and PRT_Payment.IncomeAuto='" & Replace(Type, "'", "''") & "' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
            'modfy 27/05/2549 exclude pay_period department 27/07/2549
            daTmp.GetDataset(dsTmp, ModulClass.sqlStr, "Tmp")

            ' '----ต้องไปวางหน้า Loadยอด มาคำนาณแล้ว เอา ชุดก้อนก้อน มาบวก ไม่ให้มีการ ซ้ำ---
            PastPay = Val(dsTmp.Tables("Tmp").Rows(0)("Sum") & "")
            '-----เริ่ม Sql เลือก PastPay รายได้ เก่า ก่อน Current date---
        End If
        '-----Begin คำนาณ ยอดภาษีรวม
        'V_TaxPay ยอดรายรับรวม ที่ใส่ใน V_TaxPay(i)
        ModulClass.sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpYearPresent & " and PRT_Payment.IncomeAuto='" & Replace(Type, "'", "''") & "' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
        daPay.GetDataset(dsPay, ModulClass.sqlStr, "Pay")
        PresentPay = Val(dsPay.Tables("Pay").Rows(0)("Sum") & "")

        If tmp Then
            If C_Salary.V_MaxPeriod = C_Salary.V_Period Then
                ' Same annualizing formula as the tmp branch of Cal_SumTaxSal, including PastPay.
                SumTax = PastPay + (PresentPay + Pay) + ((PresentPay + Pay) * (12 - C_Salary.V_Month))
            ElseIf CkPeriodSP = 0 Then
                SumTax = PastPay + PresentPay + (Pay * (PeriodTotal))
            Else
                SumTax = PastPay + PresentPay + (Pay * ((PeriodTotal) - 1))
            End If

        Else
            If C_Salary.V_TotalPeriod = 1 Then 'เพิ่มถ้าจ่าย 1 งวด และคำนาณ อัตรา เงินเดือนภาษีหลังจ่าย Modplus 17072550
                If C_Salary.V_MaxPeriod = C_Salary.V_Period Then
                    SumTax = PresentPay + Pay + ((PresentPay + Pay) * (12 - C_Salary.V_Month))
                Else
                    If CkPeriodSP = 0 Then
                        SumTax = PresentPay + (Pay * (PeriodTotal))
                    ElseIf CkPeriodNormal() Then
                        SumTax = Pay * (PeriodTotal)
                    Else
                        SumTax = Pay * (PeriodTotal) + Pay
                    End If
                End If
            Else
                If C_Salary.V_MaxPeriod = C_Salary.V_Period Then
                    SumTax = PresentPay + Pay + ((PresentPay + Pay) * (12 - C_Salary.V_Month))
                ElseIf CkPeriodSP = 0 Then
                    SumTax = PresentPay + (Pay * (PeriodTotal))
                Else
                    ' Same per-month period count for this person as in Cal_SumTaxSal.
                    ModulClass.sqlStr = "select Count(distinct(PayPeriod)) as SumPeriod From PRT_Payment where payyear + Paymonth ='" & Replace(C_Salary.V_Year, "'", "''") & Replace(C_Salary.V_Month, "'", "''") & "' and  Left(PayPeriod, 1) = '0' " _
                        & " and Personid =  " & Val(C_Salary.V_PersonID & "")
                    Try
                        dstranNet.Tables("Count").Clear()
                    Catch ex As Exception

                    End Try
                    aTran.GetDataset(dstranNet, ModulClass.sqlStr, "Count")
                    Dim PeriodFlg As Integer
                    PeriodFlg = dstranNet.Tables("Count").Rows(0).Item("SumPeriod")
                    If CkPeriodNormal() Then
                        If C_Salary.V_TotalPeriod = PeriodFlg Then
                            SumTax = Pay * (PeriodTotal)
                        Else
                            SumTax = PresentPay + (Pay * (PeriodTotal))
                        End If

                    Else
                        If PresentPay = 0 Then
                            ' Same extra V_TotalPeriod multiples of Pay when no amount is stored
                            ' yet.
                            SumTax = PresentPay + (Pay * (PeriodTotal)) + (Pay * (C_Salary.V_TotalPeriod))
                        Else
                            SumTax = PresentPay + (Pay * (PeriodTotal)) + Pay
                        End If

                    End If

                End If
            End If
        End If
        ' Returned boxed as Object, as in Cal_SumTaxSal.
        Cal_SumTaxSal_NEW_RD = SumTax
        Exit Function

    End Function


End Class
