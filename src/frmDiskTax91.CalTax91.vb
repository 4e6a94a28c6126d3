Option Compare Text
Imports System.Data.SqlClient
Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    Private Sub CalTax91()

        Dim VoidPension, PaySPInsure As Double
        Dim rowPersonCode As DataRow
        Dim rowGrid As DataRow
        Dim Total(2) As Long
        Dim PersonIncome, PersonOutcome As Double
        Dim SumPFAmount, SumSocialAmount As Double

        Dim dv As DataView
        Dim dvIncComTax As DataView
        Dim dvTax As DataView
        Dim dvSSF As DataView
        Dim dvPF As DataView

        dv = New DataView(dsSumIncTax.Tables("SumIncTax"))
        dvIncComTax = New DataView(dsSumIncComTax.Tables("SumIncComTax"))
        dvTax = New DataView(dsSumTax.Tables("SumTax"))
        dvSSF = New DataView(dsSumSSF.Tables("SumSSF"))
        dvPF = New DataView(dsSumPF.Tables("SumPF"))

        Total(0) = 0 : Total(1) = 0 : Total(2) = 0
        '------------------------------------------------------------------------------------------------

        Total(0) = dsPersonCode.Tables("PersonCode").Rows.Count

        XtraProgressBar1.Visible = True : XtraProgressBar1.BarValue = 0
        XtraProgressBar1.Visible = True

        '------------------------------------------------------------------------------------------

        For Each rowPersonCode In dsPersonCode.Tables("PersonCode").Rows
            Application.DoEvents()
            Total(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(Total(1) / Total(0) * 100)
                XtraProgressBar1.TextBegin = rowPersonCode("PersonCode") & "  " : XtraProgressBar1.BarPerformStep(False)
            End If

            sqlStr = " SELECT DISTINCT             Pnt_Person.PersonID , PNT_Person.PersonCode, PRT_DataPay.TaxTypeID, PRT_DataPay.ChildStudy, PRT_DataPay.ChildNOStudy," & _
                                                " PRT_DataPay.InsurePerson, PRT_DataPay.Collect, PRT_DataPay.Comfort, PRT_DataPay.Interest, PRT_DataPay.Donate," & _
                                                " PRT_DataPay.RMF, PRT_DataPay.LTF," & _
                                                "           PRT_DataPay.TaxMode, PRT_DataPay.WorkSpouseID, PRT_DataPay.SpouseTaxTypeID, PRT_DataPay.SPInsure, PRT_DataPay.SPCollect," & _
                                                "                       PRT_DataPay.SPComfort, PRT_DataPay.SPInterest, PRT_DataPay.SPDonate, PRT_DataPay.SPRMF, PRT_DataPay.SPLTF," & _
                                                "                       PRT_DataPay.SPTotalIncome, PRT_DataPay.SPSSF, PRT_DataPay.SPTax, PRT_DataPay.SPPF, PRT_DataPay.Study, PRT_DataPay.SPStudy," & _
                                                "                       PRT_DataPay.FatherID, PRT_DataPay.ChkFather, PRT_DataPay.MatherID, PRT_DataPay.ChkMather, PRT_DataPay.SPChkFather," & _
                                                "                       PRT_DataPay.SPChkMather, PNT_PersonDetail.MaritalID, PRT_DataPay.OvrAge, PRT_DataPay.OvrAgeSW, PRT_DataPay.InsF, PRT_DataPay.InsM," & _
                                                "                       PRT_DataPay.InsFSW, PRT_DataPay.InsMSW, PRT_DataPay.InsAmtF, PRT_DataPay.InsAmtM, PRT_DataPay.InsAmtFSW, PRT_DataPay.InsAmtMSW," & _
                                                "     0 as       Sport, 0 as  Home, 0 as HomeSP , PRT_DataPay.ChkMarried  , Handicap ," & _
                                                " Tour,SPTotalIncome , SPSSF , SPTax , SPPF ,EmpPensionIns , Disabled , FirstHome , 0 as HomeRepair , 0 as CarRepair , FirstHomeNew , Festival ,Festival_1 ,Festival_2 ,Shopping ,ANC ,Confined ,Health,tour_Secondary,SSFPay,PFSavingnation" & _
                                                " FROM         PNT_Person INNER JOIN                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                                                "                      PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID where  pnt_person.personid = " & rowPersonCode("PersonID") & ""
            Try : ds91.Tables("PersonCode").Clear() : Catch ex As Exception : End Try
            da91.GetDataset(ds91, sqlStr, "PersonCode")

            If ds91.Tables("PersonCode").Rows.Count <> 0 Then

                rowGrid = ds91.Tables("PersonCode").Rows(0)

                PersonIncome = 0 : PersonOutcome = 0
                SumSocialAmount = 0 : SumPFAmount = 0
                ClearVariable()

                '=================================================================================================================

                sqlStr = " Select Sum(Amount * IncomeTypeNum ) as SumCPS , PRT_Payment.PersonID From Prt_Payment , PR_ConfigIncome Where prt_Payment.Personid = " & rowGrid("PersonID") & " and Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "'  and   PRT_Payment.IncomeAuto ='A19'  and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "

                Try : dsSumCPS.Tables("SumCPS").Clear() : Catch ex As Exception : End Try
                daSumCPS.GetDataset(dsSumCPS, sqlStr, "SumCPS")
                EmpSumCPS = 0
                If dsSumCPS.Tables("SumCPS").Rows.Count = 0 Then
                    EmpSumCPS = 0
                Else
                    EmpSumCPS = Val(dsSumCPS.Tables("SumCPS").Rows(0)("SumCPS") & "")
                End If


                sqlStr = " Select Sum(Amount * IncomeTypeNum ) as SumIncTax , PRT_Payment.PersonID From Prt_Payment , PR_ConfigIncome Where prt_Payment.Personid = " & rowGrid("PersonID") & " and Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "'  and ( ChkTax = 1 or PRT_Payment.IncomeAuto = 'A20') and  PRT_Payment.IncomeAuto <> 'A18'  and  PRT_Payment.IncomeAuto <> 'A19'  and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "
                Try : dsSumIncTax.Tables("SumIncTax").Clear() : Catch ex As Exception : End Try
                daSumIncTax.GetDataset(dsSumIncTax, sqlStr, "SumIncTax")
                If dsSumIncTax.Tables("SumIncTax").Rows.Count = 0 Then
                    PersonIncome = 0 + EmpSumCPS
                Else
                    PersonIncome = Val(dsSumIncTax.Tables("SumIncTax").Rows(0)("SumIncTax") & "") + EmpSumCPS
                End If
                '-----------------
                sqlStr = " Select Sum(Amount  ) as SumTax , PRT_Payment.PersonID From Prt_Payment , PR_ConfigIncome Where prt_payment.Personid = " & rowGrid("PersonID") & " and  Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "' and PRT_Payment.IncomeAuto = 'E5' and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "
                Try : dsSumTax.Tables("SumTax").Clear() : Catch ex As Exception : End Try
                daSumTax.GetDataset(dsSumTax, sqlStr, "SumTax")
                If dsSumTax.Tables("SumTax").Rows.Count = 0 Then
                    PersonOutcome = 0
                Else
                    PersonOutcome = Val(dsSumTax.Tables("SumTax").Rows(0)("SumTax") & "")
                End If

                '=========================================================================
                sqlStr = " Select Sum(Amount  ) as SumSSF , PRT_Payment.PersonID From Prt_Payment , PR_ConfigIncome Where prt_payment.Personid = " & rowGrid("PersonID") & " and  Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "'and PRT_Payment.IncomeAuto = 'E7' and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "
                Try : dsSumSSF.Tables("SumSSF").Clear() : Catch ex As Exception : End Try
                daSumSSF.GetDataset(dsSumSSF, sqlStr, "SumSSF")
                If dsSumSSF.Tables("SumSSF").Rows.Count = 0 Then
                    SumSocialAmount = 0
                Else
                    SumSocialAmount = Val(dsSumSSF.Tables("SumSSF").Rows(0)("SumSSF") & "")
                End If

                sqlStr = " Select Sum(Amount  ) as SumPF , PRT_Payment.PersonID From Prt_Payment , PR_ConfigIncome Where prt_payment.Personid = " & rowGrid("PersonID") & " and  Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "' and PRT_Payment.IncomeAuto = 'E8' and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "
                Try : dsSumPF.Tables("SumPF").Clear() : Catch ex As Exception : End Try
                daSumPF.GetDataset(dsSumPF, sqlStr, "SumPF")
                If dsSumPF.Tables("SumPF").Rows.Count = 0 Then
                    SumPFAmount = 0
                Else
                    SumPFAmount = Val(dsSumPF.Tables("SumPF").Rows(0)("SumPF") & "")
                End If

                SumK = 0 : PayPFKPE = 0

                If SumPFAmount > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentPay")) Then
                    PayPFKPE = SumPFAmount - Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentPay"))

                    If PayPFKPE > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentMax") & "") Then
                        PayPFKPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentMax") & "")
                    End If
                End If

                If PayPFKPE > (dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentMaxPay") * PersonIncome / 100) Then
                    PayPFKPE = dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentMaxPay") * PersonIncome / 100
                End If
                SumK = PayPFKPE


                '------------------- ลดหย่อนทุกคน ---------------------------------------
                PayOvrAge = 0 : PayOvrAgeSW = 0


                Try
                    If rowGrid("OvrAge") = True Then
                        PayOvrAge = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("OvrAge") & "")
                    End If
                Catch ex As Exception
                    PayOvrAge = 0
                End Try

                Try
                    If rowGrid("OvrAgeSW") = True Then
                        PayOvrAgeSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("OvrAge") & "")
                    End If
                Catch ex As Exception
                    PayOvrAgeSW = 0
                End Try

                EmpSumCPSReduce = EmpSumCPS

                Try : ds.Tables("ChkOut").Clear() : Catch ex As Exception : End Try

                sqlStr = "Select  Out  from PRT_CompensateRecord Where Personid = " & rowGrid("PersonID") & " and Out = 1  and CPSYear = '" & TYY & "'  "
                da.GetDataset(ds, sqlStr, "ChkOut")

                If ds.Tables("ChkOut").Rows.Count > 0 Then
                    If ds.Tables("ChkOut").Rows(0)("Out") & "" <> "" Then
                        EmpSumCPSReduce = 0
                    End If
                End If


                If EmpSumCPSReduce > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("CPSOver") & "") Then
                    EmpSumCPSReduce = dsConfigReduce.Tables("ConfigReduce").Rows(0)("CPSOver")
                End If

                Try
                    If rowGrid("Disabled") = True Then
                        PayDisabled = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Disabled") & "")
                    End If
                Catch ex As Exception
                    PayDisabled = 0
                End Try
                SumK += PayOvrAge + PayOvrAgeSW + EmpSumCPSReduce + PayDisabled


                ' ---------------------------ลดหย่อน

                SumKH = 0
                PersonMoney = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Person"))

                If rowGrid("MaritalID") = 2 Then
                    If rowGrid("WorkSpouseID") = "Y" And rowGrid("SpouseTaxTypeID") = "S" And rowGrid("ChkMarried") = True Then
                        PaySpouse = 0
                        PayChildNStudy = Val(rowGrid("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy")) / 2
                        PayChildYStudy = Val(rowGrid("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy")) / 2
                        PayFatherPE = 0
                        PayMatherPE = 0
                        PayInsureSW = 0

                    End If
                    If rowGrid("WorkSpouseID") = "Y" And rowGrid("SpouseTaxTypeID") = "S" And rowGrid("ChkMarried") = False Then
                        PaySpouse = 0
                        PayChildNStudy = Val(rowGrid("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy"))
                        PayChildYStudy = Val(rowGrid("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy"))
                        PayFatherPE = 0
                        PayMatherPE = 0
                        PayInsureSW = 0

                    End If
                    If rowGrid("WorkSpouseID") = "N" Then
                        PaySpouse = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Spouse"))
                        PayChildNStudy = Val(rowGrid("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy"))
                        PayChildYStudy = Val(rowGrid("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy"))
                        If rowGrid("SPChkFather") <> 0 Then
                            PayFatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SPFamily"))
                        End If
                        If rowGrid("SPChkMather") <> 0 Then
                            PayMatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SPFamily"))
                        End If
                        If rowGrid("SPInsure") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsureSpouse")) Then
                            PayInsureSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsureSpouse"))
                        Else
                            PayInsureSW = rowGrid("SPInsure")
                        End If
                    End If

                    If rowGrid("WorkSpouseID") = "Y" And rowGrid("SpouseTaxTypeID") = "C" Then
                        PaySpouse = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Spouse"))
                        PayChildNStudy = Val(rowGrid("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy"))
                        PayChildYStudy = Val(rowGrid("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy"))
                        If rowGrid("SPChkFather") <> 0 Then
                            PayFatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SPFamily"))
                        End If
                        If rowGrid("SPChkMather") <> 0 Then
                            PayMatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SPFamily"))
                        End If
                        If rowGrid("SPInsure") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsureSpouse")) Then
                            PayInsureSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsureSpouse"))
                        Else
                            PayInsureSW = rowGrid("SPInsure")
                        End If
                    End If
                    If rowGrid("WorkSpouseID") = "-" And rowGrid("SpouseTaxTypeID") = "-" Then
                        PaySpouse = 0
                        PayChildNStudy = Val(rowGrid("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy"))
                        PayChildYStudy = Val(rowGrid("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy"))
                    End If
                Else
                    PaySpouse = 0
                    PayChildNStudy = Val(rowGrid("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy"))
                    PayChildYStudy = Val(rowGrid("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy"))
                End If

                If rowGrid("ChkFather") <> 0 Then
                    PayFatherPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Family"))
                End If
                If rowGrid("ChkMather") <> 0 Then
                    PayMatherPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Family"))
                End If
                If rowGrid("InsurePerson") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson")) Then
                    PayInsurePE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson"))
                    PayHealth = 0
                Else
                    If Val(rowGrid("Health") & "") <> 0 Then
                        If Val(rowGrid("InsurePerson") & "") + Val(rowGrid("Health") & "") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson")) Then
                            PayInsurePE = rowGrid("InsurePerson")
                            PayHealth = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson")) - PayInsurePE
                        Else
                            If Val(rowGrid("Health") & "") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("HealthMax") & "") Then
                                PayInsurePE = rowGrid("InsurePerson")
                                PayHealth = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("HealthMax") & "")
                            Else
                                PayInsurePE = rowGrid("InsurePerson")
                                PayHealth = Val(rowGrid("Health") & "")
                            End If
                        End If
                    Else
                        PayInsurePE = rowGrid("InsurePerson")
                        PayHealth = 0
                    End If


                End If
                '------------
                If rowGrid("MaritalID") = 2 Then
                    If rowGrid("WorkSpouseID") = "Y" And rowGrid("SpouseTaxTypeID") = "C" Then

                        PaySPInsure = (dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonPercent") * rowGrid("SPTotalIncome") / 100)


                        PayInsureSW = Val(rowGrid("SPInsure") & "")

                        If PaySPInsure > dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonMoney") Then
                            PaySPInsure = dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonMoney")
                        End If

                        If rowGrid("SPInsure") > (rowGrid("SPTotalIncome") - PaySPInsure + 10000) Then
                            PayInsureSW = rowGrid("SPTotalIncome") - PaySPInsure + 10000
                        End If

                        If rowGrid("SPInsure") > dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson") Then
                            PayInsureSW = dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson")
                        End If
                    End If
                    If rowGrid("WorkSpouseID") = "Y" And rowGrid("SpouseTaxTypeID") = "S" Then
                        PayInsureSW = 0
                    End If
                End If '-----------------------------------

                PayFirstHome = 0

                If rowGrid("MaritalID") = 2 Then
                    PayInsParent = 0
                    If rowGrid("WorkSpouseID") = "N" Or (rowGrid("WorkSpouseID") = "Y" And rowGrid("SpouseTaxTypeID") = "C") Then
                        Try
                            If rowGrid("InsF") = True Then
                                PayInsParent = PayInsParent + rowGrid("InsAmtF")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try
                        Try
                            If rowGrid("InsM") = True Then
                                PayInsParent = PayInsParent + rowGrid("InsAmtM")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try
                        Try
                            If rowGrid("InsFSW") = True Then
                                PayInsParent = PayInsParent + rowGrid("InsAmtFSW")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try
                        Try
                            If rowGrid("InsMSW") = True Then
                                PayInsParent = PayInsParent + rowGrid("InsAmtMSW")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try
                        If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent") Then
                            PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent")
                        End If
                    Else
                        Try
                            If rowGrid("InsF") = True Then
                                PayInsParent = PayInsParent + rowGrid("InsAmtF")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try
                        Try
                            If rowGrid("InsM") = True Then
                                PayInsParent = PayInsParent + rowGrid("InsAmtM")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try
                        If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent") Then
                            PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent")
                        End If
                    End If
                Else
                    PayInsParent = 0
                    Try
                        If rowGrid("InsF") = True Then
                            PayInsParent = PayInsParent + rowGrid("InsAmtF")
                        End If
                    Catch ex As Exception
                        PayInsParent = PayInsParent + 0
                    End Try
                    Try
                        If rowGrid("InsM") = True Then
                            PayInsParent = PayInsParent + rowGrid("InsAmtM")
                        End If
                    Catch ex As Exception
                        PayInsParent = PayInsParent + 0
                    End Try
                    If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent") Then
                        PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent")
                    End If
                End If
                ''----------------
                If SumPFAmount > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentPay")) Then
                    PayPFKHPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentPay"))
                Else
                    PayPFKHPE = SumPFAmount
                End If

                '-------------------------------------------

                Dim PensionInsRate, PensionInsnotOver, Calc_PensionRate, Calc_Restrictions As Double

                PensionInsRate = dsConfigReduce.Tables("ConfigReduce").Rows(0)("PensionInsRate") * PersonIncome / 100
                PensionInsnotOver = dsConfigReduce.Tables("ConfigReduce").Rows(0)("PensionInsnotOver")
                Calc_Restrictions = dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") - PayRMFPE

                Calc_PensionRate = 0 : PayPensionIns = 0

                Calc_PensionRate = Val(rowGrid("EmpPensionIns") & "")

                If Calc_PensionRate > 0 Then
                    PayPensionIns = Calc_PensionRate

                    ' Keepใบตรวจสอบสิทธิ์ประกันชีวิต
                    VoidPension = dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson") - PayInsurePE

                    Dim temp_rate As Double

                    If Calc_PensionRate < VoidPension Then
                        temp_rate = PayPensionIns
                        VoidPension = 0
                    Else
                        temp_rate = Calc_PensionRate - VoidPension
                    End If

                    If temp_rate > 0 Then
                        If temp_rate > PensionInsRate Then
                            temp_rate = PensionInsRate
                        End If
                        If temp_rate > PensionInsnotOver Then
                            temp_rate = PensionInsnotOver
                        End If
                        If temp_rate > Calc_Restrictions Then
                            temp_rate = Calc_Restrictions
                        End If
                    Else
                        temp_rate = 0
                    End If

                    PayPensionIns = VoidPension + temp_rate
                End If

                If PayPensionIns <> 0 Then
                    If PayPensionIns > PensionInsRate Then
                        PayPensionIns = PensionInsRate
                    End If
                    If PayInsurePE < Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson")) Then
                        If PayPensionIns > PensionInsnotOver Then
                            PayInsurePE = PayInsurePE + VoidPension
                            PayPensionIns = PayPensionIns - VoidPension
                        End If
                    End If
                End If


                PayRMFPE = rowGrid("RMF")

                If PayRMFPE <> 0 Then
                    If PayRMFPE > (dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFPay") * PersonIncome / 100) Then
                        PayRMFPE = (dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFPay") * PersonIncome / 100)
                    Else
                        PayRMFPE = PayRMFPE
                    End If

                    If PayPensionIns + PayRMFPE > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") & "") Then
                        PayPensionIns = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") & "") - PayRMFPE
                    End If
                    If PayPensionIns < 0 Then
                        PayPensionIns = 0
                    End If
                Else
                    PayRMFPE = 0
                End If

                Dim x1, x2 As Double
                x1 = Val(rowGrid("Comfort") & "")
                If x1 > 0 Then
                    x2 = PersonIncome * 15 / 100
                    If x1 > x2 Then
                        x1 = x2
                    End If
                    PayComfort = x1
                Else
                    PayComfort = 0
                End If
                Dim x3, x4 As Double
                x3 = Val(rowGrid("PFSavingnation") & "")
                If x3 > 0 Then
                    If x3 > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("PFSavingnation") & "") Then
                        x3 = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("PFSavingnation") & "")
                    End If
                    PayPFSavingnation = x3
                Else
                    PayPFSavingnation = 0
                End If

                '--------------------------------
                If rowGrid("LTF") > (dsConfigReduce.Tables("ConfigReduce").Rows(0)("LTFPay") * PersonIncome / 100) Then
                    PayLTFPE = (dsConfigReduce.Tables("ConfigReduce").Rows(0)("LTFPay") * PersonIncome / 100)
                Else
                    PayLTFPE = rowGrid("LTF")
                    If PayLTFPE > dsConfigReduce.Tables("ConfigReduce").Rows(0)("LTFMax") Then
                        PayLTFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0)("LTFMax")
                    End If
                End If

                PayLTFPE = 0


                If Val(rowGrid("SSFPay") & "") <> 0 Then
                    MaxSSF_Pro = PersonIncome * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SSFPay") & "") / 100
                    If MaxSSF_Pro < Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SSFMax") & "") Then
                        MaxSSF_Pro = MaxSSF_Pro
                    Else
                        MaxSSF_Pro = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SSFMax") & "")
                    End If

                    If Val(rowGrid("SSFPay") & "") > MaxSSF_Pro Then
                        PaySSFPE = MaxSSF_Pro
                    Else
                        PaySSFPE = Val(rowGrid("SSFPay") & "")
                    End If
                Else
                    PaySSFPE = 0
                End If

                If (PayRMFPE + PayPFKHPE + PayPFKPE + PayPensionIns + PayComfort + PaySSFPE + PayPFSavingnation) > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") & "") Then
                    If PayPFKPE >= Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") & "") - PayPFKHPE Then
                        PayPensionIns = 0
                        PaySSFPE = 0
                    End If
                    If PayPFKPE + PayPensionIns + PayPFKHPE + PayRMFPE + PaySSFPE + PayComfort + PayPFSavingnation > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") & "") Then
                        PayPensionIns = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") & "") - PayPFKPE - PayPFKHPE - PayRMFPE - PaySSFPE - PayComfort - PayPFSavingnation
                    End If
                    If PayPensionIns < 0 Then
                        PayPensionIns = 0
                        PaySSFPE = 0
                    End If

                    If (PayRMFPE + PayPFKHPE + PayPFKPE + PayPensionIns + PayComfort + PayPFSavingnation) > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") & "") Then
                        PayRMFPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") & "") - (PayPFKHPE + PayPFKPE + PayPensionIns + PayComfort + PayPFSavingnation)
                        PaySSFPE = 0
                    Else
                        PayRMFPE = PayRMFPE
                        PaySSFPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") & "") - (PayPFKHPE + PayPFKPE + PayPensionIns + PayComfort + PayRMFPE + PayPFSavingnation)

                        If PaySSFPE > Val(rowGrid("SSFPay") & "") Then
                            PaySSFPE = Val(rowGrid("SSFPay") & "")
                        End If
                    End If

                    If PayRMFPE < 0 Then
                        PayRMFPE = 0
                        PaySSFPE = 0
                    End If
                End If

                If (rowGrid("Interest")) > (Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Interest"))) Then
                    PayInterestPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Interest"))
                Else
                    PayInterestPE = rowGrid("Interest")
                End If

                '------------------------------
                PaySocialPE = SumSocialAmount

                '-----------------------------
                PayHome = 0

                If rowGrid("MaritalID") = 2 Then
                    If Val(rowGrid("Home") & "") > 0 Then       '----------------------------------------------------------------

                        If rowGrid("WorkSpouseID") = "Y" And rowGrid("SpouseTaxTypeID") = "S" Then
                            If rowGrid("ChkMarried") = True Then
                                If Val(rowGrid("Home") & "") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") Then
                                    PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "")
                                Else
                                    PayHome = Val(rowGrid("Home") & "")
                                End If
                            Else
                                PayHome = Val(rowGrid("Home") & "") / 2
                                If PayHome > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") / 2 Then
                                    PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home")) / 2
                                End If
                            End If
                        End If

                        If rowGrid("WorkSpouseID") = "Y" And rowGrid("SpouseTaxTypeID") = "C" Then
                            If Val(rowGrid("Home") & "") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") Then
                                PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "")
                            Else
                                PayHome = Val(rowGrid("Home") & "")
                            End If
                        End If
                        If rowGrid("WorkSpouseID") = "N" And rowGrid("SpouseTaxTypeID") = "C" Then
                            If Val(rowGrid("Home") & "") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") Then
                                PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "")
                            Else
                                PayHome = Val(rowGrid("Home") & "")
                            End If
                        End If
                        If rowGrid("WorkSpouseID") = "N" And rowGrid("SpouseTaxTypeID") = "S" Then
                            If rowGrid("Home") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") Then
                                PayHome = (Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & ""))
                            Else
                                PayHome = Val(rowGrid("Home") & "")
                            End If
                        End If
                    End If
                Else
                    If Val(rowGrid("Home") & "") > 0 Then
                        If Val(rowGrid("Home") & "") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") Then
                            PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "")
                        Else
                            PayHome = Val(rowGrid("Home") & "")
                        End If
                    End If
                End If

                If Val(rowGrid("Handicap") & "") > 0 Then
                    PayHandicap = Val(rowGrid("Handicap") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Handicap") & "")
                Else
                    PayHandicap = 0
                End If

                If Val(rowGrid("tour") & "") > 0 Then
                    If Val(rowGrid("tour") & "") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("tour") & "") Then
                        PayTour = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("tour") & "")
                    Else
                        PayTour = Val(rowGrid("tour") & "")
                    End If
                Else
                    PayTour = 0
                End If

                If Val(rowGrid("tour_Secondary") & "") > 0 Then
                    If Val(rowGrid("tour_Secondary") & "") > 20000 - PayTour Then
                        Paytour_Secondary = 20000 - PayTour
                    Else
                        Paytour_Secondary = Val(rowGrid("tour_Secondary") & "")
                    End If

                Else
                    Paytour_Secondary = 0
                End If


                'PayFirstHomeNew

                If Val(rowGrid("FirstHomeNew") & "") > 0 Then
                    PayFirstHomeNew = Val(rowGrid("FirstHomeNew") & "")
                End If

                If Val(rowGrid("FirstHomeNew") & "") > 120000 Then
                    PayFirstHomeNew = 120000
                End If

                'Festival
                If Val(rowGrid("Festival") & "") > 0 Then
                    If Val(rowGrid("Festival") & "") > Val(dsReduce_year.Tables("ReduceFestival").Rows(0)("Festival") & "") Then
                        PayFestival = Val(dsReduce_year.Tables("ReduceFestival").Rows(0)("Festival") & "")
                    Else
                        PayFestival = Val(rowGrid("Festival") & "")
                    End If
                Else
                    PayFestival = 0
                End If

                'Festival_1
                If Val(rowGrid("Festival_1") & "") > 0 Then
                    If Val(rowGrid("Festival_1") & "") > Val(dsReduce_year.Tables("ReduceFestival").Rows(0)("Festival_1") & "") Then
                        PayFestival_1 = Val(dsReduce_year.Tables("ReduceFestival").Rows(0)("Festival_1") & "")
                    Else
                        PayFestival_1 = Val(rowGrid("Festival_1") & "")
                    End If
                Else
                    PayFestival_1 = 0
                End If

                'Festival_2
                If Val(rowGrid("Festival_2") & "") > 0 Then
                    If Val(rowGrid("Festival_2") & "") > Val(dsReduce_year.Tables("ReduceFestival").Rows(0)("Festival_2") & "") Then
                        PayFestival_2 = Val(dsReduce_year.Tables("ReduceFestival").Rows(0)("Festival_2") & "")
                    Else
                        PayFestival_2 = Val(rowGrid("Festival_2") & "")
                    End If
                Else
                    PayFestival_2 = 0
                End If

                'Shopping
                If Val(rowGrid("Shopping") & "") > 0 Then
                    If Val(rowGrid("Shopping") & "") > Val(dsReduce_year.Tables("ReduceFestival").Rows(0)("Shopping") & "") Then
                        PayShopping = Val(dsReduce_year.Tables("ReduceFestival").Rows(0)("Shopping") & "")
                    Else
                        PayShopping = Val(rowGrid("Shopping") & "")
                    End If
                Else
                    PayShopping = 0
                End If

                'PayHomeRepair , PayCarRepair
                PayHomeRepair = 0
                PayCarRepair = 0

                PayANC = Val(rowGrid("ANC") & "")
                PayConfined = Val(rowGrid("Confined") & "")

                If Val(PayANC) > 0 Or Val(PayConfined) > 0 Then

                    If (Val(PayANC) + Val(PayConfined)) > 60000 Then

                        If PayConfined > 60000 Then
                            PayConfined = 60000
                            PayANC = 0
                        ElseIf PayANC > 60000 Then
                            PayConfined = 0
                            PayANC = 60000
                        Else
                            PayConfined = Val(PayConfined)
                            PayANC = 60000 - Val(PayConfined)
                        End If
                    Else
                        PayConfined = Val(PayConfined)
                        PayANC = Val(PayANC)

                    End If
                Else
                    PayConfined = 0
                    PayANC = 0
                End If


                '------------------



                '================ รายได้สามี / ภรรยา

                Dim SPTotalIncome, SPTax, SPSSF, SPPF As Double

                SPTotalIncome = 0 : SPTax = 0 : SPSSF = 0 : SPPF = 0

                If rowGrid("MaritalID") = 2 Then

                    If rowGrid("WorkSpouseID") = "Y" And rowGrid("SpouseTaxTypeID") = "C" Then
                        SPTotalIncome = rowGrid("SPTotalIncome")
                        SPTax = rowGrid("SPTax")
                        SPSSF = rowGrid("SPSSF")
                        SPPF = rowGrid("SPPF")
                        PaySocialPE = PaySocialPE + SPSSF

                    End If
                End If

                SumKH = PersonMoney + PaySpouse + PayChildNStudy + PayChildYStudy + PayFatherPE + PayMatherPE + PayFatherSW + PayMatherSW + PayInsurePE + PayInsureSW + PayPFKHPE + PayRMFPE +
                 PayLTFPE + PayInterestPE + PaySocialPE + PayInsParent + PayHome + PayHandicap + PayTour + PayPensionIns + PayFirstHomeNew + PayComfort + PayFestival + PayFestival_1 + PayFestival_2 + PayShopping + PayANC + PayConfined + PayHealth + Paytour_Secondary + PaySSFPE + PayPFSavingnation

                ''------------

                TaxSum = PersonIncome

                SumTaxTotal1 = TaxSum - SumK
                Person = dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonPercent") * SumTaxTotal1 / 100

                If Person > dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonMoney") Then
                    Person = dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonMoney")
                End If

                If rowGrid("MaritalID") = 2 Then
                    If rowGrid("WorkSpouseID") = "Y" And rowGrid("SpouseTaxTypeID") = "C" Then
                        SumTaxTotal1 = SumTaxTotal1 + SPTotalIncome
                        TaxSum = PersonIncome + SPTotalIncome
                        Person = Person + PaySPInsure
                    End If
                End If

                SumTaxTotal2 = SumTaxTotal1 - Person
                SumTaxTotal3 = SumTaxTotal2 - SumKH

                SumTaxStudy = rowGrid("Study") * dsConfigReduce.Tables("ConfigReduce").Rows(0)("StudyPay")
                If SumTaxStudy > SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0)("StudyMax") / 100 Then
                    SumTaxStudy = SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0)("StudyMax") / 100
                End If
                If SumTaxStudy < 0 Then
                    SumTaxStudy = 0
                End If

                SumTaxSport = Val(rowGrid("Sport") & "") * dsConfigReduce.Tables("ConfigReduce").Rows(0)("SportPay")
                If SumTaxSport > SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0)("SportMax") / 100 Then
                    SumTaxSport = SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0)("SportMax") / 100
                End If
                If SumTaxSport < 0 Then
                    SumTaxSport = 0
                End If

                SumTaxTotal4 = SumTaxTotal3 - SumTaxStudy - SumTaxSport

                SumTaxDonate = Val(rowGrid("Donate") & "")
                If SumTaxDonate > Math.Abs(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Donate") * SumTaxTotal4 / 100) Then
                    SumTaxDonate = dsConfigReduce.Tables("ConfigReduce").Rows(0)("Donate") * SumTaxTotal4 / 100
                End If
                If SumTaxDonate < 0 Then
                    SumTaxDonate = 0
                End If

                SumTaxTotal5 = SumTaxTotal4 - SumTaxDonate
                TaxPay = CalTax(SumTaxTotal5)

                TaxSumPayPast = PersonOutcome + SPTax
                TaxAll = TaxPay - TaxSumPayPast


                SaveTax91(rowGrid("PersonID"))


            End If
        Next

        XtraProgressBar1.Visible = False

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from ClassC_Slip.
    Dim da91 As New Mydata(adoConn)
    Dim daSumCPS As New Mydata(adoConn)
    Dim ds91 As New DataSet
    Dim dsSumCPS As New DataSet

    Dim MaxSSF_Pro As Double
End Class
