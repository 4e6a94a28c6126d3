Option Compare Text
Imports CrystalDecisions.Shared
Imports Tiger.StringUtility
Imports Tiger.NumberUtility
Imports CrystalDecisions.CrystalReports.Engine.ReportDocument
Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    Dim daSumIncTax As New Mydata(adoConn)
    Dim dsSumIncTax As New DataSet
    Dim daSumTax As New Mydata(adoConn)
    Dim dsSumTax As New DataSet

    Dim daSumSSF As New Mydata(adoConn)
    Dim dsSumSSF As New DataSet
    Dim daSumPF As New Mydata(adoConn)
    Dim dsSumPF As New DataSet
    Dim daConfigReduce As New Mydata(adoConn)
    Dim dsConfigReduce As New DataSet
    Dim daConfigIncomeTax As New Mydata(adoConn)
    Dim daReduce_year As New Mydata(adoConn)
    Dim dsReduce_year As New DataSet
    Dim daSumIncComTax As New Mydata(adoConn)
    Dim dsSumIncComTax As New DataSet
    Private Sub GetPersonPayment()
        Dim strPersonCode, strIncome As String


        strIncome = " And PRT_Payment.PersonID  in  (" & _
                            "SELECT DISTINCT PNT_Person.PersonID " & _
                            "FROM         PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID " & _
                            "INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID " & _
                            "INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company " & _
                            "LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
                            "LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID " & _
                            "LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID " & _
                            "LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID " & _
                            "LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID " & _
                            "LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID " & _
                            "LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " & _
                            "LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                            "LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID " & _
                            "LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " & _
                            "LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                            "Where  PRT_Datapay.ChkTax = 1  and (TaxEmp3  = 0 or TaxEmp3 is null ) and " & WhereUser & WhereCompany & Wh & " ) "

        sqlStr = " Select distinct Prt_Payment.PersonID ,  PNT_Person.PersonCode , PRT_DataPay.TaxTypeID" & _
                        ",PRT_DataPay.ChildStudy,                 " & _
                        "PRT_DataPay.ChildNOStudy,PRT_DataPay.InsurePerson,PRT_DataPay.Collect,PRT_DataPay.Comfort" & _
                      ",PRT_DataPay.Interest,PRT_DataPay.Donate,PRT_DataPay.RMF,PRT_DataPay.LTF,PRT_DataPay.TaxMode" & _
                      ",PRT_DataPay.WorkSpouseID,PRT_DataPay.SpouseTaxTypeID,PRT_DataPay.SPInsure,PRT_DataPay.SPCollect" & _
                      ",PRT_DataPay.SPComfort,PRT_DataPay.SPInterest,PRT_DataPay.SPDonate" & _
                      ",PRT_DataPay.SPRMF,PRT_DataPay.SPLTF,PRT_DataPay.SPTotalIncome,PRT_DataPay.SPSSF,PRT_DataPay.SPTax" & _
                      ",PRT_DataPay.SPPF,PRT_DataPay.Study,PRT_DataPay.SPStudy,PRT_DataPay.FatherID,PRT_DataPay.ChkFather" & _
                      ",PRT_DataPay.MatherID,PRT_DataPay.ChkMather,PRT_DataPay.SPChkFather,PRT_DataPay.SPChkMather" & _
                      " , MaritalID , OvrAge , OvrAgeSW , InsF , InsM , InsFSW ,InsMSW  , InsAmtF , InsAmtM" & _
                      " , InsAmtFSW  , InsAmtMSW,PRT_DataPay.Sport   , Home , HomeSP  , ChkMarried " & _
                             " From Pnt_Person , Prt_Payment , PRT_Datapay, PNT_PersonDetail , PNM_Cmb1 , PNM_Cmb2  " & _
                             " Where pnt_Person.Cmb1ID = PNM_Cmb1.Cmb1ID and   pnt_Person.Cmb2ID = PNM_Cmb2.Cmb2ID and " & _
                                   " Companyid  = " & CompanyID & _
                                   " and  Pnt_Person.Personid = Prt_Payment.PersonID and Pnt_Person.Personid = Prt_DataPay.PersonID " & _
                                   "and Pnt_Person.Personid = PNT_PersonDetail.PersonID " & _
                                   "and PayYear = '" & TYY & "'   " & _
                                   strIncome & strPersonCode
        Try
            dsPersoncode.Tables("PersonCode").Clear()
        Catch svException As Exception
        End Try
        daPersoncode.GetDataset(dsPersoncode, sqlStr, "PersonCode")
    End Sub
    Private Sub GetConfigIncomeTax()
        sqlStr = " Select * From PR_ConfigTax Where ID_Company = " & CompanyID & " "
        Try
            dsConfigIncomeTax.Tables("ConfigIncomeTax").Clear()
        Catch svException As Exception
        End Try
        daConfigIncomeTax.GetDataset(dsConfigIncomeTax, sqlStr, "ConfigIncomeTax")
    End Sub
    Private Sub GetConfigReduceFestival() 'ตั้งค่าลดหย่อนปีใหม่
        sqlStr = "select * from PR_ConfigReduceFestival where ID_Company=" & CompanyID
        Try
            dsReduce_year.Tables("ReduceFestival").Clear()
        Catch ex As Exception

        End Try
        daReduce_year.GetDataset(dsReduce_year, sqlStr, "ReduceFestival")
    End Sub

    Private Sub GetConfigReduce()
        sqlStr = " Select * From PR_ConfigReduce Where ID_Company = " & CompanyID & " "
        Try
            dsConfigReduce.Tables("ConfigReduce").Clear()
        Catch svException As Exception

        End Try
        daConfigReduce.GetDataset(dsConfigReduce, sqlStr, "ConfigReduce")
    End Sub

    Private Sub GetSumPF()
        sqlStr = " Select Sum(Amount  ) as SumPF , PRT_Payment.PersonID " & _
                                 "From Prt_Payment , PR_ConfigIncome " & _
                                 "Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                                    "and Payyear = '" & TYY & "' and PRT_Payment.IncomeAuto = 'E8' and " & _
                                    "id_company = " & CompanyID & _
                                    " Group by PRT_Payment.PersonID "
        Try
            dsSumPF.Tables("SumPF").Clear()
        Catch svException As Exception

        End Try
        daSumPF.GetDataset(dsSumPF, sqlStr, "SumPF")

    End Sub
    Private Sub GetSumSSF()
        sqlStr = " Select Sum(Amount  ) as SumSSF , PRT_Payment.PersonID " & _
                                 "From Prt_Payment , PR_ConfigIncome " & _
                                 "Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                                    "and Payyear = '" & TYY & "'and PRT_Payment.IncomeAuto = 'E7' " & _
                                    "and id_company = " & CompanyID & _
                                    " Group by PRT_Payment.PersonID "
        Try
            dsSumSSF.Tables("SumSSF").Clear()
        Catch svException As Exception

        End Try
        daSumSSF.GetDataset(dsSumSSF, sqlStr, "SumSSF")
    End Sub
    Private Sub GetSumIncTax()
        sqlStr = " Select Sum(Amount * IncomeTypeNum ) as SumIncTax , PRT_Payment.PersonID " & _
                                "From Prt_Payment , PR_ConfigIncome " & _
                                "Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                                    "and Payyear = '" & TYY & "' " & _
                                    " and ( ChkTax = 1 or PRT_Payment.IncomeAuto = 'A20') and " & _
                                    " PRT_Payment.IncomeAuto <> 'A18' and  PRT_Payment.IncomeAuto <> 'A19' " & _
                                    " and id_company = " & CompanyID & _
                                    " Group by PRT_Payment.PersonID "
        Try
            dsSumIncTax.Tables("SumIncTax").Clear()
        Catch svException As Exception

        End Try
        daSumIncTax.GetDataset(dsSumIncTax, sqlStr, "SumIncTax")
    End Sub
    Private Sub GetSumIncComTax()
        sqlStr = " Select Sum(Amount  ) as SumIncTax , PRT_Payment.PersonID " & _
                               "From Prt_Payment , PR_ConfigIncome " & _
                               "Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                                   "and Payyear = '" & TYY & "' " & _
                                   " and id_company = " & CompanyID & "and Prt_Payment.IncomeAuto = 'A20' " & _
                                   " Group by PRT_Payment.PersonID "
        Try
            dsSumIncComTax.Tables("SumIncComTax").Clear()
        Catch svException As Exception

        End Try
        daSumIncComTax.GetDataset(dsSumIncComTax, sqlStr, "SumIncComTax")
    End Sub
    Private Sub GetSumTax()
        sqlStr = " Select Sum(Amount  ) as SumTax , PRT_Payment.PersonID " & _
                               "From Prt_Payment , PR_ConfigIncome " & _
                               "Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                                   "and Payyear = '" & TYY & "' and PRT_Payment.IncomeAuto = 'E5' and " & _
                                   "id_company = " & CompanyID & _
                                   " Group by PRT_Payment.PersonID "
        Try
            dsSumTax.Tables("SumTax").Clear()
        Catch svException As Exception

        End Try
        daSumTax.GetDataset(dsSumTax, sqlStr, "SumTax")

    End Sub
End Class
