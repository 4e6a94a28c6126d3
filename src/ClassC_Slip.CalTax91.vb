Option Compare Text
#Region "Imports"

Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

#End Region

Partial Public Class ClassC_Slip

    Private Sub CalTax91()
        Dim drPersonCode As DataRow
        Dim PercentSpouse As Double
        Dim dvSumIncTax As DataView = New DataView(dsSumIncTax.Tables("SumIncTax"))
        Dim dvSumIncTaxCom As DataView = New DataView(dsSumIncComTax.Tables("SumIncComTax"))
        Dim dvSumTax As DataView = New DataView(dsSumTax.Tables("SumTax"))
        Dim dvSumSSF As DataView = New DataView(dsSumSSF.Tables("SumSSF"))
        Dim dvSumPF As DataView = New DataView(dsSumPF.Tables("SumPF"))
        Dim SumIncTax, SumTax, SumSSF, SumPF As Double
        Dim SumSportType(2) As Long
        For Each drPersonCode In dsPersoncode.Tables("PersonCode").Rows

            sqlStr = " SELECT DISTINCT " & _
                                       "            Pnt_Person.PersonID , PNT_Person.PersonCode, " & _
                                       "PRT_DataPay.TaxTypeID, PRT_DataPay.ChildStudy, PRT_DataPay.ChildNOStudy, PRT_DataPay.InsurePerson, " & _
                                       "PRT_DataPay.Collect, PRT_DataPay.Comfort, PRT_DataPay.Interest, PRT_DataPay.Donate, PRT_DataPay.RMF, PRT_DataPay.LTF, " & _
                                       "          PRT_DataPay.TaxMode, PRT_DataPay.WorkSpouseID, PRT_DataPay.SpouseTaxTypeID, PRT_DataPay.SPInsure, PRT_DataPay.SPCollect, " & _
                                       "                      PRT_DataPay.SPComfort, PRT_DataPay.SPInterest, PRT_DataPay.SPDonate, PRT_DataPay.SPRMF, PRT_DataPay.SPLTF, " & _
                                       "                      PRT_DataPay.SPTotalIncome, PRT_DataPay.SPSSF, PRT_DataPay.SPTax, PRT_DataPay.SPPF, PRT_DataPay.Study, PRT_DataPay.SPStudy, " & _
                                       "                      PRT_DataPay.FatherID, PRT_DataPay.ChkFather, PRT_DataPay.MatherID, PRT_DataPay.ChkMather, PRT_DataPay.SPChkFather, " & _
                                       "                      PRT_DataPay.SPChkMather, PNT_PersonDetail.MaritalID, PRT_DataPay.OvrAge, PRT_DataPay.OvrAgeSW, PRT_DataPay.InsF, PRT_DataPay.InsM, " & _
                                       "                      PRT_DataPay.InsFSW, PRT_DataPay.InsMSW, PRT_DataPay.InsAmtF, PRT_DataPay.InsAmtM, PRT_DataPay.InsAmtFSW, PRT_DataPay.InsAmtMSW,   " & _
                                       "  0 as       Sport, 0 as  Home, 0 as HomeSP , PRT_DataPay.ChkMarried  , Handicap , Tour,SPTotalIncome , SPSSF , SPTax , SPPF ,EmpPensionIns ," & _
                                       " Disabled , FirstHome , 0 as HomeRepair , 0 as CarRepair " & _
                                       "FROM         PNT_Person INNER JOIN" & _
                                       "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                                       "                      PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID" & _
                                       " where  pnt_person.personid = " & drPersonCode("PersonID") & ""

            Try
                ds91.Tables("PersonCode").Clear()
            Catch ex As Exception
            End Try
            da91.GetDataset(ds91, sqlStr, "PersonCode")

            If ds91.Tables("PersonCode").Rows.Count <> 0 Then
                Dim dr91 As DataRow = ds91.Tables("PersonCode").Rows(0)

                SumIncTax = 0
                SumTax = 0
                SumSSF = 0
                SumPF = 0

                sqlStr = " Select Sum(Amount * IncomeTypeNum ) as SumCPS , PRT_Payment.PersonID" & _
                            " From Prt_Payment , PR_ConfigIncome" & _
                            " Where prt_Payment.Personid = " & dr91("PersonID") & _
                            " and Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                            " and Payyear = '" & TYY & "' " & _
                            " and   PRT_Payment.IncomeAuto ='A19' " & _
                            " and id_company = " & CompanyID & _
                            " Group by PRT_Payment.PersonID "
                Try
                    dsSumCPS.Tables("SumCPS").Clear()
                Catch ex As Exception
                End Try
                daSumCPS.GetDataset(dsSumCPS, sqlStr, "SumCPS")

                EmpSumCPS = 0
                If dsSumCPS.Tables("SumCPS").Rows.Count = 0 Then
                    EmpSumCPS = 0
                Else
                    EmpSumCPS = Val(dsSumCPS.Tables("SumCPS").Rows(0)("SumCPS") & "")
                End If

                sqlStr = " Select Sum(Amount * IncomeTypeNum ) as SumIncTax , PRT_Payment.PersonID" & _
                                " From Prt_Payment , PR_ConfigIncome" & _
                                " Where prt_Payment.Personid = " & dr91("PersonID") & _
                                " and Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                                " and Payyear = '" & TYY & "' " & _
                                " and ( ChkTax = 1 or PRT_Payment.IncomeAuto = 'A20')" & _
                                " and  PRT_Payment.IncomeAuto <> 'A18' " & _
                                " and  PRT_Payment.IncomeAuto <> 'A19' " & _
                                " and id_company = " & CompanyID & _
                                " Group by PRT_Payment.PersonID "
                Try
                    dsSumIncTax.Tables("SumIncTax").Clear()
                Catch ex As Exception
                End Try
                daSumIncTax.GetDataset(dsSumIncTax, sqlStr, "SumIncTax")

                If dsSumIncTax.Tables("SumIncTax").Rows.Count = 0 Then
                    SumIncTax = 0 + EmpSumCPS
                Else
                    SumIncTax = Val(dsSumIncTax.Tables("SumIncTax").Rows(0)("SumIncTax") & "") + EmpSumCPS
                End If

                sqlStr = " Select Sum(Amount  ) as SumTax , PRT_Payment.PersonID" & _
                                " From Prt_Payment , PR_ConfigIncome" & _
                                " Where prt_payment.Personid = " & dr91("PersonID") & _
                                " and  Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                                " and Payyear = '" & TYY & "'" & _
                                " and PRT_Payment.IncomeAuto = 'E5'" & _
                                " and id_company = " & CompanyID & _
                                " Group by PRT_Payment.PersonID "
                Try
                    dsSumTax.Tables("SumTax").Clear()
                Catch ex As Exception
                End Try
                daSumTax.GetDataset(dsSumTax, sqlStr, "SumTax")

                If dsSumTax.Tables("SumTax").Rows.Count = 0 Then
                    SumTax = 0
                Else
                    SumTax = Val(dsSumTax.Tables("SumTax").Rows(0)("SumTax") & "")
                End If

                sqlStr = " Select Sum(Amount  ) as SumSSF , PRT_Payment.PersonID" & _
                                " From Prt_Payment , PR_ConfigIncome" & _
                                " Where prt_payment.Personid = " & dr91("PersonID") & _
                                " and  Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                                " and Payyear = '" & TYY & "'" & _
                                "and PRT_Payment.IncomeAuto = 'E7'" & _
                                " and id_company = " & CompanyID & _
                                " Group by PRT_Payment.PersonID "
                Try
                    dsSumSSF.Tables("SumSSF").Clear()
                Catch ex As Exception
                End Try
                daSumSSF.GetDataset(dsSumSSF, sqlStr, "SumSSF")

                If dsSumSSF.Tables("SumSSF").Rows.Count = 0 Then
                    SumSSF = 0
                Else
                    SumSSF = Val(dsSumSSF.Tables("SumSSF").Rows(0)("SumSSF") & "")
                End If

                sqlStr = " Select Sum(Amount  ) as SumPF , PRT_Payment.PersonID" & _
                                " From Prt_Payment , PR_ConfigIncome" & _
                                " Where prt_payment.Personid = " & dr91("PersonID") & _
                                " and  Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                                " and Payyear = '" & TYY & "'" & _
                                " and PRT_Payment.IncomeAuto = 'E8'" & _
                                " and id_company = " & CompanyID & _
                                " Group by PRT_Payment.PersonID "
                Try
                    dsSumPF.Tables("SumPF").Clear()
                Catch ex As Exception
                End Try
                daSumPF.GetDataset(dsSumPF, sqlStr, "SumPF")

                If dsSumPF.Tables("SumPF").Rows.Count = 0 Then
                    SumPF = 0
                Else
                    SumPF = Val(dsSumPF.Tables("SumPF").Rows(0)("SumPF") & "")
                End If
                '----------------------------------------------------------------------------------------------------

                SumK = 0

                PayPFKPE = 0
                If SumPF > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentPay")) Then
                    PayPFKPE = SumPF - Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentPay"))

                    If PayPFKPE > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentMax") & "") Then
                        PayPFKPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentMax") & "")

                    End If
                End If

                If PayPFKPE > dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentMaxPay") * SumIncTax / 100 Then
                    PayPFKPE = dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentMaxPay") * SumIncTax / 100

                End If

                SumK = PayPFKPE

                PayOvrAge = 0
                PayOvrAgeSW = 0

                Try
                    If dr91("OvrAge") = True Then
                        PayOvrAge = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("OvrAge") & "")
                    End If
                Catch ex As Exception
                    PayOvrAge = 0
                End Try

                Try
                    If dr91("OvrAgeSW") = True Then
                        PayOvrAgeSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("OvrAge") & "")
                    End If
                Catch ex As Exception
                    PayOvrAgeSW = 0
                End Try

                ' To Reduct
                EmpSumCPSReduce = EmpSumCPS

                Try
                    ds.Tables("ChkOut").Clear()
                Catch ex As Exception
                End Try
                sqlStr = "Select  Out  from PRT_CompensateRecord" & _
                            " Where Personid = " & dr91("PersonID") & _
                            " and Out = 1 " & _
                            " and CPSYear = '" & TYY & "'  "
                da.GetDataset(ds, sqlStr, "ChkOut")
                If ds.Tables("ChkOut").Rows.Count > 0 Then
                    If (ds.Tables("ChkOut").Rows(0)("Out") & "") <> "" Then
                        EmpSumCPSReduce = 0
                    End If
                End If

                If EmpSumCPSReduce > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("CPSOver") & "") Then
                    EmpSumCPSReduce = dsConfigReduce.Tables("ConfigReduce").Rows(0)("CPSOver")
                End If

                PayDisabled = 0
                Try
                    If dr91("Disabled") = True Then
                        PayDisabled = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Disabled") & "")
                    End If
                Catch ex As Exception
                    PayDisabled = 0
                End Try

                'Sum
                SumK = SumK + PayOvrAge + PayOvrAgeSW + EmpSumCPSReduce + PayDisabled


                '------------------ หักคนพิการ -----

                '----------------------------------

                SumKH = 0
                PayFatherSW = 0
                PayMatherSW = 0
                PaySpouse = 0
                PayChildNStudy = 0
                PayChildYStudy = 0
                PayInsureSW = 0
                PersonMoney = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Person"))
                If dr91("Maritalid") = 2 Then
                    If dr91("WorkSpouseID") = "Y" And dr91("SpouseTaxTypeID") = "S" And dr91("ChkMarried") = True Then
                        PaySpouse = 0
                        PayChildNStudy = Val(dr91("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy")) / 2
                        PayChildYStudy = Val(dr91("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy")) / 2
                        PayFatherPE = 0
                        PayMatherPE = 0
                        PayInsureSW = 0
                    End If
                    If dr91("WorkSpouseID") = "Y" And dr91("SpouseTaxTypeID") = "S" And dr91("ChkMarried") = False Then
                        PaySpouse = 0
                        PayChildNStudy = Val(dr91("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy"))
                        PayChildYStudy = Val(dr91("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy"))
                        PayFatherPE = 0
                        PayMatherPE = 0
                        PayInsureSW = 0
                    End If

                    If dr91("WorkSpouseID") = "N" Then
                        PaySpouse = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Spouse"))
                        PayChildNStudy = Val(dr91("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy"))
                        PayChildYStudy = Val(dr91("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy"))
                        If dr91("SPChkFather") <> 0 Then
                            PayFatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SPFamily"))
                        End If
                        If dr91("SPChkMather") <> 0 Then
                            PayMatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SPFamily"))
                        End If
                        If dr91("SPInsure") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsureSpouse")) Then
                            PayInsureSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsureSpouse"))
                        Else
                            PayInsureSW = dr91("SPInsure")
                        End If
                    End If


                    If dr91("WorkSpouseID") = "Y" And dr91("SpouseTaxTypeID") = "C" Then
                        PaySpouse = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Spouse"))
                        PayChildNStudy = Val(dr91("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy"))
                        PayChildYStudy = Val(dr91("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy"))
                        If dr91("SPChkFather") <> 0 Then
                            PayFatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SPFamily"))
                        End If
                        If dr91("SPChkMather") <> 0 Then
                            PayMatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SPFamily"))
                        End If
                        If dr91("SPInsure") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsureSpouse")) Then
                            PayInsureSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsureSpouse"))
                        Else
                            PayInsureSW = dr91("SPInsure")
                        End If
                    End If
                Else
                    PaySpouse = 0
                    PayChildNStudy = Val(dr91("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy"))
                    PayChildYStudy = Val(dr91("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy"))
                End If

                PayFatherPE = 0
                PayMatherPE = 0
                If dr91("ChkFather") <> 0 Then
                    PayFatherPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Family"))
                End If

                If dr91("ChkMather") <> 0 Then
                    PayMatherPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Family"))
                End If

                If dr91("InsurePerson") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson")) Then
                    PayInsurePE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson"))
                Else
                    PayInsurePE = dr91("InsurePerson")
                End If
                '------------------------คู่สมรส

                If dr91("MaritalID") = 2 Then
                    If dr91("WorkSpouseID") = "Y" And dr91("SpouseTaxTypeID") = "C" Then
                        PercentSpouse = dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonPercent") * dr91("SPTotalIncome") / 100
                        PayInsureSW = Val(dr91("SPInsure") & "")
                        If PercentSpouse > dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonMoney") Then
                            PercentSpouse = dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonMoney")
                        End If
                        If dr91("SPInsure") > dr91("SPTotalIncome") - PercentSpouse + 10000 Then
                            PayInsureSW = dr91("SPTotalIncome") - PercentSpouse + 10000
                        End If
                        If dr91("SPInsure") > dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson") Then
                            PayInsureSW = dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson")
                        End If
                    End If
                    If dr91("WorkSpouseID") = "Y" And dr91("SpouseTaxTypeID") = "S" Then
                        PayInsureSW = 0
                    End If
                End If
                '------------------------------------------------------------------

                If dr91("FirstHome") <> 0 And dr91("FirstHome") > 100000 Then
                    PayFirstHome = 100000
                ElseIf dr91("FirstHome") <> 0 Then
                    PayFirstHome = dr91("FirstHome")
                End If

                '---------------------------------------------------------------------------
                If dr91("Maritalid") = 2 Then
                    PayInsParent = 0

                    If dr91("WorkSpouseID") = "N" Or _
                          (dr91("WorkSpouseID") = "Y" And dr91("SpouseTaxTypeID") = "C") Then
                        Try
                            If dr91("InsF") = True Then
                                PayInsParent = PayInsParent + dr91("InsAmtF")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try

                        Try
                            If dr91("InsM") = True Then
                                PayInsParent = PayInsParent + dr91("InsAmtM")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try

                        Try
                            If dr91("InsFSW") = True Then
                                PayInsParent = PayInsParent + dr91("InsAmtFSW")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try

                        Try
                            If dr91("InsMSW") = True Then
                                PayInsParent = PayInsParent + dr91("InsAmtMSW")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try

                        If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent") Then
                            PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent")
                        End If
                    Else
                        Try
                            If dr91("InsF") = True Then
                                PayInsParent = PayInsParent + dr91("InsAmtF")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try

                        Try
                            If dr91("InsM") = True Then
                                PayInsParent = PayInsParent + dr91("InsAmtM")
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
                        If dr91("InsF") = True Then
                            PayInsParent = PayInsParent + dr91("InsAmtF")
                        End If
                    Catch ex As Exception
                        PayInsParent = PayInsParent + 0
                    End Try

                    Try
                        If dr91("InsM") = True Then
                            PayInsParent = PayInsParent + dr91("InsAmtM")
                        End If
                    Catch ex As Exception
                        PayInsParent = PayInsParent + 0
                    End Try

                    If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent") Then
                        PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent")
                    End If
                End If
                '-----------------------------------------------

                If SumPF > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentPay")) Then
                    PayPFKHPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentPay"))
                Else
                    PayPFKHPE = SumPF
                End If

                PayRMFPE = dr91("RMF")

                If dr91("RMF") > (dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFPay") * SumIncTax / 100) Then
                    If (dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFPay") * SumIncTax / 100 + PayPFKHPE) + PayPFKPE > dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") Then
                        PayRMFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") - (PayPFKHPE + PayPFKPE)
                    Else
                        PayRMFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFPay") * SumIncTax / 100
                    End If
                Else
                    Dim SumInvest As Double
                    SumInvest = dr91("RMF") + PayPFKPE + PayPFKHPE
                    If SumInvest > dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") Then
                        PayRMFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") - PayPFKPE - PayPFKHPE
                    End If

                End If
                If dr91("LTF") > (dsConfigReduce.Tables("ConfigReduce").Rows(0)("LTFPay") * SumIncTax / 100) Then
                    PayLTFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0)("LTFPay") * SumIncTax / 100
                Else
                    PayLTFPE = dr91("LTF")
                    If PayLTFPE > dsConfigReduce.Tables("ConfigReduce").Rows(0)("LTFMax") Then
                        PayLTFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0)("LTFMax")
                    End If
                End If

                '************************************************************สิทธิดอกเบี้ยบ้าน

                If dr91("Interest") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Interest")) Then
                    PayInterestPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Interest"))
                Else
                    PayInterestPE = dr91("Interest")
                End If
                PaySocialPE = SumSSF

                PayHome = 0

                '--------------------------------------------------------
                If dr91("MaritalID") = 2 Then
                    If Val(dr91("Home") & "") > 0 Then
                        If dr91("WorkSpouseID") = "Y" And dr91("SpouseTaxTypeID") = "S" Then
                            If dr91("ChkMarried") = True Then
                                If Val(dr91("Home") & "") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") Then
                                    PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "")
                                Else
                                    PayHome = Val(dr91("Home") & "")
                                End If
                            Else
                                PayHome = Val(dr91("Home") & "") / 2
                                If PayHome > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") / 2 Then
                                    PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home")) / 2
                                End If
                            End If
                        End If
                        If dr91("WorkSpouseID") = "Y" And dr91("SpouseTaxTypeID") = "C" Then
                            If Val(dr91("Home") & "") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") Then
                                PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "")
                            Else
                                PayHome = Val(dr91("Home") & "")
                            End If
                        End If
                        If dr91("WorkSpouseID") = "N" And dr91("SpouseTaxTypeID") = "C" Then
                            If Val(dr91("Home") & "") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") Then
                                PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "")
                            Else
                                PayHome = Val(dr91("Home") & "")
                            End If
                        End If
                        If dr91("WorkSpouseID") = "N" And dr91("SpouseTaxTypeID") = "S" Then
                            If dr91("Home") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") Then
                                PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "")
                            Else
                                PayHome = Val(dr91("Home") & "")
                            End If
                        End If
                    End If
                Else
                    If Val(dr91("Home") & "") > 0 Then
                        If Val(dr91("Home") & "") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") Then
                            PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "")
                        Else
                            PayHome = Val(dr91("Home") & "")
                        End If
                    End If
                End If

                If Val(dr91("Handicap") & "") > 0 Then
                    PayHandicap = Val(dr91("Handicap") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Handicap") & "")
                Else
                    PayHandicap = 0
                End If

                If Val(dr91("tour") & "") > 0 Then
                    If Val(dr91("tour") & "") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("tour") & "") Then
                        PayTour = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("tour") & "")
                    Else
                        PayTour = Val(dr91("tour") & "")
                    End If
                Else
                    PayTour = 0
                End If

                Dim GPFM As Double
                Dim GPFM2 As Double
                Dim Amount As Double
                Dim SumTot9, MaxmumKH, MaxmumFund As Double

                SumTot9 = dsConfigReduce.Tables("ConfigReduce").Rows(0)("PensionInsRate") * SumIncTax
                MaxmumKH = dsConfigReduce.Tables("ConfigReduce").Rows(0)("PensionInsnotOver")
                MaxmumFund = dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") - PayRMFPE

                Amount = 0
                PayPensionIns = 0

                Amount = Val(dr91("EmpPensionIns") & "")

                If Amount > 0 Then
                    PayPensionIns = Amount

                    GPFM2 = dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson") - PayInsurePE

                    If Amount < GPFM2 Then
                        GPFM = PayPensionIns
                        GPFM2 = 0
                    Else
                        GPFM = Amount - GPFM2
                    End If

                    If GPFM > 0 Then
                        If GPFM > SumTot9 Then
                            GPFM = SumTot9
                        End If

                        If GPFM > MaxmumKH Then
                            GPFM = MaxmumKH
                        End If
                        If GPFM > MaxmumFund Then
                            GPFM = MaxmumFund
                        End If
                    Else
                        GPFM = 0
                    End If
                    PayPensionIns = GPFM2 + GPFM
                End If

                Dim SumInSp, SumTaxSP, SumSSFSp, SumPFSp As Double

                SumInSp = 0
                SumTaxSP = 0
                SumSSFSp = 0
                SumPFSp = 0

                If dr91("MaritalID") = 2 Then
                    If dr91("WorkSpouseID") = "Y" And dr91("SpouseTaxTypeID") = "C" Then

                        SumInSp = dr91("SPTotalIncome")
                        SumTaxSP = dr91("SPTax")
                        SumSSFSp = dr91("SPSSF")
                        SumPFSp = dr91("SPPF")
                        PaySocialPE = PaySocialPE + SumSSFSp
                    End If
                End If

                '--------------------------------------  สิทธิการลดหย่อน
                SumKH = PersonMoney + PaySpouse + PayChildNStudy + PayChildYStudy + _
                            PayFatherPE + PayMatherPE + PayFatherSW + PayMatherSW + _
                            PayInsurePE + PayInsureSW + PayPFKHPE + PayRMFPE + PayLTFPE + _
                            PayInterestPE + PaySocialPE + PayInsParent + PayHome + _
                            PayHandicap + PayTour + PayPensionIns

                '-------------------------------------------------------------------
                TaxSum = SumIncTax

                SumTaxTotal1 = TaxSum - SumK
                '------------------------------------ เงินได้พึงประเมิน

                Person = dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonPercent") * SumTaxTotal1 / 100

                If Person > dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonMoney") Then
                    Person = dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonMoney")
                End If

                If dr91("Maritalid") = 2 Then
                    If dr91("WorkSpouseID") = "Y" And dr91("SpouseTaxTypeID") = "C" Then
                        SumTaxTotal1 = SumTaxTotal1 + SumInSp
                        TaxSum = SumIncTax + SumInSp
                        Person = Person + PercentSpouse
                    End If
                End If

                SumTaxTotal2 = SumTaxTotal1 - Person

                '------------------------------- เงินได้สุทธิหักค่าลดหย่อนอื่นๆ
                SumTaxTotal3 = SumTaxTotal2 - SumKH

                '----------------------------- หักค่าลดหย่อนการศึกษา

                SumTaxStudy = dr91("Study") * dsConfigReduce.Tables("ConfigReduce").Rows(0)("StudyPay")
                If SumTaxStudy > (SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0)("StudyMax") / 100) Then
                    SumTaxStudy = (SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0)("StudyMax") / 100)
                End If
                If SumTaxStudy < 0 Then
                    SumTaxStudy = 0
                End If

                SumTaxSport = Val(dr91("Sport") & "") * dsConfigReduce.Tables("ConfigReduce").Rows(0)("SportPay")
                If SumTaxSport > (SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0)("SportMax") / 100) Then
                    SumTaxSport = (SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0)("SportMax") / 100)
                End If
                If SumTaxSport < 0 Then
                    SumTaxSport = 0
                End If

                SumTaxTotal4 = SumTaxTotal3 - SumTaxStudy - SumTaxSport

                SumTaxDonate = Val(dr91("Donate") & "")

                If SumTaxDonate > Math.Abs(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Donate") * SumTaxTotal4 / 100) Then
                    SumTaxDonate = dsConfigReduce.Tables("ConfigReduce").Rows(0)("Donate") * SumTaxTotal4 / 100
                End If
                If SumTaxDonate < 0 Then
                    SumTaxDonate = 0
                End If
                '------------------------------------- เงินได้สุทธิหักเบี้ยประกัน การศึกษา บริจาค

                SumTaxTotal5 = SumTaxTotal4 - SumTaxDonate
                TaxPay = CalTax(SumTaxTotal5)
                TaxSumPayPast = SumTax + SumTaxSP
                TaxAll = TaxPay - TaxSumPayPast
                SaveTax91(dr91("PersonID"))

            End If
        Next
    End Sub

End Class
