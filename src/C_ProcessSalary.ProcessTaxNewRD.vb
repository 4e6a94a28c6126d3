' Computes an employee's withholding tax for the current period from two annual taxable amounts,
' using a ten-band progressive scale held in shared C_Salary fields. ProcessTax_NEW_RD taxes both
' amounts into V_TaxPay(0) and V_TaxPay(1), derives V_NewTax and V_DifTax from them and
' V_PayFirstHome, subtracts tax already paid, and spreads the balance over PeriodTotal, leaving
' the result in V_TaxPayEmp. Cal_FirstHome is called inside that path and overwrites V_TaxAll in
' place before it is divided. Cal_ChildSide and Cal_ChildSum fill the child amounts from per-child
' rates and capped child counts. No method returns a value; all work through C_Salary and class
' fields, so those must be loaded before the call. Option Compare Text makes every customer and
' mode string test here ignore case.
Option Compare Text
Imports System.Data.SqlClient
Partial Public Class C_ProcessSalary
    Public Function ProcessTax_NEW_RD()
        Dim I, FC1, TempTax1 As Integer
        Dim TempTax11(2) As Double

        I = 0
        For FC1 = 0 To 1
            TempTax11(I) = C_Salary.V_SumTaxTotal5(I)
            ' Each band taxes only the part above the previous threshold at its own rate and adds
            ' the fixed Step amounts of all lower bands. For example, with T1=100, T2=300, Tax2=10
            ' and Step1=5, an amount of 250 falls in the second band and gives (250-100)*10/100+5
            ' = 20. The thresholds T1 to T9 must rise for the bands to be reached in order.
            If TempTax11(I) <= C_Salary.T1 Then
                C_Salary.V_TaxPay(I) = TempTax11(I) * C_Salary.Tax1 / 100

            Else
                If TempTax11(I) <= C_Salary.T2 Then
                    TempTax11(I) = TempTax11(I) - C_Salary.T1

                    C_Salary.V_TaxPay(I) = (TempTax11(I) * C_Salary.Tax2 / 100) + C_Salary.Step1

                Else
                    If TempTax11(I) <= C_Salary.T3 Then
                        TempTax11(I) = TempTax11(I) - C_Salary.T2

                        C_Salary.V_TaxPay(I) = (TempTax11(I) * C_Salary.Tax3 / 100) + C_Salary.Step1 + C_Salary.Step2

                    Else
                        If TempTax11(I) <= C_Salary.T4 Then
                            TempTax11(I) = TempTax11(I) - C_Salary.T3

                            C_Salary.V_TaxPay(I) = (TempTax11(I) * C_Salary.Tax4 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3

                        Else

                            If TempTax11(I) <= C_Salary.T5 Then
                                TempTax11(I) = TempTax11(I) - C_Salary.T4

                                C_Salary.V_TaxPay(I) = (TempTax11(I) * C_Salary.Tax5 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + C_Salary.Step4

                            Else
                                If TempTax11(I) <= C_Salary.T6 Then
                                    TempTax11(I) = TempTax11(I) - C_Salary.T5

                                    C_Salary.V_TaxPay(I) = (TempTax11(I) * C_Salary.Tax6 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + _
                                                            C_Salary.Step4 + C_Salary.Step5
                                Else
                                    If TempTax11(I) <= C_Salary.T7 Then
                                        TempTax11(I) = TempTax11(I) - C_Salary.T6

                                        C_Salary.V_TaxPay(I) = (TempTax11(I) * C_Salary.Tax7 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + _
                                                                C_Salary.Step4 + C_Salary.Step5 + C_Salary.Step6
                                    Else
                                        If TempTax11(I) <= C_Salary.T8 Then
                                            TempTax11(I) = TempTax11(I) - C_Salary.T7

                                            C_Salary.V_TaxPay(I) = (TempTax11(I) * C_Salary.Tax8 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + _
                                                                    C_Salary.Step4 + C_Salary.Step5 + C_Salary.Step6 + C_Salary.Step7
                                        Else

                                            If TempTax11(I) <= C_Salary.T9 Then
                                                TempTax11(I) = TempTax11(I) - C_Salary.T8

                                                C_Salary.V_TaxPay(I) = (TempTax11(I) * C_Salary.Tax9 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + _
                                                                        C_Salary.Step4 + C_Salary.Step5 + C_Salary.Step6 + C_Salary.Step7 + C_Salary.Step8
                                            Else

                                                ' Above T9 there is no upper limit: everything over
                                                ' T9 is taxed at Tax10, plus the sum of all nine
                                                ' Step amounts.
                                                TempTax11(I) = TempTax11(I) - C_Salary.T9

                                                C_Salary.V_TaxPay(I) = (TempTax11(I) * C_Salary.Tax10 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + _
                                                                        C_Salary.Step4 + C_Salary.Step5 + C_Salary.Step6 + C_Salary.Step7 + C_Salary.Step8 + C_Salary.Step9

                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                End If
            End If

            I = I + 1
        Next

        ' And binds tighter than Or, so each of the three customer codes is paired with the
        ' V_TaxBreaktax flag. Otherwise TempTax1 falls back to twelve times V_TotalPeriod.
        If ChkCust = "brasafen" And C_Salary.V_TaxBreaktax = True Or _
              ChkCust = "caldalix" And C_Salary.V_TaxBreaktax = True Or _
              ChkCust = "draravio" And C_Salary.V_TaxBreaktax = True Then
            TempTax1 = C_Salary.V_TaxBreaktaxMonth
        Else
            If ChkCust = "breaktax" And C_Salary.V_TaxBreaktax = True Then
                TempTax1 = C_Salary.V_TaxBreaktaxMonth
            Else
                TempTax1 = 12 * C_Salary.V_TotalPeriod
            End If

        End If


        ' TaxYTD and TaxYTDN keep the two computed annual taxes for the rest of the class.
        TaxYTD = C_Salary.V_TaxPay(0)
        TaxYTDN = C_Salary.V_TaxPay(1)
        ' V_NewTax is the tax on the second amount after removing V_PayFirstHome, floored at zero.
        C_Salary.V_NewTax = C_Salary.V_TaxPay(1) - C_Salary.V_PayFirstHome
        If C_Salary.V_NewTax < 0 Then
            C_Salary.V_NewTax = 0
        End If

        ' Example: TaxPay(0)=1200, TaxPay(1)=1000 and PayFirstHome=300 give NewTax=700 and
        ' DifTax=1200-700-300=200. If TaxPay(1) were 200, NewTax floors at 0 and DifTax becomes
        ' 900.
        C_Salary.V_DifTax = C_Salary.V_TaxPay(0) - C_Salary.V_NewTax - C_Salary.V_PayFirstHome

        ' Only in tax mode "C" with a nonzero E_SumTax is DifTax floored at zero. In every other
        ' case a negative DifTax is carried into the employee amount below.
        If C_Salary.V_TaxMode = "C" And C_Salary.E_SumTax <> 0 Then
            If C_Salary.V_DifTax < 0 Then
                C_Salary.V_DifTax = 0
            End If
        End If

        ' This branch covers months other than 12 when CkPeriodSP is 0. V_TaxAll is the annual tax
        ' on the second amount minus the tax already paid this year.
        If CkPeriodSP = 0 And C_Salary.V_Month <> 12 Then
            If ChkCust = "bralebex" And C_Salary.V_TaxpwcIASChk = True Then
                If CkPersonTaxCom = "AB" Then
                    ' For "AB", the company's share is taken out of the past paid total before
                    ' subtracting. Only bralebex with V_TaxpwcIASChk uses the DEtax sums.
                    C_Salary.V_TaxAll = C_Salary.V_TaxPay(1) - (C_Salary.V_TaxSumPayPastDEtax - C_Salary.V_TaxSumPayPastComDeTax)
                Else
                    C_Salary.V_TaxAll = C_Salary.V_TaxPay(1) - C_Salary.V_TaxSumPayPastDEtax
                End If
            Else
                ' The bralebex branch and the branch for other customers compute identical values
                ' here.
                If ChkCust = "bralebex" Then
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
            End If


            ' A negative V_TaxAll means more has been paid than is due, so the overpayment is set
            ' against DifTax and floored at zero. For example, TaxAll=-50 with DifTax=200 gives
            ' 150.
            If C_Salary.V_TaxAll < 0 Then
                C_Salary.V_TaxPayEmp = C_Salary.V_TaxAll + C_Salary.V_DifTax
                If C_Salary.V_TaxPayEmp < 0 Then
                    C_Salary.V_TaxPayEmp = 0
                End If
            Else


                ' Cal_FirstHome reduces V_TaxAll by V_PayFirstHome and floors it at zero, so every
                ' division after such a call splits the reduced value, not the one computed above.
                If PeriodTotal = 0 Then
                    Cal_FirstHome(C_Salary.V_TaxAll)
                    C_Salary.V_TaxPeriod = C_Salary.V_TaxAll / (1)
                Else
                    ' With V_TaxCal "M" and a type other than "C", V_TaxPeriod is set only when
                    ' the period equals V_MaxPeriod. In any other period it keeps whatever value
                    ' it already held.
                    If C_Salary.V_TaxCal = "M" Then
                        If C_Salary.V_TaxType = "C" Then
                            C_Salary.V_TaxPeriod = C_Salary.V_TaxAll
                        Else
                            If Val(C_Salary.V_Period) = C_Salary.V_MaxPeriod Then
                                ' For agility, the balance is spread over the months left
                                ' including the current one, and PeriodTotal is overwritten with
                                ' that count. For example, month 5 divides by 12-5+1 = 8.
                                If ChkCust = "agility" Then
                                    Cal_FirstHome(C_Salary.V_TaxAll)
                                    C_Salary.V_TaxPeriod = C_Salary.V_TaxAll / ((12 - Val(C_Salary.V_Month)) + 1)
                                    PeriodTotal = 12 - Val(C_Salary.V_Month) + 1
                                Else
                                    Cal_FirstHome(C_Salary.V_TaxAll)
                                    C_Salary.V_TaxPeriod = C_Salary.V_TaxAll / PeriodTotal
                                End If
                            End If
                        End If
                    Else
                        ' Outside mode "M", V_PayFirstHome is always removed first. Type "C" takes
                        ' the whole balance now; other types split it, e.g. TaxAll 900 with
                        ' PayFirstHome 300 over PeriodTotal 3 gives 200.
                        Cal_FirstHome(C_Salary.V_TaxAll)
                        If C_Salary.V_TaxType = "C" Then
                            C_Salary.V_TaxPeriod = C_Salary.V_TaxAll
                        Else
                            C_Salary.V_TaxPeriod = C_Salary.V_TaxAll / PeriodTotal
                        End If
                    End If
                End If

                ' The employee amount is this period's share plus DifTax, which may be negative
                ' unless it was floored above.
                C_Salary.V_TaxPayEmp = C_Salary.V_TaxPeriod + C_Salary.V_DifTax
            End If

        Else

            ' With CkPeriodSP 0 this branch is reached only in month 12, and its steps mirror the
            ' earlier branch exactly.
            If CkPeriodSP = 0 Then
                If ChkCust = "bralebex" And C_Salary.V_TaxpwcIASChk = True Then
                    If CkPersonTaxCom = "AB" Then
                        C_Salary.V_TaxAll = C_Salary.V_TaxPay(1) - (C_Salary.V_TaxSumPayPastDEtax - C_Salary.V_TaxSumPayPastComDeTax)
                    Else
                        C_Salary.V_TaxAll = C_Salary.V_TaxPay(1) - C_Salary.V_TaxSumPayPastDEtax
                    End If
                Else
                    If ChkCust = "bralebex" Then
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
                End If


                If C_Salary.V_TaxAll < 0 Then
                    C_Salary.V_TaxPayEmp = C_Salary.V_TaxAll + C_Salary.V_DifTax
                    If C_Salary.V_TaxPayEmp < 0 Then
                        C_Salary.V_TaxPayEmp = 0
                    End If
                Else

                    If PeriodTotal = 0 Then
                        Cal_FirstHome(C_Salary.V_TaxAll)
                        C_Salary.V_TaxPeriod = C_Salary.V_TaxAll / (1)
                    Else
                        If C_Salary.V_TaxCal = "M" Then
                            If C_Salary.V_TaxType = "C" Then
                                C_Salary.V_TaxPeriod = C_Salary.V_TaxAll
                            Else
                                If Val(C_Salary.V_Period) = C_Salary.V_MaxPeriod Then
                                    If ChkCust = "agility" Then
                                        Cal_FirstHome(C_Salary.V_TaxAll)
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

                    C_Salary.V_TaxPayEmp = C_Salary.V_TaxPeriod + C_Salary.V_DifTax
                End If
            Else
                ' For a nonzero CkPeriodSP, the employee amount starts as DifTax alone and is
                ' replaced only in the cases below.
                C_Salary.V_TaxPayEmp = C_Salary.V_DifTax
                If ChkCust = "bralebex" And C_Salary.V_TaxpwcIASChk = True Then
                    ' If past DEtax payments already exceed the tax on the first amount, nothing
                    ' is withheld, and V_TaxAll and V_TaxPeriod are left unchanged.
                    If C_Salary.V_TaxPay(0) < C_Salary.V_TaxSumPayPastDEtax Then
                        C_Salary.V_TaxPayEmp = 0
                    Else
                        ' In mode "P" the balance is taken from the second amount and changes the
                        ' employee amount only when negative. The other mode uses the first
                        ' amount.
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
                                ' V_Month is compared with the string "12" here and with the
                                ' number 12 earlier; both match month twelve. When the month is 12
                                ' and CkPeriodNormal() is true, a positive balance replaces DifTax
                                ' rather than being added to it.
                                If C_Salary.V_Month = "12" And CkPeriodNormal() = True Then
                                    C_Salary.V_TaxPayEmp = C_Salary.V_TaxAll
                                End If
                            End If
                        End If
                    End If

                Else
                    If C_Salary.V_TaxMode = "P" Then
                        ' This case applies only when CkPeriodSP is neither 0 nor 1. The balance
                        ' on the first amount is split over PeriodTotal+1, e.g. 400 over
                        ' PeriodTotal 3 gives 100. A positive share then replaces DifTax entirely.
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

                        ' This check runs after either mode "P" path and overrides it: when past
                        ' payments exceed the tax on the first amount, nothing is withheld.
                        If C_Salary.V_TaxPay(0) < C_Salary.V_TaxSumPayPast Then
                            C_Salary.V_TaxPayEmp = 0
                        End If
                    Else
                        ' For "AB", the company's past share is removed from the past total, and
                        ' the final zero check below uses the same reduced total.
                        If CkPersonTaxCom = "AB" Then
                            C_Salary.V_TaxAll = C_Salary.V_TaxPay(0) - (C_Salary.V_TaxSumPayPast - C_Salary.V_TaxSumPayPastCom)
                        Else
                            C_Salary.V_TaxAll = C_Salary.V_TaxPay(0) - C_Salary.V_TaxSumPayPast
                        End If
                        C_Salary.V_TaxPeriod = C_Salary.V_TaxAll
                        If C_Salary.V_TaxAll < 0 Then
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxAll + C_Salary.V_DifTax
                        Else
                            If C_Salary.V_Month = "12" And CkPeriodNormal() = True Then
                                C_Salary.V_TaxPayEmp = C_Salary.V_TaxAll
                            End If
                        End If
                        If CkPersonTaxCom = "AB" Then
                            If C_Salary.V_TaxPay(0) < C_Salary.V_TaxSumPayPast - C_Salary.V_TaxSumPayPastCom Then
                                C_Salary.V_TaxPayEmp = 0
                            End If
                        Else
                            ' Example: TaxPay(0)=1000, past 1100 and DifTax 300 give TaxAll=-100
                            ' and TaxPayEmp=200 above, which this check then sets to 0.
                            If C_Salary.V_TaxPay(0) < C_Salary.V_TaxSumPayPast Then
                                C_Salary.V_TaxPayEmp = 0
                            End If
                        End If
                    End If


                End If

            End If
        End If

    End Function
    ''' <summary>
    ''' Writes into C_Salary.V_TaxAll rather than returning a value, so the caller's V_TaxAll is
    ''' replaced. A result of zero or below becomes 0.
    ''' </summary>
    Public Function Cal_FirstHome(ByVal TaxAll As Double)
        C_Salary.V_TaxAll = Val(TaxAll) - Val(C_Salary.V_PayFirstHome)
        If C_Salary.V_TaxAll <= 0 Then
            C_Salary.V_TaxAll = 0
        End If
    End Function

    ''' <summary>
    ''' For a married employee, each per-child rate is halved. Studying children are counted first,
    ''' capped at V_Child, and the others are capped at the children that remain. For example,
    ''' V_Child=3, ChildYStudy=1 and ChildNStudy=4 count 1 studying child and 2 others.
    ''' </summary>
    Public Function Cal_ChildSide()
        If ChkMarried = True Then
            ' When ChildYStudy exceeds V_Child, all children are counted as studying and
            ' V_PayChildNStudy is not assigned, so it keeps its earlier value.
            If ChildYStudy > C_Salary.V_Child Then
                C_Salary.V_PayChildYStudy = C_Salary.V_Child * (C_Salary.V_ChildYStudy / 2)
            Else
                C_Salary.V_PayChildYStudy = ChildYStudy * (C_Salary.V_ChildYStudy / 2)
                ' ChildN is the number of children left after the studying ones. It is 0 when
                ' ChildYStudy equals V_Child, which makes the non-studying amount 0 for any
                ' positive ChildNStudy.
                Dim ChildN As Integer = C_Salary.V_Child - ChildYStudy
                If ChildNStudy > ChildN Then
                    C_Salary.V_PayChildNStudy = ChildN * (C_Salary.V_ChildNStudy / 2)
                Else
                    C_Salary.V_PayChildNStudy = ChildNStudy * (C_Salary.V_ChildNStudy / 2)
                End If

            End If
        Else
            If ChildYStudy > C_Salary.V_Child Then
                C_Salary.V_PayChildYStudy = C_Salary.V_Child * C_Salary.V_ChildYStudy
            Else
                C_Salary.V_PayChildYStudy = ChildYStudy * C_Salary.V_ChildYStudy
                Dim ChildN As Integer = C_Salary.V_Child - ChildYStudy
                If ChildNStudy > ChildN Then
                    C_Salary.V_PayChildNStudy = ChildN * C_Salary.V_ChildNStudy
                Else
                    C_Salary.V_PayChildNStudy = ChildNStudy * C_Salary.V_ChildNStudy
                End If

            End If
        End If

    End Function
    ''' <summary>
    ''' Applies the same capping as the unmarried path of Cal_ChildSide, at the full per-child rates
    ''' and without checking ChkMarried.
    ''' </summary>
    Public Function Cal_ChildSum()
        If ChildYStudy > C_Salary.V_Child Then
            C_Salary.V_PayChildYStudy = C_Salary.V_Child * C_Salary.V_ChildYStudy
        Else
            C_Salary.V_PayChildYStudy = ChildYStudy * C_Salary.V_ChildYStudy
            Dim ChildN As Integer = C_Salary.V_Child - ChildYStudy
            If ChildNStudy > ChildN Then
                C_Salary.V_PayChildNStudy = ChildN * C_Salary.V_ChildNStudy
            Else
                C_Salary.V_PayChildNStudy = ChildNStudy * C_Salary.V_ChildNStudy
            End If

        End If

    End Function

End Class
