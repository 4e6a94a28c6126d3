Option Compare Text
#Region "Imports"
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Double
Imports System.DBNull
Imports PayProcess.PayProcess
#End Region

Partial Public Class FrmReportTax
    Inherits Form

    Sub InsertReportTaxReportOld()
        Dim dataRepPrint As DataRow
        Dim sumSect As Double
        Dim senPerson As Mydata = New Mydata(adoConn)
        Dim Wgrp3 As String

        Dim incomeDataSet As New DataSet
        Dim groupGroup As String
        Dim addSql As String

        Dim adoAllw1 As New Mydata(adoConn)
        Dim payDataSet As New DataSet
        Dim adoIncomeT As New Mydata(adoConn)
        Dim incomeTDataSet As New DataSet
        Dim adoPersonalGade As New Mydata(adoConn)
        Dim PersonDataSetGrd As New DataSet
        Dim adoPayment As New Mydata(adoConn)
        Dim IncomeTDataSet1 As New DataSet
        Dim OldPaymentTaxT2 As New Mydata(adoConn)
        Dim PaymentTaxT2DataSet As New DataSet

        Dim SQLTmpOrderCompare As String
        Dim SQLTmpOrderCompare1 As String
        Dim ReportCode1 As Integer
        Dim incomeDataView As DataView
        Dim incomeDataView1 As DataView
        Dim adoIncomeCom As Mydata
        Dim adoIncomeCPS As Mydata
        Dim incomeComDataSet, incomeTCPSDataSet As DataSet
        Dim incomeTDataView, incomeTDataView1, incomeComDataView, incomeTCPSDataView, IncomeTDataView2 As DataView
        Dim amountAll1, amountAll2, amountAll3, amountAll4, sumPayTax As Double
        Dim i As Long
        Dim ProgressCount(2) As Long
        Dim adoPersonal As New Mydata(adoConn)
        Dim PersonCodeTaxDataSet As New DataSet
        Dim PayPeriodWhere As String
        Dim addTax As String
        Dim sumIncTax As Double
        Dim IDAllwSect As String
        Dim oldCodeGroup As String
        Dim addgroup7 As String

        Dim chk1 As Boolean
        chk1 = False
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        cmdsqlStr = "delete From PRT_TmpReportTax "

        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()
        Dim [cStr] As String = ""
        If mccTax.Text <> "" Then [cStr] = " and PRT_DataPay.BranchTaxID ='" & Replace(mccTax.Text, "'", "''") & "'"
        If Trim(TPP) <> "" Then
            PayPeriodWhere = " and PayPeriod = '" & TPP.PadLeft(2, "0") & "' "
            addTax = " and PPeriod = '" & TPP.PadLeft(2, "0") & "' "
        End If
        oldCodeGroup = " and PRT_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TMM & "' and PYear = '" & TYY & "' and ChkTax = 1  ) "

        Wgrp3 = " And PRT_Payment.PersonID  in  " _
        & "(SELECT DISTINCT PNT_Person.PersonID " _
        & "FROM         PRT_DataPay INNER JOIN " _
        & "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " _
        & "   PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " _
        & " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " _
        & "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " _
        & "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " _
        & "       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
        & " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " _
        & " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
        & "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
        & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " _
        & " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " _
        & "    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
        & "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
        & "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " _
        & "Where  PRT_Datapay.ChkTax = 1   and (TaxEmp3  = 0 or TaxEmp3 is null ) and  " _
        & WhereUser & WhereCompany & Wh & [cStr] & " ) "

        ' With no order chosen (index -1) the person-code order is used: Ord, which the branch
        ' below reads, is set nowhere in this source, so that branch would build no income query.
        If cmbOrd.Text <> "" Or Ord = 0 Then

            Select Case cmbOrd.SelectedIndex
                Case 0, -1
                    groupGroup = " Group by  PNT_Person.PersonCode  , PR_ConfigIncome.ReportCode1 , PNT_Person.PersonID  "
                    addSql = " sum(Amount * IncomeTypeNum) as AmountA ,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1 , PNT_Person.PersonID "
                    SQLTmpOrderCompare = " Order by PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1 , PNT_Person.PersonID  "
                    SQLTmpOrderCompare1 = " Order by PNT_Person.PersonCode ,  PNT_Person.PersonID  "
                    addgroup7 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode "
                Case 1
                    groupGroup = " Group by  IdentityID , PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    addSql = " sum(Amount * IncomeTypeNum) as AmountA  ,IdentityID ,PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    SQLTmpOrderCompare = " Order by  IdentityID , PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID "
                    SQLTmpOrderCompare1 = " Order by  IdentityID , PNT_Person.PersonCode , Pnt_Person.PersonID "
                    addgroup7 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode, IdentityID "
                Case 2
                    groupGroup = " Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID "
                    addSql = "sum(Amount * IncomeTypeNum ) as AmountA  ,PNM_Cmb1.Cmb1Code , PR_ConfigIncome.ReportCode1, PNT_Person.PersonCode  , PNT_Person.PersonID "
                    SQLTmpOrderCompare = " Order by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    SQLTmpOrderCompare1 = " Order by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode ,Pnt_Person.PersonID "
                    addgroup7 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb1.Cmb1Code  "
                Case 3
                    groupGroup = " Group by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    addSql = "sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    SQLTmpOrderCompare = " Order by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID "
                    SQLTmpOrderCompare1 = " Order by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    addgroup7 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb2.Cmb2Code  "
                Case 4
                    groupGroup = " Group by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    addSql = " sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    SQLTmpOrderCompare = " Order by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID "
                    SQLTmpOrderCompare1 = " Order by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode ,   Pnt_Person.PersonID "
                    addgroup7 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb3.Cmb3Code  "
                Case 5
                    groupGroup = " Group by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    addSql = " sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    SQLTmpOrderCompare = " Order by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode ,   PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    SQLTmpOrderCompare1 = " Order by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode ,    Pnt_Person.PersonID "
                    addgroup7 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb4.Cmb4Code  "
                Case 6
                    groupGroup = " Group by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID "
                    addSql = " sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    SQLTmpOrderCompare = " Order  by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    SQLTmpOrderCompare1 = " Order  by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode ,   Pnt_Person.PersonID "
                    addgroup7 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb5.Cmb5Code  "
                Case 7
                    groupGroup = " Group by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    addSql = " sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    SQLTmpOrderCompare = " Order by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    SQLTmpOrderCompare1 = " Order by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode ,   Pnt_Person.PersonID "
                    addgroup7 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb6.Cmb6Code  "
            End Select


            sqlStr = " SELECT " & addSql _
            & "   FROM         PRT_Payment INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " _
            & " where PR_ConfigIncome.ID_Company = " & CompanyID _
            & " and PRT_payment.PayMonth  = '" & TMM & "'" _
            & "      and PRT_payment.PayYear = '" & TYY & "'" _
            & "  and (NoTawi50 = 0 or NoTawi50 is null ) " _
            & "  and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))   " _
            & Wgrp3 _
            & WhereCompany _
            & oldCodeGroup _
            & groupGroup _
            & SQLTmpOrderCompare
        Else
            Select Case Ord
                Case 1
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID  " _
                & "FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   " _
                & "where PR_ConfigIncome.ID_Company = " & CompanyID _
                & " and PRT_payment.PayMonth  = '" & TMM & "'" _
                & "      and PRT_payment.PayYear = '" & TYY & "'" _
                & " and   ChkTax = 1 and (NoTawi50 = 0 or NoTawi50 is null )" _
                & " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " _
                & Wgrp3 _
                & WhereCompany _
                & PayPeriodWhere _
     & "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID   " _
    & TmpOrder
                Case 2
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  PNT_Person.PersonID  " _
                & "FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   " _
                & "where PR_ConfigIncome.ID_Company = " & CompanyID _
       & " and PRT_payment.PayMonth  = '" & TMM & "'" _
                & "      and PRT_payment.PayYear = '" & TYY & "'" _
                & " and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null ) " _
                & " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " _
                & Wgrp3 _
                & WhereCompany _
                & PayPeriodWhere _
     & "   Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID   " _
    & TmpOrder
                Case 3
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID  " _
                & "FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   " _
                & "where PR_ConfigIncome.ID_Company = " & CompanyID _
                & " and PRT_payment.PayMonth  = '" & TMM & "'" _
                & "      and PRT_payment.PayYear = '" & TYY & "'" _
                & " and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null )" _
                & " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " _
                & Wgrp3 _
                & WhereCompany _
                & PayPeriodWhere _
     & "   Group by  PNM_Cmb2.Cmb2Code ,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID   " _
    & TmpOrder
                Case 4
                    sqlStr = " SELECT sum(Amount) as AmountA  , PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  PNT_Person.PersonID  " _
               & "FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   " _
               & "where PR_ConfigIncome.ID_Company = " & CompanyID _
               & " and PRT_payment.PayMonth  = '" & TMM & "'" _
                & "      and PRT_payment.PayYear = '" & TYY & "'" _
                & " and   ChkTax = 1 and (NoTawi50 = 0 or NoTawi50 is null ) " _
                & " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " _
                & Wgrp3 _
                & WhereCompany _
                & PayPeriodWhere _
     & "   Group by  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID   " _
    & TmpOrder
                Case 5
                    sqlStr = " SELECT sum(Amount) as AmountA  , IdentityID, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID  " _
               & "FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  " _
               & "Where PR_ConfigIncome.ID_Company = " & CompanyID _
               & " and   PRT_payment.PayMonth  = '" & TMM & "'" _
                & "      and PRT_payment.PayYear = '" & TYY & "'" _
                & " and   ChkTax = 1   and (NoTawi50 = 0 or NoTawi50 is null )" _
                & " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " _
                & Wgrp3 _
                & PayPeriodWhere _
     & "   Group by   IdentityID ,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID   " _
    & TmpOrder
            End Select
        End If

        Try : incomeTDataSet.Tables("PaymentTaxA").Clear() : Catch pEx As Exception : End Try
        adoIncomeT.GetDataset(incomeTDataSet, sqlStr, "PaymentTaxA")

        incomeTDataView = New DataView(incomeTDataSet.Tables("PaymentTaxA"))

        sqlStr = addgroup7 _
                       & "   FROM        PRT_Payment INNER JOIN                       PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID INNER JOIN                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" _
                   & " where PR_ConfigIncome.ID_Company = " & CompanyID _
                   & " and PRT_payment.PayMonth  = '" & TMM & "'" _
                   & "      and PRT_payment.PayYear = '" & TYY & "'" _
                & " and     (PRT_Payment.ChkTax = 1 or  ( Prt_Payment.IncomeAuto =  'A20' or  Prt_Payment.IncomeAuto =  'A18' or Prt_Payment.IncomeAuto =  'A19' ) )" _
                & " and (NoTawi50 = 0 or NoTawi50 is null )  " _
                & Wgrp3 _
                & WhereCompany _
                   & oldCodeGroup _
                   & TmpNation _
                   & " " _
                   & SQLTmpOrderCompare1
        Try : PersonCodeTaxDataSet.Tables("PersonCodeTax").Clear() : Catch pEx As Exception : End Try
        adoPersonal.GetDataset(PersonCodeTaxDataSet, sqlStr, "PersonCodeTax")

        adoIncomeCom = New Mydata(adoConn)
        incomeComDataSet = New DataSet
        sqlStr = "    SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  PNT_Person.PersonID  " _
            & "FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   " _
            & "where PR_ConfigIncome.ID_Company = " & CompanyID _
            & " and PRT_payment.PayMonth  = '" & TMM & "'" _
            & "      and PRT_payment.PayYear = '" & TYY & "'" _
            & " and (NoTawi50 = 0 or NoTawi50 is null ) " _
            & " and Prt_Payment.IncomeAuto = 'A20'  " _
            & Wgrp3 _
            & WhereCompany _
            & oldCodeGroup _
            & "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID   " _
            & TmpOrder
        Try : incomeComDataSet.Tables("PaymentTaxCom").Clear() : Catch pEx As Exception : End Try
        adoIncomeCom.GetDataset(incomeComDataSet, sqlStr, "PaymentTaxCom")


        adoIncomeCPS = New Mydata(adoConn)
        incomeTCPSDataSet = New DataSet

        sqlStr = "    SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID  " _
            & "FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   " _
            & "where PR_ConfigIncome.ID_Company = " & CompanyID _
            & " and PRT_payment.PayMonth  = '" & TMM & "'" _
            & "      and PRT_payment.PayYear = '" & TYY & "'" _
            & " and (NoTawi50 = 0 or NoTawi50 is null ) " _
            & " and ( Prt_Payment.IncomeAuto = 'A18'" _
            & " or Prt_Payment.IncomeAuto = 'A19'   " _
            & ") " _
            & Wgrp3 _
            & WhereCompany _
            & oldCodeGroup _
            & "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID   " _
            & TmpOrder
        Try : incomeTCPSDataSet.Tables("PaymentCPS").Clear() : Catch pEx As Exception : End Try
        adoIncomeCPS.GetDataset(incomeTCPSDataSet, sqlStr, "PaymentCPS")

        sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect" _
            & "  FROM PRT_Payment INNER JOIN" _
            & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID _
            & " and PRT_payment.PayMonth  = '" & TMM & "'" _
            & "      and PRT_payment.PayYear = '" & TYY & "'" _
            & "    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " _
            & Wgrp3 _
            & oldCodeGroup _
            & " Group by  PRT_Payment.PersonId , IDAllwSect " _
            & " order by PRT_Payment.PersonId "

        Try : IncomeTDataSet1.Tables("PaymentTaxT1").Clear() : Catch pEx As Exception : End Try
        adoPayment.GetDataset(IncomeTDataSet1, sqlStr, "PaymentTaxT1")

        incomeTDataView1 = New DataView(IncomeTDataSet1.Tables("PaymentTaxT1"))

        incomeComDataView = New DataView(incomeComDataSet.Tables("PaymentTaxCom"))
        incomeTCPSDataView = New DataView(incomeTCPSDataSet.Tables("PaymentCPS"))

        sqlStr = "SELECT sum(Amount) as IncTax ,PersonID" _
            & "  FROM PRT_Payment INNER JOIN" _
            & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID _
            & " and PRT_payment.PayMonth  = '" & TMM & "'" _
            & "      and PRT_payment.PayYear = '" & TYY & "'" _
            & " and   PRT_Payment.IncomeAuto = 'E6' " _
            & Wgrp3 _
            & oldCodeGroup _
            & " Group by  PRT_Payment.PersonId " _
            & " order by PRT_Payment.PersonId "

        Try : PaymentTaxT2DataSet.Tables("PaymentTaxT2").Clear() : Catch pEx As Exception : End Try

        OldPaymentTaxT2.GetDataset(PaymentTaxT2DataSet, sqlStr, "PaymentTaxT2")

        IncomeTDataView2 = New DataView(PaymentTaxT2DataSet.Tables("PaymentTaxT2"))


        amountAll1 = 0
        amountAll2 = 0
        ProgressCount(0) = 0
        ProgressCount(1) = 0
        ProgressCount(2) = 0
        ProgressCount(0) = PersonCodeTaxDataSet.Tables("PersonCodeTax").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each dataRepPrint In PersonCodeTaxDataSet.Tables("PersonCodeTax").Rows
            Application.DoEvents()
            ProgressCount(1) = ProgressCount(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int((CDbl(ProgressCount(1)) / CDbl(ProgressCount(0))) * 100)
                XtraProgressBar1.TextBegin = dataRepPrint("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If

            amountAll2 = 0
            sumIncTax = 0
            sumSect = 0
            sumPayTax = 0
            IncomeTDataView2.RowFilter = "PersonID= '" & dataRepPrint("PersonID") & "' "
            If IncomeTDataView2.Count <> 0 Then
                sumPayTax = Val(IncomeTDataView2.Item(0).Row("IncTax") & "")
            End If
            incomeTDataView1.RowFilter = "PersonID = '" & dataRepPrint("PersonID") & "' "
            If incomeTDataView1.Count <> 0 Then
                amountAll2 = Val(incomeTDataView1.Item(0).Row("IncTax") & "")
            End If
            incomeTDataView1.RowFilter = "PersonID = '" & dataRepPrint("PersonID") & "' "
            incomeComDataView.RowFilter = "PersonID = '" & dataRepPrint("PersonID") & "' "
            If incomeComDataView.Count <> 0 Then
                sumSect = Val(incomeComDataView.Item(0).Row("AmountA") & "")
            End If

            incomeTCPSDataView.RowFilter = "PersonID = '" & dataRepPrint("PersonID") & "' "
            If incomeTCPSDataView.Count <> 0 Then
                sumIncTax = Val(incomeTCPSDataView.Item(0).Row("AmountA") & "")
            End If
            amountAll3 = 0
            amountAll4 = 0
            Dim amountAll5 As Double = 0
            Dim amountAll6 As Double = 0
            IDAllwSect = ""
            incomeTDataView.RowFilter = "PersonID = " & dataRepPrint("PersonID") & "  and  ReportCode1 = 1 "

            If incomeTDataView.Count <> 0 Then
                amountAll3 = Val(incomeTDataView.Item(0).Row("AmountA") & "")
            End If
            amountAll3 = amountAll3

            incomeTDataView.RowFilter = "PersonID = " & dataRepPrint("PersonID") & "  and  ReportCode1 = 2 "

            If incomeTDataView.Count <> 0 Then
                amountAll4 = Val(incomeTDataView.Item(0).Row("AmountA") & "")
            End If

            incomeTDataView.RowFilter = "PersonID = " & dataRepPrint("PersonID") & "  and  ReportCode1 = 3 "

            If incomeTDataView.Count <> 0 Then
                amountAll5 = Val(incomeTDataView.Item(0).Row("AmountA") & "")
            End If


            incomeTDataView.RowFilter = "PersonID = " & dataRepPrint("PersonID") & "  and  ReportCode1 = 4 "

            If incomeTDataView.Count <> 0 Then
                amountAll6 = Val(incomeTDataView.Item(0).Row("AmountA") & "")
            End If

            incomeTDataView1.RowFilter = "PersonID = '" & dataRepPrint("PersonID") & "' "

            If incomeTDataView1.Count <> 0 Then
                IDAllwSect = Trim(incomeTDataView1.Item(0).Row("IDAllwSect") & "")
            End If

            If ChkNoZero.Checked = True And (amountAll3 = 0 And amountAll4 = 0 And amountAll5 = 0 And amountAll6 = 0) Then
                chk1 = False
            Else
                chk1 = True
            End If

            If chkNoZeroTax.Checked Then
                If amountAll2 <> 0 Then

                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()
                    Try : cmdsqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax , TaxCPS ) values( ?,?,?,?,?,?,? , ?)  "

                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()

                        cExecute.sqlParameter_Value("@p1", "DO", amountAll3)
                        cExecute.sqlParameter_Value("@p2", "DO", amountAll4)
                        cExecute.sqlParameter_Value("@p3", "DO", amountAll5)
                        cExecute.sqlParameter_Value("@p4", "DO", amountAll6)

                        cExecute.sqlParameter_Value("@p5", "NM", dataRepPrint("PersonID"))
                        cExecute.sqlParameter_Value("@p6", "NV", IDAllwSect)

                        cExecute.sqlParameter_Value("@p7", "DO", amountAll2)
                        cExecute.sqlParameter_Value("@p8", "DO", sumPayTax)

                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        cExecute.Commit()
                    Catch
                        cExecute.Rollback()
                        XtraProgressBar1.Visible = False
                        Throw
                    End Try
                End If
            Else
                If chk1 = False And (sumIncTax = 0 And sumSect = 0 And amountAll2 = 0 And sumPayTax = 0) Then

                Else
                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()
                    Try : cmdsqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax ,TaxCPS) values( ?,?,?,?,?,?,?,?)  "

                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()

                        cExecute.sqlParameter_Value("@p1", "DO", amountAll3)
                        cExecute.sqlParameter_Value("@p2", "DO", amountAll4)
                        cExecute.sqlParameter_Value("@p3", "DO", amountAll5)
                        cExecute.sqlParameter_Value("@p4", "DO", amountAll6)

                        cExecute.sqlParameter_Value("@p5", "NM", dataRepPrint("PersonID"))
                        cExecute.sqlParameter_Value("@p6", "NV", IIf(IDAllwSect = "", "4010", IDAllwSect))

                        cExecute.sqlParameter_Value("@p7", "DO", amountAll2)
                        cExecute.sqlParameter_Value("@p8", "DO", sumPayTax)

                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        cExecute.Commit()
                    Catch
                        cExecute.Rollback()
                        XtraProgressBar1.Visible = False
                        Throw
                    End Try
                End If
            End If
            amountAll1 = 0
        Next
        XtraProgressBar1.Visible = False
    End Sub

End Class
