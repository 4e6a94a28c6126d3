Option Compare Text

Imports System.Data.SqlClient
Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Office.Interop


Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    Public Sub InsertReportTaxA()
        Dim DtAllwA As New DataSet : Dim MyFunT As New Mydata(adoConn)

        Dim MyFunS00 As New Mydata(adoConn)
        Dim DtRpSalaryC00 As New DataSet

        Dim MyFunAllwA As New Mydata(adoConn)
        Dim DtRpAllwA As New DataSet
        Dim MyFunAllwE As New Mydata(adoConn)
        Dim DtRpAllwE As New DataSet
        Dim MyFunAllwT1 As New Mydata(adoConn)
        Dim DtRpAllwT1 As New DataSet

        Dim MyFunAllwT2 As New Mydata(adoConn)
        Dim DtRpAllwT2 As New DataSet

        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        cmdsqlStr = "delete From PRT_TmpReportTax where personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()
        Dim strWhere As String = ""
        If MultiColumnCombo1.Text <> "" Then
            strWhere = " and PRT_DataPay.BranchTaxID ='" & Replace(MultiColumnCombo1.Text, "'", "''") & "'"
        End If

        Dim EmpTax As String = ""

        Dim whereEmp1 As String = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM " & _
                                  "        PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                  "   PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                                  " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                                  "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  " & _
                                  " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                                  "       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                  " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                                  " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
                                  "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                  " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                                  " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                                  " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                                  " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  " & _
                                  " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                  " Where  PRT_Datapay.ChkTax = 1   and (TaxEmp3  = 0 or TaxEmp3 is null ) and  " & WhereUser & WhereCompany & " " & Wh & strWhere & " ) "

        Dim TAllw, TGroup, TOrder As String
        Dim Tcmb, TTable, OrderCode As String
        Dim MySql1 As Mydata = New Mydata(adoConn), SalaryA As New DataSet

        If cmbOrd.Text <> "" Then
            Select Case cmbOrd.SelectedIndex
                Case 0
                    TGroup = " Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    TAllw = " sum(Amount) as AmountA ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  "
                    Tcmb = " IDAllwSect,PNT_Person.PersonCode ,  PNT_Person.PersonID  "
                    TOrder = " Order by IDAllwSect , PNT_Person.PersonCode , Pnt_Person.PersonID "
                    TTable = "  "
                Case 1 ''''เรียงตาม บัตรประชาชน
                    TGroup = " Group by  IdentityID , PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    TAllw = " sum(Amount) as AmountA  ,IdentityID ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    Tcmb = " IDAllwSect,IdentityID ,PNT_Person.PersonCode ,PNT_Person.PersonID "
                    TOrder = " Order by  IDAllwSect , IdentityID , PNT_Person.PersonCode , Pnt_Person.PersonID "
                    TTable = "  "
                Case 2
                    TGroup = " Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    TAllw = "sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    Tcmb = " IDAllwSect ,PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode , PNT_Person.PersonID "
                    TOrder = " Order by   IDAllwSect ,PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    TTable = "   LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                Case 3
                    TGroup = " Group by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    TAllw = "sum(Amount) as AmountA  , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    Tcmb = " IDAllwSect , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    TOrder = " Order by  IDAllwSect ,PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode ,  Pnt_Person.PersonID "
                    TTable = "   LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                Case 4
                    TGroup = " Group by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    TAllw = " sum(Amount) as AmountA  , PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    Tcmb = "  IDAllwSect ,PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    TOrder = " Order by   IDAllwSect ,PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    TTable = "   LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                Case 5
                    TGroup = " Group by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    TAllw = " sum(Amount) as AmountA  , PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    Tcmb = "  IDAllwSect ,PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    TOrder = " Order by  IDAllwSect , PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    TTable = "   LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                Case 6
                    TGroup = " Group by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    TAllw = " sum(Amount) as AmountA  , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    Tcmb = "  IDAllwSect , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,PNT_Person.PersonID "
                    TOrder = " Order  by   IDAllwSect , PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode ,Pnt_Person.PersonID "
                    TTable = "   LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                Case 7
                    TGroup = " Group by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    TAllw = " sum(Amount) as AmountA  , PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    Tcmb = "  IDAllwSect ,PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    TOrder = " Order by  IDAllwSect , PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    TTable = "   LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID  "

            End Select

        Else
            TGroup = " Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
            TAllw = " sum(Amount) as AmountA ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  "
            Tcmb = " IDAllwSect,PNT_Person.PersonCode ,  PNT_Person.PersonID  "
            TOrder = " Order by IDAllwSect , PNT_Person.PersonCode , Pnt_Person.PersonID "
            TTable = "  "
            Select Case Ord
                Case 1
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code," & _
                             "PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID " & _
                             " FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                             "INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                             "INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " & CompanyID & _
                             "    and PRT_payment.PayYear = '" & TYY & "' and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or " & _
                             "(  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & whereEmp1 & WhereCompany & EmpTax & _
                             "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 2
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID " & _
                             " FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                             "INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                             "INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " & CompanyID & _
                             "      and PRT_payment.PayYear = '" & TYY & "'   and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or " & _
                             "(  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & whereEmp1 & WhereCompany & EmpTax & _
                             "   Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 3
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID " & _
                             " FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                             "INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                             "INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " & CompanyID & _
                             "     and PRT_payment.PayYear = '" & TYY & "'  and (NoTawi50 = 0 or NoTawi50 is null )  and   (PRT_Payment.ChkTax = 1 or " & _
                             "(  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " & whereEmp1 & WhereCompany & EmpTax & _
                             "   Group by  PNM_Cmb2.Cmb2Code ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 4
                    sqlStr = " SELECT sum(Amount) as AmountA  , PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID " & _
                             " FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                             "INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                             "INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " & CompanyID & _
                             "     and PRT_payment.PayYear = '" & TYY & "' and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or " & _
                             "(  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & whereEmp1 & WhereCompany & EmpTax & _
                             "   Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 5
                    sqlStr = " SELECT sum(Amount) as AmountA  , IdentityID, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID " & _
                             " FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                             "INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                             "INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  PR_ConfigIncome.ID_Company = " & CompanyID & _
                             " and   PRT_payment.PayYear = '" & TYY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or " & _
                             "(  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & _
                             whereEmp1 & EmpTax & "   Group by   IdentityID ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
            End Select
        End If
        Try : DtRpAllwA.Tables("PaymentTaxA").Clear()
        Catch ex As Exception
        End Try : Try : DtRpAllwT1.Tables("PaymentTaxT1").Clear()
        Catch ex As Exception
        End Try : Try : DtRpAllwT2.Tables("PaymentTaxT2").Clear()
        Catch ex As Exception
        End Try : Try : SalaryA.Tables("P").Clear()
        Catch ex As Exception
        End Try


        Dim tmp1, TT, MOdi, MOdiCh, DateYY As String, MySql As String = ""


        If ChkCust = "kingfisher" And Trim(TPP) = "" Then
            If ChkModify.Checked = True Then
                MOdi = "  and (PRT_payment.PayPeriod = '11' or  PRT_payment.PayPeriod = '12') "

            Else
                MOdi = "  and (PRT_payment.PayPeriod <> '11' and  PRT_payment.PayPeriod <> '12') "

            End If
        Else
            MOdi = ""
        End If
        sqlStr = " delete PRT_TmpPayment where personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        cmdExecute(sqlStr)
        '''' ม.ค.
        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '01' " & MOdi & " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
               " and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "


        InsertTmpPayment(sqlStr, "")

        '''' กพ.
        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '02' " & MOdi & " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
              " and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        '''' มีค.
        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '03' " & MOdi & " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
              " and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "


        InsertTmpPayment(sqlStr, "")

        '''' เม.ย.
        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '04' " & MOdi & " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
              " and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "

        InsertTmpPayment(sqlStr, "")
        '''' พค.
        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '05' " & MOdi & " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
              " and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "

        InsertTmpPayment(sqlStr, "")

        '''' มิย.
        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '06' " & MOdi & " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
              " and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "

        InsertTmpPayment(sqlStr, "")
        '''' กค.
        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '07' " & MOdi & " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
              " and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "

        InsertTmpPayment(sqlStr, "")
        '''' สค.
        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '08' " & MOdi & " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
                 " and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "

        InsertTmpPayment(sqlStr, "")

        '''' กย.
        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '09' " & MOdi & " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
              " and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "

        InsertTmpPayment(sqlStr, "")

        '''' ตค.
        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '10' " & MOdi & " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
               " and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "

        InsertTmpPayment(sqlStr, "")

        '''' พย.
        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '11' " & MOdi & " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
               " and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "

        InsertTmpPayment(sqlStr, "")

        '''' ธค.
        sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '12' " & MOdi & " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
               " and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")


        MySql = " SELECT distinct " & TCmb & "   FROM         PNT_Person INNER JOIN " & _
                                   "                      PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN " & _
                                   "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & TTable & _
                                   "   WHERE     PRT_DataPay.ChkTax = 1 and IDAllwSect is not null and  PR_ConfigIncome.ID_Company = " & CompanyID & " and Pnt_Person.personid in  ( select  personid from   PRT_TmpPayment  )  " & whereEmp1 & WhereCompany & TmpAllwSect & TmpNation & TOrder
        MySql1.GetDataset(SalaryA, MySql, "P")
        Dim dIDSalForUse(2) As Long, k As Integer
        If SalaryA.Tables("P").Rows.Count <= 0 Then
        Else
            dIDSalForUse(0) = 0
            dIDSalForUse(1) = 0
            dIDSalForUse(2) = 0
            dIDSalForUse(0) = Val(SalaryA.Tables("P").Rows.Count & "")
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each DtRecd00 As DataRow In SalaryA.Tables("P").Rows
                Application.DoEvents()
                dIDSalForUse(1) = dIDSalForUse(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(dIDSalForUse(1) / dIDSalForUse(0) * 100)
                    XtraProgressBar1.TextBegin = (DtRecd00("PersonCode") & "  ")
                    XtraProgressBar1.BarPerformStep(False)
                End If
                DateYY = " "

                ''''''''''''''''''''  เงินได้ประเภท ก. ''''''''''''''''
                Dim TAllws As String
                If ChkCust = "dorvovel" Then

                    Try
                        TAllws = DtRecd00("IDAllwSect")
                    Catch ex As Exception
                        TAllws = "4010"
                    End Try
                    If TAllws = "" Then
                        TAllws = "4010"
                    End If
                End If


                If ChkCust = "dorvovel" Then
                    EmpTax = " And PRT_Payment.PersonID = " & DtRecd00("PersonID") & "   And PR_ConfigIncome.IDAllwSect = " & TAllws
                Else
                    EmpTax = " And PRT_Payment.PersonID = " & DtRecd00("PersonID") & "   And PR_ConfigIncome.IDAllwSect = " & DtRecd00("IDAllwSect")
                End If
                sqlStr = " SELECT " & TAllw & "   FROM    PRT_Payment INNER JOIN " & _
                       "    PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                       "   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID   " & TTable & _
                       "             where  PR_ConfigIncome.ID_Company = " & CompanyID & MOdi & "     and PRT_payment.PayYear = '" & TYY & "'  and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or " & _
                       "(  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and PRT_Payment.Amount<>0    and IncomeType = 'A'  " & EmpTax & _
                        DateYY & WhereCompany & TGroup & TOrder

                MyFunAllwA.GetDataset(DtRpAllwA, sqlStr, "PaymentTaxA")


                '''''''''''''''''''''  ภาษีท่จ่ายทกวด ๆ'''''''''''''''''''
                If chkTaxAll.Checked = True Then
                    EmpTax = " And PRT_Payment.PersonID = " & DtRecd00("PersonID") & "   "
                    sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & _
                             CompanyID & MOdi & "     and PRT_payment.PayYear = '" & TYY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & EmpTax & DateYY & _
                             " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
                Else
                    sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & _
                             CompanyID & MOdi & "     and PRT_payment.PayYear = '" & TYY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & EmpTax & DateYY & _
                        " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
                End If
                MyFunAllwT1.GetDataset(DtRpAllwT1, sqlStr, "PaymentTaxT1")


                '''''''''''''''''''''  ภาษค่าล่วงเวลา
                sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & _
                            CompanyID & MOdi & "     and PRT_payment.PayYear = '" & TYY & "' and   PRT_Payment.IncomeAuto = 'E6' " & EmpTax & DateYY & _
                            " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "

                MyFunAllwT2.GetDataset(DtRpAllwT2, sqlStr, "PaymentTaxT2")


            Next
            Dim DvDt1 As DataView = New DataView(DtRpAllwA.Tables("PaymentTaxA"))
            Dim DvDt3 As DataView = New DataView(DtRpAllwT1.Tables("PaymentTaxT1"))
            Dim DvDtT2 As DataView = New DataView(DtRpAllwT2.Tables("PaymentTaxT2"))
            Dim PayR1 As Double = 0.0
            Dim TaxR1 As Double = 0.0
            Dim Flagtax As Boolean

            dIDSalForUse(0) = 0
            dIDSalForUse(1) = 0
            dIDSalForUse(2) = 0
            dIDSalForUse(0) = SalaryA.Tables("P").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each DtRecd01 As DataRow In SalaryA.Tables("P").Rows
                Application.DoEvents()
                dIDSalForUse(1) = dIDSalForUse(1) + 1

                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(dIDSalForUse(1) / dIDSalForUse(0) * 100)
                    XtraProgressBar1.TextBegin = (DtRecd01("PersonCode") & "  ")
                    XtraProgressBar1.BarPerformStep(False)
                End If
                PayR1 = 0.0
                DvDt1.RowFilter = "IDAllwSect = '" & DtRecd01("IDAllwSect") & "' and Personid = " & DtRecd01("PersonID") & "  "

                If DvDt1.Count <> 0 Then
                    PayR1 = Val(DvDt1(0).Row.Item("AmountA") & "")
                Else
                    PayR1 = 0
                End If

                ModulClass.sqlStr = "SELECT sum(Amount) as AmountE ,IDAllwSect, PersonID  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where  PRT_Payment.Amount<>0 and   PR_ConfigIncome.IDAllwSect =  '" & DtRecd01("IDAllwSect") & "' and   PR_ConfigIncome.ID_Company = " & _
                CompanyID & MOdi & "   and PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null )   and IncomeType = 'E'   and PRT_Payment.PersonID = " & DtRecd01("PersonID") & " Group by IDAllwSect   ,PRT_Payment.PersonId  order by PRT_Payment.PersonId "

                Try : DtRpAllwE.Tables("PaymentTaxE").Clear()
                Catch ex As Exception
                End Try
                MyFunAllwE.GetDataset(DtRpAllwE, ModulClass.sqlStr, "PaymentTaxE")

                Dim DvDtE As DataView = New DataView(DtRpAllwE.Tables("PaymentTaxE"))

                DvDtE.RowFilter = "IDAllwSect = '" & DtRecd01("IDAllwSect") & "' "
                If DvDtE.Count <> 0 Then
                    PayR1 = PayR1 - Val(DvDtE(0).Row.Item("AmountE") & "")
                End If

                TaxR1 = 0
                If DtRecd01.Item("IDAllwSect") & "" = "4012" Then
                    DvDtT2.RowFilter = "PersonID= " & DtRecd01("PersonID") & "  and   IDAllwSect = '" & DtRecd01("IDAllwSect") & "'   "
                    If DvDtT2.Count <> 0 Then
                        TaxR1 = Val(DvDtT2(0).Row.Item("IncTax") & "")
                    End If
                Else
                    If chkTaxAll.Checked = True Then
                        DvDt3.RowFilter = "PersonID = " & DtRecd01("PersonID") & "     "
                    Else
                        DvDt3.RowFilter = "PersonID = " & DtRecd01("PersonID") & "  and   IDAllwSect = '" & DtRecd01("IDAllwSect") & "'   "
                    End If
                    If DvDt3.Count <> 0 Then
                        TaxR1 = Val(DvDt3(0).Row.Item("IncTax") & "")
                    End If
                End If
                If DtRecd01.Item("IDAllwSect") = "4012" And PayR1 = 0 Then
                Else

                    Flagtax = True
                    If DtRecd01.Item("IDAllwSect") & "" <> "4010" Then
                        If PayR1 = 0 Then
                            Flagtax = False
                        End If
                    End If

                    If chkNoZeroTax.Checked = True Then
                        If TaxR1 = 0 Then
                            Flagtax = False
                        End If
                    End If
                    If ChkNoZero.Checked = True Then
                        If PayR1 = 0 Then
                            Flagtax = False
                        End If
                    End If
                    PayR1 = (PayR1.ToString("##.00"))

                    If Flagtax = False Then
                    Else
                        ModulClass.sqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax ) values (" & PayR1 & ", 0,0,0," & DtRecd01.Item("PersonID") & " , '" & DtRecd01.Item("IDAllwSect") & "' , " & TaxR1 & "   )"
                        cmdExecute(ModulClass.sqlStr)

                    End If
                End If
                PayR1 = 0.0
            Next
            Dim DtRecdP1 As DataSet = New DataSet
            Dim MyFun1 As Mydata = New Mydata(adoConn)
            Try : DtRecdP1.Tables("TmpReportTax").Clear()
            Catch ex As Exception
            End Try
            sqlStr = "select * from PRT_TmpReportTax Order by Personid ,idAllwsect "
            MyFun1.GetDataset(DtRecdP1, sqlStr, "TmpReportTax")
            Dim x, xZero As Boolean
            Dim pid As Integer, ptax As Double

            For Each DtRecd03 As DataRow In DtRecdP1.Tables("TmpReportTax").Rows
                If DtRecd03("AllwType1A") = 0 And _
                   DtRecd03("AllwType2A") = 0 And _
                   DtRecd03("AllwType3A") = 0 And _
                   DtRecd03("AllwType4A") = 0 Then

                    sqlStr = "Update  PRT_TmpReportTax  set IncTax= 0  where TmpReportTaxID =" & DtRecd03("TmpReportTaxID")
                    cmdExecute(sqlStr)
                    xZero = True
                ElseIf pid = DtRecd03("Personid") And ptax = DtRecd03("IncTax") Then

                    If xZero = False Then

                        sqlStr = "Update  PRT_TmpReportTax  set IncTax= 0  where TmpReportTaxID =" & DtRecd03("TmpReportTaxID")
                        cmdExecute(sqlStr)
                        xZero = False
                    End If
                Else
                    xZero = False
                End If
                pid = DtRecd03("Personid")
                ptax = DtRecd03("IncTax")
            Next

            If ChkCust = "zalderel" Then ''' แก้ ภาษีหัก ณ ที่จ่าย เกินมา  
                Dim DtRecdZalderel As New DataSet
                sqlStr = "SELECT PRT_TmpReportTax.PersonID,SUM(AllwType1A) AllwType1A,SUM(AllwType2A) AllwType2A,SUM(AllwType3A) AllwType3A,SUM(AllwType4A) AllwType4A,SUM(IncTax) IncTax FROM [PRT_TmpReportTax] inner join PNT_Person on PRT_TmpReportTax.personid=PNT_Person.personid where companyid=" & CompanyID & " group by PRT_TmpReportTax.PersonID"

                MyFunAllwE.GetDataset(DtRecdZalderel, sqlStr, "temp1")
                Dim itax As Decimal
                Dim inc As Decimal
                Dim flag As Boolean
                Dim sum As Decimal
                Dim k1 As Decimal

                For Each dr1 As DataRow In DtRecdZalderel.Tables("temp1").Rows
                    sqlStr = "SELECT * from [PRT_TmpReportTax] where PersonID=" & dr1("personid")
                    Try : DtRecdZalderel.Tables("temp2").Clear()
                    Catch ex As Exception
                    End Try
                    MyFunAllwE.GetDataset(DtRecdZalderel, sqlStr, "temp2")
                    inc = dr1("inctax")
                    itax = dr1("AllwType1A") + dr1("AllwType2A") + dr1("AllwType3A") + dr1("AllwType4A")
                    If DtRecdZalderel.Tables("temp2").Rows.Count > 1 Then
                        flag = False
                        For Each dr As DataRow In DtRecdZalderel.Tables("temp2").Rows
                            k1 = Val(dr("IncTax") & "")
                            If k1 > 0 AndAlso inc - k1 = 0 Then
                                flag = True
                                Exit For
                            End If
                        Next
                        If flag = True Then
                            Dim part As Decimal = inc / itax
                            For i = 0 To DtRecdZalderel.Tables("temp2").Rows.Count - 1
                                Dim t As Decimal = 0
                                If i = DtRecdZalderel.Tables("temp2").Rows.Count - 1 Then
                                    t = inc
                                Else
                                    Dim t1 As Decimal = Val(DtRecdZalderel.Tables("temp2").Rows(i)("AllwType1A") & "")
                                    If Val(DtRecdZalderel.Tables("temp2").Rows(i)("idallwsect") & "") = 4010 AndAlso t1 = Decimal.Zero Then
                                    Else
                                        t = inc
                                    End If
                                End If
                                t = (t.ToString("0.00"))
                                inc = inc - t
                                sqlStr = "update PRT_TmpReportTax set inctax=" & t & " where TmpReportTaxID=" & DtRecdZalderel.Tables("temp2").Rows(i)("TmpReportTaxID")
                                cmdExecute(sqlStr)
                            Next
                        End If
                    End If
                Next

                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                cmdsqlStr = "delete From PRT_TmpReportTax  where AllwType1A =0 and IncTax = 0 and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()


            End If

            XtraProgressBar1.Visible = False

        End If
    End Sub


    Dim TmpAllwSect As String
End Class
