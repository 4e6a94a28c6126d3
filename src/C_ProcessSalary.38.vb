Option Compare Text

Imports PayrollNet.Lang_Setting
Imports PayrollNet.Lib
Imports PayrollNet.DataClasses
Imports ClosedXML.Excel
Imports Janus.Windows.GridEX

Partial Public Class C_ProcessSalary

    ''' <summary>
    ''' Works out the employee and employer PF amounts into shared fields: V_PFPayEmp, V_PFPayCom,
    ''' their Sp split-period counterparts, and RatePFEmp and RatePFCom. Callers read these fields;
    ''' the function sets no return value.
    ''' </summary>
    Function Cal_ProvidentF()
        Dim V_PFPayTmp, V_PFPaySpTmp As Double
        ' Option Compare Text makes every string test here case-insensitive, so "m" matches "M"
        ' and "Velrilor" matches the ChkCust value "velrilor". When V_PFCal is "M", PF is worked
        ' out only in the last period; every other period jumps to PassPF and leaves all PF fields
        ' as they were.
        If V_PFCal = "M" Then
            ' Str puts a leading space before a positive number and Trim removes it; PadLeft then
            ' makes a two-digit text to compare with V_Period, so 2 becomes "02".
            If Trim(Str(V_MaxPeriod)).PadLeft(2, "0"c) <> V_Period Then
                GoTo PassPF
            End If
        End If
        ' Every branch below reads the PF settings only after this call.
        Call LoadPovident()
        '*******************velrilor************************
        If (ChkCust = "velrilor") And (Trim(Str(V_MaxPeriod)).PadLeft(2, "0"c) = V_Period) Then
            If V_PFCalEmp = "E" Then
                ' Employee amounts here use twice V_PFPaySum and twice the ceiling. With a ceiling
                ' of 15000 and a rate of 5, the capped part is 15000*2*5/100 = 1500.
                If V_PFPaySum * 2 > V_PFM2(1) * 2 Then
                    If V_PFBType(1) = "P" Then
                        V_PFPayTmp = V_PFM2(1) * 2 * V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayTmp = V_PFM2(1) * 2 * V_PFPerEmp / 100
                        End If
                        RatePFEmp = V_PFPerEmp
                    Else
                    End If
                    V_PFPayEmp = V_PFPayTmp
                    V_PFPayEmpSp = V_PFPaySpTmp
                    If V_PFBType(2) = "P" Then
                        ' The part above the ceiling is added to the capped part. With a pay sum
                        ' of 20000, a ceiling of 15000 and a rate of 5, this is
                        ' (40000-30000)*5/100 = 500, which makes 2000 in all.
                        V_PFPayTmp = (V_PFPaySum * 2 - V_PFM2(1) * 2) * V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            ' When CkPeriodSP is nonzero, the split-period amounts are taken from
                            ' A_SumPFCSp with the same formula as the main amount.
                            V_PFPaySpTmp = (A_SumPFCSp * 2 - V_PFM2(1) * 2) * V_PFPerEmp / 100
                        End If
                        RatePFEmp = V_PFPerEmp
                    Else
                    End If
                    ' Only a positive excess is added, so the second tier can never lower the
                    ' first-tier amount.
                    If V_PFPayTmp > 0 Then
                        V_PFPayEmp += V_PFPayTmp
                    End If
                    If V_PFPaySpTmp > 0 Then
                        V_PFPayEmpSp += V_PFPaySpTmp
                    End If

                Else
                    If V_PFBType(1) = "P" Then
                        V_PFPayEmp = V_PFPaySum * 2 * V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayEmpSp = A_SumPFCSp * 2 * V_PFPerEmp / 100
                        End If
                        RatePFEmp = V_PFPerEmp
                    Else
                    End If
                End If
            ElseIf V_PFCalEmp = "M" Then
                ' A fixed amount is added to what the field already holds, not assigned. The rate
                ' field then holds a money amount, not a percentage.
                V_PFPayEmp += TmpPFMoneyFix
                V_PFPayEmpSp += TmpPFMoneyFix
                RatePFEmp = TmpPFMoneyFix
            Else
                ' Any mode other than "E" or "M" is handed to the age-based loader.
                Call LoadAgePovident()
            End If

            If V_PFCalCom = "E" Then
                ' Unlike the employee test above, this compares the undoubled pay sum with the
                ' undoubled ceiling.
                If V_PFPaySum > V_PFM2C(1) Then     'C_Salary
                    If V_PFBTypeC(1) = "P" Then
                        V_PFPayTmp = V_PFM2C(1) * 2 * V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayTmp = V_PFM2C(1) * V_PFPerCom / 100
                        End If
                        RatePFCom = V_PFPerCom
                    Else
                        ' With a base type other than "P", V_PFCondC(1) is used as a percentage of
                        ' the whole pay sum, not of the ceiling. For example, 20000 at 3 gives
                        ' 600.
                        V_PFPayTmp = V_PFPaySum * V_PFCondC(1) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = A_SumPFCSp * V_PFCondC(1) / 100
                        End If
                        RatePFCom = V_PFCondC(1)
                    End If
                    V_PFPayCom = V_PFPayTmp
                    V_PFPayComSp = V_PFPaySpTmp
                    If V_PFBTypeC(2) = "P" Then
                        V_PFPayTmp = (V_PFPaySum * 2 - V_PFM2C(1) * 2) * V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (A_SumPFCSp - V_PFM2C(1)) * V_PFPerCom / 100
                        End If
                        RatePFCom = V_PFPerCom
                    Else
                        V_PFPayTmp = (V_PFPaySum - V_PFM2C(1)) * V_PFCondC(2) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (A_SumPFCSp - V_PFM2C(1)) * V_PFCondC(2) / 100
                        End If
                        RatePFCom = V_PFCondC(2)
                    End If
                    If V_PFPayTmp > 0 Then
                        V_PFPayCom += V_PFPayTmp
                    End If
                    If V_PFPaySpTmp > 0 Then
                        V_PFPayComSp += V_PFPaySpTmp
                    End If
                Else
                    If V_PFBTypeC(1) = "P" Then
                        V_PFPayCom = V_PFPaySum * V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayComSp = A_SumPFCSp * V_PFPerCom / 100
                        End If
                        RatePFCom = V_PFPerCom
                    Else
                        V_PFPayCom = V_PFPaySum * V_PFCondC(1) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayComSp = A_SumPFCSp * V_PFCondC(1) / 100
                        End If
                        RatePFCom = V_PFCondC(1)
                    End If
                End If
            ElseIf V_PFCalCom = "M" Then
                V_PFPayCom += TmpPFCMoneyFix
                V_PFPayComSp += TmpPFCMoneyFix
                RatePFCom = TmpPFCMoneyFix
            Else
                Call LoadAgePovidentCom()
            End If
            ' The last period books the rounded full total less V_PFPaySumEmp. For example, a
            ' total of 2000 with 900 in V_PFPaySumEmp leaves 1100. The split-period amounts are
            ' not rounded in this branch.
            V_PFPayEmp = RoundM(V_PFPayEmp, "PF")
            V_PFPayEmp = V_PFPayEmp - V_PFPaySumEmp
            V_PFPayCom = RoundM(V_PFPayCom, "PF")
            V_PFPayCom = V_PFPayCom - V_PFPaySumCom
        ElseIf ChkCust = "jalmetec" Then
            If V_PFCalEmp = "E" Then
                If V_PFPaySum > V_PFM2(1) Then     'C_Salary
                    If V_PFBType(1) = "P" Then
                        V_PFPayTmp = V_PFM2(1) * V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayTmp = V_PFM2(1) * V_PFPerEmp / 100
                        End If
                        RatePFEmp = V_PFPerEmp
                    Else
                        V_PFPayTmp = V_PFPaySum * V_PFCond(1) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = A_SumPFCSp * V_PFCond(1) / 100
                        End If
                        RatePFEmp = V_PFCond(1)
                    End If
                    V_PFPayEmp = V_PFPayTmp
                    V_PFPayEmpSp = V_PFPaySpTmp
                    If V_PFBType(2) = "P" Then
                        V_PFPayTmp = (V_PFPaySum - V_PFM2(1)) * V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (A_SumPFCSp - V_PFM2(1)) * V_PFPerEmp / 100
                        End If
                        RatePFEmp = V_PFPerEmp
                    Else
                        V_PFPayTmp = (V_PFPaySum - V_PFM2(1)) * V_PFCond(2) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (A_SumPFCSp - V_PFM2(1)) * V_PFCond(2) / 100
                        End If
                        RatePFEmp = V_PFCond(2)
                    End If
                    If V_PFPayTmp > 0 Then
                        V_PFPayEmp += V_PFPayTmp
                    End If
                    If V_PFPaySpTmp > 0 Then
                        V_PFPayEmpSp += V_PFPaySpTmp
                    End If
                    V_PFPayEmp = RoundPFSelmedor(V_PFPayEmp, "PF")
                    V_PFPayEmpSp = RoundPFSelmedor(V_PFPayEmpSp, "PF")
                    ' In the last period the amount already in V_PFPaySumEmp is taken off. In
                    ' earlier periods half is booked, and Int truncates it, so 1501 becomes 750.
                    If Trim(Str(V_MaxPeriod)).PadLeft(2, "0"c) = V_Period Then
                        V_PFPayEmp = V_PFPayEmp - V_PFPaySumEmp
                    Else
                        V_PFPayEmp = Int(V_PFPayEmp / 2)
                    End If
                Else
                    If V_PFBType(1) = "P" Then
                        V_PFPayEmp = V_PFPaySum * V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayEmpSp = A_SumPFCSp * V_PFPerEmp / 100
                        End If
                        RatePFEmp = V_PFPerEmp
                    Else
                        V_PFPayEmp = V_PFPaySum * V_PFCond(1) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayEmpSp = A_SumPFCSp * V_PFCond(1) / 100
                        End If
                        RatePFEmp = V_PFCond(1)
                    End If
                    V_PFPayEmp = RoundPFSelmedor(V_PFPayEmp, "PF")
                    V_PFPayEmpSp = RoundPFSelmedor(V_PFPayEmpSp, "PF")
                    If Trim(Str(V_MaxPeriod)).PadLeft(2, "0"c) = V_Period Then
                        V_PFPayEmp = V_PFPayEmp - V_PFPaySumEmp
                    Else
                        V_PFPayEmp = Int(V_PFPayEmp / 2)
                    End If
                    ' Only this below-ceiling path clamps a negative result to zero.
                    If V_PFPayEmp < 0 Then
                        V_PFPayEmp = 0
                    End If
                End If
            ElseIf V_PFCalEmp = "M" Then
                V_PFPayEmp += TmpPFMoneyFix
                V_PFPayEmpSp += TmpPFMoneyFix
                RatePFEmp = TmpPFMoneyFix
            Else
                Call LoadAgePovident()
            End If

            If V_PFCalCom = "E" Then
                If V_PFPaySum > V_PFM2C(1) Then     'C_Salary
                    If V_PFBTypeC(1) = "P" Then
                        V_PFPayTmp = V_PFM2C(1) * V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayTmp = V_PFM2C(1) * V_PFPerCom / 100
                        End If
                        RatePFCom = V_PFPerCom
                    Else
                        V_PFPayTmp = V_PFPaySum * V_PFCondC(1) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = A_SumPFCSp * V_PFCondC(1) / 100
                        End If
                        RatePFCom = V_PFCondC(1)
                    End If
                    V_PFPayCom = V_PFPayTmp
                    V_PFPayComSp = V_PFPaySpTmp
                    If V_PFBTypeC(2) = "P" Then
                        V_PFPayTmp = (V_PFPaySum - V_PFM2C(1)) * V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (A_SumPFCSp - V_PFM2C(1)) * V_PFPerCom / 100
                        End If
                        RatePFCom = V_PFPerCom
                    Else
                        V_PFPayTmp = (V_PFPaySum - V_PFM2C(1)) * V_PFCondC(2) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (A_SumPFCSp - V_PFM2C(1)) * V_PFCondC(2) / 100
                        End If
                        RatePFCom = V_PFCondC(2)
                    End If
                    If V_PFPayTmp > 0 Then
                        V_PFPayCom += V_PFPayTmp
                    End If
                    If V_PFPaySpTmp > 0 Then
                        V_PFPayComSp += V_PFPaySpTmp
                    End If
                    V_PFPayCom = RoundPFSelmedor(V_PFPayCom, "PF")
                    V_PFPayComSp = RoundPFSelmedor(V_PFPayComSp, "PF")
                    If Trim(Str(V_MaxPeriod)).PadLeft(2, "0"c) = V_Period Then
                        V_PFPayCom = V_PFPayCom - V_PFPaySumCom
                    Else
                        V_PFPayCom = Int(V_PFPayCom / 2)
                    End If
                Else
                    If V_PFBTypeC(1) = "P" Then
                        V_PFPayCom = V_PFPaySum * V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayComSp = A_SumPFCSp * V_PFPerCom / 100
                        End If
                        RatePFCom = V_PFPerCom
                    Else
                        V_PFPayCom = V_PFPaySum * V_PFCondC(1) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayComSp = A_SumPFCSp * V_PFCondC(1) / 100
                        End If
                        RatePFCom = V_PFCondC(1)
                    End If
                    V_PFPayCom = RoundPFSelmedor(V_PFPayCom, "PF")
                    V_PFPayComSp = RoundPFSelmedor(V_PFPayComSp, "PF")
                    If Trim(Str(V_MaxPeriod)).PadLeft(2, "0"c) = V_Period Then
                        V_PFPayCom = V_PFPayCom - V_PFPaySumCom
                    Else
                        V_PFPayCom = Int(V_PFPayCom / 2)
                    End If
                    If V_PFPayCom < 0 Then
                        V_PFPayCom = 0
                    End If
                End If
            ElseIf V_PFCalCom = "M" Then
                V_PFPayCom += TmpPFCMoneyFix
                V_PFPayComSp += TmpPFCMoneyFix
                RatePFCom = TmpPFCMoneyFix
            Else
                Call LoadAgePovidentCom()
            End If
        Else
            If V_PFCalEmp = "E" Then
                If V_PFPaySum > V_PFM2(1) Then     'C_Salary
                    If V_PFBType(1) = "P" Then
                        V_PFPayTmp = V_PFM2(1) * V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayTmp = V_PFM2(1) * V_PFPerEmp / 100
                        End If
                        RatePFEmp = V_PFPerEmp
                    Else
                        V_PFPayTmp = V_PFPaySum * V_PFCond(1) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = A_SumPFCSp * V_PFCond(1) / 100
                        End If
                        RatePFEmp = V_PFCond(1)
                    End If
                    V_PFPayEmp = V_PFPayTmp
                    V_PFPayEmpSp = V_PFPaySpTmp
                    If V_PFBType(2) = "P" Then
                        V_PFPayTmp = (V_PFPaySum - V_PFM2(1)) * V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (A_SumPFCSp - V_PFM2(1)) * V_PFPerEmp / 100
                        End If
                        RatePFEmp = V_PFPerEmp
                    Else
                        V_PFPayTmp = (V_PFPaySum - V_PFM2(1)) * V_PFCond(2) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (A_SumPFCSp - V_PFM2(1)) * V_PFCond(2) / 100
                        End If
                        RatePFEmp = V_PFCond(2)
                    End If
                    If V_PFPayTmp > 0 Then
                        V_PFPayEmp += V_PFPayTmp
                    End If
                    If V_PFPaySpTmp > 0 Then
                        V_PFPayEmpSp += V_PFPaySpTmp
                    End If
                Else
                    If V_PFBType(1) = "P" Then
                        V_PFPayEmp = V_PFPaySum * V_PFPerEmp / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayEmpSp = A_SumPFCSp * V_PFPerEmp / 100
                        End If
                        RatePFEmp = V_PFPerEmp
                    Else
                        V_PFPayEmp = V_PFPaySum * V_PFCond(1) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayEmpSp = A_SumPFCSp * V_PFCond(1) / 100
                        End If
                        RatePFEmp = V_PFCond(1)
                    End If
                    ' A negative result from a negative pay sum is clamped to zero; a result above
                    ' the ceiling is not clamped.
                    If V_PFPayEmp < 0 Then
                        V_PFPayEmp = 0
                    End If
                End If

            ElseIf V_PFCalEmp = "M" Then
                V_PFPayEmp += TmpPFMoneyFix
                V_PFPayEmpSp += TmpPFMoneyFix
                RatePFEmp = TmpPFMoneyFix
            Else
                Call LoadAgePovident()
            End If

            If V_PFCalCom = "E" Then
                If CkPeriodSP = 1 Then
                    V_PFPayTmp = 0
                    V_PFPaySpTmp = 0
                End If
                If V_PFPaySum > V_PFM2C(1) Then     'C_Salary
                    If V_PFBTypeC(1) = "P" Then
                        V_PFPayTmp = V_PFM2C(1) * V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayTmp = V_PFM2C(1) * V_PFPerCom / 100
                        End If
                        RatePFCom = V_PFPerCom
                    Else
                        V_PFPayTmp = V_PFPaySum * V_PFCondC(1) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = A_SumPFCSp * V_PFCondC(1) / 100
                        End If
                        RatePFCom = V_PFCondC(1)
                    End If
                    V_PFPayCom = V_PFPayTmp
                    V_PFPayComSp = V_PFPaySpTmp
                    If V_PFBTypeC(2) = "P" Then
                        V_PFPayTmp = (V_PFPaySum - V_PFM2C(1)) * V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (A_SumPFCSp - V_PFM2C(1)) * V_PFPerCom / 100
                        End If
                        RatePFCom = V_PFPerCom
                    Else
                        V_PFPayTmp = (V_PFPaySum - V_PFM2C(1)) * V_PFCondC(2) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPaySpTmp = (A_SumPFCSp - V_PFM2C(1)) * V_PFCondC(2) / 100
                        End If
                        RatePFCom = V_PFCondC(2)
                    End If
                    If V_PFPayTmp > 0 Then
                        V_PFPayCom += V_PFPayTmp
                    End If
                    If V_PFPaySpTmp > 0 Then
                        V_PFPayComSp += V_PFPaySpTmp
                    End If
                Else
                    If V_PFBTypeC(1) = "P" Then
                        V_PFPayCom = V_PFPaySum * V_PFPerCom / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayComSp = A_SumPFCSp * V_PFPerCom / 100
                        End If
                        RatePFCom = V_PFPerCom
                    Else
                        V_PFPayCom = V_PFPaySum * V_PFCondC(1) / 100
                        If CkPeriodSP <> 0 Then
                            V_PFPayComSp = A_SumPFCSp * V_PFCondC(1) / 100
                        End If
                        RatePFCom = V_PFCondC(1)
                    End If
                    If V_PFPayCom < 0 Then
                        V_PFPayCom = 0
                    End If
                End If

            ElseIf V_PFCalCom = "M" Then
                V_PFPayCom += TmpPFCMoneyFix
                V_PFPayComSp += TmpPFCMoneyFix
                RatePFCom = TmpPFCMoneyFix
            Else
                ' The "nine" customer has its own age-based employer loader; its employee side
                ' still uses LoadAgePovident.
                If ChkCust = "nine" Then

                    Call LoadAgePovidentCom_Nine()

                Else

                    Call LoadAgePovidentCom()
                End If
            End If
            ' isuzuoperation uses RoundPFSelmedor and every other customer on this path uses
            ' RoundM. Both the main and the split-period amounts are rounded here.
            If ChkCust = "isuzuoperation" Or ChkCust = "jalmetec" Then
                V_PFPayEmp = RoundPFSelmedor(V_PFPayEmp, "PF")
                V_PFPayEmpSp = RoundPFSelmedor(V_PFPayEmpSp, "PF")
                V_PFPayCom = RoundPFSelmedor(V_PFPayCom, "PF")
                V_PFPayComSp = RoundPFSelmedor(V_PFPayComSp, "PF")
            Else
                V_PFPayEmp = RoundM(V_PFPayEmp, "PF")
                V_PFPayEmpSp = RoundM(V_PFPayEmpSp, "PF")
                V_PFPayCom = RoundM(V_PFPayCom, "PF")
                V_PFPayComSp = RoundM(V_PFPayComSp, "PF")
            End If

        End If


        ' This cap sits outside the customer If, so it runs after rounding whatever branch was
        ' taken. It limits the main amounts to V_ShareEPerEmp and V_ShareCPerCom and leaves the
        ' split-period amounts uncapped.
        If ChkCust = "sm" Then    '17-08-07 ,'sm'
            If V_PFPayEmp > V_ShareEPerEmp Then
                V_PFPayEmp = V_ShareEPerEmp
            Else
                V_PFPayEmp = V_PFPayEmp
            End If

            If V_PFPayCom > V_ShareCPerCom Then
                V_PFPayCom = V_ShareCPerCom
            Else
                V_PFPayCom = V_PFPayCom
            End If
        End If

' The jump target for periods where PF is not recalculated; no field is changed on that path.
PassPF:
    End Function


End Class
