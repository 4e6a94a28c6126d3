Option Compare Text
Imports System.Data.SqlClient
Imports System.Math
Imports System.DirectoryServices
Imports VB = Microsoft.VisualBasic
Imports Microsoft.SqlServer.Server
Imports ClosedXML.Excel
Imports Newtonsoft.Json
Partial Public Class C_ProcessSalary
    ''' <summary>
    ''' Works out every allowance twice, in columns 0 and 1 of the arrays, each against its own
    ''' V_TaxSum entry, then calls ProcessTax. Inputs and results live in class fields set before
    ''' the call, and no return value is set.
    ''' </summary>
    Public Function Cal_TaxPart()
        Dim MaxSSF_Pro As Double
        Dim PayPFMaxPercent(2) As Double
        V_PayFatherPE = 0
        V_PayMatherPE = 0
        If Father <> 0 Then
            V_PayFatherPE = V_Family
        End If
        If Mather <> 0 Then
            V_PayMatherPE = V_Family
        End If
        If StatusFamily = 2 Then
            V_PayFatherSW = 0
            V_PayMatherSW = 0
            If (SPInc = "N" Or (SPInc = "Y" And SPTaxType = "C")) Then
                If SPFather <> 0 Then
                    V_PayFatherSW = V_SPFamily
                End If
                If SPMather <> 0 Then
                    V_PayMatherSW = V_SPFamily
                End If
            End If
        End If

        ' Life and health insurance share the cap V_InsurePerson, and life insurance is counted
        ' first. Example: cap 100000, life 80000 and health 30000 leave health 20000. Health is
        ' also held to V_HealthMax.
        If InsurePerson > V_InsurePerson Then
            V_PayInsurePE = V_InsurePerson
            V_Health = 0
        ElseIf Health <> 0 Then
            If (InsurePerson + Health) > V_InsurePerson Then
                V_PayInsurePE = InsurePerson
                V_Health = V_InsurePerson - InsurePerson
            Else
                If Health > V_HealthMax Then
                    V_PayInsurePE = InsurePerson
                    V_Health = V_HealthMax
                Else
                    V_PayInsurePE = InsurePerson
                    V_Health = Health
                End If
            End If
        Else
            V_PayInsurePE = InsurePerson
            V_Health = 0

        End If
        If SPInc = "Y" And SPTaxType = "C" Then
            V_PayPersonGSP(0) = TotalIncomeSP * V_PersonPercent / 100
            If V_PayPersonGSP(0) > V_PersonMoney Then
                V_PayPersonGSP(0) = V_PersonMoney
            End If
            ' For a joint filing, spouse insurance is held to the spouse's income left after the
            ' spouse's personal expense plus 10000, then to V_InsurePerson. Example: TotalIncomeSP
            ' 50000 at 50 percent gives an expense of 25000, so the cap is 35000.
            If V_PayInsureSP > (TotalIncomeSP - V_PayPersonGSP(0)) + 10000 Then
                V_PayInsureSP = (TotalIncomeSP - V_PayPersonGSP(0)) + 10000

            End If
            If V_PayInsureSP > V_InsurePerson Then
                V_PayInsureSP = V_InsurePerson
            End If
        End If
        If SPInc = "Y" And SPTaxType = "S" Then
            V_PayInsureSP = 0
        End If
        If SPInc = "N" And SPTaxType = "C" Then
            ' V_InsureSpouse applies only when the spouse has no income and the filing is joint.
            If V_PayInsureSP > V_InsureSpouse Then
                V_PayInsureSP = V_InsureSpouse
            End If
        End If

        If StatusFamily = 2 Then
            V_PayInsParent = 0
            ' The spouse's parents count only when the spouse has no income or the filing is
            ' joint. All four premiums share the one cap V_InsParent.
            If SPInc = "N" Or (SPInc = "Y" And SPTaxType = "C") Then
                If InsF = True Then
                    V_PayInsParent = V_PayInsParent + InsAmtF
                End If
                If InsM = True Then
                    V_PayInsParent = V_PayInsParent + InsAmtM
                End If
                If InsFSW = True Then
                    V_PayInsParent = V_PayInsParent + InsAmtFSW
                End If
                If InsMSW = True Then
                    V_PayInsParent = V_PayInsParent + InsAmtMSW
                End If
                If V_PayInsParent > V_InsParent Then
                    V_PayInsParent = V_InsParent
                End If
            Else
                If InsF = True Then
                    V_PayInsParent = V_PayInsParent + InsAmtF
                End If
                If InsM = True Then
                    V_PayInsParent = V_PayInsParent + InsAmtM
                End If
                If V_PayInsParent > V_InsParent Then
                    V_PayInsParent = V_InsParent
                End If
            End If

        Else
            V_PayInsParent = 0
            If InsF = True Then
                V_PayInsParent = V_PayInsParent + InsAmtF
            End If
            If InsM = True Then
                V_PayInsParent = V_PayInsParent + InsAmtM
            End If
            If V_PayInsParent > V_InsParent Then
                V_PayInsParent = V_InsParent
            End If
        End If
        If V_TaxType = "C" Then
            ' With V_PFCal "M", the year's E8 payments are read from the database. Otherwise
            ' V_PFPaySumYearEmp keeps whatever value it already holds. Appending "" makes a DBNull
            ' sum read as 0 through Val.
            If V_PFCal = "M" Then
                Try
                    ' Clearing fails when the table isn't in the dataset yet. The error is ignored
                    ' so the first run can go on.
                    dsTmp.Tables("PFYear").Clear()
                Catch ex As Exception

                End Try

                sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoYear & " and PRT_Payment.IncomeAuto='E8' and PR_ConfigIncome.ID_Company = " & CompanyID & "  "
                daTmp.GetDataset(dsTmp, sqlStr, "PFYear")
                V_PFPaySumYearEmp = Val(dsTmp.Tables("PFYear").Rows(0).Item("Sum") & "")

            End If
            ' Provident fund is split in two. The part up to V_PF counts with the other allowances
            ' in V_SumTaxKH, and the excess goes to V_SumTaxK, which is subtracted before the
            ' personal expense. Example: V_PF 10000 and 60000 paid in the year give 10000 and
            ' 50000.
            If PayPF + V_PFPaySumYearEmp > V_PF Then
                V_PayPFKPE(0) = (PayPF + V_PFPaySumYearEmp) - V_PF
                V_PayPFKHPE(0) = V_PF
            Else
                V_PayPFKHPE(0) = PayPF + V_PFPaySumYearEmp
                V_PayPFKPE(0) = 0
            End If
        Else
            If PayPF > V_PF Then
                V_PayPFKPE(0) = PayPF - V_PF
                V_PayPFKHPE(0) = V_PF
            Else
                V_PayPFKHPE(0) = PayPF
                V_PayPFKPE(0) = 0
            End If
        End If

        If V_PayPFKPE(0) <> 0 Then
            ' The excess is held both to V_ProvidentMax and to V_ProvidentMaxPay percent of
            ' V_TaxSum(0).
            If V_PayPFKPE(0) > V_ProvidentMax Then
                V_PayPFKPE(0) = V_ProvidentMax
            End If
            PayPFMaxPercent(0) = V_TaxSum(0) * V_ProvidentMaxPay / 100
            If V_PayPFKPE(0) > PayPFMaxPercent(0) Then
                V_PayPFKPE(0) = PayPFMaxPercent(0)
            End If
        End If

        Dim MaxPensionInsP(2) As Double
        Dim MaxPensionIns(2) As Double
        Dim RMFMaxEmp(2) As Double
        Dim RMFPercent As Double
        MaxPensionInsP(0) = V_TaxSum(0) * V_PensionInsRate / 100
        MaxPensionInsP(1) = V_TaxSum(1) * V_PensionInsRate / 100
        MaxPensionIns(0) = V_PensionInsNotOver
        MaxPensionIns(1) = V_PensionInsNotOver
        ' V_PayRMFPE still holds the value it had on entry. This run's RMF amount is only set at
        ' the RMF step further down.
        RMFMaxEmp(0) = V_RMFMax - V_PayRMFPE(0)
        RMFMaxEmp(1) = V_RMFMax - V_PayRMFPE(1)

        V_PayPensionIns(0) = 0
        V_PayPensionIns(1) = 0
        ' Pension insurance first fills the room left under V_InsurePerson (part 1). Only the rest
        ' (part 2) is held to the percent cap, V_PensionInsNotOver and the RMF room. Example: room
        ' 40000 and EmpPensionIns 100000 give part 1 40000 and part 2 60000. When the premium is
        ' below the room, all of it goes to part 2.
        If EmpPensionIns > 0 Then
            V_PayPensionIns(0) = EmpPensionIns
            V_PayPensionIns(1) = EmpPensionIns
            V_PayPensionIns1(0) = V_InsurePerson - V_PayInsurePE
            V_PayPensionIns1(1) = V_InsurePerson - V_PayInsurePE
            If EmpPensionIns < V_PayPensionIns1(0) Then
                V_PayPensionIns2(0) = V_PayPensionIns(0)
                V_PayPensionIns2(1) = V_PayPensionIns(1)
                V_PayPensionIns1(0) = 0
                V_PayPensionIns1(1) = 0
            Else
                V_PayPensionIns2(0) = EmpPensionIns - V_PayPensionIns1(0)
                V_PayPensionIns2(1) = EmpPensionIns - V_PayPensionIns1(0)
            End If
            If V_PayPensionIns2(0) > 0 Then
                If V_PayPensionIns2(0) > MaxPensionInsP(0) Then
                    V_PayPensionIns2(0) = MaxPensionInsP(0)
                End If
                If V_PayPensionIns2(0) > MaxPensionIns(0) Then
                    V_PayPensionIns2(0) = MaxPensionIns(0)
                End If
                If V_PayPensionIns2(0) > RMFMaxEmp(0) Then
                    V_PayPensionIns2(0) = RMFMaxEmp(0)

                End If
                If V_PayPensionIns2(1) > MaxPensionInsP(1) Then
                    V_PayPensionIns2(1) = MaxPensionInsP(1)
                End If
                If V_PayPensionIns2(1) > MaxPensionIns(1) Then
                    V_PayPensionIns2(1) = MaxPensionIns(1)
                End If
                If V_PayPensionIns2(1) > RMFMaxEmp(1) Then
                    V_PayPensionIns2(1) = RMFMaxEmp(1)
                End If
            Else
                V_PayPensionIns2(0) = 0
                V_PayPensionIns2(1) = 0
            End If
        End If
        V_PayPensionIns(0) = V_PayPensionIns1(0) + V_PayPensionIns2(0)
        V_PayPensionIns(1) = V_PayPensionIns1(1) + V_PayPensionIns2(1)
        If V_PayPensionIns(0) <> 0 Then
            If V_PayPensionIns(0) > MaxPensionInsP(0) Then
                V_PayPensionIns(0) = MaxPensionInsP(0)
            End If
            If V_PayPensionIns(1) > MaxPensionInsP(1) Then
                V_PayPensionIns(1) = MaxPensionInsP(1)
            End If
            ' When the combined pension amount is over V_PensionInsNotOver, part 1 is moved back
            ' into the life insurance allowance V_PayInsurePE and taken out of the pension amount.
            If V_PayInsurePE < V_InsurePerson Then
                If V_PayPensionIns(0) > MaxPensionIns(0) Then
                    V_PayInsurePE = V_PayInsurePE + V_PayPensionIns1(0)
                    V_PayPensionIns(0) = V_PayPensionIns(0) - V_PayPensionIns1(0)
                End If

                If V_PayPensionIns(1) > MaxPensionIns(1) Then
                    If V_PayInsurePE < V_InsurePerson Then
                        V_PayInsurePE = V_PayInsurePE + V_PayPensionIns1(0)
                    End If
                    V_PayPensionIns(1) = V_PayPensionIns(1) - V_PayPensionIns1(1)
                End If
            End If
        End If

        ' RMF is held to V_RMFPay percent of V_TaxSum. Pension insurance is then cut so the two
        ' together stay within V_RMFMax, and it never goes below zero.
        If RMF <> 0 Then
            RMFPercent = V_TaxSum(0) * V_RMFPay / 100
            If RMF > RMFPercent Then
                V_PayRMFPE(0) = RMFPercent
            Else
                V_PayRMFPE(0) = RMF
            End If
            If (V_PayPensionIns(0) + V_PayRMFPE(0)) > V_RMFMax Then
                V_PayPensionIns(0) = V_RMFMax - V_PayRMFPE(0)
            End If
            If V_PayPensionIns(0) < 0 Then
                V_PayPensionIns(0) = 0
            End If
        Else
            V_PayRMFPE(0) = 0
        End If

        ' Comfort and PFSavingnation are overwritten with their capped values, and Study and Sport
        ' are scaled in place further down. Running this method twice on the same inputs therefore
        ' gives different results. Example for Comfort: V_TaxSum(0) of 300000 caps it at 45000.
        If Comfort > 0 Then
            Dim v_Comfortpercent As Double
            v_Comfortpercent = V_TaxSum(0) * 15 / 100
            If Comfort > v_Comfortpercent Then
                Comfort = v_Comfortpercent
            End If

            V_PayComfort = Comfort
        Else
            V_PayComfort = 0
        End If
        If PFSavingnation > 0 Then
            If PFSavingnation > V_PFSavingnationMax Then
                PFSavingnation = V_PFSavingnationMax
            End If
            V_PayPFSavingnation = PFSavingnation
        Else
            V_PayPFSavingnation = 0
        End If
        If SSF_Pro <> 0 Then
            Dim SSF_ProPercent As Double
            SSF_ProPercent = V_TaxSum(0) * V_SSF_ProPay / 100
            If SSF_ProPercent < V_SSF_ProMax Then
                MaxSSF_Pro = SSF_ProPercent
            Else
                MaxSSF_Pro = V_SSF_ProMax
            End If
            If SSF_Pro > MaxSSF_Pro Then
                V_PaySSF_Pro(0) = MaxSSF_Pro
            Else
                V_PaySSF_Pro(0) = SSF_Pro
            End If

        Else

            V_PaySSF_Pro(0) = 0
        End If
        ' The joint cap V_RMFMax covers RMF, both provident parts, pension insurance, the 15
        ' percent item, SSF and V_PayPFSavingnation. Items are trimmed in a fixed order: pension
        ' insurance first, then RMF, and SSF only gets the room that remains. Changing the order
        ' changes which allowance survives.
        If (V_PayRMFPE(0) + V_PayPFKHPE(0) + V_PayPFKPE(0) + V_PayPensionIns(0) + V_PayComfort + V_PaySSF_Pro(0) + V_PayPFSavingnation) > V_RMFMax Then
            ' Once the provident excess has reached V_ProvidentMax, pension insurance and SSF are
            ' dropped from this column before any other trimming.
            If V_PayPFKPE(0) >= V_ProvidentMax Then
                V_PayPensionIns(0) = 0
                V_PaySSF_Pro(0) = 0
            End If
            If (V_PayPFKPE(0) + V_PayPensionIns(0) + V_PayPFKHPE(0) + V_PayRMFPE(0) + V_PaySSF_Pro(0) + V_PayComfort + V_PayPFSavingnation) > V_RMFMax Then
                V_PayPensionIns(0) = V_RMFMax - V_PayPFKPE(0) - V_PayPFKHPE(0) - V_PayRMFPE(0) - V_PaySSF_Pro(0) - V_PayComfort - V_PayPFSavingnation
            End If
            If V_PayPensionIns(0) < 0 Then
                V_PayPensionIns(0) = 0
                V_PaySSF_Pro(0) = 0
            End If
            ' This sum leaves SSF out, so it tests whether the other items fit on their own. If
            ' they don't, RMF absorbs the overflow and SSF gets nothing.
            If (V_PayRMFPE(0) + V_PayPFKHPE(0) + V_PayPFKPE(0) + V_PayPensionIns(0) + V_PayComfort + V_PayPFSavingnation) > V_RMFMax Then
                V_PayRMFPE(0) = V_RMFMax - (V_PayPFKHPE(0) + V_PayPFKPE(0) + V_PayPensionIns(0) + V_PayComfort + V_PayPFSavingnation)
                V_PaySSF_Pro(0) = 0
            Else
                V_PayRMFPE(0) = V_PayRMFPE(0)
                ' SSF takes the room left under V_RMFMax, up to SSF_Pro. Example: V_RMFMax 500000
                ' and the other items at 420000 give 80000, or SSF_Pro if that is smaller.
                V_PaySSF_Pro(0) = V_RMFMax - (V_PayPFKHPE(0) + V_PayPFKPE(0) + V_PayPensionIns(0) + V_PayComfort + V_PayRMFPE(0) + V_PayPFSavingnation)
                If V_PaySSF_Pro(0) > SSF_Pro Then
                    V_PaySSF_Pro(0) = SSF_Pro
                End If
            End If
            ' A negative RMF here means the other items alone exceed the cap. RMF and SSF both end
            ' at zero and nothing else is reduced.
            If V_PayRMFPE(0) < 0 Then
                V_PayRMFPE(0) = 0
                V_PaySSF_Pro(0) = 0
            End If
        End If
        If V_TaxType = "C" Then
            ' Column 1 reuses V_PFPaySumYearEmp as loaded for column 0. No second query is made.
            If PayPF + V_PFPaySumYearEmp > V_PF Then
                V_PayPFKPE(1) = (PayPF + V_PFPaySumYearEmp) - V_PF
                V_PayPFKHPE(1) = V_PF
            Else
                V_PayPFKHPE(1) = PayPF + V_PFPaySumYearEmp
                V_PayPFKPE(1) = 0
            End If
        Else
            If PayPF > V_PF Then
                V_PayPFKPE(1) = PayPF - V_PF
                V_PayPFKHPE(1) = V_PF
            Else
                V_PayPFKHPE(1) = PayPF
                V_PayPFKPE(1) = 0
            End If
        End If
        If V_PayPFKPE(1) <> 0 Then
            If V_PayPFKPE(1) > V_ProvidentMax Then
                V_PayPFKPE(1) = V_ProvidentMax
            End If
            PayPFMaxPercent(1) = V_TaxSum(1) * V_ProvidentMaxPay / 100
            If V_PayPFKPE(1) > PayPFMaxPercent(1) Then
                V_PayPFKPE(1) = PayPFMaxPercent(1)
            End If
        End If
        If RMF <> 0 Then
            RMFPercent = V_TaxSum(1) * V_RMFPay / 100
            If RMF > RMFPercent Then
                V_PayRMFPE(1) = RMFPercent
            Else
                V_PayRMFPE(1) = RMF
            End If
            If (V_PayPensionIns(1) + V_PayRMFPE(1)) > V_RMFMax Then
                V_PayPensionIns(1) = V_RMFMax - V_PayRMFPE(1)
            End If
            If V_PayPensionIns(1) < 0 Then
                V_PayPensionIns(1) = 0
            End If
        Else
            V_PayRMFPE(1) = 0
        End If

        If (V_PayRMFPE(1) + V_PayPFKHPE(1) + V_PayPFKPE(1)) > V_RMFMax Then
            V_PayRMFPE(1) = V_RMFMax - (V_PayPFKHPE(1) + V_PayPFKPE(1))
            If V_PayRMFPE(1) < 0 Then
                V_PayRMFPE(1) = 0
            End If
        End If
        If SSF_Pro <> 0 Then
            Dim SSF_ProPercent As Double
            SSF_ProPercent = V_TaxSum(1) * V_SSF_ProPay / 100
            If SSF_ProPercent < V_SSF_ProMax Then
                MaxSSF_Pro = SSF_ProPercent
            Else
                MaxSSF_Pro = V_SSF_ProMax
            End If
            If SSF_Pro > MaxSSF_Pro Then
                V_PaySSF_Pro(1) = MaxSSF_Pro
            Else
                V_PaySSF_Pro(1) = SSF_Pro
            End If
        Else
            V_PaySSF_Pro(1) = 0
        End If
        If (V_PayRMFPE(1) + V_PayPFKHPE(1) + V_PayPFKPE(1) + V_PayPensionIns(1) + V_PayComfort + V_PaySSF_Pro(1) + V_PayPFSavingnation) > V_RMFMax Then
            If V_PayPFKPE(1) >= V_ProvidentMax Then
                V_PayPensionIns(1) = 0
                V_PaySSF_Pro(1) = 0
            End If
            If (V_PayPFKPE(1) + V_PayPensionIns(1) + V_PayPFKHPE(1) + V_PayRMFPE(1) + V_PaySSF_Pro(1) + V_PayComfort + V_PayPFSavingnation) > V_RMFMax Then
                V_PayPensionIns(1) = V_RMFMax - V_PayPFKPE(1) - V_PayPFKHPE(1) - V_PayRMFPE(1) - V_PaySSF_Pro(1) - V_PayComfort - V_PayPFSavingnation
            End If
            If V_PayPensionIns(1) < 0 Then
                V_PayPensionIns(1) = 0
                V_PaySSF_Pro(1) = 0
            End If
            If (V_PayRMFPE(1) + V_PayPFKHPE(1) + V_PayPFKPE(1) + V_PayPensionIns(1) + V_PayComfort + V_PayPFSavingnation) > V_RMFMax Then
                V_PayRMFPE(1) = V_RMFMax - (V_PayPFKHPE(1) + V_PayPFKPE(1) + V_PayPensionIns(1) + V_PayComfort + V_PayPFSavingnation)
                V_PaySSF_Pro(1) = 0
            Else
                V_PayRMFPE(1) = V_PayRMFPE(1)
                V_PaySSF_Pro(1) = V_RMFMax - (V_PayPFKHPE(1) + V_PayPFKPE(1) + V_PayPensionIns(1) + V_PayComfort + V_PayRMFPE(1) + V_PayPFSavingnation)
                If V_PaySSF_Pro(1) > SSF_Pro Then
                    V_PaySSF_Pro(1) = SSF_Pro
                End If
            End If
            If V_PayRMFPE(1) < 0 Then
                V_PayRMFPE(1) = 0
                V_PaySSF_Pro(1) = 0

            End If
        End If

        V_PayLTFPE(0) = 0
        V_PayLTFPE(1) = 0
        If Interest > V_Interest Then
            V_PayInterestPE = V_Interest
        Else
            V_PayInterestPE = Interest
        End If
        V_PayHomePE = 0
        If Home > 0 Then
            If StatusFamily = 2 Then
                If SPInc = "Y" And SPTaxType = "S" Then
                    If ChkMarried = True Then
                        If Home > V_Home Then
                            V_PayHomePE = V_Home
                        Else
                            V_PayHomePE = Home
                        End If
                    Else
                        ' When the spouse has income, files separately and ChkMarried isn't set,
                        ' each claims half the interest, capped at half of V_Home. Example: Home
                        ' 150000 with V_Home 100000 gives 75000, then 50000.
                        V_PayHomePE = Home / 2
                        If V_PayHomePE > (V_Home / 2) Then
                            V_PayHomePE = (V_Home / 2)
                        End If
                    End If
                End If
                If SPInc = "Y" And SPTaxType = "C" Then
                    If Home > V_Home Then
                        V_PayHomePE = V_Home
                    Else
                        V_PayHomePE = Home
                    End If
                End If
                If SPInc = "N" And SPTaxType = "C" Then
                    If Home > V_Home Then
                        V_PayHomePE = V_Home
                    Else
                        V_PayHomePE = Home
                    End If
                End If
                If SPInc = "N" And SPTaxType = "S" Then
                    If Home > V_Home Then
                        V_PayHomePE = V_Home
                    Else
                        V_PayHomePE = Home
                    End If
                End If
            Else
                If Home > V_Home Then
                    V_PayHomePE = V_Home
                Else
                    V_PayHomePE = Home
                End If
            End If

        End If

        If V_TaxType = "C" Then
            If PaySSF > V_SocialMax Then
                V_PaySocialPE = V_SocialMax
            ElseIf (V_SSFCal = "M" And V_TaxType = "C") Then
                Try
                    dsTmp.Tables("SSFYear").Clear()
                Catch ex As Exception

                End Try
                sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoYear & " and PRT_Payment.IncomeAuto='E7' and PR_ConfigIncome.ID_Company = " & CompanyID & "  "
                daTmp.GetDataset(dsTmp, sqlStr, "SSFYear")
                V_SSFPaySumYearEmp = Val(dsTmp.Tables("SSFYear").Rows(0).Item("Sum") & "")
                V_PaySocialPE = PaySSF + V_SSFPaySumYearEmp
            Else
                V_PaySocialPE = PaySSF + V_SSFPaySumYearEmp
            End If
        Else
            If PaySSF > V_SocialMax Then
                V_PaySocialPE = V_SocialMax
            Else
                V_PaySocialPE = PaySSF
            End If
        End If

        If StatusFamily = 2 Then
            If SPInc = "N" Or (SPInc = "Y" And SPTaxType = "C") Then

                ' The spouse's social security is capped on its own at V_SocialMax and then added
                ' to the employee's amount.
                If SPSSF > V_SocialMax Then

                    V_PaySocialPE = V_PaySocialPE + V_SocialMax
                Else
                    V_PaySocialPE = V_PaySocialPE + SPSSF

                End If
            End If
        End If
        ' Both operands go through Val, so an empty Handicap gives 0.
        V_PayHandicap = Val(Handicap) * Val(V_Handicap)

        If Val(Tour) > 0 Then
            If Tour > V_Tour Then
                V_PayTour = V_Tour
            Else
                V_PayTour = Tour
            End If
        Else
            V_PayTour = 0
        End If
        If Val(Tour_Secondary) > 0 Then
            ' Tour_Secondary shares 20000 with V_PayTour. Example: V_PayTour 15000 leaves 5000.
            If Tour_Secondary > 20000 - V_PayTour Then
                V_PayTour_Secondary = (20000 - V_PayTour)
            Else
                V_PayTour_Secondary = Tour_Secondary
            End If
        Else
            V_PayTour_Secondary = 0
        End If
        If Val(FirstHomeNew) > 0 Then
            V_PayFirstHomeNew = FirstHomeNew
        End If
        If Val(V_PayFirstHomeNew) > 120000 Then
            V_PayFirstHomeNew = 120000
        End If
        If Val(Festival) > 0 Then
            If Festival > TmpFestival Then
                V_PayFestival = TmpFestival
            Else
                V_PayFestival = Festival
            End If
        Else
            V_PayFestival = 0
        End If
        If Val(Festival_1) > 0 Then
            If Festival_1 > TmpFestival_1 Then
                V_PayFestival_1 = TmpFestival_1
            Else
                V_PayFestival_1 = Festival_1
            End If
        Else
            V_PayFestival_1 = 0
        End If
        If Val(Festival_2) > 0 Then
            If Festival_2 > TmpFestival_2 Then
                V_PayFestival_2 = TmpFestival_2
            Else
                V_PayFestival_2 = Festival_2
            End If
        Else
            V_PayFestival_2 = 0
        End If
        'ช้อปช่วยชาติ
        If Val(Shopping) > 0 Then
            If Shopping > TmpShopping Then
                V_PayShopping = TmpShopping
            Else
                V_PayShopping = Shopping
            End If
        Else
            V_PayShopping = 0
        End If
        If Val(ANC) > 0 Or Val(Confined) > 0 Then
            If (Val(ANC) + Val(Confined)) > 60000 Then
                If V_Confined > 60000 Then
                    V_Confined = Val(Confined)
                    V_ANC = 0
                Else
                    If V_ANC > 60000 Then
                        V_Confined = 0
                        V_ANC = Val(ANC)
                    Else
                        ' ANC and Confined share 60000, with Confined counted first. Example: ANC
                        ' 40000 and Confined 30000 give 30000 each.
                        V_Confined = Val(Confined)
                        V_ANC = 60000 - Val(Confined)
                    End If

                End If
            Else
                V_Confined = Val(Confined)
                V_ANC = Val(ANC)
            End If
        Else
            V_Confined = 0
            V_ANC = 0
        End If
        'จ่าย
        V_PayHomeRepair = 0
        V_PayCarRepair = 0

        'ลดหย่อน
        If V_TaxType = "C" Then
            ' Both branches build the same sums. Only the provident, RMF, LTF, pension and SSF
            ' items differ between columns 0 and 1.
            V_SumTaxKH(0) = V_Person + V_PaySpouse + V_PayChildNStudy + V_PayChildYStudy + V_PayFatherPE + V_PayMatherPE + V_PayInsurePE + V_PayInsureSP + V_PayPFKHPE(0) + V_PayRMFPE(0) + V_PayLTFPE(0) + V_PayInterestPE + V_PaySocialPE + V_PayFatherSW + V_PayMatherSW + V_PayInsParent + V_PayHomePE + V_PayHandicap + V_PayTour + V_PayHomeRepair + V_PayCarRepair + V_PayFirstHomeNew + V_PayFestival + V_PayFestival_1 + V_PayFestival_2 + V_PayShopping + V_PayPensionIns(0) + V_PayComfort + V_ANC + V_Confined + V_Health + V_PayTour_Secondary + V_PaySSF_Pro(0) + V_PayPFSavingnation
            V_SumTaxKH(1) = V_Person + V_PaySpouse + V_PayChildNStudy + V_PayChildYStudy + V_PayFatherPE + V_PayMatherPE + V_PayInsurePE + V_PayInsureSP + V_PayPFKHPE(1) + V_PayRMFPE(1) + V_PayLTFPE(1) + V_PayInterestPE + V_PaySocialPE + V_PayFatherSW + V_PayMatherSW + V_PayInsParent + V_PayHomePE + V_PayHandicap + V_PayTour + V_PayHomeRepair + V_PayCarRepair + V_PayFirstHomeNew + V_PayFestival + V_PayFestival_1 + V_PayFestival_2 + V_PayShopping + V_PayPensionIns(1) + V_PayComfort + V_ANC + V_Confined + V_Health + V_PayTour_Secondary + V_PaySSF_Pro(1) + V_PayPFSavingnation
        Else

            V_SumTaxKH(0) = V_Person + V_PaySpouse + V_PayChildNStudy + V_PayChildYStudy + V_PayFatherPE + V_PayMatherPE + V_PayInsurePE + V_PayInsureSP + V_PayPFKHPE(0) + V_PayRMFPE(0) + V_PayLTFPE(0) + V_PayInterestPE + V_PaySocialPE + V_PayFatherSW + V_PayMatherSW + V_PayInsParent + V_PayHomePE + V_PayHandicap + V_PayTour + V_PayHomeRepair + V_PayCarRepair + V_PayFirstHomeNew + V_PayFestival + V_PayFestival_1 + V_PayFestival_2 + V_PayShopping + V_PayPensionIns(0) + V_PayComfort + V_ANC + V_Confined + V_Health + V_PayTour_Secondary + V_PaySSF_Pro(0) + V_PayPFSavingnation
            V_SumTaxKH(1) = V_Person + V_PaySpouse + V_PayChildNStudy + V_PayChildYStudy + V_PayFatherPE + V_PayMatherPE + V_PayInsurePE + V_PayInsureSP + V_PayPFKHPE(1) + V_PayRMFPE(1) + V_PayLTFPE(1) + V_PayInterestPE + V_PaySocialPE + V_PayFatherSW + V_PayMatherSW + V_PayInsParent + V_PayHomePE + V_PayHandicap + V_PayTour + V_PayHomeRepair + V_PayCarRepair + V_PayFirstHomeNew + V_PayFestival + V_PayFestival_1 + V_PayFestival_2 + V_PayShopping + V_PayPensionIns(1) + V_PayComfort + V_ANC + V_Confined + V_Health + V_PayTour_Secondary + V_PaySSF_Pro(1) + V_PayPFSavingnation

        End If
        V_SumTaxK(0) = V_PayPFKPE(0)
        V_SumTaxK(1) = V_PayPFKPE(1)
        V_PayOvrAge = 0
        V_PayOvrAgeSW = 0
        If OvrAge = True Then
            V_PayOvrAge = V_OvrAge
        End If
        If OvrAgeSW = True Then
            V_PayOvrAgeSW = V_OvrAge
        End If
        If Disabled = True Then
            V_PayDisabled = V_Disabled
        End If
        If Val(FirstHome) > 0 Then
            If FirstHome > V_FirstHome Then
                V_PayFirstHome = V_FirstHome
            Else
                V_PayFirstHome = FirstHome
            End If
        Else
            V_PayFirstHome = 0
        End If
        ' With V_CPSOut set, CalCPSOld is not called and both CPS amounts are zero.
        If V_CPSOut = True Then
            V_CPS2Reduce1 = 0
            V_CPS2Reduce = 0
        Else
            V_CPS2Reduce1 = CalCPSOld()
            V_CPS2Reduce = V_CPS2Person + V_CPS2Reduce1
            If V_CPS2Reduce > V_OverCPS Then
                V_CPS2Reduce = V_OverCPS
            End If
        End If

        V_SumTaxK(0) = V_SumTaxK(0) + V_PayOvrAge + V_PayOvrAgeSW + V_CPS2Reduce + V_PayDisabled
        ' Column 1 uses V_CPS2Reduce1 alone, without the V_CPS2Person amount or the V_OverCPS cap
        ' used for column 0.
        V_SumTaxK(1) = V_PayPFKPE(1) + V_PayOvrAge + V_PayOvrAgeSW + V_CPS2Reduce1 + V_PayDisabled
        V_SumTaxTotal1(0) = V_TaxSum(0) - V_SumTaxK(0)
        V_SumTaxTotal1(1) = V_TaxSum(1) - V_SumTaxK(1)


        ' V_PayPersonGSP is reset and computed again here, because the earlier value only fed the
        ' spouse insurance cap.
        V_PayPersonGSP(0) = 0
        V_PayPersonGSP(1) = 0
        If SPInc = "Y" And SPTaxType = "C" Then
            V_PayPersonGSP(0) = TotalIncomeSP * V_PersonPercent / 100
            If V_PayPersonGSP(0) > V_PersonMoney Then
                V_PayPersonGSP(0) = V_PersonMoney
            End If
            V_PayPersonGSP(1) = V_PayPersonGSP(0)
        End If
        Dim V_PersonPercentTmp(2) As Double
        V_PersonPercentTmp(0) = V_SumTaxTotal1(0) * V_PersonPercent / 100
        ' The percentage is taken only when V_SumTaxTotal1 is above it. With V_PersonPercent below
        ' 100, that means a positive total.
        If V_SumTaxTotal1(0) > V_PersonPercentTmp(0) Then
            V_PayPersonG(0) = V_PersonPercentTmp(0)
        End If
        If V_PayPersonG(0) > V_PersonMoney Then
            V_PayPersonG(0) = V_PersonMoney
        End If

        V_PersonPercentTmp(1) = V_SumTaxTotal1(1) * V_PersonPercent / 100
        If V_SumTaxTotal1(1) > V_PersonPercentTmp(1) Then
            V_PayPersonG(1) = V_PersonPercentTmp(1)
        End If
        If V_PayPersonG(1) > V_PersonMoney Then
            V_PayPersonG(1) = V_PersonMoney
        End If
        ' The spouse part is added after the V_PersonMoney cap, so the total can reach twice
        ' V_PersonMoney.
        V_PayPersonG(1) = V_PayPersonG(1) + V_PayPersonGSP(1)
        V_PayPersonG(0) = V_PayPersonG(0) + V_PayPersonGSP(0)
        ' Subtraction runs in this order: V_TaxSum minus V_SumTaxK, then the personal expense,
        ' then V_SumTaxKH. The study, sport and donation caps are percentages of what remains.
        V_SumTaxTotal2(0) = V_SumTaxTotal1(0) - V_PayPersonG(0)
        V_SumTaxTotal2(1) = V_SumTaxTotal1(1) - V_PayPersonG(1)
        V_SumTaxTotal3(0) = V_SumTaxTotal2(0) - V_SumTaxKH(0)

        V_SumTaxTotal3(1) = V_SumTaxTotal2(1) - V_SumTaxKH(1)

        Study = Study * V_StudyPay
        ' Example: V_SumTaxTotal3(0) of 400000 with V_StudyMax 10 caps study at 40000. Negative
        ' results from a negative base are raised to 0.
        V_SumTaxStudy(0) = V_SumTaxTotal3(0) * V_StudyMax / 100
        V_SumTaxStudy(1) = V_SumTaxTotal3(1) * V_StudyMax / 100
        If Study > V_SumTaxStudy(0) Then
            V_PayStudy(0) = V_SumTaxStudy(0)
        Else
            V_PayStudy(0) = Study
        End If
        If Study > V_SumTaxStudy(1) Then
            V_PayStudy(1) = V_SumTaxStudy(1)
        Else
            V_PayStudy(1) = Study
        End If
        If V_PayStudy(0) < 0 Then V_PayStudy(0) = 0
        If V_PayStudy(1) < 0 Then V_PayStudy(1) = 0
        If V_SumTaxStudy(0) < 0 Then V_SumTaxStudy(0) = 0
        If V_SumTaxStudy(1) < 0 Then V_SumTaxStudy(1) = 0
        Sport = Sport * V_SportPay
        V_SumTaxSport(0) = V_SumTaxTotal3(0) * V_SportMax / 100
        V_SumTaxSport(1) = V_SumTaxTotal3(1) * V_SportMax / 100
        If Sport > V_SumTaxSport(0) Then
            V_PaySport(0) = V_SumTaxSport(0)
        Else
            V_PaySport(0) = Sport
        End If
        If Sport > V_SumTaxSport(1) Then
            V_PaySport(1) = V_SumTaxSport(1)
        Else
            V_PaySport(1) = Sport
        End If
        If V_PaySport(0) < 0 Then V_PaySport(0) = 0
        If V_PaySport(1) < 0 Then V_PaySport(1) = 0
        If V_SumTaxSport(0) < 0 Then V_SumTaxSport(0) = 0
        If V_SumTaxSport(1) < 0 Then V_SumTaxSport(1) = 0



        V_SumTaxTotal4(0) = V_SumTaxTotal3(0) - V_PayStudy(0) - V_PaySport(0)
        V_SumTaxTotal4(1) = V_SumTaxTotal3(1) - V_PayStudy(1) - V_PaySport(1)
        ' Donations are capped on the total left after study and sport, so those must be computed
        ' first.
        V_SumTaxDonate(0) = V_SumTaxTotal4(0) * V_Donate / 100
        If Donate > V_SumTaxDonate(0) Then
            V_PayDonatePE(0) = V_SumTaxDonate(0)
        Else
            V_PayDonatePE(0) = Donate
        End If
        V_SumTaxDonate(1) = V_SumTaxTotal4(1) * V_Donate / 100
        If Donate > V_SumTaxDonate(1) Then
            V_PayDonatePE(1) = V_SumTaxDonate(1)
        Else
            V_PayDonatePE(1) = Donate
        End If
        If V_PayDonatePE(0) < 0 Then V_PayDonatePE(0) = 0
        If V_PayDonatePE(1) < 0 Then V_PayDonatePE(1) = 0
        If V_SumTaxDonate(0) < 0 Then V_SumTaxDonate(0) = 0
        If V_SumTaxDonate(1) < 0 Then V_SumTaxDonate(1) = 0


        V_SumTaxTotal5(0) = V_SumTaxTotal4(0) - V_PayDonatePE(0)
        V_SumTaxTotal5(1) = V_SumTaxTotal4(1) - V_PayDonatePE(1)

        ' For this customer with CkPersonTaxEnd "Y", the method stops before ProcessTax. The
        ' allowance totals are set but the tax is not recalculated.
        If ChkCust = "veltenor" Then
            If CkPersonTaxEnd = "Y" Then
                Exit Function
            Else
                Call ProcessTax()
            End If
        Else
            Call ProcessTax()
        End If
    End Function


End Class
