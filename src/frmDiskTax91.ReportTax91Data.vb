Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    Private EmpSumCPS As Double
    Private TmpNation As String
    Private daPersonTmp As New Mydata(adoConn)
    Private dsPersonTmp As New DataSet

    Private Wh As String
    Private daSumIncTax As New Mydata(adoConn)
    Private dsSumIncTax As New DataSet

    Private daSumTax As New Mydata(adoConn)
    Private dsSumTax As New DataSet

    Private daSumSSF As New Mydata(adoConn)
    Private dsSumSSF As New DataSet

    Private daSumPF As New Mydata(adoConn)
    Private dsSumPF As New DataSet

    Private daConfigReduce As New Mydata(adoConn)
    Private dsConfigReduce As New DataSet

    Private daConfigIncomeTax As New Mydata(adoConn)
    Private dsConfigIncomeTax As New DataSet

    Private daSumIncComTax As New Mydata(adoConn)
    Private dsSumIncComTax As New DataSet
    Private PersonMoney As Double
    Private PayChildYStudy As Double
    Private PayChildNStudy As Double
    Private PayFatherPE As Double

    Private PayMatherPE As Double
    Private PayFatherSW As Double

    Private PayMatherSW As Double
    Private PayInsurePE As Double

    Private PayInsureSW As Double

    Private PayPFKHPE As Double
    Private PayRMFPE As Double
    Private PayLTFPE As Double
    Private PayInterestPE As Double
    Private PaySocialPE As Double
    Private PaySpouse As Double
    Private SumTaxTotal1 As Double
    Private SumTaxTotal2 As Double
    Private SumTaxTotal3 As Double
    Private SumTaxTotal4 As Double
    Private SumTaxTotal5 As Double
    Private SumTaxStudy As Double
    Private SumTaxDonate As Double
    Private TaxPay As Double
    Private TaxAll As Double
    Private TaxSum As Double
    Private TaxSumPayPast As Double
    Private Person As Double
    Private PayOvrAge As Double
    Private PayHome As Double
    Private PayHandicap As Double
    Private PayTour As Double
    Private PayDisabled As Double
    Private PayFirstHomeNew As Double
    Private PayFirstHome As Double
    Private PayHomeRepair As Double
    Private PayCarRepair As Double
    Private PayANC As Double
    Private PayConfined As Double

    Private PayHealth As Double
    Private PayFestival As Double
    Private PayFestival_1 As Double
    Private PayFestival_2 As Double
    Private PayShopping As Double
    Private Paytour_Secondary As Double
    Private PayComfort As Double
    Private PaySSFPE As Double
    Private PayPFSavingnation As Double


    Public Sub InsertReportTax91()
        Dim Para As String

        Dim daPayHome As New Mydata(adoConn)
        Dim dsPayHome As New DataSet

        Dim daPayHealth As New Mydata(adoConn)
        Dim dsPayHealth As New DataSet

        Dim daSum1 As New Mydata(adoConn)
        Dim dsSum1 As New DataSet

        Dim da9_1_3_3 As New Mydata(adoConn)
        Dim ds9_1_3_3 As New DataSet

        Dim da9_4 As New Mydata(adoConn)
        Dim ds9_4 As New DataSet

        Dim da30 As New Mydata(adoConn)
        Dim ds30 As New DataSet

        Dim dr As DataRow
        Dim drpayment As DataRow
        Dim drNMPerson As DataRow

        Dim dvPayHome As DataView
        Dim dvPayHealth As DataView
        Dim dvsum1 As DataView
        Dim dv9_4 As DataView
        Dim i As Integer
        Dim arrTmp(2) As Long

        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        cmdsqlStr = "delete From PRT_TmpTax91 where personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()

        Dim Col As String
        Dim sqlStr1 As String = ""
        Dim sqlS1, OrderBy, tableNameSelect, GroupField As String
        Dim chkdata As Boolean
        Dim WherePerson, daPersonCode9_4, strNation As String

        WherePerson = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID" & _
                      " FROM         PRT_DataPay INNER JOIN" & _
                      "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                      "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
                      "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
                      "     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
                      "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                      "        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                      "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                      "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                      "     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                      "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                      "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                      "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                      "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                      "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                      " Where  PRT_Datapay.ChkTax = 1  " & _
                      " and (TaxEmp3  = 0 or TaxEmp3 is null ) " & _
                      "and  " & WhereUser & WhereCompany & Wh & Para & " ) "
        Dim daPersonCodeTmp As New Mydata(adoConn)
        Dim dsPersonCodeTmp As New DataSet
        tableNameSelect = " sum(Amount) as AmountA ,PNT_Person.PersonCode , PNT_Person.PersonID  "
        GroupField = " PNT_Person.PersonCode ,  PNT_Person.PersonID  "
        OrderBy = " Order by PNT_Person.PersonCode "
        Try
            dsSum1.Tables("PaymentTaxA").Clear()
        Catch ex0 As Exception
        End Try
        Try
            ds9_4.Tables("PaymentTaxT1").Clear()
        Catch ex As Exception
        End Try
        Try
            ds30.Tables("PaymentTaxT2").Clear()
        Catch ex1 As Exception
        End Try
        Try
            dsPersonCodeTmp.Tables("P").Clear()
        Catch ex2 As Exception
        End Try

        daPersonCode9_4 = ""

        sqlStr = " delete PRT_TmpPayment where personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        cmdExecute(sqlStr)


        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '01' " & _
                 " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1  " & _
                 " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '02' " & _
                 " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1  " & _
                 " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '03' " & _
                " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1  " & _
                " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")


        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '04' " & _
                " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1  " & _
                " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '05' " & _
                 " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1  " & _
                 " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '06' " & _
                 " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1  " & _
                 " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '07' " & _
                 " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1  " & _
                 " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '08' " & _
                 " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1  " & _
                 " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '09' " & _
                 " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1  " & _
                 " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '10' " & _
                 " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1  " & _
                 " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '11' " & _
                 " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1  " & _
                 " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '12' " & _
                 " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1  " & _
                 " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        daPersonCode9_4 = " SELECT distinct " & GroupField & _
                          "   FROM         PNT_Person INNER JOIN" & _
                          "                      PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN" & _
                          "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & strNation & _
                          "   WHERE     PRT_DataPay.ChkTax = 1 and IDAllwSect is not null and  PR_ConfigIncome.ID_Company = " & CompanyID & _
                          " and Pnt_Person.personid in  ( select  personid from   PRT_TmpPayment  )  " & _
                          WherePerson & WhereCompany & TmpNation & OrderBy


        Try
            dsPersonCode.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try

        daPersonCode.GetDataset(dsPersonCode, daPersonCode9_4, "PersonCode")

        XtraProgressBar1.Visible = False

    End Sub

    Private Sub GetConfigReduce()
        sqlStr = " Select * From PR_ConfigReduce Where ID_Company = " & CompanyID & " "
        Try
            dsConfigReduce.Tables("ConfigReduce").Clear()
        Catch ex As Exception

        End Try

        daConfigReduce.GetDataset(dsConfigReduce, sqlStr, "ConfigReduce")

    End Sub
    Private Sub GetConfigIncomeTax()
        sqlStr = " Select * From PR_ConfigTax Where ID_Company = " & CompanyID & " "
        Try
            dsConfigIncomeTax.Tables("ConfigIncomeTax").Clear()
        Catch ex As Exception

        End Try

        daConfigIncomeTax.GetDataset(dsConfigIncomeTax, sqlStr, "ConfigIncomeTax")

    End Sub
    Private Sub GetSumIncTax()
        sqlStr = " Select Sum(Amount * IncomeTypeNum ) as SumIncTax , PRT_Payment.PersonID" & _
                 " From Prt_Payment , PR_ConfigIncome" & _
                 " Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                 " and Payyear = '" & TYY & "' " & _
                 " and ( ChkTax = 1 or PRT_Payment.IncomeAuto = 'A20') and  PRT_Payment.IncomeAuto <> 'A18' and  PRT_Payment.IncomeAuto <> 'A19' " & _
                 " and id_company = " & CompanyID & _
                 " Group by PRT_Payment.PersonID "
        Try
            dsSumIncTax.Tables("SumIncTax").Clear()
        Catch ex As Exception

        End Try

        daSumIncTax.GetDataset(dsSumIncTax, sqlStr, "SumIncTax")
    End Sub
    Private Sub GetSumIncComTax()
        sqlStr = " Select Sum(Amount  ) as SumIncTax , PRT_Payment.PersonID" & _
                        " From Prt_Payment , PR_ConfigIncome" & _
                        " Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                        " and Payyear = '" & TYY & "' " & _
                        " and id_company = " & CompanyID & _
                        "and Prt_Payment.IncomeAuto = 'A20' " & _
                        " Group by PRT_Payment.PersonID "
        Try
            dsSumIncComTax.Tables("SumIncComTax").Clear()
        Catch ex As Exception

        End Try

        daSumIncComTax.GetDataset(dsSumIncComTax, sqlStr, "SumIncComTax")
    End Sub
    Private Sub GetSumTax()
        sqlStr = " Select Sum(Amount  ) as SumTax , PRT_Payment.PersonID" & _
                 " From Prt_Payment , PR_ConfigIncome" & _
                 " Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                 " and Payyear = '" & TYY & "'" & _
                 " and PRT_Payment.IncomeAuto = 'E5'" & _
                 " and id_company = " & CompanyID & _
                 " Group by PRT_Payment.PersonID "
        Try
            dsSumTax.Tables("SumTax").Clear()
        Catch ex As Exception

        End Try

        daSumTax.GetDataset(dsSumTax, sqlStr, "SumTax")

    End Sub

    Private Sub GetSumPF()
        sqlStr = " Select Sum(Amount  ) as SumPF , PRT_Payment.PersonID" & _
                 " From Prt_Payment , PR_ConfigIncome" & _
                 " Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                 " and Payyear = '" & TYY & "'" & _
                 " and PRT_Payment.IncomeAuto = 'E8'" & _
                 " and id_company = " & CompanyID & _
                 " Group by PRT_Payment.PersonID "
        Try
            dsSumPF.Tables("SumPF").Clear()
        Catch ex As Exception

        End Try

        daSumPF.GetDataset(dsSumPF, sqlStr, "SumPF")

    End Sub

    Private Sub GetSumSSF()
        sqlStr = " Select Sum(Amount  ) as SumSSF , PRT_Payment.PersonID" & _
                 " From Prt_Payment , PR_ConfigIncome" & _
                 " Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                 " and Payyear = '" & TYY & "'" & _
                 "and PRT_Payment.IncomeAuto = 'E7'" & _
                 " and id_company = " & CompanyID & _
                 " Group by PRT_Payment.PersonID "
        Try
            dsSumSSF.Tables("SumSSF").Clear()
        Catch ex As Exception

        End Try

        daSumSSF.GetDataset(dsSumSSF, sqlStr, "SumSSF")

    End Sub


    Private Sub GetPersonPayment()
        Dim WhGroupPayType As String

        GetWhGroup()
        WhGroupPayType = "  pnt_person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID" & _
                         " FROM         PRT_DataPay INNER JOIN" & _
                         "   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                         "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
                         "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
                         "     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
                         "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                         "        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                         "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                         "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                         "     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                         "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                         "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                         "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                         "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                         "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                         " Where  PRT_Datapay.ChkTax = 1  and " & WhereUser & WhereCompany & WhGroup & " ) "
        sqlStr = "Select Distinct pnt_person.personid  , Personcode  ,PRT_DataPay.TaxTypeID, PRT_DataPay.ChildStudy, PRT_DataPay.ChildNOStudy," & _
                 "                       PRT_DataPay.InsurePerson, PRT_DataPay.Collect, PRT_DataPay.Comfort, PRT_DataPay.Interest, PRT_DataPay.Donate, PRT_DataPay.RMF," & _
                 "                       PRT_DataPay.LTF, PRT_DataPay.TaxMode, PRT_DataPay.WorkSpouseID, PRT_DataPay.SpouseTaxTypeID, PRT_DataPay.SPInsure," & _
                 "                       PRT_DataPay.SPCollect, PRT_DataPay.SPComfort, PRT_DataPay.SPInterest, PRT_DataPay.SPDonate, PRT_DataPay.SPRMF, PRT_DataPay.SPLTF," & _
                 "                       PRT_DataPay.SPTotalIncome, PRT_DataPay.SPSSF, PRT_DataPay.SPTax, PRT_DataPay.SPPF, PRT_DataPay.Study, PRT_DataPay.SPStudy," & _
                 "                       PRT_DataPay.FatherID, PRT_DataPay.ChkFather, PRT_DataPay.MatherID, PRT_DataPay.ChkMather, PRT_DataPay.SPChkFather," & _
                 "                       PRT_DataPay.SPChkMather, PNT_PersonDetail.MaritalID, PRT_DataPay.OvrAge, PRT_DataPay.OvrAgeSW, PRT_DataPay.InsF, PRT_DataPay.InsM," & _
                 "                       PRT_DataPay.InsFSW, PRT_DataPay.InsMSW, PRT_DataPay.InsAmtF, PRT_DataPay.InsAmtM, PRT_DataPay.InsAmtFSW," & _
                 "         PRT_DataPay.InsAmtMSW , PRT_DataPay.Sport  " & _
                 " FROM           PNT_Person INNER JOIN" & _
                 "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                 "                      PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  " & _
                 "where " & WhGroupPayType & " Order by PersonCode "


        Try
            dsPersonTmp.Tables("PersonTmp").Clear()
        Catch ex As Exception
        End Try

        daPersonTmp.GetDataset(dsPersonTmp, sqlStr, "PersonTmp")
    End Sub

    Private Sub ClearVariable()
        PersonMoney = 0
        PaySpouse = 0
        PayChildNStudy = 0
        PayChildYStudy = 0
        PayFatherPE = 0
        PayMatherPE = 0
        PayFatherSW = 0
        PayMatherSW = 0
        PayInsureSW = 0
        PayInsurePE = 0

        PayPFKHPE = 0
        PayRMFPE = 0
        PayLTFPE = 0
        PayInterestPE = 0
        PaySocialPE = 0
        TaxSum = 0
        SumTaxTotal1 = 0
        SumTaxTotal2 = 0
        SumTaxTotal3 = 0
        SumTaxTotal4 = 0
        SumTaxTotal5 = 0
        Person = 0
        SumTaxStudy = 0
        SumTaxDonate = 0
        TaxPay = 0
        TaxSumPayPast = 0
        TaxAll = 0
        PayHome = 0
        EmpSumCPS = 0
        PayDisabled = 0
        PayFirstHome = 0
        PayHomeRepair = 0
        PayCarRepair = 0
        PayDisabled = 0
        PayOvrAge = 0
        PayFirstHomeNew = 0
        PayHandicap = 0
        PayTour = 0
        PayFestival = 0
        PayFestival_1 = 0
        PayFestival_2 = 0
        PayShopping = 0
        PayComfort = 0
        PayConfined = 0
        PayANC = 0
        PayHealth = 0
        Paytour_Secondary = 0
        PaySSFPE = 0
        PayPFSavingnation = 0
    End Sub

End Class
