' Computes the tax to withhold for one employee in the current payroll run, reading inputs from
' and writing results to shared fields on C_Salary. Two taxable totals from
' C_Salary.V_SumTaxTotal5 go through a ten-band progressive table, and the results are stored in
' V_TaxPay(0) and V_TaxPay(1). V_PayFirstHome and past payments are then netted out to produce
' V_DifTax, V_TaxAll, V_TaxPeriod and finally V_TaxPayEmp. CkPeriodSP, ChkCust, CkPersonTaxCom,
' V_TaxMode, V_TaxCal and V_TaxType pick the branch. Some branches spread the remaining tax over
' PeriodTotal and call Cal_FirstHome first, while others apply the amount whole.
Option Compare Text
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Imports Janus.Windows.GridEX
Imports System.Data.OleDb
Partial Public Class C_ProcessSalary


    ''' <summary>
    ''' Sets no return value; its results are left in the C_Salary fields and in TaxYTD and TaxYTDN.
    ''' </summary>
    Function ProcessTax()

        Dim i As Integer
        Dim taxable(2) As Double

        For i = 0 To 1

            ' Indexes 0 and 1 each get their own band lookup. Later code treats V_TaxPay(0) and
            ' V_TaxPay(1) as separate bases.
            taxable(i) = C_Salary.V_SumTaxTotal5(i)
            ' Bands are tested in ascending order and the first match wins, so T1 through T9 must
            ' rise. A value equal to a threshold falls in the lower band, and a zero or negative
            ' total lands in the first band.
            If taxable(i) <= C_Salary.T1 Then
                C_Salary.V_TaxPay(i) = taxable(i) * C_Salary.Tax1 / 100
            ElseIf taxable(i) <= C_Salary.T2 Then
                ' Overwrites taxable(i) with the part above the band's lower threshold, so the
                ' rate applies only to that excess. The fixed Step sums are added for the bands
                ' below. With made-up values T1=150000, T2=300000, Tax2=5 and a total of 200000,
                ' this gives 50000*5/100=2500 plus Step1.
                taxable(i) = taxable(i) - C_Salary.T1
                C_Salary.V_TaxPay(i) = (taxable(i) * C_Salary.Tax2 / 100) + C_Salary.Step1
            ElseIf taxable(i) <= C_Salary.T3 Then
                taxable(i) = taxable(i) - C_Salary.T2
                C_Salary.V_TaxPay(i) = (taxable(i) * C_Salary.Tax3 / 100) + C_Salary.Step1 + C_Salary.Step2
            ElseIf taxable(i) <= C_Salary.T4 Then
                taxable(i) = taxable(i) - C_Salary.T3
                C_Salary.V_TaxPay(i) = (taxable(i) * C_Salary.Tax4 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3
            ElseIf taxable(i) <= C_Salary.T5 Then
                taxable(i) = taxable(i) - C_Salary.T4
                C_Salary.V_TaxPay(i) = (taxable(i) * C_Salary.Tax5 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + C_Salary.Step4
            ElseIf taxable(i) <= C_Salary.T6 Then
                taxable(i) = taxable(i) - C_Salary.T5
                C_Salary.V_TaxPay(i) = (taxable(i) * C_Salary.Tax6 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + C_Salary.Step4 + C_Salary.Step5
            ElseIf taxable(i) <= C_Salary.T7 Then
                taxable(i) = taxable(i) - C_Salary.T6
                C_Salary.V_TaxPay(i) = (taxable(i) * C_Salary.Tax7 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + C_Salary.Step4 + C_Salary.Step5 + C_Salary.Step6
            ElseIf taxable(i) <= C_Salary.T8 Then
                taxable(i) = taxable(i) - C_Salary.T7
                C_Salary.V_TaxPay(i) = (taxable(i) * C_Salary.Tax8 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + C_Salary.Step4 + C_Salary.Step5 + C_Salary.Step6 + C_Salary.Step7
            ElseIf taxable(i) <= C_Salary.T9 Then
                taxable(i) = taxable(i) - C_Salary.T8
                C_Salary.V_TaxPay(i) = (taxable(i) * C_Salary.Tax9 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + C_Salary.Step4 + C_Salary.Step5 + C_Salary.Step6 + C_Salary.Step7 + C_Salary.Step8
            Else
                ' Anything above T9 is taxed at Tax10 on the excess, and there is no upper limit.
                taxable(i) = taxable(i) - C_Salary.T9
                C_Salary.V_TaxPay(i) = (taxable(i) * C_Salary.Tax10 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + C_Salary.Step4 + C_Salary.Step5 + C_Salary.Step6 + C_Salary.Step7 + C_Salary.Step8 + C_Salary.Step9
            End If

        Next

        TaxYTD = C_Salary.V_TaxPay(0)
        TaxYTDN = C_Salary.V_TaxPay(1)
        ' V_NewTax is floored at zero when V_PayFirstHome exceeds V_TaxPay(1).
        C_Salary.V_NewTax = C_Salary.V_TaxPay(1) - C_Salary.V_PayFirstHome
        If C_Salary.V_NewTax < 0 Then
            C_Salary.V_NewTax = 0
        End If

        ' Example: V_TaxPay(0)=12000, V_TaxPay(1)=10000 and V_PayFirstHome=3000 give V_NewTax=7000
        ' and V_DifTax=12000-7000-3000=2000. If V_PayFirstHome were 11000, V_NewTax would be 0 and
        ' V_DifTax would be 1000.
        C_Salary.V_DifTax = C_Salary.V_TaxPay(0) - C_Salary.V_NewTax - C_Salary.V_PayFirstHome


        ' Option Compare Text makes this and the other string checks ("AB", "bralebex", "P")
        ' case-insensitive.
        If C_Salary.V_TaxMode = "C" And C_Salary.E_SumTax <> 0 Then
            ' V_DifTax is floored at zero only in this case. Everywhere else it can stay negative
            ' and then reduces V_TaxPayEmp when added below.
            If C_Salary.V_DifTax < 0 Then
                C_Salary.V_DifTax = 0
            End If

        End If

        ' When CkPeriodSP is 0, the base is V_TaxPay(1) less past payments. Otherwise the code
        ' below mostly works from V_TaxPay(0).
        If CkPeriodSP = 0 Then

            If ChkCust = "bralebex" And C_Salary.V_TaxpwcIASChk = True Then
                ' With "AB", V_TaxSumPayPastCom is removed from the past total before subtracting,
                ' so a larger company share leaves a larger V_TaxAll.
                If CkPersonTaxCom = "AB" Then
                    C_Salary.V_TaxAll = C_Salary.V_TaxPay(1) - (C_Salary.V_TaxSumPayPastDEtax - C_Salary.V_TaxSumPayPastComDeTax)

                Else
                    C_Salary.V_TaxAll = C_Salary.V_TaxPay(1) - C_Salary.V_TaxSumPayPastDEtax
                End If
            ElseIf ChkCust = "bralebex" Then
                If CkPersonTaxCom = "AB" Then
                    C_Salary.V_TaxAll = C_Salary.V_TaxPay(1) - (C_Salary.V_TaxSumPayPast - C_Salary.V_TaxSumPayPastCom)
                Else
                    C_Salary.V_TaxAll = C_Salary.V_TaxPay(1) - C_Salary.V_TaxSumPayPast
                End If
            Else
                If CkPersonTaxCom = "AB" Then
                    C_Salary.V_TaxAll = C_Salary.V_TaxPay(1) - (C_Salary.V_TaxSumPayPast - C_Salary.V_TaxSumPayPastCom)

                Else
                    C_Salary.V_TaxAll = C_Salary.V_TaxPay(1) - C_Salary.V_TaxSumPayPast

                End If

            End If

            ' When V_TaxAll is negative, nothing is spread over periods. V_DifTax is added and the
            ' result is floored at zero.
            If C_Salary.V_TaxAll < 0 Then
                C_Salary.V_TaxPayEmp = C_Salary.V_TaxAll + C_Salary.V_DifTax
                If C_Salary.V_TaxPayEmp < 0 Then
                    C_Salary.V_TaxPayEmp = 0
                End If
            Else
                ' When PeriodTotal is 0, the whole remaining amount goes into this period;
                ' dividing by 1 leaves it unchanged.
                If PeriodTotal = 0 Then
                    Cal_FirstHome(C_Salary.V_TaxAll)
                    C_Salary.V_TaxPeriod = C_Salary.V_TaxAll / 1
                Else
                    If C_Salary.V_TaxCal = "M" Then
                        If C_Salary.V_TaxType = "C" Then
                            C_Salary.V_TaxPeriod = C_Salary.V_TaxAll
                        Else
                            If Val(C_Salary.V_Period) = C_Salary.V_MaxPeriod Then
                                If ChkCust = "agility" Then
                                    Cal_FirstHome(C_Salary.V_TaxAll)
                                    ' Example: V_Month "10" gives 12-10+1=3 remaining months, so
                                    ' V_TaxAll=9000 yields 3000. PeriodTotal is also overwritten
                                    ' with 3 for later use.
                                    C_Salary.V_TaxPeriod = C_Salary.V_TaxAll / ((12 - Val(C_Salary.V_Month)) + 1)
                                    PeriodTotal = 12 - Val(C_Salary.V_Month) + 1
                                Else
                                    Cal_FirstHome(C_Salary.V_TaxAll)
                                    C_Salary.V_TaxPeriod = C_Salary.V_TaxAll / PeriodTotal
                                End If

                            End If

                        End If
                    Else
                        Cal_FirstHome(C_Salary.V_TaxAll)
                        If C_Salary.V_TaxType = "C" Then
                            C_Salary.V_TaxPeriod = C_Salary.V_TaxAll
                        Else
                            C_Salary.V_TaxPeriod = C_Salary.V_TaxAll / PeriodTotal
                        End If

                    End If
                End If

                ' V_DifTax is added on top of the per-period share, so a negative V_DifTax lowers
                ' the amount withheld.
                C_Salary.V_TaxPayEmp = C_Salary.V_TaxPeriod + C_Salary.V_DifTax

            End If
        Else
            ' This default stands unless one of the branches below replaces it.
            C_Salary.V_TaxPayEmp = C_Salary.V_DifTax

            If ChkCust = "bralebex" And C_Salary.V_TaxpwcIASChk = True Then
                ' When past payments exceed V_TaxPay(0), the amount to withhold is forced to zero
                ' before any other calculation.
                If C_Salary.V_TaxPay(0) < C_Salary.V_TaxSumPayPastDEtax Then
                    C_Salary.V_TaxPayEmp = 0
                Else
                    If C_Salary.V_TaxMode = "P" Then
                        C_Salary.V_TaxAll = C_Salary.V_TaxPay(1) - C_Salary.V_TaxSumPayPastDEtax
                        C_Salary.V_TaxPeriod = C_Salary.V_TaxAll
                        If C_Salary.V_TaxAll < 0 Then
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPeriod + C_Salary.V_DifTax
                        End If
                    Else
                        C_Salary.V_TaxAll = C_Salary.V_TaxPay(0) - C_Salary.V_TaxSumPayPastDEtax
                        C_Salary.V_TaxPeriod = C_Salary.V_TaxAll
                        If C_Salary.V_TaxAll < 0 Then
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxAll + C_Salary.V_DifTax
                        Else
                            ' Because V_Month is compared as text, only the exact value "12"
                            ' matches; the full V_TaxAll is taken only when CkPeriodNormal also
                            ' returns True.
                            If C_Salary.V_Month = "12" And CkPeriodNormal() = True Then
                                C_Salary.V_TaxPayEmp = C_Salary.V_TaxAll
                            End If

                        End If

                    End If
                End If

            Else
                If C_Salary.V_TaxMode = "P" Then
                    ' In this branch the balance is spread over PeriodTotal+1. Example:
                    ' V_TaxAll=6000 and PeriodTotal=2 give 2000.
                    If ChkCust = "zalnora" And C_Salary.V_TaxType <> "A" And CkPeriodSP <> 1 Then

                        C_Salary.V_TaxAll = C_Salary.V_TaxPay(0) - C_Salary.V_TaxSumPayPast
                        C_Salary.V_TaxPeriod = C_Salary.V_TaxAll / (PeriodTotal + 1)
                        If C_Salary.V_TaxAll < 0 Then
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPeriod + C_Salary.V_DifTax
                        Else
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPeriod
                        End If
                    Else
                        C_Salary.V_TaxAll = C_Salary.V_TaxPay(1) - C_Salary.V_TaxSumPayPast
                        C_Salary.V_TaxPeriod = C_Salary.V_TaxAll
                        If C_Salary.V_TaxAll < 0 Then
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPeriod + C_Salary.V_DifTax
                        End If

                    End If

                    ' Runs after either branch and overrides its result, so V_TaxPayEmp is zero
                    ' whenever past payments exceed V_TaxPay(0).
                    If C_Salary.V_TaxPay(0) < C_Salary.V_TaxSumPayPast Then
                        C_Salary.V_TaxPayEmp = 0
                    End If
                Else
                    If CkPersonTaxCom = "AB" Then
                        C_Salary.V_TaxAll = C_Salary.V_TaxPay(0) - (C_Salary.V_TaxSumPayPast - C_Salary.V_TaxSumPayPastCom)
                    Else
                        C_Salary.V_TaxAll = C_Salary.V_TaxPay(0) - C_Salary.V_TaxSumPayPast
                    End If


                    ' V_TaxPeriod takes the full balance here, with no division by PeriodTotal.
                    C_Salary.V_TaxPeriod = C_Salary.V_TaxAll

                    If C_Salary.V_TaxAll < 0 Then
                        C_Salary.V_TaxPayEmp = C_Salary.V_TaxAll + C_Salary.V_DifTax
                    Else
                        If C_Salary.V_Month = "12" And CkPeriodNormal() = True Then
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxAll
                        End If

                    End If
                    If CkPersonTaxCom = "AB" Then
                        ' With "AB", the zero floor compares against past payments net of the
                        ' company share, matching how V_TaxAll was built above.
                        If C_Salary.V_TaxPay(0) < C_Salary.V_TaxSumPayPast - C_Salary.V_TaxSumPayPastCom Then
                            C_Salary.V_TaxPayEmp = 0
                        End If
                    Else

                        If C_Salary.V_TaxPay(0) < C_Salary.V_TaxSumPayPast Then
                            C_Salary.V_TaxPayEmp = 0

                        End If
                    End If

                End If
            End If
        End If
    End Function


End Class
