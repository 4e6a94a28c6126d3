Option Compare Text

Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports PayrollNet.clsFunctions

Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    Private Sub CalTax91Old()

        Dim r As DataRow
        Dim ds As DataView
        Dim dsIncComTax As DataView
        Dim dsTax As DataView
        Dim dsSSF As DataView
        Dim dsPF As DataView

        Dim SumIncTaxD As Double
        Dim SumTaxD As Double
        Dim SumSSFD As Double
        Dim SumPFD As Double
        Dim SumTmp As Double

        Dim Counter(2) As Long

        ds = New DataView(dsSumIncTax.Tables("SumIncTax"))
        dsIncComTax = New DataView(dsSumIncComTax.Tables("SumIncComTax"))
        dsTax = New DataView(dsSumTax.Tables("SumTax"))
        dsSSF = New DataView(dsSumSSF.Tables("SumSSF"))
        dsPF = New DataView(dsSumPF.Tables("SumPF"))

        Counter(0) = 0
        Counter(1) = 0
        Counter(2) = 0

        Counter(0) = dsPersonTmp.Tables("PersonTmp").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        XtraProgressBar1.Visible = True
        For Each r In dsPersonTmp.Tables("PersonTmp").Rows
            Application.DoEvents()

            Counter(1) = Counter(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(Counter(1) / Counter(0) * 100)
                XtraProgressBar1.TextBegin = r.Item("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If

            SumIncTaxD = 0
            SumTaxD = 0
            SumSSFD = 0
            SumPFD = 0
            ClearVariable() ' 13/01/2020
            '---- 1 sum ภาษี ----
            sqlStr = " Select Sum(Amount * IncomeTypeNum ) as SumIncTax , PRT_Payment.PersonID" & _
                     " From Prt_Payment , PR_ConfigIncome" & _
                     " Where prt_Payment.Personid = " & r.Item("PersonID") & _
                     " and Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                     " and Payyear = '" & TYY & "' " & _
                     " and ( ChkTax = 1 or PRT_Payment.IncomeAuto = 'A20') and " & _
                     " PRT_Payment.IncomeAuto <> 'A18' and " & _
                     " PRT_Payment.IncomeAuto <> 'A19' " & _
                     " and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "

            Try
                dsSumIncTax.Tables("SumIncTax").Clear()
            Catch ex As Exception

            End Try
            daSumIncTax.GetDataset(dsSumIncTax, sqlStr, "SumIncTax")
            If dsSumIncTax.Tables("SumIncTax").Rows.Count > 0 Then
                SumIncTaxD = Val(dsSumIncTax.Tables("SumIncTax").Rows(0).Item("SumIncTax") & "") 'SumIncTax
            Else
                SumIncTaxD = 0
            End If
            If SumIncTaxD > 0 Then
                '====== 2 sum ภาษีจ่ายไปแล้ว ทั้งหมด E5
                sqlStr = " Select Sum(Amount  ) as SumTax , PRT_Payment.PersonID" & _
                         " From Prt_Payment , PR_ConfigIncome" & _
                         " Where prt_payment.Personid = " & r.Item("PersonID") & _
                         " and  Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "'" & _
                         " and PRT_Payment.IncomeAuto = 'E5'" & _
                         " and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "

                Try
                    dsSumTax.Tables("SumTax").Clear()
                Catch ex As Exception

                End Try
                daSumTax.GetDataset(dsSumTax, sqlStr, "SumTax")
                If dsSumTax.Tables("SumTax").Rows.Count = 0 Then
                    SumTaxD = 0
                Else
                    SumTaxD = Val(dsSumTax.Tables("SumTax").Rows(0).Item("SumTax") & "") 'SumTax
                End If

                '=== 3 sum ประกันสังคม
                sqlStr = " Select Sum(Amount  ) as SumSSF , PRT_Payment.PersonID" & _
                         " From Prt_Payment , PR_ConfigIncome" & _
                         " Where prt_payment.Personid = " & r.Item("PersonID") & _
                         " and  Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "'" & _
                         "and PRT_Payment.IncomeAuto = 'E7'" & _
                         " and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "

                Try
                    dsSumSSF.Tables("SumSSF").Clear()
                Catch ex As Exception

                End Try
                daSumSSF.GetDataset(dsSumSSF, sqlStr, "SumSSF")
                If dsSumSSF.Tables("SumSSF").Rows.Count = 0 Then
                    SumSSFD = 0
                Else
                    SumSSFD = Val(dsSumSSF.Tables("SumSSF").Rows(0).Item("SumSSF") & "") 'SumSSF
                End If

                '=== 4 sum กองทุนสำรองเลี้ยงชีพ
                sqlStr = " Select Sum(Amount  ) as SumPF , PRT_Payment.PersonID" & _
                         " From Prt_Payment , PR_ConfigIncome" & _
                         " Where prt_payment.Personid = " & r.Item("PersonID") & _
                         " and  Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "'" & _
                         " and PRT_Payment.IncomeAuto = 'E8'" & _
                         " and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "

                Try
                    dsSumPF.Tables("SumPF").Clear()
                Catch ex As Exception

                End Try
                daSumPF.GetDataset(dsSumPF, sqlStr, "SumPF")
                If dsSumPF.Tables("SumPF").Rows.Count = 0 Then
                    SumPFD = 0
                Else
                    SumPFD = Val(dsSumPF.Tables("SumPF").Rows(0).Item("SumPF") & "") 'SumPF
                End If


                SumK = 0
                PayPFKPE = 0
                If SumPFD > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ProvidentPay")) Then
                    PayPFKPE = SumPFD - Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ProvidentPay"))
                    If PayPFKPE > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ProvidentMax")) Then
                        PayPFKPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ProvidentMax"))
                    End If
                End If
                If PayPFKPE > dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ProvidentMaxPay") * SumIncTaxD / 100 Then
                    PayPFKPE = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ProvidentMaxPay") * SumIncTaxD / 100
                End If
                SumK = PayPFKPE   ' 1
                PayOvrAge = 0
                PayOvrAgeSW = 0
                Try
                    If r.Item("OvrAge") = True Then
                        PayOvrAge = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("OvrAge")
                    End If
                Catch ex As Exception
                    PayOvrAge = 0
                End Try
                Try
                    If r.Item("OvrAgeSW") = True Then
                        PayOvrAgeSW = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("OvrAge")
                    End If
                Catch ex As Exception
                    PayOvrAgeSW = 0
                End Try
                SumK = SumK + PayOvrAge + PayOvrAgeSW

                SumKH = 0
                PersonMoney = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Person"))
                If r.Item("Maritalid") = 2 Then '=คู่
                    If r.Item("WorkSpouseID") = "Y" And r.Item("SpouseTaxTypeID") = "S" Then ' ถ้าคู่สมรสทำงาน และ SpouseTaxTypeID ใบเสียภาษี
                        PaySpouse = 0
                        PayChildNStudy = Val(r.Item("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildNStudy")) / 2
                        PayChildYStudy = Val(r.Item("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildYStudy")) / 2
                        PayFatherPE = 0
                        PayMatherPE = 0
                        PayInsureSW = 0
                    End If
                    If r.Item("WorkSpouseID") = "N" Then '  ถ้าคู่สมรสไม่ใบเสียภาษี
                        PaySpouse = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Spouse"))
                        PayChildNStudy = Val(r.Item("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildNStudy"))
                        PayChildYStudy = Val(r.Item("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildYStudy"))

                        If r.Item("SPChkFather") <> 0 Then
                            PayFatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SPFamily"))
                        End If

                        If r.Item("SPChkMather") <> 0 Then
                            PayMatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SPFamily"))
                        End If

                        If r.Item("SPInsure") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsureSpouse")) Then
                            PayInsureSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsureSpouse"))
                        Else
                            PayInsureSW = r.Item("SPInsure")
                        End If
                    End If

                    If r.Item("WorkSpouseID") = "Y" And r.Item("SpouseTaxTypeID") = "C" Then
                        PaySpouse = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Spouse"))
                        PayChildNStudy = Val(r.Item("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildNStudy"))
                        PayChildYStudy = Val(r.Item("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildYStudy"))
                        If r.Item("SPChkFather") <> 0 Then
                            PayFatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SPFamily"))
                        End If
                        If r.Item("SPChkMather") <> 0 Then
                            PayMatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SPFamily"))
                        End If
                        If r.Item("SPInsure") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsureSpouse")) Then
                            PayInsureSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsureSpouse"))
                        Else
                            PayInsureSW = Val(r.Item("SPInsure") & "")
                        End If
                    End If
                Else
                    PaySpouse = 0
                    PayChildNStudy = Val(r.Item("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildNStudy"))
                    PayChildYStudy = Val(r.Item("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildYStudy"))
                End If


                If r.Item("ChkFather") <> 0 Then
                    PayFatherPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Family"))
                End If

                If r.Item("ChkMather") <> 0 Then
                    PayMatherPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Family"))
                End If

                If r.Item("InsurePerson") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsurePerson")) Then
                    PayInsurePE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsurePerson"))
                Else
                    PayInsurePE = Val(r.Item("InsurePerson") & "")
                End If

                If r.Item("MaritalID") = 2 Then  '=คู่  ประกัน
                    PayInsParent = 0
                    If r.Item("WorkSpouseID") = "N" _
                        Or (r.Item("WorkSpouseID") = "Y" And r.Item("SpouseTaxTypeID") = "C") Then   ' ถ้าคู่สมรสไม่ใบเสียภาษี

                        Try
                            If r.Item("InsF") = True Then
                                PayInsParent = PayInsParent + Val(r.Item("InsAmtF") & "")
                            End If
                        Catch ex As Exception
                            PayInsParent = 0
                        End Try

                        Try
                            If r.Item("InsM") = True Then
                                PayInsParent = PayInsParent + Val(r.Item("InsAmtM") & "")
                            End If
                        Catch ex As Exception
                            PayInsParent = 0
                        End Try

                        Try
                            If r.Item("InsFSW") = True Then
                                PayInsParent = PayInsParent + Val(r.Item("InsAmtFSW") & "")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try

                        Try
                            If r.Item("InsMSW") = True Then
                                PayInsParent = PayInsParent + Val(r.Item("InsAmtMSW") & "")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try


                        If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsParent") Then
                            PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsParent")
                        End If
                    Else
                        Try
                            If r.Item("InsF") = True Then
                                PayInsParent = PayInsParent + Val(r.Item("InsAmtF") & "")
                            End If
                        Catch ex As Exception
                            PayInsParent = 0
                        End Try

                        Try
                            If r.Item("InsM") = True Then
                                PayInsParent = PayInsParent + Val(r.Item("InsAmtM") & "")
                            End If
                        Catch ex As Exception
                            PayInsParent = 0
                        End Try

                        If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsParent") Then
                            PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsParent")
                        End If
                    End If
                Else
                    PayInsParent = 0
                    Try
                        If r.Item("InsF") = True Then
                            PayInsParent = PayInsParent + Val(r.Item("InsAmtF") & "")
                        End If
                    Catch ex As Exception
                        PayInsParent = PayInsParent + 0
                    End Try

                    Try
                        If r.Item("InsM") = True Then
                            PayInsParent = PayInsParent + Val(r.Item("InsAmtM") & "")
                        End If
                    Catch ex As Exception
                        PayInsParent = PayInsParent + 0
                    End Try
                    If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsParent") Then
                        PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsParent")
                    End If

                End If


                If SumPFD > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ProvidentPay")) Then
                    PayPFKHPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ProvidentPay"))
                Else
                    PayPFKHPE = SumPFD
                End If
                '====== RMF  ===============================

                PayRMFPE = r.Item("RMF")
                If r.Item("RMF") > dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("RMFPay") * SumIncTaxD / 100 Then
                    PayRMFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("RMFPay") * SumIncTaxD / 100
                Else
                    SumTmp = r.Item("RMF") + PayPFKPE + PayPFKHPE
                    If SumTmp > dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("RMFMax") Then
                        PayRMFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("RMFMax") - PayPFKPE - PayPFKHPE
                        If PayRMFPE < 0 Then
                            PayRMFPE = 0
                        End If
                    End If
                End If

                '====== LTF  ===============================
                If Val(r.Item("LTF") & "") > dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("LTFPay") * SumIncTaxD / 100 Then
                    PayLTFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("LTFPay") * SumIncTaxD / 100
                Else
                    PayLTFPE = Val(r.Item("LTF") & "")
                    If PayLTFPE > dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("LTFMax") Then
                        PayLTFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("LTFMax")
                    End If
                End If

                '====== Interest  ===============================

                If Val(r.Item("Interest") & "") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Interest")) Then
                    PayInterestPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Interest"))
                Else
                    PayInterestPE = Val(r.Item("Interest") & "")
                End If
                PaySocialPE = SumSSFD

                '====== sum Sum ค่าลดหย่อน ========================
                SumKH = PersonMoney + PaySpouse + PayChildNStudy + PayChildYStudy + PayFatherPE + PayMatherPE + PayFatherSW + PayMatherSW + PayInsurePE + PayInsureSW + PayPFKHPE + PayRMFPE + PayLTFPE + PayInterestPE + PaySocialPE + PayInsParent

                TaxSum = SumIncTaxD
                SumTaxTotal1 = TaxSum - SumK ' จำนวนเงินได้อยู่หลังหัก (ค่าใช้จ่าย ค่าลดหย่อน ) ก่อนภาษี  'SumTaxTotal1 NetOfCost
                'Person หักค่าใช้จ่าย 'Person HalfTax -  NET-OFF COST

                Person = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("PersonPercent") * SumTaxTotal1 / 100
                If Person > dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("PersonMoney") Then
                    Person = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("PersonMoney")
                End If
                SumTaxTotal2 = SumTaxTotal1 - Person ' จำนวนเงินได้อยู่หลังหัก (ค่าใช้จ่าย ค่าลดหย่อน ) ก่อนภาษี
                SumTaxTotal3 = SumTaxTotal2 - SumKH
                If SumTaxTotal3 > 0 Then
                    SumTaxStudy = Val(r.Item("Study") & "") * dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("StudyPay")
                    If SumTaxStudy > SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("StudyMax") / 100 Then
                        SumTaxStudy = SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("StudyMax") / 100
                    End If
                    SumTaxSport = Val(r.Item("Sport") & "") * dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SportPay")
                    If SumTaxSport > SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SportMax") / 100 Then
                        SumTaxSport = SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SportMax") / 100
                    End If
                Else
                    SumTaxStudy = 0
                    SumTaxSport = 0
                End If

                SumTaxTotal4 = SumTaxTotal3 - SumTaxStudy - SumTaxSport

                SumTaxDonate = Val(r.Item("Donate") & "")

                If SumTaxDonate > Math.Abs(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Donate") * SumTaxTotal4 / 100) Then
                    SumTaxDonate = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Donate") * SumTaxTotal4 / 100
                End If

                SumTaxTotal5 = SumTaxTotal4 - SumTaxDonate

                TaxPay = CalTax(SumTaxTotal5)
                TaxSumPayPast = SumTaxD
                TaxAll = TaxPay - TaxSumPayPast
                SaveTax91(r.Item("PersonID"))

            End If

        Next
        XtraProgressBar1.Visible = False

    End Sub


End Class
