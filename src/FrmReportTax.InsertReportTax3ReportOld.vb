Option Compare Text
Imports System.Data.SqlClient
Imports PayrollNet.ClassConn

Imports excel = Microsoft.Office.Interop.Excel
Imports Word = Microsoft.Office.Interop.Word


Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form
    Sub InsertReportTax3ReportOld()


        Dim da As Mydata = New Mydata(adoConn)

        Dim da2 As Mydata = New Mydata(adoConn)
        Dim ds2 As New DataSet

        Dim IncomeAll43 As Double
        Dim Tmp127 As Double
        Dim ds3 As New DataSet
        Dim IncTax3 As Mydata = New Mydata(adoConn)
        Dim IncomeAll5 As Mydata = New Mydata(adoConn)
        Dim dsIncomeAll5 As New DataSet
        Dim IncTax As Mydata = New Mydata(adoConn)
        Dim dsIncTax As New DataSet
        Dim IncTaxC As Mydata = New Mydata(adoConn)
        Dim dsIncTaxC As New DataSet


        Dim dsPersonCode As New DataSet
        Dim dvPersonCode, dvIncomeAll5, dvIncTaxC, dvreportCode1, dvnoincome, dvIncTax3, dvIncTax As DataView

        Dim dr As DataRow

        Dim rc As Integer
        Dim k As Long


        Dim cnt(2) As Long
        Dim Tax12, Tmp2 As Double

        Dim Str1 As String
        Dim CondtPayPeriod, CondtPPeriod As String
        Dim SearchStr As String = ""
        Dim SearchStr2 As String = ""

        Dim da1 As Mydata = New Mydata(adoConn)
        Dim ds1 As New DataSet
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        cmdsqlStr = "delete From PRT_TmpReportTax "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()

        cExecute.ExecuteNonQuery("")
        cExecute.Commit()


        Dim IncomeAll As Double
        Str1 = ""
        If mccTax.Text <> "" Then Str1 = " and PRT_DataPay.BranchTaxID ='" & mccTax.Text.Replace("'", "''") & "'"


        If Trim(TPP) <> "" Then CondtPayPeriod = " and PayPeriod = '" & (TPP).PadLeft(2, "0") & "' "
        If Trim(TPP) <> "" Then CondtPPeriod = " and PPeriod = '" & (TPP).PadLeft(2, "0") & "' "


        If ccmPeriod.Text <> "" Then
            SearchStr = " and PRT_Payment.PayPeriod = '" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'"
            SearchStr2 = " PPeriod = '" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "' and "
        End If


        Dim CondNoPayCommon As String = " and PRT_Payment.Personid not In (Select Personid from PRT_ChkPayment where " & SearchStr2 & "  PMonth = '" & TMM & "' and PYear = '" & TYY & "' and ChkTax = 1  ) "

        Dim CondTaxPerson, TmpOrder2, TmpOrder3 As String
        CondTaxPerson = " And PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkTax = 1 and TaxEmp3 = 1  and  " & WhereUser & WhereCompany & Wh & Str1 & " ) "
        Dim TmpIncome, TmpGroup, TmpOrder4 As String
        If cmbOrd.Text <> "" Or Ord = 0 Then
            ' An empty order box sorts by person code, its first choice.

            Select Case cmbOrd.SelectedIndex
                Case 0, -1
                    TmpGroup = " Group by  PNT_Person.PersonCode  , PR_ConfigIncome.ReportCode1 , PNT_Person.PersonID  "
                    TmpIncome = " sum(Amount * IncomeTypeNum) as AmountA ,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1 , PNT_Person.PersonID "
                    TmpOrder2 = " Order by PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1 , PNT_Person.PersonID  "
                    TmpOrder3 = " Order by PNT_Person.PersonCode ,  PNT_Person.PersonID  "
                    TmpOrder4 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode "

                Case 1
                    TmpGroup = " Group by  IdentityID , PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpIncome = " sum(Amount * IncomeTypeNum) as AmountA  ,IdentityID ,PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    TmpOrder2 = " Order by  IdentityID , PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID "
                    TmpOrder3 = " Order by  IdentityID , PNT_Person.PersonCode , Pnt_Person.PersonID "
                    TmpOrder4 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode, IdentityID "

                Case 2
                    TmpGroup = " Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID "
                    TmpIncome = "sum(Amount * IncomeTypeNum ) as AmountA  ,PNM_Cmb1.Cmb1Code , PR_ConfigIncome.ReportCode1, PNT_Person.PersonCode  , PNT_Person.PersonID "
                    TmpOrder2 = " Order by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpOrder3 = " Order by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode ,Pnt_Person.PersonID "
                    TmpOrder4 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb1.Cmb1Code  "

                Case 3
                    TmpGroup = " Group by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpIncome = "sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    TmpOrder2 = " Order by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID "
                    TmpOrder3 = " Order by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    TmpOrder4 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb2.Cmb2Code  "

                Case 4
                    TmpGroup = " Group by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpIncome = " sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    TmpOrder2 = " Order by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID "
                    TmpOrder3 = " Order by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode ,   Pnt_Person.PersonID "
                    TmpOrder4 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb3.Cmb3Code  "


                Case 5
                    TmpGroup = " Group by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpIncome = " sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    TmpOrder2 = " Order by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode ,   PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpOrder3 = " Order by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode ,    Pnt_Person.PersonID "
                    TmpOrder4 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb4.Cmb4Code  "


                Case 6

                    TmpGroup = " Group by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID "
                    TmpIncome = " sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    TmpOrder2 = " Order  by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpOrder3 = " Order  by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode ,   Pnt_Person.PersonID "
                    TmpOrder4 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb5.Cmb5Code  "


                Case 7

                    TmpGroup = " Group by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpIncome = " sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    TmpOrder2 = " Order by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpOrder3 = " Order by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode ,   Pnt_Person.PersonID "
                    TmpOrder4 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb6.Cmb6Code  "

            End Select


            sqlStr = " SELECT " & TmpIncome & "   FROM         PRT_Payment INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  where PR_ConfigIncome.ID_Company = " & CompanyID & SearchStr & " and PRT_payment.PayMonth  = '" & TMM & "'" & _
                  "      and PRT_payment.PayYear = '" & TYY & "'  and (NoTawi50 = 0 or NoTawi50 is null )   and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))   " & CondTaxPerson & WhereCompany & CondNoPayCommon & TmpGroup & TmpOrder2

        Else
            TmpOrder4 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode "

            Select Case Ord
                Case 1
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID  " & _
                    "FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " & CompanyID & SearchStr & " and PRT_payment.PayMonth  = '" & TMM & "'" & _
                    "      and PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & CondTaxPerson & WhereCompany & CondtPayPeriod & "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID   " & TmpOrder


                Case 2
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  PNT_Person.PersonID  " & _
                  "FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " & CompanyID & SearchStr & " and PRT_payment.PayMonth  = '" & TMM & "'" & _
                  "      and PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null )  and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " & CondTaxPerson & WhereCompany & CondtPayPeriod & "   Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID   " & TmpOrder

                Case 3
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID  " & _
                "FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " & CompanyID & SearchStr & " and PRT_payment.PayMonth  = '" & TMM & "'" & _
                    "      and PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " & CondTaxPerson & WhereCompany & CondtPayPeriod & "   Group by  PNM_Cmb2.Cmb2Code ,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID   " & TmpOrder

                Case 4
                    sqlStr = " SELECT sum(Amount) as AmountA  , PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  PNT_Person.PersonID  " & _
                "FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " & CompanyID & SearchStr & " and PRT_payment.PayMonth  = '" & TMM & "'" & _
                "      and PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " & CondTaxPerson & WhereCompany & CondtPayPeriod & "   Group by  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID   " & TmpOrder
                Case 5

                    sqlStr = " SELECT sum(Amount) as AmountA  , IdentityID, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID  " & _
                  "FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  Where PR_ConfigIncome.ID_Company = " & CompanyID & SearchStr & " and   PRT_payment.PayMonth  = '" & TMM & "'" & _
                  "      and PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1   and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " & CondTaxPerson & CondtPayPeriod & "   Group by   IdentityID ,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID   " & TmpOrder
            End Select


        End If

        Try : dsPersonCode.Tables("PaymentTaxA").Clear()
        Catch ex As Exception
        End Try

        da.GetDataset(dsPersonCode, sqlStr, "PaymentTaxA")
        dvPersonCode = New DataView(dsPersonCode.Tables("PaymentTaxA"))
        sqlStr = TmpOrder4 & "   FROM        PRT_Payment INNER JOIN                       PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID INNER JOIN                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID where PR_ConfigIncome.ID_Company = " & CompanyID & SearchStr & " and PRT_payment.PayMonth  = '" & TMM & "'" & _
                 "      and PRT_payment.PayYear = '" & TYY & "' and     (PRT_Payment.ChkTax = 1 or  ( Prt_Payment.IncomeAuto =  'A20' or  Prt_Payment.IncomeAuto =  'A18' or Prt_Payment.IncomeAuto =  'A19' ) ) and (NoTawi50 = 0 or NoTawi50 is null )  " & CondTaxPerson & WhereCompany & CondNoPayCommon & " " & TmpOrder3

        Try : ds1.Tables("PersonCodeTax").Clear()
        Catch ex As Exception
        End Try
        da1.GetDataset(ds1, sqlStr, "PersonCodeTax")

        Dim da4 As Mydata = New Mydata(adoConn)
        Dim ds4 As New DataSet

        sqlStr = "    SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID  " & _
        "FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " & CompanyID & SearchStr & " and PRT_payment.PayMonth  = '" & TMM & "'" & _
        "      and PRT_payment.PayYear = '" & TYY & "' and (NoTawi50 = 0 or NoTawi50 is null )  and Prt_Payment.IncomeAuto = 'A20'  " & CondTaxPerson & WhereCompany & CondNoPayCommon & "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID   " & TmpOrder
        Try : ds4.Tables("PaymentTaxCom").Clear()
        Catch ex As Exception
        End Try
        da4.GetDataset(ds4, sqlStr, "PaymentTaxCom")


        Dim da5 As Mydata = New Mydata(adoConn)
        Dim ds5 As New DataSet
        sqlStr = "    SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID  " & _
      "FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " & CompanyID & SearchStr & " and PRT_payment.PayMonth  = '" & TMM & "'" & _
      "      and PRT_payment.PayYear = '" & TYY & "' and (NoTawi50 = 0 or NoTawi50 is null )  and ( Prt_Payment.IncomeAuto = 'A18' or Prt_Payment.IncomeAuto = 'A19'   ) " & CondTaxPerson & WhereCompany & CondNoPayCommon & "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID   " & TmpOrder
        Try : ds5.Tables("PaymentCPS").Clear()
        Catch ex As Exception
        End Try
        da5.GetDataset(ds5, sqlStr, "PaymentCPS")

        sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & SearchStr & " and PRT_payment.PayMonth  = '" & TMM & "'" & _
                "      and PRT_payment.PayYear = '" & TYY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & CondTaxPerson & CondNoPayCommon & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
        Try : ds3.Tables("PaymentTaxT1").Clear()
        Catch ex As Exception
        End Try
        IncTax3.GetDataset(ds3, sqlStr, "PaymentTaxT1")
        dvIncTax3 = New DataView(ds3.Tables("PaymentTaxT1"))

        dvIncTaxC = New DataView(ds4.Tables("PaymentTaxCom"))
        dvIncomeAll5 = New DataView(ds5.Tables("PaymentCPS"))


        sqlStr = "SELECT sum(Amount) as IncTax ,PersonID  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & SearchStr & " and PRT_payment.PayMonth  = '" & TMM & "'" & _
              "      and PRT_payment.PayYear = '" & TYY & "' and   PRT_Payment.IncomeAuto = 'E6' " & CondTaxPerson & CondNoPayCommon & " Group by  PRT_Payment.PersonId  order by PRT_Payment.PersonId "
        Try : ds2.Tables("PaymentTaxT2").Clear()
        Catch ex As Exception
        End Try

        da2.GetDataset(ds2, sqlStr, "PaymentTaxT2")
        dvIncTax = New DataView(ds2.Tables("PaymentTaxT2"))

        IncomeAll43 = 0
        Tmp2 = 0
        cnt(0) = 0
        cnt(1) = 0
        cnt(2) = 0

        cnt(0) = ds1.Tables("PersonCodeTax").Rows.Count

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        For Each dr In ds1.Tables("PersonCodeTax").Rows
            System.Windows.Forms.Application.DoEvents()

            cnt(1) += 1

            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(cnt(1) / cnt(0) * 100)
                XtraProgressBar1.TextBegin = dr.Item("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If


            Tmp2 = 0
            IncomeAll = 0
            Tax12 = 0
            Tmp127 = 0

            dvIncTax.RowFilter = "PersonID= '" & dr.Item("PersonID") & "' "
            If dvIncTax.Count <> 0 Then Tmp127 = Val(dvIncTax(0).Row("IncTax") & "")

            dvIncTax3.RowFilter = "PersonID = '" & dr.Item("PersonID") & "' "
            If dvIncTax3.Count <> 0 Then Tmp2 = Val(dvIncTax3(0).Row("IncTax") & "")

            dvIncTax3.RowFilter = "PersonID = '" & dr.Item("PersonID") & "' "

            dvIncTaxC.RowFilter = "PersonID = '" & dr.Item("PersonID") & "' "
            If dvIncTaxC.Count <> 0 Then Tax12 = Val(dvIncTaxC(0).Row("AmountA") & "")

            dvIncomeAll5.RowFilter = "PersonID = '" & dr.Item("PersonID") & "' "
            If dvIncomeAll5.Count <> 0 Then IncomeAll = Val(dvIncomeAll5(0).Row("AmountA") & "")
            Dim Income01, Income02, Income03, Income04 As Double
            Income01 = 0
            Income02 = 0
            Income03 = 0
            Income04 = 0

            dvPersonCode.RowFilter = "PersonID = " & dr.Item("PersonID") & "  and  ReportCode1 = 1 "
            If dvPersonCode.Count <> 0 Then Income01 = Val(dvPersonCode(0).Row("AmountA") & "")
            Income01 = Income01

            dvPersonCode.RowFilter = "PersonID = " & dr.Item("PersonID") & "  and  ReportCode1 = 2 "
            If dvPersonCode.Count <> 0 Then Income02 = Val(dvPersonCode(0).Row("AmountA") & "")

            dvPersonCode.RowFilter = "PersonID = " & dr.Item("PersonID") & "  and  ReportCode1 = 3 "
            If dvPersonCode.Count <> 0 Then Income03 = Val(dvPersonCode(0).Row("AmountA") & "")

            dvPersonCode.RowFilter = "PersonID = " & dr.Item("PersonID") & "  and  ReportCode1 = 4 "
            If dvPersonCode.Count <> 0 Then Income04 = Val(dvPersonCode(0).Row("AmountA") & "")

            Dim chk As Boolean
            If ChkNoZero.Checked = True And Income01 = 0 And Income02 = 0 And Income03 = 0 And Income04 = 0 Then
                chk = False
            Else
                chk = True
            End If

            If chkNoZeroTax.Checked = True Then

                If Tmp2 = 0 Then
                Else
                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()
                    Try

                        cmdsqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax , TaxCPS ) values( ?,?,?,?,?,?,? , ?)  "
                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()
                        cExecute.sqlParameter_Value("@p1", "DO", Income01)
                        cExecute.sqlParameter_Value("@p2", "DO", Income02)
                        cExecute.sqlParameter_Value("@p3", "DO", Income03)
                        cExecute.sqlParameter_Value("@p4", "DO", Income04)
                        cExecute.sqlParameter_Value("@p5", "NM", dr.Item("PersonID"))
                        cExecute.sqlParameter_Value("@p6", "NV", Val(dvIncTax3(0).Row("IDAllwSect") & ""))
                        cExecute.sqlParameter_Value("@p7", "DO", Tmp2)
                        cExecute.sqlParameter_Value("@p8", "DO", Tmp127)
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        cExecute.Commit()

                    Catch ex As Exception

                        cExecute.Rollback()
                        XtraProgressBar1.Visible = False
                        Throw

                    End Try


                End If

            Else
                If chk = False And IncomeAll = 0 And Tax12 = 0 And Tmp2 = 0 And Tmp127 = 0 Then GoTo n1

                cExecute = New connExecute("")

                cExecute.BeginTransaction()

                Try

                    cmdsqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax ,TaxCPS) values( ?,?,?,?,?,?,?,?)  "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "DO", Income01)
                    cExecute.sqlParameter_Value("@p2", "DO", Income02)
                    cExecute.sqlParameter_Value("@p3", "DO", Income03)
                    cExecute.sqlParameter_Value("@p4", "DO", Income04)
                    cExecute.sqlParameter_Value("@p5", "NM", dr.Item("PersonID"))
                    cExecute.sqlParameter_Value("@p6", "NV", If(dvIncTax3.Count <> 0, Val(dvIncTax3(0).Row("IDAllwSect") & ""), 4010))
                    cExecute.sqlParameter_Value("@p7", "DO", Tmp2)
                    cExecute.sqlParameter_Value("@p8", "DO", Tmp127)
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    XtraProgressBar1.Visible = False
                    Throw

                End Try

            End If
n1:
            IncomeAll43 = 0


        Next

        XtraProgressBar1.Visible = False
    End Sub


End Class
