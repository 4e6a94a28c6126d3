' Computes one employee's capped tax deductions and works them down into a chain of taxable
' totals, then hands off to ProcessTax. Every result is written into shared C_Salary fields, most
' of them in two parallel slots: slot 0 is capped against V_TaxSum(0) and slot 1 against
' V_TaxSum(1). The order matters. Family and insurance allowances come first, then the
' provident-fund split, then the pooled cap on retirement-type items against V_RMFMax, then the
' remaining items, the sums V_SumTaxKH and V_SumTaxK, and V_SumTaxTotal1 through 5. Option Compare
' Text makes string tests such as SPInc = "Y" ignore case.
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
    ''' Declared with no return type and never assigns one, so callers receive Nothing. All results
    ''' are left in C_Salary fields and in the V_PayFirstHomeNew member.
    ''' </summary>
    Public Function Cal_TaxPart()
        ' Holds the SSF_Pro ceiling, the smaller of the percent cap and V_SSF_ProMax. It is reused
        ' for slot 0 and then slot 1, so each slot recomputes it before reading it.
        Dim MaxSSF_Pro As Double
        ' Upper bound 2 gives indices 0 to 2, but only 0 and 1 are used, one per slot.
        Dim PayPFMaxPercent(2) As Double
        ' Reset first so that a zero parent flag leaves 0 in the sum, not an amount written by an
        ' earlier call.
        C_Salary.V_PayFatherPE = 0
        C_Salary.V_PayMatherPE = 0
        ' Any nonzero flag grants the full V_Family amount; the flag's magnitude does not scale
        ' it.
        If Father <> 0 Then
            C_Salary.V_PayFatherPE = C_Salary.V_Family
        End If
        If Mather <> 0 Then
            C_Salary.V_PayMatherPE = C_Salary.V_Family
        End If
        ' Spouse-parent allowances apply only when StatusFamily is 2 and either SPInc is "N" or
        ' SPInc is "Y" with SPTaxType "C". Otherwise both stay 0.
        If StatusFamily = 2 Then
            C_Salary.V_PayFatherSW = 0
            C_Salary.V_PayMatherSW = 0
            If (SPInc = "N" Or (SPInc = "Y" And SPTaxType = "C")) Then
                If SPFather <> 0 Then
                    C_Salary.V_PayFatherSW = C_Salary.V_SPFamily
                End If
                If SPMather <> 0 Then
                    C_Salary.V_PayMatherSW = C_Salary.V_SPFamily
                End If
            End If
        End If

        ' Splits the personal insurance claim from Health so that together they stay within
        ' V_InsurePerson. Example with V_InsurePerson 100000: InsurePerson 120000 gives 100000 and
        ' Health 0. InsurePerson 80000 with Health 30000 gives 80000 and Health 20000, the
        ' remaining room; this branch does not check V_HealthMax.
        If InsurePerson > C_Salary.V_InsurePerson Then
            C_Salary.V_PayInsurePE = C_Salary.V_InsurePerson
            C_Salary.V_Health = 0
        ElseIf Health <> 0 Then
            If (InsurePerson + Health) > C_Salary.V_InsurePerson Then
                C_Salary.V_PayInsurePE = InsurePerson
                C_Salary.V_Health = C_Salary.V_InsurePerson - InsurePerson
            Else
                ' Reached only when insurance plus health fits within V_InsurePerson, so
                ' V_HealthMax is the only limit left on Health.
                If Health > C_Salary.V_HealthMax Then
                    C_Salary.V_PayInsurePE = InsurePerson
                    C_Salary.V_Health = C_Salary.V_HealthMax
                Else
                    C_Salary.V_PayInsurePE = InsurePerson
                    C_Salary.V_Health = Health
                End If
            End If
        Else
            C_Salary.V_PayInsurePE = InsurePerson
            C_Salary.V_Health = 0

        End If
        ' Works out a provisional spouse allowance only to bound V_PayInsureSP; V_PayPersonGSP is
        ' recomputed further down. Example: TotalIncomeSP 50000 at V_PersonPercent 50 gives 25000,
        ' below V_PersonMoney. The spouse insurance ceiling is then 50000 - 25000 + 10000 = 35000,
        ' then V_InsurePerson.
        If SPInc = "Y" And SPTaxType = "C" Then
            C_Salary.V_PayPersonGSP(0) = TotalIncomeSP * C_Salary.V_PersonPercent / 100
            If C_Salary.V_PayPersonGSP(0) > C_Salary.V_PersonMoney Then
                C_Salary.V_PayPersonGSP(0) = C_Salary.V_PersonMoney
            End If
            If C_Salary.V_PayInsureSP > (TotalIncomeSP - C_Salary.V_PayPersonGSP(0)) + 10000 Then
                C_Salary.V_PayInsureSP = (TotalIncomeSP - C_Salary.V_PayPersonGSP(0)) + 10000

            End If
            If C_Salary.V_PayInsureSP > C_Salary.V_InsurePerson Then
                C_Salary.V_PayInsureSP = C_Salary.V_InsurePerson
            End If
        End If
        ' For the other SPInc/SPTaxType pair, "N" with "S", V_PayInsureSP is left exactly as it
        ' was on entry.
        If SPInc = "Y" And SPTaxType = "S" Then
            C_Salary.V_PayInsureSP = 0
        End If
        If SPInc = "N" And SPTaxType = "C" Then
            If C_Salary.V_PayInsureSP > C_Salary.V_InsureSpouse Then
                C_Salary.V_PayInsureSP = C_Salary.V_InsureSpouse
            End If
        End If

        ' Own parents' insurance (InsF, InsM) always counts. The spouse's parents (InsFSW, InsMSW)
        ' are added only under the same spouse condition as the spouse-parent allowance. Each
        ' branch caps the total at V_InsParent.
        If StatusFamily = 2 Then
            C_Salary.V_PayInsParent = 0
            If SPInc = "N" Or (SPInc = "Y" And SPTaxType = "C") Then
                If InsF = True Then
                    C_Salary.V_PayInsParent = C_Salary.V_PayInsParent + InsAmtF
                End If
                If InsM = True Then
                    C_Salary.V_PayInsParent = C_Salary.V_PayInsParent + InsAmtM
                End If
                If InsFSW = True Then
                    C_Salary.V_PayInsParent = C_Salary.V_PayInsParent + InsAmtFSW
                End If
                If InsMSW = True Then
                    C_Salary.V_PayInsParent = C_Salary.V_PayInsParent + InsAmtMSW
                End If
                If C_Salary.V_PayInsParent > C_Salary.V_InsParent Then
                    C_Salary.V_PayInsParent = C_Salary.V_InsParent
                End If
            Else
                If InsF = True Then
                    C_Salary.V_PayInsParent = C_Salary.V_PayInsParent + InsAmtF
                End If
                If InsM = True Then
                    C_Salary.V_PayInsParent = C_Salary.V_PayInsParent + InsAmtM
                End If
                If C_Salary.V_PayInsParent > C_Salary.V_InsParent Then
                    C_Salary.V_PayInsParent = C_Salary.V_InsParent
                End If
            End If

        Else
            C_Salary.V_PayInsParent = 0
            If InsF = True Then
                C_Salary.V_PayInsParent = C_Salary.V_PayInsParent + InsAmtF
            End If
            If InsM = True Then
                C_Salary.V_PayInsParent = C_Salary.V_PayInsParent + InsAmtM
            End If
            If C_Salary.V_PayInsParent > C_Salary.V_InsParent Then
                C_Salary.V_PayInsParent = C_Salary.V_InsParent
            End If
        End If
        ' Splits provident-fund pay at V_PF: up to V_PF goes to V_PayPFKHPE and the excess to
        ' V_PayPFKPE. With TaxType "C" the employee's year-to-date amount is added first. Example:
        ' V_PF 10000, PayPF 3000, year-to-date 9000 gives 12000, so KHPE is 10000 and KPE is 2000.
        If C_Salary.V_TaxType = "C" Then
            ' Only with V_PFCal "M" is the year-to-date amount fetched here. In other modes
            ' V_PFPaySumYearEmp is used as it stood on entry.
            If C_Salary.V_PFCal = "M" Then
                ' Clear fails when the table does not exist yet in dsTmp. The exception is
                ' swallowed so the first fetch can create it.
                Try
                    dsTmp.Tables("PFYear").Clear()
                Catch ex As Exception

                End Try

                ' The summing query is limited to IncomeAuto 'E8' and this company, with
                ' TmpSqlNoYear supplying the rest of the filter.
                sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoYear & " and PRT_Payment.IncomeAuto='E8' and PR_ConfigIncome.ID_Company = " & CompanyID & "  "
                daTmp.GetDataset(dsTmp, sqlStr, "PFYear")
                ' Appending "" turns a DBNull sum into an empty string, and Val of that gives 0.
                C_Salary.V_PFPaySumYearEmp = Val(dsTmp.Tables("PFYear").Rows(0).Item("Sum") & "")

            End If
            If PayPF + C_Salary.V_PFPaySumYearEmp > C_Salary.V_PF Then
                C_Salary.V_PayPFKPE(0) = (PayPF + C_Salary.V_PFPaySumYearEmp) - C_Salary.V_PF
                C_Salary.V_PayPFKHPE(0) = C_Salary.V_PF
            Else
                C_Salary.V_PayPFKHPE(0) = PayPF + C_Salary.V_PFPaySumYearEmp
                C_Salary.V_PayPFKPE(0) = 0
            End If
        Else
            If PayPF > C_Salary.V_PF Then
                C_Salary.V_PayPFKPE(0) = PayPF - C_Salary.V_PF
                C_Salary.V_PayPFKHPE(0) = C_Salary.V_PF
            Else
                C_Salary.V_PayPFKHPE(0) = PayPF
                C_Salary.V_PayPFKPE(0) = 0
            End If
        End If

        ' A nonzero excess is capped twice, first by V_ProvidentMax and then by V_ProvidentMaxPay
        ' percent of V_TaxSum(0). Example: TaxSum 300000 at 15 percent allows at most 45000.
        If C_Salary.V_PayPFKPE(0) <> 0 Then
            If C_Salary.V_PayPFKPE(0) > C_Salary.V_ProvidentMax Then
                C_Salary.V_PayPFKPE(0) = C_Salary.V_ProvidentMax
            End If
            PayPFMaxPercent(0) = C_Salary.V_TaxSum(0) * C_Salary.V_ProvidentMaxPay / 100
            If C_Salary.V_PayPFKPE(0) > PayPFMaxPercent(0) Then
                C_Salary.V_PayPFKPE(0) = PayPFMaxPercent(0)
            End If
        End If

        ' Per-slot ceilings for pension insurance: a percent of each slot's V_TaxSum, a fixed
        ' V_PensionInsNotOver, and the room V_RMFMax leaves after RMF.
        Dim MaxPensionInsP(2) As Double
        Dim MaxPensionIns(2) As Double
        Dim RMFMaxEmp(2) As Double
        Dim RMFPercent As Double
        MaxPensionInsP(0) = C_Salary.V_TaxSum(0) * C_Salary.V_PensionInsRate / 100
        MaxPensionInsP(1) = C_Salary.V_TaxSum(1) * C_Salary.V_PensionInsRate / 100
        MaxPensionIns(0) = C_Salary.V_PensionInsNotOver
        MaxPensionIns(1) = C_Salary.V_PensionInsNotOver
        ' Reads V_PayRMFPE before the RMF step recomputes it below, so this room is based on the
        ' value the field held on entry.
        RMFMaxEmp(0) = C_Salary.V_RMFMax - C_Salary.V_PayRMFPE(0)
        RMFMaxEmp(1) = C_Salary.V_RMFMax - C_Salary.V_PayRMFPE(1)

        C_Salary.V_PayPensionIns(0) = 0
        C_Salary.V_PayPensionIns(1) = 0
        ' Splits EmpPensionIns into part 1, the room still left under V_InsurePerson, and part 2,
        ' the rest. Example: V_InsurePerson 100000 and V_PayInsurePE 80000 leave room 20000, so
        ' 50000 splits into 20000 and 30000. If EmpPensionIns is below the room, all of it goes to
        ' part 2 and part 1 is 0.
        If EmpPensionIns > 0 Then
            C_Salary.V_PayPensionIns(0) = EmpPensionIns
            C_Salary.V_PayPensionIns(1) = EmpPensionIns
            C_Salary.V_PayPensionIns1(0) = C_Salary.V_InsurePerson - C_Salary.V_PayInsurePE
            C_Salary.V_PayPensionIns1(1) = C_Salary.V_InsurePerson - C_Salary.V_PayInsurePE
            If EmpPensionIns < C_Salary.V_PayPensionIns1(0) Then
                C_Salary.V_PayPensionIns2(0) = C_Salary.V_PayPensionIns(0)
                C_Salary.V_PayPensionIns2(1) = C_Salary.V_PayPensionIns(1)
                C_Salary.V_PayPensionIns1(0) = 0
                C_Salary.V_PayPensionIns1(1) = 0
            Else
                C_Salary.V_PayPensionIns2(0) = EmpPensionIns - C_Salary.V_PayPensionIns1(0)
                C_Salary.V_PayPensionIns2(1) = EmpPensionIns - C_Salary.V_PayPensionIns1(0)
            End If
            ' Only part 2 is held to the three per-slot ceilings; part 1 is not limited here.
            If C_Salary.V_PayPensionIns2(0) > 0 Then
                If C_Salary.V_PayPensionIns2(0) > MaxPensionInsP(0) Then
                    C_Salary.V_PayPensionIns2(0) = MaxPensionInsP(0)
                End If
                If C_Salary.V_PayPensionIns2(0) > MaxPensionIns(0) Then
                    C_Salary.V_PayPensionIns2(0) = MaxPensionIns(0)
                End If
                If C_Salary.V_PayPensionIns2(0) > RMFMaxEmp(0) Then
                    C_Salary.V_PayPensionIns2(0) = RMFMaxEmp(0)

                End If
                If C_Salary.V_PayPensionIns2(1) > MaxPensionInsP(1) Then
                    C_Salary.V_PayPensionIns2(1) = MaxPensionInsP(1)
                End If
                If C_Salary.V_PayPensionIns2(1) > MaxPensionIns(1) Then
                    C_Salary.V_PayPensionIns2(1) = MaxPensionIns(1)
                End If
                If C_Salary.V_PayPensionIns2(1) > RMFMaxEmp(1) Then
                    C_Salary.V_PayPensionIns2(1) = RMFMaxEmp(1)
                End If
            Else
                C_Salary.V_PayPensionIns2(0) = 0
                C_Salary.V_PayPensionIns2(1) = 0
            End If
        End If
        ' When EmpPensionIns is not positive, the two parts are not assigned above, so this total
        ' adds whatever they held on entry.
        C_Salary.V_PayPensionIns(0) = C_Salary.V_PayPensionIns1(0) + C_Salary.V_PayPensionIns2(0)
        C_Salary.V_PayPensionIns(1) = C_Salary.V_PayPensionIns1(1) + C_Salary.V_PayPensionIns2(1)
        ' The combined amount is held to each slot's percent ceiling.
        If C_Salary.V_PayPensionIns(0) <> 0 Then
            If C_Salary.V_PayPensionIns(0) > MaxPensionInsP(0) Then
                C_Salary.V_PayPensionIns(0) = MaxPensionInsP(0)
            End If
            If C_Salary.V_PayPensionIns(1) > MaxPensionInsP(1) Then
                C_Salary.V_PayPensionIns(1) = MaxPensionInsP(1)
            End If
            ' While life insurance has room and the total exceeds V_PensionInsNotOver, part 1 is
            ' moved back into V_PayInsurePE and removed from the pension amount.
            If C_Salary.V_PayInsurePE < C_Salary.V_InsurePerson Then
                If C_Salary.V_PayPensionIns(0) > MaxPensionIns(0) Then
                    C_Salary.V_PayInsurePE = C_Salary.V_PayInsurePE + C_Salary.V_PayPensionIns1(0)
                    C_Salary.V_PayPensionIns(0) = C_Salary.V_PayPensionIns(0) - C_Salary.V_PayPensionIns1(0)
                End If

                If C_Salary.V_PayPensionIns(1) > MaxPensionIns(1) Then
                    If C_Salary.V_PayInsurePE < C_Salary.V_InsurePerson Then
                        C_Salary.V_PayInsurePE = C_Salary.V_PayInsurePE + C_Salary.V_PayPensionIns1(0)
                    End If
                    C_Salary.V_PayPensionIns(1) = C_Salary.V_PayPensionIns(1) - C_Salary.V_PayPensionIns1(1)
                End If
            End If
        End If

        ' RMF is capped at V_RMFPay percent of V_TaxSum(0). Pension insurance is then cut so the
        ' two together fit V_RMFMax, and never drops below 0.
        If RMF <> 0 Then
            RMFPercent = C_Salary.V_TaxSum(0) * C_Salary.V_RMFPay / 100
            If RMF > RMFPercent Then
                C_Salary.V_PayRMFPE(0) = RMFPercent
            Else
                C_Salary.V_PayRMFPE(0) = RMF
            End If
            If (C_Salary.V_PayPensionIns(0) + C_Salary.V_PayRMFPE(0)) > C_Salary.V_RMFMax Then
                C_Salary.V_PayPensionIns(0) = C_Salary.V_RMFMax - C_Salary.V_PayRMFPE(0)
            End If
            If C_Salary.V_PayPensionIns(0) < 0 Then
                C_Salary.V_PayPensionIns(0) = 0
            End If
        Else
            C_Salary.V_PayRMFPE(0) = 0
        End If

        ' Capped at 15 percent of V_TaxSum(0); for example TaxSum 400000 allows 60000. Comfort
        ' itself is overwritten, and the single V_PayComfort serves both slots.
        If Comfort > 0 Then
            Dim v_Comfortpercent As Double
            v_Comfortpercent = C_Salary.V_TaxSum(0) * 15 / 100
            If Comfort > v_Comfortpercent Then
                Comfort = v_Comfortpercent
            End If

            C_Salary.V_PayComfort = Comfort
        Else
            C_Salary.V_PayComfort = 0
        End If
        ' PFSavingnation is overwritten with its capped value, and the one V_PayPFSavingnation is
        ' used by both slots.
        If PFSavingnation > 0 Then
            If PFSavingnation > C_Salary.V_PFSavingnationMax Then
                PFSavingnation = C_Salary.V_PFSavingnationMax
            End If
            C_Salary.V_PayPFSavingnation = PFSavingnation
        Else
            C_Salary.V_PayPFSavingnation = 0
        End If
        ' The ceiling is whichever is lower, V_SSF_ProPay percent of V_TaxSum(0) or V_SSF_ProMax.
        If SSF_Pro <> 0 Then
            Dim SSF_ProPercent As Double
            SSF_ProPercent = C_Salary.V_TaxSum(0) * C_Salary.V_SSF_ProPay / 100
            If SSF_ProPercent < C_Salary.V_SSF_ProMax Then
                MaxSSF_Pro = SSF_ProPercent
            Else
                MaxSSF_Pro = C_Salary.V_SSF_ProMax
            End If
            If SSF_Pro > MaxSSF_Pro Then
                C_Salary.V_PaySSF_Pro(0) = MaxSSF_Pro
            Else
                C_Salary.V_PaySSF_Pro(0) = SSF_Pro
            End If

        Else

            C_Salary.V_PaySSF_Pro(0) = 0
        End If
        ' Pools seven slot-0 items under V_RMFMax, trimming in a fixed order. Pension insurance
        ' absorbs the overflow first. Next RMF is trimmed against everything except SSF_Pro.
        ' Whatever room remains goes to SSF_Pro, up to the SSF_Pro input.
        If (C_Salary.V_PayRMFPE(0) + C_Salary.V_PayPFKHPE(0) + C_Salary.V_PayPFKPE(0) + C_Salary.V_PayPensionIns(0) + C_Salary.V_PayComfort + C_Salary.V_PaySSF_Pro(0) + C_Salary.V_PayPFSavingnation) > C_Salary.V_RMFMax Then
            ' Once the provident excess has reached V_ProvidentMax, pension insurance and SSF_Pro
            ' are dropped before any other trimming.
            If C_Salary.V_PayPFKPE(0) >= C_Salary.V_ProvidentMax Then
                C_Salary.V_PayPensionIns(0) = 0
                C_Salary.V_PaySSF_Pro(0) = 0
            End If
            If (C_Salary.V_PayPFKPE(0) + C_Salary.V_PayPensionIns(0) + C_Salary.V_PayPFKHPE(0) + C_Salary.V_PayRMFPE(0) + C_Salary.V_PaySSF_Pro(0) + C_Salary.V_PayComfort + C_Salary.V_PayPFSavingnation) > C_Salary.V_RMFMax Then
                ' Pension insurance takes all of the overflow. Example: V_RMFMax 500000, KHPE
                ' 10000, RMF 200000, pension 100000, SSF_Pro 200000 sum to 510000, so pension
                ' becomes 90000.
                C_Salary.V_PayPensionIns(0) = C_Salary.V_RMFMax - C_Salary.V_PayPFKPE(0) - C_Salary.V_PayPFKHPE(0) - C_Salary.V_PayRMFPE(0) - C_Salary.V_PaySSF_Pro(0) - C_Salary.V_PayComfort - C_Salary.V_PayPFSavingnation
            End If
            ' A negative result means the other items alone exceed the cap, so pension and SSF_Pro
            ' both go to 0.
            If C_Salary.V_PayPensionIns(0) < 0 Then
                C_Salary.V_PayPensionIns(0) = 0
                C_Salary.V_PaySSF_Pro(0) = 0
            End If
            ' Re-sums without SSF_Pro. If the rest still exceeds V_RMFMax, RMF is cut to the
            ' remaining room and SSF_Pro gets nothing.
            If (C_Salary.V_PayRMFPE(0) + C_Salary.V_PayPFKHPE(0) + C_Salary.V_PayPFKPE(0) + C_Salary.V_PayPensionIns(0) + C_Salary.V_PayComfort + C_Salary.V_PayPFSavingnation) > C_Salary.V_RMFMax Then
                C_Salary.V_PayRMFPE(0) = C_Salary.V_RMFMax - (C_Salary.V_PayPFKHPE(0) + C_Salary.V_PayPFKPE(0) + C_Salary.V_PayPensionIns(0) + C_Salary.V_PayComfort + C_Salary.V_PayPFSavingnation)
                C_Salary.V_PaySSF_Pro(0) = 0
            Else
                C_Salary.V_PayRMFPE(0) = C_Salary.V_PayRMFPE(0)
                ' SSF_Pro receives all remaining room, capped at the SSF_Pro input. In the
                ' example, 500000 - 300000 = 200000, so SSF_Pro stays 200000 and the pool totals
                ' exactly 500000. This can exceed the earlier percent cap.
                C_Salary.V_PaySSF_Pro(0) = C_Salary.V_RMFMax - (C_Salary.V_PayPFKHPE(0) + C_Salary.V_PayPFKPE(0) + C_Salary.V_PayPensionIns(0) + C_Salary.V_PayComfort + C_Salary.V_PayRMFPE(0) + C_Salary.V_PayPFSavingnation)
                If C_Salary.V_PaySSF_Pro(0) > SSF_Pro Then
                    C_Salary.V_PaySSF_Pro(0) = SSF_Pro
                End If
            End If
            ' A negative RMF means the other items already exceed V_RMFMax on their own, so both
            ' are floored.
            If C_Salary.V_PayRMFPE(0) < 0 Then
                C_Salary.V_PayRMFPE(0) = 0
                C_Salary.V_PaySSF_Pro(0) = 0
            End If
        End If
        ' Repeats the provident-fund split for slot 1. V_PFPaySumYearEmp is not fetched again; the
        ' value loaded for slot 0 is reused.
        If C_Salary.V_TaxType = "C" Then
            If PayPF + C_Salary.V_PFPaySumYearEmp > C_Salary.V_PF Then
                C_Salary.V_PayPFKPE(1) = (PayPF + C_Salary.V_PFPaySumYearEmp) - C_Salary.V_PF
                C_Salary.V_PayPFKHPE(1) = C_Salary.V_PF
            Else
                C_Salary.V_PayPFKHPE(1) = PayPF + C_Salary.V_PFPaySumYearEmp
                C_Salary.V_PayPFKPE(1) = 0
            End If
        Else
            If PayPF > C_Salary.V_PF Then
                C_Salary.V_PayPFKPE(1) = PayPF - C_Salary.V_PF
                C_Salary.V_PayPFKHPE(1) = C_Salary.V_PF
            Else
                C_Salary.V_PayPFKHPE(1) = PayPF
                C_Salary.V_PayPFKPE(1) = 0
            End If
        End If
        ' Same two caps as slot 0, with the percent taken of V_TaxSum(1).
        If C_Salary.V_PayPFKPE(1) <> 0 Then
            If C_Salary.V_PayPFKPE(1) > C_Salary.V_ProvidentMax Then
                C_Salary.V_PayPFKPE(1) = C_Salary.V_ProvidentMax
            End If
            PayPFMaxPercent(1) = C_Salary.V_TaxSum(1) * C_Salary.V_ProvidentMaxPay / 100
            If C_Salary.V_PayPFKPE(1) > PayPFMaxPercent(1) Then
                C_Salary.V_PayPFKPE(1) = PayPFMaxPercent(1)
            End If
        End If
        ' RMF for slot 1, capped by V_RMFPay percent of V_TaxSum(1). Pension insurance is then
        ' fitted with it under V_RMFMax.
        If RMF <> 0 Then
            RMFPercent = C_Salary.V_TaxSum(1) * C_Salary.V_RMFPay / 100
            If RMF > RMFPercent Then
                C_Salary.V_PayRMFPE(1) = RMFPercent
            Else
                C_Salary.V_PayRMFPE(1) = RMF
            End If
            If (C_Salary.V_PayPensionIns(1) + C_Salary.V_PayRMFPE(1)) > C_Salary.V_RMFMax Then
                C_Salary.V_PayPensionIns(1) = C_Salary.V_RMFMax - C_Salary.V_PayRMFPE(1)
            End If
            If C_Salary.V_PayPensionIns(1) < 0 Then
                C_Salary.V_PayPensionIns(1) = 0
            End If
        Else
            C_Salary.V_PayRMFPE(1) = 0
        End If

        ' Slot 1 alone trims RMF against the provident amounts before SSF_Pro is computed,
        ' flooring it at 0.
        If (C_Salary.V_PayRMFPE(1) + C_Salary.V_PayPFKHPE(1) + C_Salary.V_PayPFKPE(1)) > C_Salary.V_RMFMax Then
            C_Salary.V_PayRMFPE(1) = C_Salary.V_RMFMax - (C_Salary.V_PayPFKHPE(1) + C_Salary.V_PayPFKPE(1))
            If C_Salary.V_PayRMFPE(1) < 0 Then
                C_Salary.V_PayRMFPE(1) = 0
            End If
        End If
        ' SSF_Pro ceiling for slot 1, the lower of the percent of V_TaxSum(1) and V_SSF_ProMax.
        If SSF_Pro <> 0 Then
            Dim SSF_ProPercent As Double
            SSF_ProPercent = C_Salary.V_TaxSum(1) * C_Salary.V_SSF_ProPay / 100
            If SSF_ProPercent < C_Salary.V_SSF_ProMax Then
                MaxSSF_Pro = SSF_ProPercent
            Else
                MaxSSF_Pro = C_Salary.V_SSF_ProMax
            End If
            If SSF_Pro > MaxSSF_Pro Then
                C_Salary.V_PaySSF_Pro(1) = MaxSSF_Pro
            Else
                C_Salary.V_PaySSF_Pro(1) = SSF_Pro
            End If
        Else
            C_Salary.V_PaySSF_Pro(1) = 0
        End If
        ' The same pooled trimming as slot 0, on the slot-1 values. It shares V_PayComfort and
        ' V_PayPFSavingnation, which were already capped against V_TaxSum(0).
        If (C_Salary.V_PayRMFPE(1) + C_Salary.V_PayPFKHPE(1) + C_Salary.V_PayPFKPE(1) + C_Salary.V_PayPensionIns(1) + C_Salary.V_PayComfort + C_Salary.V_PaySSF_Pro(1) + C_Salary.V_PayPFSavingnation) > C_Salary.V_RMFMax Then
            If C_Salary.V_PayPFKPE(1) >= C_Salary.V_ProvidentMax Then
                C_Salary.V_PayPensionIns(1) = 0
                C_Salary.V_PaySSF_Pro(1) = 0
            End If
            If (C_Salary.V_PayPFKPE(1) + C_Salary.V_PayPensionIns(1) + C_Salary.V_PayPFKHPE(1) + C_Salary.V_PayRMFPE(1) + C_Salary.V_PaySSF_Pro(1) + C_Salary.V_PayComfort + C_Salary.V_PayPFSavingnation) > C_Salary.V_RMFMax Then
                C_Salary.V_PayPensionIns(1) = C_Salary.V_RMFMax - C_Salary.V_PayPFKPE(1) - C_Salary.V_PayPFKHPE(1) - C_Salary.V_PayRMFPE(1) - C_Salary.V_PaySSF_Pro(1) - C_Salary.V_PayComfort - C_Salary.V_PayPFSavingnation
            End If
            If C_Salary.V_PayPensionIns(1) < 0 Then
                C_Salary.V_PayPensionIns(1) = 0
                C_Salary.V_PaySSF_Pro(1) = 0
            End If
            If (C_Salary.V_PayRMFPE(1) + C_Salary.V_PayPFKHPE(1) + C_Salary.V_PayPFKPE(1) + C_Salary.V_PayPensionIns(1) + C_Salary.V_PayComfort + C_Salary.V_PayPFSavingnation) > C_Salary.V_RMFMax Then
                C_Salary.V_PayRMFPE(1) = C_Salary.V_RMFMax - (C_Salary.V_PayPFKHPE(1) + C_Salary.V_PayPFKPE(1) + C_Salary.V_PayPensionIns(1) + C_Salary.V_PayComfort + C_Salary.V_PayPFSavingnation)
                C_Salary.V_PaySSF_Pro(1) = 0
            Else
                C_Salary.V_PayRMFPE(1) = C_Salary.V_PayRMFPE(1)
                C_Salary.V_PaySSF_Pro(1) = C_Salary.V_RMFMax - (C_Salary.V_PayPFKHPE(1) + C_Salary.V_PayPFKPE(1) + C_Salary.V_PayPensionIns(1) + C_Salary.V_PayComfort + C_Salary.V_PayRMFPE(1) + C_Salary.V_PayPFSavingnation)
                If C_Salary.V_PaySSF_Pro(1) > SSF_Pro Then
                    C_Salary.V_PaySSF_Pro(1) = SSF_Pro
                End If
            End If
            If C_Salary.V_PayRMFPE(1) < 0 Then
                C_Salary.V_PayRMFPE(1) = 0
                C_Salary.V_PaySSF_Pro(1) = 0

            End If
        End If

        ' LTF is always zeroed here, so it adds nothing to either slot's sums.
        C_Salary.V_PayLTFPE(0) = 0
        C_Salary.V_PayLTFPE(1) = 0
        If Interest > C_Salary.V_Interest Then
            C_Salary.V_PayInterestPE = C_Salary.V_Interest
        Else
            C_Salary.V_PayInterestPE = Interest
        End If
        C_Salary.V_PayHomePE = 0
        ' V_PayHomePE stays 0 when Home is not positive. It also stays 0 when StatusFamily is 2
        ' but SPInc/SPTaxType match none of the four pairs tested.
        If Home > 0 Then
            If StatusFamily = 2 Then
                If SPInc = "Y" And SPTaxType = "S" Then
                    If ChkMarried = True Then
                        If Home > C_Salary.V_Home Then
                            C_Salary.V_PayHomePE = C_Salary.V_Home
                        Else
                            C_Salary.V_PayHomePE = Home
                        End If
                    Else
                        ' Only "Y"/"S" without ChkMarried halves both the claim and its cap.
                        ' Example: Home 80000 with V_Home 100000 gives 40000 against a cap of
                        ' 50000, so 40000.
                        C_Salary.V_PayHomePE = Home / 2
                        If C_Salary.V_PayHomePE > (C_Salary.V_Home / 2) Then
                            C_Salary.V_PayHomePE = (C_Salary.V_Home / 2)
                        End If
                    End If
                End If
                If SPInc = "Y" And SPTaxType = "C" Then
                    If Home > C_Salary.V_Home Then
                        C_Salary.V_PayHomePE = C_Salary.V_Home
                    Else
                        C_Salary.V_PayHomePE = Home
                    End If
                End If
                If SPInc = "N" And SPTaxType = "C" Then
                    If Home > C_Salary.V_Home Then
                        C_Salary.V_PayHomePE = C_Salary.V_Home
                    Else
                        C_Salary.V_PayHomePE = Home
                    End If
                End If
                If SPInc = "N" And SPTaxType = "S" Then
                    If Home > C_Salary.V_Home Then
                        C_Salary.V_PayHomePE = C_Salary.V_Home
                    Else
                        C_Salary.V_PayHomePE = Home
                    End If
                End If
            Else
                If Home > C_Salary.V_Home Then
                    C_Salary.V_PayHomePE = C_Salary.V_Home
                Else
                    C_Salary.V_PayHomePE = Home
                End If
            End If

        End If

        ' With TaxType "C", a PaySSF above V_SocialMax takes the cap and skips the year-to-date
        ' addition. Below the cap, the year-to-date amount is added without a further cap. It is
        ' fetched only in V_SSFCal "M" mode and otherwise used as held.
        If C_Salary.V_TaxType = "C" Then
            If PaySSF > C_Salary.V_SocialMax Then
                C_Salary.V_PaySocialPE = C_Salary.V_SocialMax
            ElseIf (C_Salary.V_SSFCal = "M" And C_Salary.V_TaxType = "C") Then
                Try
                    dsTmp.Tables("SSFYear").Clear()
                Catch ex As Exception

                End Try
                ' Same query shape as the provident-fund fetch, but summing IncomeAuto 'E7' rows
                ' into the SSFYear table.
                sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoYear & " and PRT_Payment.IncomeAuto='E7' and PR_ConfigIncome.ID_Company = " & CompanyID & "  "
                daTmp.GetDataset(dsTmp, sqlStr, "SSFYear")
                C_Salary.V_SSFPaySumYearEmp = Val(dsTmp.Tables("SSFYear").Rows(0).Item("Sum") & "")
                C_Salary.V_PaySocialPE = PaySSF + C_Salary.V_SSFPaySumYearEmp
            Else
                C_Salary.V_PaySocialPE = PaySSF + C_Salary.V_SSFPaySumYearEmp
            End If
        Else
            If PaySSF > C_Salary.V_SocialMax Then
                C_Salary.V_PaySocialPE = C_Salary.V_SocialMax
            Else
                C_Salary.V_PaySocialPE = PaySSF
            End If
        End If

        ' Spouse contributions are added only under the same spouse condition used for the
        ' spouse-parent allowances, each capped separately at V_SocialMax.
        If StatusFamily = 2 Then
            If SPInc = "N" Or (SPInc = "Y" And SPTaxType = "C") Then

                If SPSSF > C_Salary.V_SocialMax Then

                    C_Salary.V_PaySocialPE = C_Salary.V_PaySocialPE + C_Salary.V_SocialMax
                Else
                    C_Salary.V_PaySocialPE = C_Salary.V_PaySocialPE + SPSSF

                End If
            End If
        End If
        ' Val on both sides means a non-numeric count or rate contributes 0.
        C_Salary.V_PayHandicap = Val(Handicap) * Val(C_Salary.V_Handicap)

        If Val(Tour) > 0 Then
            If Tour > C_Salary.V_Tour Then
                C_Salary.V_PayTour = C_Salary.V_Tour
            Else
                C_Salary.V_PayTour = Tour
            End If
        Else
            C_Salary.V_PayTour = 0
        End If
        If Val(Tour_Secondary) > 0 Then
            ' Keeps primary plus secondary at or below 20000. Example: PayTour 15000 and
            ' Tour_Secondary 10000 give a secondary amount of 5000.
            If Tour_Secondary > 20000 - C_Salary.V_PayTour Then
                C_Salary.V_PayTour_Secondary = (20000 - C_Salary.V_PayTour)
            Else
                C_Salary.V_PayTour_Secondary = Tour_Secondary
            End If
        Else
            C_Salary.V_PayTour_Secondary = 0
        End If
        ' V_PayFirstHomeNew is not reset when FirstHomeNew is not positive. It then keeps the
        ' value it held on entry, and is capped at 120000 either way.
        If Val(FirstHomeNew) > 0 Then
            V_PayFirstHomeNew = FirstHomeNew
        End If
        If Val(V_PayFirstHomeNew) > 120000 Then
            V_PayFirstHomeNew = 120000
        End If
        ' Each festival amount is capped by its own TmpFestival counterpart, and is 0 when not
        ' positive.
        If Val(Festival) > 0 Then
            If Festival > TmpFestival Then
                C_Salary.V_PayFestival = TmpFestival
            Else
                C_Salary.V_PayFestival = Festival
            End If
        Else
            C_Salary.V_PayFestival = 0
        End If
        If Val(Festival_1) > 0 Then
            If Festival_1 > TmpFestival_1 Then
                C_Salary.V_PayFestival_1 = TmpFestival_1
            Else
                C_Salary.V_PayFestival_1 = Festival_1
            End If
        Else
            C_Salary.V_PayFestival_1 = 0
        End If
        If Val(Festival_2) > 0 Then
            If Festival_2 > TmpFestival_2 Then
                C_Salary.V_PayFestival_2 = TmpFestival_2
            Else
                C_Salary.V_PayFestival_2 = Festival_2
            End If
        Else
            C_Salary.V_PayFestival_2 = 0
        End If
        'ช้อปช่วยชาติ
        If Val(Shopping) > 0 Then
            If Shopping > TmpShopping Then
                C_Salary.V_PayShopping = TmpShopping
            Else
                C_Salary.V_PayShopping = Shopping
            End If
        Else
            C_Salary.V_PayShopping = 0
        End If
        ' Keeps ANC plus Confined within 60000 when their sum exceeds it. The inner tests read the
        ' C_Salary.V_Confined and V_ANC values held on entry. Example: ANC 40000 and Confined
        ' 30000, with entry values at or below 60000, give Confined 30000 and ANC 30000.
        If Val(ANC) > 0 Or Val(Confined) > 0 Then
            If (Val(ANC) + Val(Confined)) > 60000 Then
                If C_Salary.V_Confined > 60000 Then
                    C_Salary.V_Confined = Val(Confined)
                    C_Salary.V_ANC = 0
                Else
                    If C_Salary.V_ANC > 60000 Then
                        C_Salary.V_Confined = 0
                        C_Salary.V_ANC = Val(ANC)
                    Else
                        C_Salary.V_Confined = Val(Confined)
                        C_Salary.V_ANC = 60000 - Val(Confined)
                    End If

                End If
            Else
                C_Salary.V_Confined = Val(Confined)
                C_Salary.V_ANC = Val(ANC)
            End If
        Else
            C_Salary.V_Confined = 0
            C_Salary.V_ANC = 0
        End If
        'จ่าย
        C_Salary.V_PayHomeRepair = 0
        ' Both repair items are always zeroed here, so they add nothing to the sums.
        C_Salary.V_PayCarRepair = 0

        'ลดหย่อน
        If C_Salary.V_TaxType = "C" Then
            ' Collects every deduction taken after the personal allowance. Slot 1 differs only in
            ' the indexed PF, RMF, LTF, pension and SSF_Pro terms; every other item is shared.
            C_Salary.V_SumTaxKH(0) = C_Salary.V_Person + C_Salary.V_PaySpouse + C_Salary.V_PayChildNStudy + C_Salary.V_PayChildYStudy + C_Salary.V_PayFatherPE + C_Salary.V_PayMatherPE + C_Salary.V_PayInsurePE + C_Salary.V_PayInsureSP + C_Salary.V_PayPFKHPE(0) + C_Salary.V_PayRMFPE(0) + C_Salary.V_PayLTFPE(0) + C_Salary.V_PayInterestPE + C_Salary.V_PaySocialPE + C_Salary.V_PayFatherSW + C_Salary.V_PayMatherSW + C_Salary.V_PayInsParent + C_Salary.V_PayHomePE + C_Salary.V_PayHandicap + C_Salary.V_PayTour + C_Salary.V_PayHomeRepair + C_Salary.V_PayCarRepair + V_PayFirstHomeNew + C_Salary.V_PayFestival + C_Salary.V_PayFestival_1 + C_Salary.V_PayFestival_2 + C_Salary.V_PayShopping + C_Salary.V_PayPensionIns(0) + C_Salary.V_PayComfort + C_Salary.V_ANC + C_Salary.V_Confined + C_Salary.V_Health + C_Salary.V_PayTour_Secondary + C_Salary.V_PaySSF_Pro(0) + C_Salary.V_PayPFSavingnation
            C_Salary.V_SumTaxKH(1) = C_Salary.V_Person + C_Salary.V_PaySpouse + C_Salary.V_PayChildNStudy + C_Salary.V_PayChildYStudy + C_Salary.V_PayFatherPE + C_Salary.V_PayMatherPE + C_Salary.V_PayInsurePE + C_Salary.V_PayInsureSP + C_Salary.V_PayPFKHPE(1) + C_Salary.V_PayRMFPE(1) + C_Salary.V_PayLTFPE(1) + C_Salary.V_PayInterestPE + C_Salary.V_PaySocialPE + C_Salary.V_PayFatherSW + C_Salary.V_PayMatherSW + C_Salary.V_PayInsParent + C_Salary.V_PayHomePE + C_Salary.V_PayHandicap + C_Salary.V_PayTour + C_Salary.V_PayHomeRepair + C_Salary.V_PayCarRepair + V_PayFirstHomeNew + C_Salary.V_PayFestival + C_Salary.V_PayFestival_1 + C_Salary.V_PayFestival_2 + C_Salary.V_PayShopping + C_Salary.V_PayPensionIns(1) + C_Salary.V_PayComfort + C_Salary.V_ANC + C_Salary.V_Confined + C_Salary.V_Health + C_Salary.V_PayTour_Secondary + C_Salary.V_PaySSF_Pro(1) + C_Salary.V_PayPFSavingnation
        Else

            ' Same expression as in the TaxType "C" branch.
            C_Salary.V_SumTaxKH(0) = C_Salary.V_Person + C_Salary.V_PaySpouse + C_Salary.V_PayChildNStudy + C_Salary.V_PayChildYStudy + C_Salary.V_PayFatherPE + C_Salary.V_PayMatherPE + C_Salary.V_PayInsurePE + C_Salary.V_PayInsureSP + C_Salary.V_PayPFKHPE(0) + C_Salary.V_PayRMFPE(0) + C_Salary.V_PayLTFPE(0) + C_Salary.V_PayInterestPE + C_Salary.V_PaySocialPE + C_Salary.V_PayFatherSW + C_Salary.V_PayMatherSW + C_Salary.V_PayInsParent + C_Salary.V_PayHomePE + C_Salary.V_PayHandicap + C_Salary.V_PayTour + C_Salary.V_PayHomeRepair + C_Salary.V_PayCarRepair + V_PayFirstHomeNew + C_Salary.V_PayFestival + C_Salary.V_PayFestival_1 + C_Salary.V_PayFestival_2 + C_Salary.V_PayShopping + C_Salary.V_PayPensionIns(0) + C_Salary.V_PayComfort + C_Salary.V_ANC + C_Salary.V_Confined + C_Salary.V_Health + C_Salary.V_PayTour_Secondary + C_Salary.V_PaySSF_Pro(0) + C_Salary.V_PayPFSavingnation
            C_Salary.V_SumTaxKH(1) = C_Salary.V_Person + C_Salary.V_PaySpouse + C_Salary.V_PayChildNStudy + C_Salary.V_PayChildYStudy + C_Salary.V_PayFatherPE + C_Salary.V_PayMatherPE + C_Salary.V_PayInsurePE + C_Salary.V_PayInsureSP + C_Salary.V_PayPFKHPE(1) + C_Salary.V_PayRMFPE(1) + C_Salary.V_PayLTFPE(1) + C_Salary.V_PayInterestPE + C_Salary.V_PaySocialPE + C_Salary.V_PayFatherSW + C_Salary.V_PayMatherSW + C_Salary.V_PayInsParent + C_Salary.V_PayHomePE + C_Salary.V_PayHandicap + C_Salary.V_PayTour + C_Salary.V_PayHomeRepair + C_Salary.V_PayCarRepair + V_PayFirstHomeNew + C_Salary.V_PayFestival + C_Salary.V_PayFestival_1 + C_Salary.V_PayFestival_2 + C_Salary.V_PayShopping + C_Salary.V_PayPensionIns(1) + C_Salary.V_PayComfort + C_Salary.V_ANC + C_Salary.V_Confined + C_Salary.V_Health + C_Salary.V_PayTour_Secondary + C_Salary.V_PaySSF_Pro(1) + C_Salary.V_PayPFSavingnation

        End If
        ' V_SumTaxK starts from the provident excess. It is subtracted from V_TaxSum before the
        ' personal percent allowance, while V_SumTaxKH is subtracted after it.
        C_Salary.V_SumTaxK(0) = C_Salary.V_PayPFKPE(0)
        C_Salary.V_SumTaxK(1) = C_Salary.V_PayPFKPE(1)
        C_Salary.V_PayOvrAge = 0
        C_Salary.V_PayOvrAgeSW = 0
        ' Each flag grants the full V_OvrAge amount, so both set gives twice V_OvrAge.
        If OvrAge = True Then
            C_Salary.V_PayOvrAge = C_Salary.V_OvrAge
        End If
        If OvrAgeSW = True Then
            C_Salary.V_PayOvrAgeSW = C_Salary.V_OvrAge
        End If
        ' V_PayDisabled is not reset when Disabled is false, so it keeps the value it held on
        ' entry.
        If Disabled = True Then
            C_Salary.V_PayDisabled = C_Salary.V_Disabled
        End If
        ' V_PayFirstHome is capped here but is not added into either sum below.
        If Val(FirstHome) > 0 Then
            If FirstHome > C_Salary.V_FirstHome Then
                C_Salary.V_PayFirstHome = C_Salary.V_FirstHome
            Else
                C_Salary.V_PayFirstHome = FirstHome
            End If
        Else
            C_Salary.V_PayFirstHome = 0
        End If
        ' V_CPS2Reduce adds V_CPS2Person to CalCPSOld's result and caps it at V_OverCPS. Slot 0
        ' uses that total, while slot 1 adds only CalCPSOld's part.
        If C_Salary.V_CPSOut = True Then
            C_Salary.V_CPS2Reduce1 = 0
            C_Salary.V_CPS2Reduce = 0
        Else
            C_Salary.V_CPS2Reduce1 = CalCPSOld()
            C_Salary.V_CPS2Reduce = C_Salary.V_CPS2Person + C_Salary.V_CPS2Reduce1
            If C_Salary.V_CPS2Reduce > C_Salary.V_OverCPS Then
                C_Salary.V_CPS2Reduce = C_Salary.V_OverCPS
            End If
        End If

        C_Salary.V_SumTaxK(0) = C_Salary.V_SumTaxK(0) + C_Salary.V_PayOvrAge + C_Salary.V_PayOvrAgeSW + C_Salary.V_CPS2Reduce + C_Salary.V_PayDisabled
        C_Salary.V_SumTaxK(1) = C_Salary.V_PayPFKPE(1) + C_Salary.V_PayOvrAge + C_Salary.V_PayOvrAgeSW + C_Salary.V_CPS2Reduce1 + C_Salary.V_PayDisabled
        ' First taxable figure per slot: the slot's V_TaxSum less its V_SumTaxK.
        C_Salary.V_SumTaxTotal1(0) = C_Salary.V_TaxSum(0) - C_Salary.V_SumTaxK(0)
        C_Salary.V_SumTaxTotal1(1) = C_Salary.V_TaxSum(1) - C_Salary.V_SumTaxK(1)


        ' Recomputes the spouse allowance for the final figures, the same value in both slots and
        ' 0 unless SPInc is "Y" with SPTaxType "C".
        C_Salary.V_PayPersonGSP(0) = 0
        C_Salary.V_PayPersonGSP(1) = 0
        If SPInc = "Y" And SPTaxType = "C" Then
            C_Salary.V_PayPersonGSP(0) = TotalIncomeSP * C_Salary.V_PersonPercent / 100
            If C_Salary.V_PayPersonGSP(0) > C_Salary.V_PersonMoney Then
                C_Salary.V_PayPersonGSP(0) = C_Salary.V_PersonMoney
            End If
            C_Salary.V_PayPersonGSP(1) = C_Salary.V_PayPersonGSP(0)
        End If
        Dim V_PersonPercentTmp(2) As Double
        ' Personal allowance is V_PersonPercent of V_SumTaxTotal1, capped at V_PersonMoney.
        ' Example: 300000 at 50 percent gives 150000, capped to 100000. If the total does not
        ' exceed its percentage, as with 0 or a negative total, V_PayPersonG keeps its entry
        ' value.
        V_PersonPercentTmp(0) = C_Salary.V_SumTaxTotal1(0) * C_Salary.V_PersonPercent / 100
        If C_Salary.V_SumTaxTotal1(0) > V_PersonPercentTmp(0) Then
            C_Salary.V_PayPersonG(0) = V_PersonPercentTmp(0)
        End If
        If C_Salary.V_PayPersonG(0) > C_Salary.V_PersonMoney Then
            C_Salary.V_PayPersonG(0) = C_Salary.V_PersonMoney
        End If

        V_PersonPercentTmp(1) = C_Salary.V_SumTaxTotal1(1) * C_Salary.V_PersonPercent / 100
        If C_Salary.V_SumTaxTotal1(1) > V_PersonPercentTmp(1) Then
            C_Salary.V_PayPersonG(1) = V_PersonPercentTmp(1)
        End If
        If C_Salary.V_PayPersonG(1) > C_Salary.V_PersonMoney Then
            C_Salary.V_PayPersonG(1) = C_Salary.V_PersonMoney
        End If
        ' The spouse allowance is added after the cap, so it is not limited by V_PersonMoney.
        C_Salary.V_PayPersonG(1) = C_Salary.V_PayPersonG(1) + C_Salary.V_PayPersonGSP(1)
        C_Salary.V_PayPersonG(0) = C_Salary.V_PayPersonG(0) + C_Salary.V_PayPersonGSP(0)
        C_Salary.V_SumTaxTotal2(0) = C_Salary.V_SumTaxTotal1(0) - C_Salary.V_PayPersonG(0)
        C_Salary.V_SumTaxTotal2(1) = C_Salary.V_SumTaxTotal1(1) - C_Salary.V_PayPersonG(1)
        ' Each later total subtracts one more stage: Total2 removes the personal allowance and
        ' Total3 removes the V_SumTaxKH items.
        C_Salary.V_SumTaxTotal3(0) = C_Salary.V_SumTaxTotal2(0) - C_Salary.V_SumTaxKH(0)

        C_Salary.V_SumTaxTotal3(1) = C_Salary.V_SumTaxTotal2(1) - C_Salary.V_SumTaxKH(1)

        ' Study is overwritten with its scaled value, so running this again without resetting
        ' Study scales it twice.
        Study = Study * C_Salary.V_StudyPay
        ' The study cap is V_StudyMax percent of V_SumTaxTotal3. Caps and claims are then floored
        ' at 0 when Total3 is negative.
        C_Salary.V_SumTaxStudy(0) = C_Salary.V_SumTaxTotal3(0) * C_Salary.V_StudyMax / 100
        C_Salary.V_SumTaxStudy(1) = C_Salary.V_SumTaxTotal3(1) * C_Salary.V_StudyMax / 100
        If Study > C_Salary.V_SumTaxStudy(0) Then
            C_Salary.V_PayStudy(0) = C_Salary.V_SumTaxStudy(0)
        Else
            C_Salary.V_PayStudy(0) = Study
        End If
        If Study > C_Salary.V_SumTaxStudy(1) Then
            C_Salary.V_PayStudy(1) = C_Salary.V_SumTaxStudy(1)
        Else
            C_Salary.V_PayStudy(1) = Study
        End If
        If C_Salary.V_PayStudy(0) < 0 Then C_Salary.V_PayStudy(0) = 0
        If C_Salary.V_PayStudy(1) < 0 Then C_Salary.V_PayStudy(1) = 0
        If C_Salary.V_SumTaxStudy(0) < 0 Then C_Salary.V_SumTaxStudy(0) = 0
        If C_Salary.V_SumTaxStudy(1) < 0 Then C_Salary.V_SumTaxStudy(1) = 0
        ' Sport is scaled and capped the same way as Study, against the same V_SumTaxTotal3.
        Sport = Sport * C_Salary.V_SportPay
        C_Salary.V_SumTaxSport(0) = C_Salary.V_SumTaxTotal3(0) * C_Salary.V_SportMax / 100
        C_Salary.V_SumTaxSport(1) = C_Salary.V_SumTaxTotal3(1) * C_Salary.V_SportMax / 100
        If Sport > C_Salary.V_SumTaxSport(0) Then
            C_Salary.V_PaySport(0) = C_Salary.V_SumTaxSport(0)
        Else
            C_Salary.V_PaySport(0) = Sport
        End If
        If Sport > C_Salary.V_SumTaxSport(1) Then
            C_Salary.V_PaySport(1) = C_Salary.V_SumTaxSport(1)
        Else
            C_Salary.V_PaySport(1) = Sport
        End If
        If C_Salary.V_PaySport(0) < 0 Then C_Salary.V_PaySport(0) = 0
        If C_Salary.V_PaySport(1) < 0 Then C_Salary.V_PaySport(1) = 0
        If C_Salary.V_SumTaxSport(0) < 0 Then C_Salary.V_SumTaxSport(0) = 0
        If C_Salary.V_SumTaxSport(1) < 0 Then C_Salary.V_SumTaxSport(1) = 0



        ' Study and sport are taken off together, since both were capped against Total3 rather
        ' than against each other.
        C_Salary.V_SumTaxTotal4(0) = C_Salary.V_SumTaxTotal3(0) - C_Salary.V_PayStudy(0) - C_Salary.V_PaySport(0)
        C_Salary.V_SumTaxTotal4(1) = C_Salary.V_SumTaxTotal3(1) - C_Salary.V_PayStudy(1) - C_Salary.V_PaySport(1)
        ' Donations are capped at V_Donate percent of V_SumTaxTotal4, the figure after study and
        ' sport.
        C_Salary.V_SumTaxDonate(0) = C_Salary.V_SumTaxTotal4(0) * C_Salary.V_Donate / 100
        If Donate > C_Salary.V_SumTaxDonate(0) Then
            C_Salary.V_PayDonatePE(0) = C_Salary.V_SumTaxDonate(0)
        Else
            C_Salary.V_PayDonatePE(0) = Donate
        End If
        C_Salary.V_SumTaxDonate(1) = C_Salary.V_SumTaxTotal4(1) * C_Salary.V_Donate / 100
        If Donate > C_Salary.V_SumTaxDonate(1) Then
            C_Salary.V_PayDonatePE(1) = C_Salary.V_SumTaxDonate(1)
        Else
            C_Salary.V_PayDonatePE(1) = Donate
        End If
        If C_Salary.V_PayDonatePE(0) < 0 Then C_Salary.V_PayDonatePE(0) = 0
        If C_Salary.V_PayDonatePE(1) < 0 Then C_Salary.V_PayDonatePE(1) = 0
        If C_Salary.V_SumTaxDonate(0) < 0 Then C_Salary.V_SumTaxDonate(0) = 0
        If C_Salary.V_SumTaxDonate(1) < 0 Then C_Salary.V_SumTaxDonate(1) = 0


        ' V_SumTaxTotal5 is the last figure computed here.
        C_Salary.V_SumTaxTotal5(0) = C_Salary.V_SumTaxTotal4(0) - C_Salary.V_PayDonatePE(0)
        C_Salary.V_SumTaxTotal5(1) = C_Salary.V_SumTaxTotal4(1) - C_Salary.V_PayDonatePE(1)

        ' For this one ChkCust value with CkPersonTaxEnd "Y", the function stops after the totals
        ' and skips ProcessTax. Every other case calls it.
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
