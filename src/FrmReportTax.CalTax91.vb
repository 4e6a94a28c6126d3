Option Compare Text

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ClosedXML.Excel
Imports ClosedXML
Imports Microsoft.Office.Interop

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    Private Sub CalTax91()
        Dim EmpRow As DataRow
        Dim Row As DataRow
        Dim dvIncTax As DataView
        Dim dvIncComTax As DataView
        Dim dvTax As DataView
        Dim dvSSF As DataView
        Dim dvPF As DataView
        Dim PayPF As Double
        Dim SSFPay As Double
        Dim IncTaxSum As Double
        Dim ComfortLimit As Double
        Dim ComfortAmt As Double
        Dim PensionInsLimit As Double
        Dim TaxSumPayPast As Double

        Dim SSFComma As Double
        Dim InsurePersonComma As Double

        dvIncTax = New DataView(dsSumIncTax.Tables("SumIncTax"))
        dvIncComTax = New DataView(dsSumIncComTax.Tables("SumIncComTax"))
        dvTax = New DataView(dsSumTax.Tables("SumTax"))
        dvSSF = New DataView(dsSumSSF.Tables("SumSSF"))
        dvPF = New DataView(dsSumPF.Tables("SumPF"))
        Dim F(2) As Long
        F(0) = 0
        F(1) = 0
        F(2) = 0
        F(0) = dsPersoncode.Tables("PersonCode").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        XtraProgressBar1.Visible = True
        For Each EmpRow In dsPersoncode.Tables("PersonCode").Rows
            Application.DoEvents()
            F(1) = F(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(F(1) / F(0) * 100)
                XtraProgressBar1.TextBegin = (EmpRow("PersonCode") & "  ")
                XtraProgressBar1.BarPerformStep(False)
            End If
            sqlStr = " SELECT DISTINCT             Pnt_Person.PersonID , PNT_Person.PersonCode, PRT_DataPay.TaxTypeID, PRT_DataPay.ChildStudy, PRT_DataPay.ChildNOStudy, PRT_DataPay.InsurePerson, PRT_DataPay.Collect, PRT_DataPay.Comfort, PRT_DataPay.Interest, PRT_DataPay.Donate, PRT_DataPay.RMF, PRT_DataPay.LTF,           PRT_DataPay.TaxMode, PRT_DataPay.WorkSpouseID, PRT_DataPay.SpouseTaxTypeID, PRT_DataPay.SPInsure, PRT_DataPay.SPCollect,                       PRT_DataPay.SPComfort, PRT_DataPay.SPInterest, PRT_DataPay.SPDonate, PRT_DataPay.SPRMF, PRT_DataPay.SPLTF,                       PRT_DataPay.SPTotalIncome, PRT_DataPay.SPSSF, PRT_DataPay.SPTax, PRT_DataPay.SPPF, PRT_DataPay.Study, PRT_DataPay.SPStudy,                       PRT_DataPay.FatherID, PRT_DataPay.ChkFather, PRT_DataPay.MatherID, PRT_DataPay.ChkMather, PRT_DataPay.SPChkFather,                       PRT_DataPay.SPChkMather, PNT_PersonDetail.MaritalID, PRT_DataPay.OvrAge, PRT_DataPay.OvrAgeSW, PRT_DataPay.InsF, PRT_DataPay.InsM,                       PRT_DataPay.InsFSW, PRT_DataPay.InsMSW, PRT_DataPay.InsAmtF, PRT_DataPay.InsAmtM, PRT_DataPay.InsAmtFSW, PRT_DataPay.InsAmtMSW," & _
                   "     0 as       Sport, 0 as  Home, 0 as HomeSP , PRT_DataPay.ChkMarried  , Handicap , Tour,SPTotalIncome , SPSSF , SPTax , SPPF ,EmpPensionIns , Disabled , FirstHome , 0 as HomeRepair , 0 as CarRepair , FirstHomeNew , Festival ,Festival_1 ,Festival_2 ,Shopping ,ANC ,Confined ,Health,tour_Secondary,SSFPay,PFSavingnation" & _
                    " FROM         PNT_Person INNER JOIN                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN                      PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID where  pnt_person.personid = " & EmpRow("PersonID") & ""
            Try
                ds91.Tables("PersonCode").Clear()
            Catch ex As Exception

            End Try
            da91.GetDataset(ds91, sqlStr, "PersonCode")
            If ds91.Tables("PersonCode").Rows.Count = 0 Then GoTo SkipRows
            Row = ds91.Tables("PersonCode").Rows(0)
            IncTaxSum = 0
            TaxSumPayPast = 0
            SSFPay = 0
            PayPF = 0
            ClearVariable()
            sqlStr = " Select Sum(Amount * IncomeTypeNum ) as SumCPS , PRT_Payment.PersonID From Prt_Payment , PR_ConfigIncome Where prt_Payment.Personid = " & Row("PersonID") & " and Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "'  and   PRT_Payment.IncomeAuto ='A19'  and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "
            Try
                dsSumCPS.Tables("SumCPS").Clear()
            Catch ex As Exception

            End Try
            daSumCPS.GetDataset(dsSumCPS, sqlStr, "SumCPS")
            EmpSumCPS = 0.0
            If dsSumCPS.Tables("SumCPS").Rows.Count = 0 Then
                EmpSumCPS = 0.0
            Else
                EmpSumCPS = Val(dsSumCPS.Tables("SumCPS").Rows(0).Item("SumCPS") & "")
            End If
            sqlStr = " Select Sum(Amount * IncomeTypeNum ) as SumIncTax , PRT_Payment.PersonID From Prt_Payment , PR_ConfigIncome Where prt_Payment.Personid = " & Row("PersonID") & " and Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "'  and ( ChkTax = 1 or PRT_Payment.IncomeAuto = 'A20') and  PRT_Payment.IncomeAuto <> 'A18'  and  PRT_Payment.IncomeAuto <> 'A19'  and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "
            Try
                dsSumIncTax.Tables("SumIncTax").Clear()
            Catch ex As Exception

            End Try
            daSumIncTax.GetDataset(dsSumIncTax, sqlStr, "SumIncTax")
            If dsSumIncTax.Tables("SumIncTax").Rows.Count = 0 Then
                IncTaxSum = 0.0 + EmpSumCPS
            Else
                IncTaxSum = Val(dsSumIncTax.Tables("SumIncTax").Rows(0).Item("SumIncTax") & "") + EmpSumCPS
            End If
            sqlStr = " Select Sum(Amount  ) as SumTax , PRT_Payment.PersonID From Prt_Payment , PR_ConfigIncome Where prt_payment.Personid = " & Row("PersonID") & " and  Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "' and PRT_Payment.IncomeAuto = 'E5' and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "
            Try
                dsSumTax.Tables("SumTax").Clear()
            Catch ex As Exception

            End Try
            daSumTax.GetDataset(dsSumTax, sqlStr, "SumTax")
            If dsSumTax.Tables("SumTax").Rows.Count = 0 Then
                TaxSumPayPast = 0.0
            Else
                TaxSumPayPast = Val(dsSumTax.Tables("SumTax").Rows(0).Item("SumTax") & "")
            End If
            sqlStr = " Select Sum(Amount  ) as SumSSF , PRT_Payment.PersonID From Prt_Payment , PR_ConfigIncome Where prt_payment.Personid = " & Row("PersonID") & " and  Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "'and PRT_Payment.IncomeAuto = 'E7' and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "
            Try
                dsSumSSF.Tables("SumSSF").Clear()
            Catch ex As Exception

            End Try
            daSumSSF.GetDataset(dsSumSSF, sqlStr, "SumSSF")
            If dsSumSSF.Tables("SumSSF").Rows.Count = 0 Then
                SSFPay = 0.0
            Else
                SSFPay = Val(dsSumSSF.Tables("SumSSF").Rows(0).Item("SumSSF") & "")
            End If

            sqlStr = " Select Sum(Amount  ) as SumPF , PRT_Payment.PersonID From Prt_Payment , PR_ConfigIncome Where prt_payment.Personid = " & Row("PersonID") & " and  Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "' and PRT_Payment.IncomeAuto = 'E8' and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "
            Try
                dsSumPF.Tables("SumPF").Clear()
            Catch ex As Exception

            End Try
            daSumPF.GetDataset(dsSumPF, sqlStr, "SumPF")
            If dsSumPF.Tables("SumPF").Rows.Count = 0 Then
                PayPF = 0.0
            Else
                PayPF = Val(dsSumPF.Tables("SumPF").Rows(0).Item("SumPF") & "")
            End If
            SumK = 0.0
            PayPFKPE = 0.0
            If PayPF > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ProvidentPay")) Then
                PayPFKPE = PayPF - Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ProvidentPay"))
                If PayPFKPE > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ProvidentMax") & "") Then
                    PayPFKPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ProvidentMax") & "")
                End If
            End If
            If PayPFKPE > (dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ProvidentMaxPay") * IncTaxSum) / 100 Then
                PayPFKPE = (dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ProvidentMaxPay") * IncTaxSum) / 100
            End If
            SumK = PayPFKPE

            PayOvrAge = 0.0
            PayOvrAgeSW = 0.0
            Try
                If Row("OvrAge") = True Then
                    PayOvrAge = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("OvrAge") & "")
                End If
            Catch ex As Exception
                PayOvrAge = 0.0
            End Try

            Try
                If Row("OvrAgeSW") = True Then
                    PayOvrAgeSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("OvrAge") & "")
                End If
            Catch ex As Exception
                PayOvrAgeSW = 0.0
            End Try
            EmpSumCPSReduce = EmpSumCPS
            Try
                ds.Tables("ChkOut").Clear()
            Catch ex As Exception

            End Try
            sqlStr = "Select  Out  from PRT_CompensateRecord Where Personid = " & Row("PersonID") & " and Out = 1  and CPSYear = '" & TYY & "'  "
            da.GetDataset(ds, sqlStr, "ChkOut")
            If ds.Tables("ChkOut").Rows.Count > 0 Then
                If ds.Tables("ChkOut").Rows(0).Item("Out") & "" <> "" Then
                    EmpSumCPSReduce = 0.0
                End If
            End If
            If EmpSumCPSReduce > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("CPSOver") & "") Then
                EmpSumCPSReduce = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("CPSOver")
            End If
            Try
                If Row("Disabled") = True Then
                    PayDisabled = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Disabled") & "")
                End If
            Catch ex As Exception
                PayDisabled = 0.0
            End Try

            SumK = SumK + PayOvrAge + PayOvrAgeSW + EmpSumCPSReduce + PayDisabled
            SumKH = 0.0
            PersonMoney = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Person"))

            If Row("Maritalid") = 2 Then
                If Row("WorkSpouseID") = "Y" And Row("SpouseTaxTypeID") = "S" And Row("ChkMarried") = True Then
                    PaySpouse = 0.0
                    PayChildNStudy = (Val(Row("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildNStudy"))) / 2
                    PayChildYStudy = (Val(Row("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildYStudy"))) / 2
                    PayFatherPE = 0.0
                    PayMatherPE = 0.0
                    PayInsureSW = 0.0
                End If
                If Row("WorkSpouseID") = "Y" And Row("SpouseTaxTypeID") = "S" And Row("ChkMarried") = False Then
                    PaySpouse = 0.0
                    PayChildNStudy = Val(Row("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildNStudy"))
                    PayChildYStudy = Val(Row("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildYStudy"))
                    PayFatherPE = 0.0
                    PayMatherPE = 0.0
                    PayInsureSW = 0.0
                End If
                If Row("WorkSpouseID") = "N" Then
                    PaySpouse = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Spouse"))
                    PayChildNStudy = Val(Row("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildNStudy"))
                    PayChildYStudy = Val(Row("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildYStudy"))
                    If Row("SPChkFather") <> 0 Then
                        PayFatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SPFamily"))
                    End If
                    If Row("SPChkMather") <> 0 Then
                        PayMatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SPFamily"))
                    End If
                    If Row("SPInsure") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsureSpouse")) Then
                        PayInsureSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsureSpouse"))
                    Else
                        PayInsureSW = Row("SPInsure")
                    End If
                End If
                If Row("WorkSpouseID") = "Y" And Row("SpouseTaxTypeID") = "C" Then
                    PaySpouse = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Spouse"))
                    PayChildNStudy = Val(Row("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildNStudy"))
                    PayChildYStudy = Val(Row("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildYStudy"))
                    If Row("SPChkFather") <> 0 Then
                        PayFatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SPFamily"))
                    End If
                    If Row("SPChkMather") <> 0 Then
                        PayMatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SPFamily"))
                    End If
                    If Row("SPInsure") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsureSpouse")) Then
                        PayInsureSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsureSpouse"))
                    Else
                        PayInsureSW = Row("SPInsure")
                    End If
                End If
                If Row("WorkSpouseID") = "-" And Row("SpouseTaxTypeID") = "-" Then
                    PaySpouse = 0.0
                    PayChildNStudy = Val(Row("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildNStudy"))
                    PayChildYStudy = Val(Row("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildYStudy"))
                End If
            Else
                PaySpouse = 0.0
                PayChildNStudy = Val(Row("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildNStudy"))
                PayChildYStudy = Val(Row("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ChildYStudy"))
            End If
            If Row("ChkFather") <> 0 Then
                PayFatherPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Family"))
            End If
            If Row("ChkMather") <> 0 Then
                PayMatherPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Family"))
            End If
            'Pay Insure Person
            If Row("InsurePerson") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsurePerson")) Then
                PayInsurePE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsurePerson"))
                PayHealth = 0.0
            Else
                If Val("" & Row("Health") & "") <> 0 Then
                    If Val("" & Row("InsurePerson") & "") + Val("" & Row("Health") & "") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsurePerson")) Then
                        PayInsurePE = Row("InsurePerson")
                        PayHealth = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsurePerson")) - PayInsurePE
                    Else
                        If Val("" & Row("Health") & "") > Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("HealthMax") & "") Then
                            PayInsurePE = Row("InsurePerson")
                            PayHealth = Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("HealthMax") & "")
                        Else
                            PayInsurePE = Row("InsurePerson")
                            PayHealth = Val("" & Row("Health") & "")
                        End If
                    End If
                Else
                    PayInsurePE = Row("InsurePerson")
                    PayHealth = 0.0
                End If
            End If
            If Row("Maritalid") = 2 Then
                If Row("WorkSpouseID") = "Y" And Row("SpouseTaxTypeID") = "C" Then
                    SSFComma = (dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("PersonPercent") * Row("SPTotalIncome")) / 100
                    PayInsureSW = Val("" & Row("SPInsure") & "")
                    If SSFComma > dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("PersonMoney") Then
                        SSFComma = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("PersonMoney")
                    End If
                    If Row("SPInsure") > Row("SPTotalIncome") - SSFComma + 10000 Then
                        PayInsureSW = Row("SPTotalIncome") - SSFComma + 10000
                    End If
                    If Row("SPInsure") > dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsurePerson") Then
                        PayInsureSW = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsurePerson")
                    End If

                End If
                If Row("WorkSpouseID") = "Y" And Row("SpouseTaxTypeID") = "S" Then
                    PayInsureSW = 0.0
                End If
            End If
            PayFirstHome = 0.0
            If Row("MaritalID") = 2 Then
                PayInsParent = 0.0
                If Row("WorkSpouseID") = "N" Or (Row("WorkSpouseID") = "Y" And Row("SpouseTaxTypeID") = "C") Then
                    Try
                        If Row("InsF") = True Then
                            PayInsParent = PayInsParent + Row("InsAmtF")
                        End If
                    Catch ex As Exception
                        PayInsParent = PayInsParent + 0.0
                    End Try
                    Try
                        If Row("InsM") = True Then
                            PayInsParent = PayInsParent + Row("InsAmtM")
                        End If
                    Catch ex As Exception
                        PayInsParent = PayInsParent + 0.0
                    End Try
                    Try
                        If Row("InsFSW") = True Then
                            PayInsParent = PayInsParent + Row("InsAmtFSW")
                        End If
                    Catch ex As Exception
                        PayInsParent = PayInsParent + 0.0
                    End Try
                    Try
                        If Row("InsMSW") = True Then
                            PayInsParent = PayInsParent + Row("InsAmtMSW")
                        End If
                    Catch ex As Exception
                        PayInsParent = PayInsParent + 0.0
                    End Try
                    If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsParent") Then
                        PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsParent")
                    End If
                Else
                    Try
                        If Row("InsF") = True Then
                            PayInsParent = PayInsParent + Row("InsAmtF")
                        End If
                    Catch ex As Exception
                        PayInsParent = PayInsParent + 0.0
                    End Try
                    Try
                        If Row("InsM") = True Then
                            PayInsParent = PayInsParent + Row("InsAmtM")
                        End If
                    Catch ex As Exception
                        PayInsParent = PayInsParent + 0.0
                    End Try
                    If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsParent") Then
                        PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsParent")
                    End If
                End If
            Else
                PayInsParent = 0.0
                Try
                    If Row("InsF") = True Then
                        PayInsParent = PayInsParent + Row("InsAmtF")
                    End If
                Catch ex As Exception
                    PayInsParent = PayInsParent + 0.0
                End Try
                Try
                    If Row("InsM") = True Then
                        PayInsParent = PayInsParent + Row("InsAmtM")
                    End If
                Catch ex As Exception
                    PayInsParent = PayInsParent + 0.0
                End Try
                If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsParent") Then
                    PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsParent")
                End If
            End If
            If PayPF > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ProvidentPay")) Then
                PayPFKHPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("ProvidentPay"))
            Else
                PayPFKHPE = PayPF
            End If
            Dim PayPensionInsTemp As Double
            PensionInsLimit = (dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("PensionInsRate") * IncTaxSum) / 100
            Dim PensionNotOver As Double
            PensionNotOver = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("PensionInsnotOver")
            Dim RMFMax As Double
            RMFMax = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("RMFMax") - PayRMFPE

            Dim PayPensionIns1 As Double
            PayPensionIns1 = 0.0
            PayPensionIns = 0.0
            PayPensionIns1 = Val(Row("EmpPensionIns") & "")
            If PayPensionIns1 > 0 Then
                PayPensionIns = PayPensionIns1
                InsurePersonComma = (dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsurePerson") - PayInsurePE)

                If PayPensionIns1 < InsurePersonComma Then
                    PayPensionInsTemp = PayPensionIns
                    InsurePersonComma = 0.0
                Else
                    PayPensionInsTemp = PayPensionIns1 - InsurePersonComma
                End If
                If PayPensionInsTemp > 0.0 Then
                    If PayPensionInsTemp > PensionInsLimit Then
                        PayPensionInsTemp = PensionInsLimit
                    End If
                    If PayPensionInsTemp > PensionNotOver Then
                        PayPensionInsTemp = PensionNotOver
                    End If
                    If PayPensionInsTemp > RMFMax Then
                        PayPensionInsTemp = RMFMax
                    End If
                Else
                    PayPensionInsTemp = 0.0
                End If
                PayPensionIns = (InsurePersonComma + PayPensionInsTemp)
            End If
            If PayPensionIns <> 0 Then
                If PayPensionIns > PensionInsLimit Then
                    PayPensionIns = PensionInsLimit
                End If

                If PayInsurePE < Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("InsurePerson")) Then
                    If PayPensionIns > PensionNotOver Then
                        PayInsurePE = PayInsurePE + InsurePersonComma
                        PayPensionIns = PayPensionIns - InsurePersonComma
                    End If
                End If
            End If
            PayRMFPE = Row("RMF")
            If PayRMFPE <> 0 Then
                If PayRMFPE > (dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("RMFPay") * IncTaxSum) / 100 Then
                    PayRMFPE = (dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("RMFPay") * IncTaxSum) / 100
                Else
                    PayRMFPE = PayRMFPE
                End If
                If PayPensionIns + PayRMFPE > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("RMFMax") & "") Then
                    PayPensionIns = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("RMFMax") & "") - PayRMFPE
                End If
                If PayPensionIns < 0.0 Then
                    PayPensionIns = 0.0
                End If
            Else
                PayRMFPE = 0.0
            End If
            ComfortAmt = Val(Row("Comfort") & "")
            If ComfortAmt > 0.0 Then
                ComfortLimit = ((IncTaxSum * 15) / 100)
                If ComfortAmt > ComfortLimit Then
                    ComfortAmt = ComfortLimit
                End If

                PayComfort = ComfortAmt
            Else
                PayComfort = 0.0
            End If
            Dim PayPFSaving As Double
            PayPFSaving = Val(Row("PFSavingnation") & "")
            If PayPFSaving > 0.0 Then
                If PayPFSaving > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("PFSavingnation") & "") Then
                    PayPFSaving = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("PFSavingnation") & "")
                End If

                PayPFSavingnation = PayPFSaving
            Else
                PayPFSavingnation = 0.0
            End If

            If Row("LTF") > (dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("LTFPay") * IncTaxSum) / 100 Then
                PayLTFPE = (dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("LTFPay") * IncTaxSum) / 100
            Else
                PayLTFPE = Row("LTF")
                If PayLTFPE > dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("LTFMax") Then
                    PayLTFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("LTFMax")
                End If
            End If
            PayLTFPE = 0.0


            If Val("" & Row("SSFPay") & "") <> 0 Then
                MaxSSF_Pro = (IncTaxSum * Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SSFPay") & "")) / 100
                If MaxSSF_Pro < Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SSFMax") & "") Then
                    MaxSSF_Pro = MaxSSF_Pro
                Else
                    MaxSSF_Pro = Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SSFMax") & "")
                End If

                If Val("" & Row("SSFPay") & "") > MaxSSF_Pro Then
                    PaySSFPE = MaxSSF_Pro
                Else
                    PaySSFPE = Val("" & Row("SSFPay") & "")
                End If
            Else
                PaySSFPE = 0.0
            End If
            If PayRMFPE + PayPFKHPE + PayPFKPE + PayPensionIns + PayComfort + PaySSFPE + PayPFSavingnation > Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("RMFMax") & "") Then
                If PayPFKPE >= Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("RMFMax") & "") - PayPFKHPE Then
                    PayPensionIns = 0
                    PaySSFPE = 0.0
                End If
                If PayPFKPE + PayPensionIns + PayPFKHPE + PayRMFPE + PaySSFPE + PayComfort + PayPFSavingnation > Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("RMFMax") & "") Then
                    PayPensionIns = Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("RMFMax") & "") - PayPFKPE - PayPFKHPE - PayRMFPE - PaySSFPE - PayComfort - PayPFSavingnation
                End If
                If PayPensionIns < 0 Then
                    PayPensionIns = 0.0
                    PaySSFPE = 0.0
                End If
                If PayRMFPE + PayPFKHPE + PayPFKPE + PayPensionIns + PayComfort + PayPFSavingnation > Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("RMFMax") & "") Then
                    PayRMFPE = Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("RMFMax") & "") - (PayPFKHPE + PayPFKPE + PayPensionIns + PayComfort + PayPFSavingnation)
                    PaySSFPE = 0.0
                Else
                    PayRMFPE = PayRMFPE
                    PaySSFPE = Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("RMFMax") & "") - (PayPFKHPE + PayPFKPE + PayPensionIns + PayComfort + PayRMFPE + PayPFSavingnation)
                    If PaySSFPE > Val("" & Row("SSFPay") & "") Then
                        PaySSFPE = Val("" & Row("SSFPay") & "")
                    End If
                End If
                If PayRMFPE < 0 Then
                    PayRMFPE = 0.0
                    PaySSFPE = 0.0
                End If
            End If
            If Row("Interest") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Interest")) Then
                PayInterestPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Interest"))
            Else
                PayInterestPE = Row("Interest")
            End If
            PaySocialPE = SSFPay
            PayHome = 0.0
            If Row("MaritalID") = 2 Then
                If Val("" & Row("Home") & "") > 0 Then
                    If Row("WorkSpouseID") = "Y" And Row("SpouseTaxTypeID") = "S" Then
                        If Row("ChkMarried") = True Then
                            If Val("" & Row("Home") & "") > Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Home") & "") Then
                                PayHome = Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Home") & "")
                            Else
                                PayHome = Val("" & Row("Home") & "")
                            End If
                        Else
                            PayHome = Val("" & Row("Home") & "") / 2
                            If PayHome > Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Home") & "") / 2 Then
                                PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Home")) / 2
                            End If
                        End If
                    End If
                    If Row("WorkSpouseID") = "Y" And Row("SpouseTaxTypeID") = "C" Then
                        If Val("" & Row("Home") & "") > Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Home") & "") Then
                            PayHome = Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Home") & "")
                        Else
                            PayHome = Val("" & Row("Home") & "")
                        End If
                    End If
                    If Row("WorkSpouseID") = "N" And Row("SpouseTaxTypeID") = "C" Then
                        If Val("" & Row("Home") & "") > Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Home") & "") Then
                            PayHome = Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Home") & "")
                        Else
                            PayHome = Val("" & Row("Home") & "")
                        End If
                    End If
                    If Row("WorkSpouseID") = "N" And Row("SpouseTaxTypeID") = "S" Then
                        If Row("Home") > Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Home") & "") Then
                            PayHome = Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Home") & "")
                        Else
                            PayHome = Val("" & Row("Home") & "")
                        End If
                    End If
                End If
            Else
                If Val("" & Row("Home") & "") > 0 Then
                    If Val("" & Row("Home") & "") > Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Home") & "") Then
                        PayHome = Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Home") & "")
                    Else
                        PayHome = Val("" & Row("Home") & "")
                    End If
                End If
            End If
            If Val("" & Row("Handicap") & "") > 0 Then
                PayHandicap = Val("" & Row("Handicap") & "") * Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Handicap") & "")
            Else
                PayHandicap = 0.0
            End If
            If Val("" & Row("tour") & "") > 0 Then
                If Val("" & Row("tour") & "") > Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("tour") & "") Then
                    PayTour = Val("" & dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("tour") & "")
                Else
                    PayTour = Val("" & Row("tour") & "")
                End If
            Else
                PayTour = 0.0
            End If
            If Val("" & Row("tour_Secondary") & "") > 0 Then
                If Val("" & Row("tour_Secondary") & "") > 20000 - PayTour Then
                    Paytour_Secondary = 20000 - PayTour
                Else
                    Paytour_Secondary = Val("" & Row("tour_Secondary") & "")
                End If
            Else
                Paytour_Secondary = 0.0
            End If


            If Val("" & Row("FirstHomeNew") & "") > 0 Then
                PayFirstHomeNew = Val("" & Row("FirstHomeNew") & "")
            End If

            If Val("" & Row("FirstHomeNew") & "") > 120000 Then
                PayFirstHomeNew = 120000
            End If
            If Val("" & Row("Festival") & "") > 0 Then
                If Val("" & Row("Festival") & "") > Val("" & dsReduce_year.Tables("ReduceFestival").Rows(0).Item("Festival") & "") Then
                    PayFestival = Val("" & dsReduce_year.Tables("ReduceFestival").Rows(0).Item("Festival") & "")
                Else
                    PayFestival = Val("" & Row("Festival") & "")
                End If
            Else
                PayFestival = 0.0
            End If
            If Val("" & Row("Festival_1") & "") > 0 Then
                If Val("" & Row("Festival_1") & "") > Val("" & dsReduce_year.Tables("ReduceFestival").Rows(0).Item("Festival_1") & "") Then
                    PayFestival_1 = Val("" & dsReduce_year.Tables("ReduceFestival").Rows(0).Item("Festival_1") & "")
                Else
                    PayFestival_1 = Val("" & Row("Festival_1") & "")
                End If
            Else
                PayFestival_1 = 0.0
            End If
            If Val("" & Row("Festival_2") & "") > 0 Then
                If Val("" & Row("Festival_2") & "") > Val("" & dsReduce_year.Tables("ReduceFestival").Rows(0).Item("Festival_2") & "") Then
                    PayFestival_2 = Val("" & dsReduce_year.Tables("ReduceFestival").Rows(0).Item("Festival_2") & "")
                Else
                    PayFestival_2 = Val("" & Row("Festival_2") & "")
                End If
            Else
                PayFestival_2 = 0.0
            End If
            If Val("" & Row("Shopping") & "") > 0 Then
                If Val("" & Row("Shopping") & "") > Val("" & dsReduce_year.Tables("ReduceFestival").Rows(0).Item("Shopping") & "") Then
                    PayShopping = Val("" & dsReduce_year.Tables("ReduceFestival").Rows(0).Item("Shopping") & "")
                Else
                    PayShopping = Val("" & Row("Shopping") & "")
                End If
            Else
                PayShopping = 0.0
            End If

            PayHomeRepair = 0.0
            PayCarRepair = 0.0

            PayANC = Val("" & Row("ANC") & "")
            PayConfined = Val("" & Row("Confined") & "")
            If Val(PayANC) > 0.0 Or Val(PayConfined) > 0.0 Then
                If Val(PayANC) + Val(PayConfined) > 60000.0 Then
                    If PayConfined > 60000.0 Then
                        PayConfined = 60000.0
                        PayANC = 0.0
                    ElseIf PayANC > 60000.0 Then
                        PayConfined = 0.0
                        PayANC = 60000.0
                    Else
                        PayConfined = Val(PayConfined)
                        PayANC = 60000.0 - Val(PayConfined)
                    End If
                Else
                    PayConfined = Val(PayConfined)
                    PayANC = Val(PayANC)
                End If
            Else
                PayConfined = 0.0
                PayANC = 0.0
            End If


            Dim SumSPTotalIncome As Double
            Dim SumSPTax As Double
            Dim SumSPSSF As Double
            Dim SumSPPF As Double
            SumSPTotalIncome = 0
            SumSPTax = 0
            SumSPSSF = 0
            SumSPPF = 0

            If Row("MaritalID") = 2 Then
                If Row("WorkSpouseID") = "Y" And Row("SpouseTaxTypeID") = "C" Then
                    SumSPTotalIncome = Row("SPTotalIncome")
                    SumSPTax = Row("SPTax")
                    SumSPSSF = Row("SPSSF")
                    SumSPPF = Row("SPPF")
                    PaySocialPE = PaySocialPE + SumSPSSF
                End If
            End If

            'Tax Sum
            SumKH = PersonMoney + PaySpouse + PayChildNStudy + PayChildYStudy + PayFatherPE + PayMatherPE + PayFatherSW + PayMatherSW + PayInsurePE + PayInsureSW + PayPFKHPE + PayRMFPE + PayLTFPE + PayInterestPE + PaySocialPE + PayInsParent + PayHome + PayHandicap + PayTour + PayPensionIns + PayFirstHomeNew + PayComfort + PayFestival + PayFestival_1 + PayFestival_2 + PayShopping + PayANC + PayConfined + PayHealth + Paytour_Secondary + PaySSFPE + PayPFSavingnation
            TaxSum = IncTaxSum
            SumTaxTotal1 = TaxSum - SumK
            Person = (dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("PersonPercent") * SumTaxTotal1) / 100
            If Person > dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("PersonMoney") Then
                Person = dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("PersonMoney")
            End If
            If Row("MaritalID") = 2 Then
                If Row("WorkSpouseID") = "Y" And Row("SpouseTaxTypeID") = "C" Then
                    SumTaxTotal1 = SumTaxTotal1 + SumSPTotalIncome
                    TaxSum = IncTaxSum + SumSPTotalIncome
                    Person = Person + SSFComma
                End If
            End If
            SumTaxTotal2 = SumTaxTotal1 - Person
            SumTaxTotal3 = SumTaxTotal2 - SumKH
            SumTaxStudy = Row("Study") * dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("StudyPay")
            If SumTaxStudy > (SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("StudyMax")) / 100 Then
                SumTaxStudy = (SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("StudyMax")) / 100
            End If
            If SumTaxStudy < 0 Then
                SumTaxStudy = 0.0
            End If
            SumTaxSport = (Val("" & Row("Sport") & "") * dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SportPay"))
            If SumTaxSport > (SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SportMax")) / 100 Then
                SumTaxSport = (SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("SportMax")) / 100
            End If
            If SumTaxSport < 0 Then
                SumTaxSport = 0.0
            End If
            SumTaxTotal4 = SumTaxTotal3 - SumTaxStudy - SumTaxSport
            SumTaxDonate = Val("" & Row("Donate") & "")
            If SumTaxDonate > Math.Abs((dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Donate") * SumTaxTotal4) / 100) Then
                SumTaxDonate = (dsConfigReduce.Tables("ConfigReduce").Rows(0).Item("Donate") * SumTaxTotal4) / 100
            End If
            If SumTaxDonate < 0 Then
                SumTaxDonate = 0.0
            End If
            SumTaxTotal5 = SumTaxTotal4 - SumTaxDonate
            TaxPay = CalTax(SumTaxTotal5)
            TaxSumPayPast = TaxSumPayPast + SumSPTax
            TaxAll = TaxPay - TaxSumPayPast
            SaveTax91(Row("PersonID"))
SkipRows:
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
