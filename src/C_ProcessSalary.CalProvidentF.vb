' Calculates the employee and company provident fund contributions for one pay period and writes
' them into shared fields on C_Salary: V_PFPayEmp, V_PFPayCom and their Sp counterparts, with the
' rates in RatePFEmp and RatePFCom. After an optional early exit and a call to LoadPovident, it
' picks one of three ChkCust branches. Within each branch, V_PFCalEmp and V_PFCalCom choose the
' method for each side: "E" applies two percentage tiers split at the ceiling V_PFM2(1) or
' V_PFM2C(1), "M" adds a fixed amount, and any other value defers to an age-based loader. The Sp
' amounts are mostly worked from A_SumPFCSp and only when CkPeriodSP is nonzero. Results are then
' rounded, some branches subtract V_PFPaySumEmp/V_PFPaySumCom or halve the amount, and a final
' ChkCust check can cap both main amounts.
Option Compare Text

Imports PayrollNet.Lang_Setting
Imports PayrollNet.Lib
Imports PayrollNet.DataClasses
Imports ClosedXML.Excel
Imports Janus.Windows.GridEX

Partial Public Class C_ProcessSalary

    ''' <summary>
    ''' Gives its result only through shared state: it reads the PF settings and pay sums on
    ''' C_Salary and assigns the contribution and Rate fields, and the function's own return value
    ''' is never assigned.
    ''' </summary>
    Function Cal_ProvidentF()
        ' Working values for the tier being computed, one for main pay and one for Sp pay. Both
        ' start at zero on each call and are shared by the employee and company parts, so a value
        ' left by one tier can still be there when a later tier or side reads it. With CkPeriodSP
        ' at 0 the Sp one stays 0, so the Sp fields get 0 from the tier-one assignments.
        Dim V_PFPayTmp, V_PFPaySpTmp As Double
        ' Option Compare Text makes every string test here case-insensitive, so "m" matches "M"
        ' and "Velrilor" matches the ChkCust value "velrilor". When V_PFCal is "M", PF is worked
        ' out only in the last period; every other period jumps to PassPF and leaves all PF fields
        ' as they were.
        If C_Salary.V_PFCal = "M" Then
            ' Str of a positive number has a leading space, Trim removes it and PadLeft makes two
            ' digits. A V_MaxPeriod of 4 becomes "04" and can be compared with the text in
            ' V_Period, while 12 stays "12".
            If Trim(Str(C_Salary.V_MaxPeriod)).PadLeft(2, "0"c) <> C_Salary.V_Period Then
                GoTo PassPF
            End If
        End If
        ' Runs on every call that passes the period check above and before any branch, so whatever
        ' it sets up is in place for all three branches.
        Call LoadPovident()
        '*******************velrilor************************
        If (ChkCust = "velrilor") And (Trim(Str(C_Salary.V_MaxPeriod)).PadLeft(2, "0"c) = C_Salary.V_Period) Then
            ' This branch needs both the ChkCust match and the last period. With the same ChkCust
            ' in an earlier period, neither of the first two conditions holds and the general Else
            ' branch below runs. Here the employee's pay sum and ceiling are doubled in the tiers.
            If C_Salary.V_PFCalEmp = "E" Then
                ' Doubling both sides gives the same outcome as comparing the pay sum with the
                ' ceiling directly; an exact match falls to the single-tier Else.
                If C_Salary.V_PFPaySum * 2 > C_Salary.V_PFM2(1) * 2 Then
                    If C_Salary.V_PFBType(1) = "P" Then
                        ' Tier one covers pay up to the ceiling, doubled: a ceiling of 15000 at
                        ' V_PFPerEmp 5 gives 15000 * 2 * 5 / 100 = 1500. With a base type other
                        ' than "P" this tier sets nothing and V_PFPayTmp stays 0.
                        V_PFPayTmp = C_Salary.V_PFM2(1) * 2 * C_Salary.V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayTmp = C_Salary.V_PFM2(1) * 2 * C_Salary.V_PFPerEmp / 100
                        End If
                        RatePFEmp = C_Salary.V_PFPerEmp
                    Else
                    End If
                    ' Tier one replaces whatever V_PFPayEmp held rather than adding to it; tier
                    ' two is then added on top below.
                    C_Salary.V_PFPayEmp = V_PFPayTmp
                    C_Salary.V_PFPayEmpSp = V_PFPaySpTmp
                    If C_Salary.V_PFBType(2) = "P" Then
                        ' Tier two takes the doubled excess over the ceiling: pay of 20000 with a
                        ' ceiling of 15000 at 5 gives (40000 - 30000) * 5 / 100 = 500, so with
                        ' tier one the total is 2000 before rounding.
                        V_PFPayTmp = (C_Salary.V_PFPaySum * 2 - C_Salary.V_PFM2(1) * 2) * C_Salary.V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (C_Salary.A_SumPFCSp * 2 - C_Salary.V_PFM2(1) * 2) * C_Salary.V_PFPerEmp / 100
                        End If
                        ' Each tier overwrites RatePFEmp, so it ends up holding the rate of the
                        ' last tier that set it.
                        RatePFEmp = C_Salary.V_PFPerEmp
                    Else
                    End If
                    ' Only positive tier-two amounts are added. The Sp excess is negative when
                    ' A_SumPFCSp is below the ceiling, and the check below stops it from reducing
                    ' the Sp amount.
                    If V_PFPayTmp > 0 Then
                        C_Salary.V_PFPayEmp += V_PFPayTmp
                    End If
                    If V_PFPaySpTmp > 0 Then
                        C_Salary.V_PFPayEmpSp += V_PFPaySpTmp
                    End If

                Else
                    If C_Salary.V_PFBType(1) = "P" Then
                        ' At or below the ceiling, the whole doubled pay takes one rate: 10000 * 2
                        ' * 5 / 100 = 1000. With a non-"P" base type, V_PFPayEmp keeps the value
                        ' it had on entry.
                        C_Salary.V_PFPayEmp = C_Salary.V_PFPaySum * 2 * C_Salary.V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            C_Salary.V_PFPayEmpSp = C_Salary.A_SumPFCSp * 2 * C_Salary.V_PFPerEmp / 100
                        End If
                        RatePFEmp = C_Salary.V_PFPerEmp
                    Else
                    End If
                End If
            ElseIf C_Salary.V_PFCalEmp = "M" Then
                ' The fixed amount is added to whatever V_PFPayEmp already holds rather than
                ' replacing it. The Sp amount gets the same sum regardless of CkPeriodSP, and
                ' RatePFEmp records the amount instead of a percentage.
                C_Salary.V_PFPayEmp += TmpPFMoneyFix
                C_Salary.V_PFPayEmpSp += TmpPFMoneyFix
                RatePFEmp = TmpPFMoneyFix
            Else
                ' Any V_PFCalEmp other than "E" or "M" goes to the age-based loader; the amounts
                ' it leaves are rounded and reduced below like the others.
                Call LoadAgePovident()
            End If

            If C_Salary.V_PFCalCom = "E" Then
                ' The company ceiling test uses the undoubled pay sum, though the "P" tier one
                ' below still doubles the ceiling.
                If C_Salary.V_PFPaySum > C_Salary.V_PFM2C(1) Then     'C_Salary
                    If C_Salary.V_PFBTypeC(1) = "P" Then
                        V_PFPayTmp = C_Salary.V_PFM2C(1) * 2 * C_Salary.V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayTmp = C_Salary.V_PFM2C(1) * C_Salary.V_PFPerCom / 100
                        End If
                        RatePFCom = C_Salary.V_PFPerCom
                    Else
                        ' With a base type other than "P", V_PFCondC(1) is used as a percentage of
                        ' the pay up to the ceiling; the second tier takes the excess. For example,
                        ' 20000 with a ceiling of 15000 at 3 gives 450.
                        V_PFPayTmp = C_Salary.V_PFM2C(1) * C_Salary.V_PFCondC(1) / 100
                        If CkPeriodSP <> 0 Then
                            If C_Salary.A_SumPFCSp > C_Salary.V_PFM2C(1) Then
                                V_PFPaySpTmp = C_Salary.V_PFM2C(1) * C_Salary.V_PFCondC(1) / 100
                            Else
                                V_PFPaySpTmp = C_Salary.A_SumPFCSp * C_Salary.V_PFCondC(1) / 100
                            End If
                        End If
                        RatePFCom = C_Salary.V_PFCondC(1)
                    End If
                    C_Salary.V_PFPayCom = V_PFPayTmp
                    C_Salary.V_PFPayComSp = V_PFPaySpTmp
                    If C_Salary.V_PFBTypeC(2) = "P" Then
                        ' The main excess is doubled while the Sp excess below is not: pay of
                        ' 20000 with a ceiling of 15000 at 5 gives (40000 - 30000) * 5 / 100 = 500
                        ' for the main amount.
                        V_PFPayTmp = (C_Salary.V_PFPaySum * 2 - C_Salary.V_PFM2C(1) * 2) * C_Salary.V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (C_Salary.A_SumPFCSp - C_Salary.V_PFM2C(1)) * C_Salary.V_PFPerCom / 100
                        End If
                        RatePFCom = C_Salary.V_PFPerCom
                    Else
                        V_PFPayTmp = (C_Salary.V_PFPaySum - C_Salary.V_PFM2C(1)) * C_Salary.V_PFCondC(2) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (C_Salary.A_SumPFCSp - C_Salary.V_PFM2C(1)) * C_Salary.V_PFCondC(2) / 100
                        End If
                        RatePFCom = C_Salary.V_PFCondC(2)
                    End If
                    If V_PFPayTmp > 0 Then
                        C_Salary.V_PFPayCom += V_PFPayTmp
                    End If
                    If V_PFPaySpTmp > 0 Then
                        C_Salary.V_PFPayComSp += V_PFPaySpTmp
                    End If
                Else
                    If C_Salary.V_PFBTypeC(1) = "P" Then
                        ' At or below the ceiling the company amount is not doubled: 10000 at 5
                        ' gives 500.
                        C_Salary.V_PFPayCom = C_Salary.V_PFPaySum * C_Salary.V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            C_Salary.V_PFPayComSp = C_Salary.A_SumPFCSp * C_Salary.V_PFPerCom / 100
                        End If
                        RatePFCom = C_Salary.V_PFPerCom
                    Else
                        C_Salary.V_PFPayCom = C_Salary.V_PFPaySum * C_Salary.V_PFCondC(1) / 100
                        If CkPeriodSP <> 0 Then
                            C_Salary.V_PFPayComSp = C_Salary.A_SumPFCSp * C_Salary.V_PFCondC(1) / 100
                        End If
                        RatePFCom = C_Salary.V_PFCondC(1)
                    End If
                End If
            ElseIf C_Salary.V_PFCalCom = "M" Then
                C_Salary.V_PFPayCom += TmpPFCMoneyFix
                C_Salary.V_PFPayComSp += TmpPFCMoneyFix
                RatePFCom = TmpPFCMoneyFix
            Else
                Call LoadAgePovidentCom()
            End If
            ' Rounding comes before the subtraction, so V_PFPaySumEmp is taken off the rounded
            ' total: a total of 2000 with V_PFPaySumEmp at 1200 leaves 800. No lower bound is
            ' applied here, and the Sp amounts are not rounded in this branch.
            C_Salary.V_PFPayEmp = RoundM(C_Salary.V_PFPayEmp, "PF")
            C_Salary.V_PFPayEmp = C_Salary.V_PFPayEmp - C_Salary.V_PFPaySumEmp
            C_Salary.V_PFPayCom = RoundM(C_Salary.V_PFPayCom, "PF")
            C_Salary.V_PFPayCom = C_Salary.V_PFPayCom - C_Salary.V_PFPaySumCom
        ElseIf ChkCust = "jalmetec" Then
            ' This branch runs in every period. Neither pay nor ceiling is doubled; instead each
            ' side's amount is rounded, then reduced by the earlier sum in the last period or
            ' halved in any other period.
            If C_Salary.V_PFCalEmp = "E" Then
                If C_Salary.V_PFPaySum > C_Salary.V_PFM2(1) Then     'C_Salary
                    If C_Salary.V_PFBType(1) = "P" Then
                        V_PFPayTmp = C_Salary.V_PFM2(1) * C_Salary.V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayTmp = C_Salary.V_PFM2(1) * C_Salary.V_PFPerEmp / 100
                        End If
                        RatePFEmp = C_Salary.V_PFPerEmp
                    Else
                        V_PFPayTmp = C_Salary.V_PFM2(1) * C_Salary.V_PFCond(1) / 100
                        If CkPeriodSP <> 0 Then
                            If C_Salary.A_SumPFCSp > C_Salary.V_PFM2(1) Then
                                V_PFPaySpTmp = C_Salary.V_PFM2(1) * C_Salary.V_PFCond(1) / 100
                            Else
                                V_PFPaySpTmp = C_Salary.A_SumPFCSp * C_Salary.V_PFCond(1) / 100
                            End If
                        End If
                        RatePFEmp = C_Salary.V_PFCond(1)
                    End If
                    C_Salary.V_PFPayEmp = V_PFPayTmp
                    C_Salary.V_PFPayEmpSp = V_PFPaySpTmp
                    If C_Salary.V_PFBType(2) = "P" Then
                        V_PFPayTmp = (C_Salary.V_PFPaySum - C_Salary.V_PFM2(1)) * C_Salary.V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (C_Salary.A_SumPFCSp - C_Salary.V_PFM2(1)) * C_Salary.V_PFPerEmp / 100
                        End If
                        RatePFEmp = C_Salary.V_PFPerEmp
                    Else
                        V_PFPayTmp = (C_Salary.V_PFPaySum - C_Salary.V_PFM2(1)) * C_Salary.V_PFCond(2) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (C_Salary.A_SumPFCSp - C_Salary.V_PFM2(1)) * C_Salary.V_PFCond(2) / 100
                        End If
                        RatePFEmp = C_Salary.V_PFCond(2)
                    End If
                    If V_PFPayTmp > 0 Then
                        C_Salary.V_PFPayEmp += V_PFPayTmp
                    End If
                    If V_PFPaySpTmp > 0 Then
                        C_Salary.V_PFPayEmpSp += V_PFPaySpTmp
                    End If
                    ' Both the main and Sp amounts are rounded with RoundPFSelmedor before the
                    ' period test, so the subtraction or halving works on a rounded value.
                    C_Salary.V_PFPayEmp = RoundPFSelmedor(C_Salary.V_PFPayEmp, "PF")
                    C_Salary.V_PFPayEmpSp = RoundPFSelmedor(C_Salary.V_PFPayEmpSp, "PF")
                    If Trim(Str(C_Salary.V_MaxPeriod)).PadLeft(2, "0"c) = C_Salary.V_Period Then
                        C_Salary.V_PFPayEmp = C_Salary.V_PFPayEmp - C_Salary.V_PFPaySumEmp
                    Else
                        ' Int drops the fraction of the half, so a rounded 1001 gives 500.
                        C_Salary.V_PFPayEmp = Int(C_Salary.V_PFPayEmp / 2)
                    End If
                Else
                    If C_Salary.V_PFBType(1) = "P" Then
                        C_Salary.V_PFPayEmp = C_Salary.V_PFPaySum * C_Salary.V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            C_Salary.V_PFPayEmpSp = C_Salary.A_SumPFCSp * C_Salary.V_PFPerEmp / 100
                        End If
                        RatePFEmp = C_Salary.V_PFPerEmp
                    Else
                        C_Salary.V_PFPayEmp = C_Salary.V_PFPaySum * C_Salary.V_PFCond(1) / 100
                        If CkPeriodSP <> 0 Then
                            C_Salary.V_PFPayEmpSp = C_Salary.A_SumPFCSp * C_Salary.V_PFCond(1) / 100
                        End If
                        RatePFEmp = C_Salary.V_PFCond(1)
                    End If
                    C_Salary.V_PFPayEmp = RoundPFSelmedor(C_Salary.V_PFPayEmp, "PF")
                    C_Salary.V_PFPayEmpSp = RoundPFSelmedor(C_Salary.V_PFPayEmpSp, "PF")
                    If Trim(Str(C_Salary.V_MaxPeriod)).PadLeft(2, "0"c) = C_Salary.V_Period Then
                        C_Salary.V_PFPayEmp = C_Salary.V_PFPayEmp - C_Salary.V_PFPaySumEmp
                    Else
                        C_Salary.V_PFPayEmp = Int(C_Salary.V_PFPayEmp / 2)
                    End If
                    ' The zero floor exists only in this at-or-below-ceiling path, and the
                    ' above-ceiling path can leave a negative amount after the subtraction.
                    If C_Salary.V_PFPayEmp < 0 Then
                        C_Salary.V_PFPayEmp = 0
                    End If
                End If
            ElseIf C_Salary.V_PFCalEmp = "M" Then
                C_Salary.V_PFPayEmp += TmpPFMoneyFix
                C_Salary.V_PFPayEmpSp += TmpPFMoneyFix
                RatePFEmp = TmpPFMoneyFix
            Else
                Call LoadAgePovident()
            End If

            ' The company side mirrors the employee side of this branch, using V_PFM2C,
            ' V_PFBTypeC, V_PFPerCom, V_PFCondC and V_PFPaySumCom in place of the employee fields.
            If C_Salary.V_PFCalCom = "E" Then
                If C_Salary.V_PFPaySum > C_Salary.V_PFM2C(1) Then     'C_Salary
                    If C_Salary.V_PFBTypeC(1) = "P" Then
                        V_PFPayTmp = C_Salary.V_PFM2C(1) * C_Salary.V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayTmp = C_Salary.V_PFM2C(1) * C_Salary.V_PFPerCom / 100
                        End If
                        RatePFCom = C_Salary.V_PFPerCom
                    Else
                        V_PFPayTmp = C_Salary.V_PFM2C(1) * C_Salary.V_PFCondC(1) / 100
                        If CkPeriodSP <> 0 Then
                            If C_Salary.A_SumPFCSp > C_Salary.V_PFM2C(1) Then
                                V_PFPaySpTmp = C_Salary.V_PFM2C(1) * C_Salary.V_PFCondC(1) / 100
                            Else
                                V_PFPaySpTmp = C_Salary.A_SumPFCSp * C_Salary.V_PFCondC(1) / 100
                            End If
                        End If
                        RatePFCom = C_Salary.V_PFCondC(1)
                    End If
                    C_Salary.V_PFPayCom = V_PFPayTmp
                    C_Salary.V_PFPayComSp = V_PFPaySpTmp
                    If C_Salary.V_PFBTypeC(2) = "P" Then
                        V_PFPayTmp = (C_Salary.V_PFPaySum - C_Salary.V_PFM2C(1)) * C_Salary.V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (C_Salary.A_SumPFCSp - C_Salary.V_PFM2C(1)) * C_Salary.V_PFPerCom / 100
                        End If
                        RatePFCom = C_Salary.V_PFPerCom
                    Else
                        V_PFPayTmp = (C_Salary.V_PFPaySum - C_Salary.V_PFM2C(1)) * C_Salary.V_PFCondC(2) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (C_Salary.A_SumPFCSp - C_Salary.V_PFM2C(1)) * C_Salary.V_PFCondC(2) / 100
                        End If
                        RatePFCom = C_Salary.V_PFCondC(2)
                    End If
                    If V_PFPayTmp > 0 Then
                        C_Salary.V_PFPayCom += V_PFPayTmp
                    End If
                    If V_PFPaySpTmp > 0 Then
                        C_Salary.V_PFPayComSp += V_PFPaySpTmp
                    End If
                    C_Salary.V_PFPayCom = RoundPFSelmedor(C_Salary.V_PFPayCom, "PF")
                    C_Salary.V_PFPayComSp = RoundPFSelmedor(C_Salary.V_PFPayComSp, "PF")
                    ' Same period test as on the employee side: the last period subtracts
                    ' V_PFPaySumCom from the rounded amount, and any other period keeps half,
                    ' truncated by Int.
                    If Trim(Str(C_Salary.V_MaxPeriod)).PadLeft(2, "0"c) = C_Salary.V_Period Then
                        C_Salary.V_PFPayCom = C_Salary.V_PFPayCom - C_Salary.V_PFPaySumCom
                    Else
                        C_Salary.V_PFPayCom = Int(C_Salary.V_PFPayCom / 2)
                    End If
                Else
                    If C_Salary.V_PFBTypeC(1) = "P" Then
                        C_Salary.V_PFPayCom = C_Salary.V_PFPaySum * C_Salary.V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            C_Salary.V_PFPayComSp = C_Salary.A_SumPFCSp * C_Salary.V_PFPerCom / 100
                        End If
                        RatePFCom = C_Salary.V_PFPerCom
                    Else
                        C_Salary.V_PFPayCom = C_Salary.V_PFPaySum * C_Salary.V_PFCondC(1) / 100
                        If CkPeriodSP <> 0 Then
                            C_Salary.V_PFPayComSp = C_Salary.A_SumPFCSp * C_Salary.V_PFCondC(1) / 100
                        End If
                        RatePFCom = C_Salary.V_PFCondC(1)
                    End If
                    C_Salary.V_PFPayCom = RoundPFSelmedor(C_Salary.V_PFPayCom, "PF")
                    C_Salary.V_PFPayComSp = RoundPFSelmedor(C_Salary.V_PFPayComSp, "PF")
                    If Trim(Str(C_Salary.V_MaxPeriod)).PadLeft(2, "0"c) = C_Salary.V_Period Then
                        C_Salary.V_PFPayCom = C_Salary.V_PFPayCom - C_Salary.V_PFPaySumCom
                    Else
                        C_Salary.V_PFPayCom = Int(C_Salary.V_PFPayCom / 2)
                    End If
                    ' As on the employee side, only the at-or-below-ceiling path floors the main
                    ' company amount at zero; the Sp amount is left as rounded.
                    If C_Salary.V_PFPayCom < 0 Then
                        C_Salary.V_PFPayCom = 0
                    End If
                End If
            ElseIf C_Salary.V_PFCalCom = "M" Then
                C_Salary.V_PFPayCom += TmpPFCMoneyFix
                C_Salary.V_PFPayComSp += TmpPFCMoneyFix
                RatePFCom = TmpPFCMoneyFix
            Else
                Call LoadAgePovidentCom()
            End If
        Else
            ' General branch with no doubling, no subtraction of earlier sums and no halving; the
            ' amounts are only rounded after both sides are worked out.
            If C_Salary.V_PFCalEmp = "E" Then
                If C_Salary.V_PFPaySum > C_Salary.V_PFM2(1) Then     'C_Salary
                    If C_Salary.V_PFBType(1) = "P" Then
                        V_PFPayTmp = C_Salary.V_PFM2(1) * C_Salary.V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayTmp = C_Salary.V_PFM2(1) * C_Salary.V_PFPerEmp / 100
                        End If
                        RatePFEmp = C_Salary.V_PFPerEmp
                    Else
                        V_PFPayTmp = C_Salary.V_PFM2(1) * C_Salary.V_PFCond(1) / 100
                        If CkPeriodSP <> 0 Then
                            ' For the Sp amount, tier one is limited to the smaller of A_SumPFCSp
                            ' and the ceiling: an Sp sum of 8000 with a ceiling of 15000 at 3
                            ' gives 240. The tier-two Sp excess is then negative and is skipped by
                            ' the positive check below.
                            If C_Salary.A_SumPFCSp > C_Salary.V_PFM2(1) Then
                                V_PFPaySpTmp = C_Salary.V_PFM2(1) * C_Salary.V_PFCond(1) / 100
                            Else
                                V_PFPaySpTmp = C_Salary.A_SumPFCSp * C_Salary.V_PFCond(1) / 100
                            End If
                        End If
                        RatePFEmp = C_Salary.V_PFCond(1)
                    End If
                    C_Salary.V_PFPayEmp = V_PFPayTmp
                    C_Salary.V_PFPayEmpSp = V_PFPaySpTmp
                    If C_Salary.V_PFBType(2) = "P" Then
                        V_PFPayTmp = (C_Salary.V_PFPaySum - C_Salary.V_PFM2(1)) * C_Salary.V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (C_Salary.A_SumPFCSp - C_Salary.V_PFM2(1)) * C_Salary.V_PFPerEmp / 100
                        End If
                        RatePFEmp = C_Salary.V_PFPerEmp
                    Else
                        V_PFPayTmp = (C_Salary.V_PFPaySum - C_Salary.V_PFM2(1)) * C_Salary.V_PFCond(2) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (C_Salary.A_SumPFCSp - C_Salary.V_PFM2(1)) * C_Salary.V_PFCond(2) / 100
                        End If
                        RatePFEmp = C_Salary.V_PFCond(2)
                    End If
                    If V_PFPayTmp > 0 Then
                        C_Salary.V_PFPayEmp += V_PFPayTmp
                    End If
                    If V_PFPaySpTmp > 0 Then
                        C_Salary.V_PFPayEmpSp += V_PFPaySpTmp
                    End If
                Else
                    If C_Salary.V_PFBType(1) = "P" Then
                        C_Salary.V_PFPayEmp = C_Salary.V_PFPaySum * C_Salary.V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            C_Salary.V_PFPayEmpSp = C_Salary.A_SumPFCSp * C_Salary.V_PFPerEmp / 100
                        End If
                        RatePFEmp = C_Salary.V_PFPerEmp
                    Else
                        C_Salary.V_PFPayEmp = C_Salary.V_PFPaySum * C_Salary.V_PFCond(1) / 100
                        If CkPeriodSP <> 0 Then
                            C_Salary.V_PFPayEmpSp = C_Salary.A_SumPFCSp * C_Salary.V_PFCond(1) / 100
                        End If
                        RatePFEmp = C_Salary.V_PFCond(1)
                    End If
                    ' The zero floor covers only this below-ceiling path and only V_PFPayEmp, not
                    ' the Sp amount.
                    If C_Salary.V_PFPayEmp < 0 Then
                        C_Salary.V_PFPayEmp = 0
                    End If
                End If

            ElseIf C_Salary.V_PFCalEmp = "M" Then
                C_Salary.V_PFPayEmp += TmpPFMoneyFix
                C_Salary.V_PFPayEmpSp += TmpPFMoneyFix
                RatePFEmp = TmpPFMoneyFix
            Else
                Call LoadAgePovident()
            End If

            If C_Salary.V_PFCalCom = "E" Then
                ' Clears the working values left from the employee part so that the company tiers
                ' start from zero. The clear happens only when CkPeriodSP is exactly 1.
                If CkPeriodSP = 1 Then
                    V_PFPayTmp = 0
                    V_PFPaySpTmp = 0
                End If
                If C_Salary.V_PFPaySum > C_Salary.V_PFM2C(1) Then     'C_Salary
                    If C_Salary.V_PFBTypeC(1) = "P" Then
                        V_PFPayTmp = C_Salary.V_PFM2C(1) * C_Salary.V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayTmp = C_Salary.V_PFM2C(1) * C_Salary.V_PFPerCom / 100
                        End If
                        RatePFCom = C_Salary.V_PFPerCom
                    Else
                        V_PFPayTmp = C_Salary.V_PFM2C(1) * C_Salary.V_PFCondC(1) / 100
                        If CkPeriodSP <> 0 Then
                            If C_Salary.A_SumPFCSp > C_Salary.V_PFM2C(1) Then
                                V_PFPaySpTmp = C_Salary.V_PFM2C(1) * C_Salary.V_PFCondC(1) / 100
                            Else
                                V_PFPaySpTmp = C_Salary.A_SumPFCSp * C_Salary.V_PFCondC(1) / 100
                            End If
                        End If
                        RatePFCom = C_Salary.V_PFCondC(1)
                    End If
                    C_Salary.V_PFPayCom = V_PFPayTmp
                    C_Salary.V_PFPayComSp = V_PFPaySpTmp
                    If C_Salary.V_PFBTypeC(2) = "P" Then
                        V_PFPayTmp = (C_Salary.V_PFPaySum - C_Salary.V_PFM2C(1)) * C_Salary.V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (C_Salary.A_SumPFCSp - C_Salary.V_PFM2C(1)) * C_Salary.V_PFPerCom / 100
                        End If
                        RatePFCom = C_Salary.V_PFPerCom
                    Else
                        V_PFPayTmp = (C_Salary.V_PFPaySum - C_Salary.V_PFM2C(1)) * C_Salary.V_PFCondC(2) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (C_Salary.A_SumPFCSp - C_Salary.V_PFM2C(1)) * C_Salary.V_PFCondC(2) / 100
                        End If
                        RatePFCom = C_Salary.V_PFCondC(2)
                    End If
                    If V_PFPayTmp > 0 Then
                        C_Salary.V_PFPayCom += V_PFPayTmp
                    End If
                    If V_PFPaySpTmp > 0 Then
                        C_Salary.V_PFPayComSp += V_PFPaySpTmp
                    End If
                Else
                    If C_Salary.V_PFBTypeC(1) = "P" Then
                        C_Salary.V_PFPayCom = C_Salary.V_PFPaySum * C_Salary.V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            C_Salary.V_PFPayComSp = C_Salary.A_SumPFCSp * C_Salary.V_PFPerCom / 100
                        End If
                        RatePFCom = C_Salary.V_PFPerCom
                    Else
                        C_Salary.V_PFPayCom = C_Salary.V_PFPaySum * C_Salary.V_PFCondC(1) / 100
                        If CkPeriodSP <> 0 Then
                            C_Salary.V_PFPayComSp = C_Salary.A_SumPFCSp * C_Salary.V_PFCondC(1) / 100
                        End If
                        RatePFCom = C_Salary.V_PFCondC(1)
                    End If
                    If C_Salary.V_PFPayCom < 0 Then
                        C_Salary.V_PFPayCom = 0
                    End If
                End If

            ElseIf C_Salary.V_PFCalCom = "M" Then
                C_Salary.V_PFPayCom += TmpPFCMoneyFix
                C_Salary.V_PFPayComSp += TmpPFCMoneyFix
                RatePFCom = TmpPFCMoneyFix
            Else
                ' One ChkCust value has its own age-based company loader; every other value here
                ' uses LoadAgePovidentCom.
                If ChkCust = "nine" Then

                    Call LoadAgePovidentCom_Nine()

                Else

                    Call LoadAgePovidentCom()
                End If
            End If
            ' isuzuoperation uses RoundPFSelmedor and every other customer on this path uses
            ' RoundM. Both the main and the split-period amounts are rounded here.
            If ChkCust = "isuzuoperation" Or ChkCust = "jalmetec" Then
                C_Salary.V_PFPayEmp = RoundPFSelmedor(C_Salary.V_PFPayEmp, "PF")
                C_Salary.V_PFPayEmpSp = RoundPFSelmedor(C_Salary.V_PFPayEmpSp, "PF")
                C_Salary.V_PFPayCom = RoundPFSelmedor(C_Salary.V_PFPayCom, "PF")
                C_Salary.V_PFPayComSp = RoundPFSelmedor(C_Salary.V_PFPayComSp, "PF")
            Else
                ' Rounding follows every calculation method on both sides, including the fixed
                ' amounts and whatever the age-based loaders leave in the fields.
                C_Salary.V_PFPayEmp = RoundM(C_Salary.V_PFPayEmp, "PF")
                C_Salary.V_PFPayEmpSp = RoundM(C_Salary.V_PFPayEmpSp, "PF")
                C_Salary.V_PFPayCom = RoundM(C_Salary.V_PFPayCom, "PF")
                C_Salary.V_PFPayComSp = RoundM(C_Salary.V_PFPayComSp, "PF")
            End If

        End If


        ' After every branch, for this ChkCust value the main amounts are capped at V_ShareEPerEmp
        ' and V_ShareCPerCom: an employee amount of 1800 with a cap of 1500 becomes 1500. The Sp
        ' amounts are not capped, and the cap works on the values already rounded or reduced
        ' above.
        If ChkCust = "sm" Then    '17-08-07 ,'sm'
            If C_Salary.V_PFPayEmp > C_Salary.V_ShareEPerEmp Then
                C_Salary.V_PFPayEmp = C_Salary.V_ShareEPerEmp
            Else
                C_Salary.V_PFPayEmp = C_Salary.V_PFPayEmp
            End If

            If C_Salary.V_PFPayCom > C_Salary.V_ShareCPerCom Then
                C_Salary.V_PFPayCom = C_Salary.V_ShareCPerCom
            Else
                C_Salary.V_PFPayCom = C_Salary.V_PFPayCom
            End If
        End If

' Reached both by falling through at the end and by the early jump for non-final periods when
' V_PFCal is "M"; nothing after it runs.
PassPF:
    End Function


End Class
