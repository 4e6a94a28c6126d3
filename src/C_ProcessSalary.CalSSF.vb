' Calculates employee and company social security contributions, then provident fund and share
' amounts, and writes every result into shared fields on C_Salary. Cal_SSF chooses a path by the
' customer in ChkCust and calls LoadSSFLaos or LoadSSF before it reads the rate and bound fields.
' On each path it takes the pay base times a percent, clamps the result between floor and ceiling
' fields, and rounds it. In a normal period (CkPeriodSP = 0) it then deducts what
' V_SSFPaySumEmp/V_SSFPaySumCom hold. Option Compare Text makes every string test here
' case-insensitive, so "Nikon" matches "nikon".
Option Compare Text

Partial Public Class C_ProcessSalary

    Public Function Cal_SSF()
        ' When V_SSFCal is "M", contributions are only calculated in the period whose number
        ' matches V_Period. Trim removes the leading space that Str gives a positive number, and
        ' PadLeft adds a zero, so V_MaxPeriod 2 becomes "02". If V_Period is "01" the function
        ' exits, unless this is a special period (CkPeriodSP nonzero).
        If (C_Salary.V_SSFCal = "M") Then
            If (Trim(Str(C_Salary.V_MaxPeriod)).PadLeft(2, "0") <> C_Salary.V_Period) And (CkPeriodSP = 0) Then
                Exit Function
            End If
        End If

        ' Both customers load rates with LoadSSFLaos, but only nikon takes the branch that looks
        ' at allowances and below-minimum pay.
        If ChkCust = "lao aerowork" Or ChkCust = "nikon" Then ' ลำดับคำนวณการขาดงานก่อน
            '***ประกันสังคม
            Call LoadSSFLaos()
            If ChkCust = "nikon" Then
                '***ประกันสังคม
                C_Salary.V_SSFSocailMax = C_Salary.V_SSFSalaryMax * C_Salary.V_SSFEmpPay / 100
                C_Salary.V_SSFSocailMin = C_Salary.V_SSFSalaryMin * C_Salary.V_SSFEmpPay / 100

                ' If the Allow table has rows and allowance plus expense sums exceed zero, the
                ' deduction is the plain percent of pay, with no floor or ceiling. Val of an empty
                ' string is 0.
                If dsAllow.Tables("Allow").Rows.Count <> 0 Then

                    If Val(dsAllow.Tables("Allow").Rows(0)("sum") & "") + Val(dsExp.Tables("Exp").Rows(0)("sum") & "") > 0 Then
                        C_Salary.V_SSFPayEmp = (C_Salary.V_SSFPayMoney) * C_Salary.V_SSFEmpPay / 100

                    Else

                        If C_Salary.V_SSFPayMoney < C_Salary.V_SSFSalaryMin Then 'ตย 1800<2800 ไม่ถูกคำนวณ
                            C_Salary.V_SSFPayEmp = 0

                        Else
                            C_Salary.V_SSFPayEmp = (C_Salary.V_SSFPayMoney) * C_Salary.V_SSFEmpPay / 100

                            If C_Salary.V_SSFPayEmp >= C_Salary.V_SSFSocailMax Then
                                ' ถ้าเงินที่หักสูงกว่าเงิน ธสค. ให้หักไม่ต่ำกว่าเงิน ธสค.
                                C_Salary.V_SSFPayEmp = C_Salary.V_SSFSocailMax
                            End If
                            If C_Salary.V_SSFPayEmp < C_Salary.V_SSFSocailMin Then 'เงินหักน้อยกว่า
                                C_Salary.V_SSFPayEmp = C_Salary.V_SSFSocailMin 'ให้หักประกันสังคม
                            End If
                        End If
                    End If
                Else
                    If C_Salary.V_SSFPayMoney < C_Salary.V_SSFSalaryMin Then
                        'ตย 1800<2800 ไม่ถูกคำนวณ
                        C_Salary.V_SSFPayEmp = 0
                    Else
                        C_Salary.V_SSFPayEmp = (C_Salary.V_SSFPayMoney) * C_Salary.V_SSFEmpPay / 100

                        If C_Salary.V_SSFPayEmp >= C_Salary.V_SSFSocailMax Then
                            ' ถ้าเงินที่หักสูงกว่าเงิน ธสค. ให้หักไม่ต่ำกว่าเงิน ธสค.
                            C_Salary.V_SSFPayEmp = C_Salary.V_SSFSocailMax
                        End If
                        If C_Salary.V_SSFPayEmp < C_Salary.V_SSFSocailMin Then 'เงินหักน้อยกว่า
                            C_Salary.V_SSFPayEmp = C_Salary.V_SSFSocailMin 'ให้หักประกันสังคม
                        End If
                    End If
                End If
                ' Rounding comes before the cumulative check, so the ceiling is compared with the
                ' rounded amount.
                C_Salary.V_SSFPayEmp = RoundM(C_Salary.V_SSFPayEmp, "SSF")
                If CkPeriodSP = 0 Then
                    ' The amount is cut to what the ceiling still allows after earlier deductions,
                    ' e.g. ceiling 750, already 400, computed 500 gives 350. Amounts that fit are
                    ' left unchanged.
                    If C_Salary.V_SSFPayEmp + C_Salary.V_SSFPaySumEmp > C_Salary.V_SSFSocailMax Then '+D7กัน เดือนแรก เดือนหลัง
                        C_Salary.V_SSFPayEmp = C_Salary.V_SSFSocailMax - C_Salary.V_SSFPaySumEmp
                    Else
                        C_Salary.V_SSFPayEmp = C_Salary.V_SSFPayEmp
                    End If
                Else
                End If
                ' Earlier deductions may already exceed the ceiling, which makes the subtraction
                ' negative, so the result is clamped to zero.
                If C_Salary.V_SSFPayEmp < 0 Then
                    C_Salary.V_SSFPayEmp = 0
                End If

                '***------------***-------------***-----------***

                C_Salary.V_SSFSocailMax = C_Salary.V_SSFSalaryMax * C_Salary.V_SSFComPay / 100
                C_Salary.V_SSFSocailMin = C_Salary.V_SSFSalaryMin * C_Salary.V_SSFComPay / 100

                If dsAllow.Tables("Allow").Rows.Count <> 0 Then

                    If Val(dsAllow.Tables("Allow").Rows(0)("sum") & "") + Val(dsExp.Tables("Exp").Rows(0)("sum") & "") > 0 Then
                        C_Salary.V_SSFPayCom = (C_Salary.V_SSFPayMoney) * C_Salary.V_SSFComPay / 100

                    Else
                        If C_Salary.V_SSFPayMoney < C_Salary.V_SSFSalaryMin Then
                            C_Salary.V_SSFPayCom = 0
                        Else
                            C_Salary.V_SSFPayCom = (C_Salary.V_SSFPayMoney) * C_Salary.V_SSFComPay / 100
                            If C_Salary.V_SSFPayCom >= C_Salary.V_SSFSocailMax Then
                                C_Salary.V_SSFPayCom = C_Salary.V_SSFSocailMax
                            End If
                            If C_Salary.V_SSFPayCom < C_Salary.V_SSFSocailMin Then
                                C_Salary.V_SSFPayCom = C_Salary.V_SSFSocailMin
                            End If
                        End If
                    End If
                Else
                    If C_Salary.V_SSFPayMoney < C_Salary.V_SSFSalaryMin Then
                        C_Salary.V_SSFPayCom = 0
                    Else
                        C_Salary.V_SSFPayCom = (C_Salary.V_SSFPayMoney) * C_Salary.V_SSFComPay / 100
                        If C_Salary.V_SSFPayCom >= C_Salary.V_SSFSocailMax Then
                            C_Salary.V_SSFPayCom = C_Salary.V_SSFSocailMax
                        End If
                        If C_Salary.V_SSFPayCom < C_Salary.V_SSFSocailMin Then
                            C_Salary.V_SSFPayCom = C_Salary.V_SSFSocailMin
                        End If
                    End If
                End If
                C_Salary.V_SSFPayCom = RoundM(C_Salary.V_SSFPayCom, "SSF")
                If CkPeriodSP = 0 Then
                    If C_Salary.V_SSFPayCom + C_Salary.V_SSFPaySumCom > C_Salary.V_SSFSocailMax Then ' 4008+3400 กินเดือนแรก เดือนหลัง
                        C_Salary.V_SSFPayCom = C_Salary.V_SSFSocailMax - C_Salary.V_SSFPaySumCom
                    Else
                        C_Salary.V_SSFPayCom = C_Salary.V_SSFPayCom
                    End If
                End If
                If C_Salary.V_SSFPayCom < 0 Then
                    C_Salary.V_SSFPayCom = 0
                End If
            Else
                C_Salary.V_SSFSocailMax = C_Salary.V_SSFSalaryMax * C_Salary.V_SSFEmpPay / 100
                C_Salary.V_SSFSocailMin = C_Salary.V_SSFSalaryMin * C_Salary.V_SSFEmpPay / 100

                C_Salary.V_SSFPayEmp = C_Salary.V_SSFPayMoney * C_Salary.V_SSFEmpPay / 100
                If C_Salary.V_SSFPayEmp >= C_Salary.V_SSFSocailMax Then
                    C_Salary.V_SSFPayEmp = C_Salary.V_SSFSocailMax
                End If
                If C_Salary.V_SSFPayEmp < C_Salary.V_SSFSocailMin Then
                    C_Salary.V_SSFPayEmp = C_Salary.V_SSFSocailMin
                End If
                C_Salary.V_SSFPayEmp = RoundM(C_Salary.V_SSFPayEmp, "SSF")
                If CkPeriodSP = 0 Then
                    C_Salary.V_SSFPayEmp = C_Salary.V_SSFPayEmp - C_Salary.V_SSFPaySumEmp
                Else
                End If
                If C_Salary.V_SSFPayEmp < 0 Then
                    C_Salary.V_SSFPayEmp = 0
                End If

                C_Salary.V_SSFSocailMax = C_Salary.V_SSFSalaryMax * C_Salary.V_SSFComPay / 100
                C_Salary.V_SSFSocailMin = C_Salary.V_SSFSalaryMin * C_Salary.V_SSFComPay / 100

                C_Salary.V_SSFPayCom = C_Salary.V_SSFPayMoney * C_Salary.V_SSFComPay / 100
                If C_Salary.V_SSFPayCom >= C_Salary.V_SSFSocailMax Then
                    C_Salary.V_SSFPayCom = C_Salary.V_SSFSocailMax
                End If
                If C_Salary.V_SSFPayCom < C_Salary.V_SSFSocailMin Then
                    C_Salary.V_SSFPayCom = C_Salary.V_SSFSocailMin
                End If
                C_Salary.V_SSFPayCom = RoundM(C_Salary.V_SSFPayCom, "SSF")
                If CkPeriodSP = 0 Then
                    C_Salary.V_SSFPayCom = C_Salary.V_SSFPayCom - C_Salary.V_SSFPaySumCom
                End If
                If C_Salary.V_SSFPayCom < 0 Then
                    C_Salary.V_SSFPayCom = 0
                End If
            End If
        Else ' คำนวณประกันสังคมปกติ คำนวณหลังสุด
            '***ประกันสังคม
            Call LoadSSF()

            ' Default path: the regular employee amount is taken from V_SSFPayMoney. In a special
            ' period a separate amount is also taken from A_SumSSFCSp.
            C_Salary.V_SSFPayEmp = C_Salary.V_SSFPayMoney * C_Salary.V_SSFEmpPay / 100
            If CkPeriodSP <> 0 Then
                C_Salary.V_SSFPayEmpSp = C_Salary.A_SumSSFCSp * C_Salary.V_SSFEmpPay / 100
                If C_Salary.V_TotalPeriod = 0 And C_Salary.V_SSFPayMoney <> 0 Then
                    If C_Salary.V_SSFPayEmpSp < C_Salary.V_SSFSocailMin Then
                        C_Salary.V_SSFPayEmpSp = C_Salary.V_SSFSocailMin
                    End If
                    C_Salary.V_SSFPayComSp = C_Salary.A_SumSSFCSp * C_Salary.V_SSFComPay / 100
                    If C_Salary.V_SSFPayComSp < C_Salary.V_SSFSocailMin Then
                        C_Salary.V_SSFPayComSp = C_Salary.V_SSFSocailMin
                    End If
                End If

            End If

            If (ChkCust <> "isusu") And (ChkCust <> "sma_ssupply") Then
                If C_Salary.V_SSFPayMoney <= 0 Then
                    C_Salary.V_SSFPayEmp = 0
                    C_Salary.V_SSFPayCom = 0
                    PaySSF = Cal_SumTax("E7", 0, True)
                    Exit Function
                End If
            End If

            ' Special-period employee amount: it is capped at the ceiling. When V_TotalPeriod is 0
            ' it is raised to the floor. Otherwise V_CalSSF "N" suppresses it, or it is fitted to
            ' what the ceiling still allows.
            If CkPeriodSP <> 0 Then
                If C_Salary.V_SSFPayEmpSp >= C_Salary.V_SSFSocailMax Then
                    C_Salary.V_SSFPayEmpSp = C_Salary.V_SSFSocailMax
                End If
                If C_Salary.V_TotalPeriod = 0 Then
                    If C_Salary.V_SSFPayEmpSp < C_Salary.V_SSFSocailMin Then
                        C_Salary.V_SSFPayEmpSp = C_Salary.V_SSFSocailMin
                    End If
                Else
                    If C_Salary.V_CalSSF = "N" Then
                        C_Salary.V_SSFPayEmpSp = 0
                    Else
                        '  เก็บเท่าที่ ธสค. เหลือ
                        If C_Salary.V_SSFPayEmpSp + C_Salary.V_SSFPaySumEmp > C_Salary.V_SSFSocailMax Then
                            C_Salary.V_SSFPayEmpSp = C_Salary.V_SSFSocailMax - C_Salary.V_SSFPaySumEmp
                        End If
                        ' If earlier deductions plus this amount stay under the floor, the special
                        ' amount itself is set to the floor, e.g. floor 83, prior 0, computed 50
                        ' gives 83.
                        If C_Salary.V_SSFPayEmpSp + C_Salary.V_SSFPaySumEmp < C_Salary.V_SSFSocailMin Then
                            C_Salary.V_SSFPayEmpSp = C_Salary.V_SSFSocailMin 'กรณีงวดแรกเงินไม่พอ
                        End If
                    End If
                End If
                ' This path rounds with RoundM_SSF, while the customer-specific path uses RoundM.
                C_Salary.V_SSFPayEmpSp = RoundM_SSF(C_Salary.V_SSFPayEmpSp, "SSF")
            End If
            ' This check sits outside the CkPeriodSP test and runs after rounding, so rounding up
            ' cannot push the total past the ceiling.
            If C_Salary.V_SSFPayEmpSp + C_Salary.V_SSFPaySumEmp > C_Salary.V_SSFSocailMax Then
                C_Salary.V_SSFPayEmpSp = C_Salary.V_SSFSocailMax - C_Salary.V_SSFPaySumEmp
            End If

            ' The regular employee amount is clamped with the bounds as LoadSSF left them; this
            ' path does not recompute them from the percents.
            If C_Salary.V_SSFPayEmp >= C_Salary.V_SSFSocailMax Then
                C_Salary.V_SSFPayEmp = C_Salary.V_SSFSocailMax
            End If

            If C_Salary.V_SSFPayEmp < C_Salary.V_SSFSocailMin Then
                C_Salary.V_SSFPayEmp = C_Salary.V_SSFSocailMin 'ให้หักประกันสังคม
            End If
            C_Salary.V_SSFPayEmp = RoundM_SSF(C_Salary.V_SSFPayEmp, "SSF")
            ' A normal period deducts earlier payments in the same period, e.g. 750 minus 400
            ' already taken gives 350. The next step stops the result going negative.
            If CkPeriodSP = 0 Then
                C_Salary.V_SSFPayEmp = C_Salary.V_SSFPayEmp - C_Salary.V_SSFPaySumEmp  'กรณีจ่ายควบ 2 ครั้ง ปรับมาใช้พิเศษ
            Else
            End If
            If C_Salary.V_SSFPayEmp < 0 Then
                C_Salary.V_SSFPayEmp = 0
            End If

            ' The company special amount follows the same steps as the employee one, but against
            ' the separate company bounds V_SSFSocailMax_C and V_SSFSocailMin_C.
            If CkPeriodSP <> 0 Then
                C_Salary.V_SSFPayComSp = C_Salary.A_SumSSFCSp * C_Salary.V_SSFComPay / 100
                If C_Salary.V_SSFPayComSp >= C_Salary.V_SSFSocailMax_C Then
                    C_Salary.V_SSFPayComSp = C_Salary.V_SSFSocailMax_C
                End If
                If C_Salary.V_TotalPeriod = 0 Then
                    If C_Salary.V_SSFPayComSp < C_Salary.V_SSFSocailMin_C Then
                        C_Salary.V_SSFPayComSp = C_Salary.V_SSFSocailMin_C
                    End If
                Else
                    If C_Salary.V_CalSSF = "N" Then
                        C_Salary.V_SSFPayComSp = 0
                    Else
                        If C_Salary.V_SSFPayComSp + C_Salary.V_SSFPaySumCom > C_Salary.V_SSFSocailMax_C Then
                            C_Salary.V_SSFPayComSp = C_Salary.V_SSFSocailMax_C - C_Salary.V_SSFPaySumCom
                        End If
                        If C_Salary.V_SSFPayComSp + C_Salary.V_SSFPaySumCom < C_Salary.V_SSFSocailMin_C Then
                            C_Salary.V_SSFPayComSp = C_Salary.V_SSFSocailMin_C 'การณีเดือนแรกเงินไม่พอ
                        End If
                    End If
                End If
                C_Salary.V_SSFPayComSp = RoundM_SSF(C_Salary.V_SSFPayComSp, "SSF")
                If C_Salary.V_SSFPayComSp + C_Salary.V_SSFPaySumCom > C_Salary.V_SSFSocailMax_C Then
                    C_Salary.V_SSFPayComSp = C_Salary.V_SSFSocailMax_C - C_Salary.V_SSFPaySumCom
                End If
            End If

            ' The regular company amount uses the _C bounds, which stay separate from the employee
            ' bounds in this path.
            C_Salary.V_SSFPayCom = C_Salary.V_SSFPayMoney * C_Salary.V_SSFComPay / 100
            If C_Salary.V_SSFPayCom >= C_Salary.V_SSFSocailMax_C Then
                C_Salary.V_SSFPayCom = C_Salary.V_SSFSocailMax_C
            End If
            If C_Salary.V_SSFPayCom < C_Salary.V_SSFSocailMin_C Then
                C_Salary.V_SSFPayCom = C_Salary.V_SSFSocailMin_C
            End If
            C_Salary.V_SSFPayCom = RoundM_SSF(C_Salary.V_SSFPayCom, "SSF")
            ' Earlier company payments are subtracted in a normal period; a negative result
            ' becomes zero below.
            If CkPeriodSP = 0 Then
                C_Salary.V_SSFPayCom = C_Salary.V_SSFPayCom - C_Salary.V_SSFPaySumCom  'กรณีจ่ายควบ 2 ครั้ง ปรับมาใช้พิเศษ
            End If
            If C_Salary.V_SSFPayCom < 0 Then
                C_Salary.V_SSFPayCom = 0
            End If
        End If
    End Function

    ''' <summary>
    ''' Provident fund: V_PFPaySum times the employee and company percents. The percents are also
    ''' copied into RateFCEmp and RateFCCom.
    ''' </summary>
    Public Function Cal_ProvidentFFC(ByVal chkType_IN As String)

        ' With V_PFCal "M" it runs only in the final period. Unlike Cal_SSF, a special period does
        ' not bypass this test.
        If (C_Salary.V_PFCal = "M") Then
            If (Trim(Str(C_Salary.V_MaxPeriod)).PadLeft(2, "0") <> C_Salary.V_Period) Then
                Exit Function
            End If
        End If

        ' The loader runs first because the lines after it read V_PFPaySum and the percents.
        Call LoadPovident_SNC(chkType_IN)
        C_Salary.V_FCPayEmp = C_Salary.V_PFPaySum * C_Salary.V_FCPerEmp / 100
        RateFCEmp = C_Salary.V_FCPerEmp

        C_Salary.V_FCPayCom = C_Salary.V_PFPaySum * C_Salary.V_FCPerCom / 100
        RateFCCom = C_Salary.V_FCPerCom

    End Function

    Public Function Cal_ProvidentFShare()

        ' Type "P" takes percentages of V_SumSalaryNet. Format rounds to two decimals, and the
        ' text is assigned back to the field, e.g. 12345.67 at 3% is 370.3701, stored as 370.37.
        ' Any other type copies the fixed baht amounts unchanged.
        If C_Salary.V_ShareType = "P" Then
            C_Salary.V_SharePayEmp = (C_Salary.V_SumSalaryNet * C_Salary.V_ShareEPer) / 100
            C_Salary.V_SharePayEmp = Format(C_Salary.V_SharePayEmp, "#0.00")
            C_Salary.V_SharePayCom = (C_Salary.V_SumSalaryNet * C_Salary.V_ShareCPer) / 100
            C_Salary.V_SharePayCom = Format(C_Salary.V_SharePayCom, "#0.00")
        Else
            C_Salary.V_SharePayEmp = C_Salary.V_ShareEBaht
            C_Salary.V_SharePayCom = C_Salary.V_ShareCBaht
        End If
    End Function
End Class
