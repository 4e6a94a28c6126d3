Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    '***************************************************
    '*****************  SubForm Report *****************
    '***************************************************
#Region "Var SubForm"
    Dim TmpNation As String
    Dim Wh As String
    Dim TmpOrder As String
    Dim Ord As Integer
    Public P As String
    Friend WithEvents cmbOrd As System.Windows.Forms.ComboBox
    Friend WithEvents mccTax As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Dim daPersoncode As New Mydata(adoConn)
    Dim dsPersoncode As New DataSet

#End Region

    '----------------------------------------------------------------
#Region " InsertReportTax91"
    '***ประกาศรายชื่อผู้ได้รับอัตราภาษีเงินได้หัก ณ ที่จ่าย  อัตราร้อยละ ๓  มาตรา ๕๙ ทวิ  (3) แห่งประมวลรัษฎากร
    Sub InsertReportTax91()
        Dim dsDataPay As New Mydata(ModulClass.adoConn), dt As New DataSet, dsPaymentA As New Mydata(ModulClass.adoConn), dsp As New DataSet, _
        dsPaymentT1 As New Mydata(ModulClass.adoConn), PaymentTaxA As New DataSet, dsPaymentT2 As New Mydata(ModulClass.adoConn), PT3 As New DataSet, _
        dsPaymentT3 As New Mydata(ModulClass.adoConn), Pt1 As New DataSet, dsPayment As New Mydata(ModulClass.adoConn), PT2 As New DataSet
        Dim aaaaa(2) As Long, PT12 As DataView, PT22 As DataView, PT32 As DataView

        ModulClass.cExecute = New connExecute
        ModulClass.cExecute.BeginTransaction()
        ModulClass.cmdsqlStr = "delete From PRT_TmpReportTax where personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        ModulClass.cExecute.sqlStr = ModulClass.cmdsqlStr
        ModulClass.cExecute.cmdConnection()
        ModulClass.cExecute.Transaction()
        ModulClass.cExecute.ExecuteNonQuery()
        ModulClass.cExecute.Commit()

        Dim Str As String, Order13 As String, Group13 As String, Group13Y As String, strdaPersoncode As String, GroupCode As String, GroupCodeY As String, OrderCode As String, AND_Com As String = ""
        Dim TYYY As String
        Dim ds13 As DataSet, da13 As Mydata, ds13A As DataSet, da13A As Mydata

        '*************************************

        '*************************************
        If mccTax.Text <> "" Then
            AND_Com = " and PRT_DataPay.BranchTaxID ='" & mccTax.Text.Replace("'", "''") & "'"
        End If
        TYYY = ""

        strdaPersoncode = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person " & _
                                            "ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkTax = 1   and (TaxEmp3  = 0 or TaxEmp3 is null ) and  " & WhereUser & WhereCompany & Wh & AND_Com & " ) "
        Dim db13 As New Mydata(ModulClass.adoConn)

        Dim dsDate As New DataSet, STR11 As String
        '*************************************
        '*************************************
        If (cmbOrd.Text <> "") Then
            Select Case cmbOrd.SelectedIndex
                Case 0
                    GroupCode = " Group by  PNT_Person.PersonCode  "
                    OrderCode = " sum(Amount) as AmountA ,PNT_Person.PersonCode , PNT_Person.PersonID  "
                    GroupCodeY = " PNT_Person.PersonCode ,  PNT_Person.PersonID  "
                    Order13 = " Order by PNT_Person.PersonCode "
                    STR11 = "  "

                Case 1
                    GroupCode = " Group by  IdentityID , PNT_Person.PersonCode "
                    OrderCode = " sum(Amount) as AmountA  ,IdentityID ,PNT_Person.PersonCode "
                    GroupCodeY = " IdentityID ,PNT_Person.PersonCode ,PNT_Person.PersonID "
                    Order13 = " Order by   IdentityID , PNT_Person.PersonCode , Pnt_Person.PersonID "
                    STR11 = "  "

                Case 2
                    GroupCode = " Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode "
                    OrderCode = "sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode "
                    GroupCodeY = " PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode ,PNT_Person.PersonID "
                    Order13 = " Order by   PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode "
                    STR11 = "   LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                Case 3
                    GroupCode = " Group by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode  "
                    OrderCode = "sum(Amount) as AmountA  , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode "
                    GroupCodeY = " PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    Order13 = " Order by PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode ,  Pnt_Person.PersonID "
                    STR11 = "   LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                Case 4
                    GroupCode = " Group by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    OrderCode = " sum(Amount) as AmountA  , PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    GroupCodeY = " PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    Order13 = " Order by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    STR11 = "   LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                Case 5
                    GroupCode = " Group by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    OrderCode = " sum(Amount) as AmountA  , PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    GroupCodeY = "  PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    Order13 = " Order by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    STR11 = "   LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                Case 6
                    GroupCode = " Group by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    OrderCode = " sum(Amount) as AmountA  , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,PNT_Person.PersonID "
                    GroupCodeY = "  PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,PNT_Person.PersonID "
                    Order13 = " Order  by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode ,Pnt_Person.PersonID "
                    STR11 = "   LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                Case 7
                    GroupCode = " Group by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    OrderCode = " sum(Amount) as AmountA  , PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode ,PNT_Person.PersonID "
                    GroupCodeY = "  PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    Order13 = " Order by PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    STR11 = "   LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID  "
            End Select
        Else
            GroupCodeY = " PNT_Person.PersonCode ,  PNT_Person.PersonID  "
            Order13 = " Order by PNT_Person.PersonCode "
            STR11 = "  "
            Select Case Ord
                Case 1
                    ModulClass.sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  " & _
                             " where PR_ConfigIncome.ID_Company = " & CompanyID & "    and PRT_payment.PayYear = '" & TYY & "' and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & strdaPersoncode & WhereCompany & TYYY & "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder

                Case 2
                    ModulClass.sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  " & _
                             " where PR_ConfigIncome.ID_Company = " & CompanyID & "      and PRT_payment.PayYear = '" & TYY & "'   and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & strdaPersoncode & WhereCompany & TYYY & "   Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder

                Case 3
                    ModulClass.sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  " & _
                             " where PR_ConfigIncome.ID_Company = " & CompanyID & "     and PRT_payment.PayYear = '" & TYY & "'  and (NoTawi50 = 0 or NoTawi50 is null )  and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " & strdaPersoncode & WhereCompany & TYYY & "   Group by  PNM_Cmb2.Cmb2Code ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder

                Case 4
                    ModulClass.sqlStr = " SELECT sum(Amount) as AmountA  , PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  " & _
                             " where PR_ConfigIncome.ID_Company = " & CompanyID & "     and PRT_payment.PayYear = '" & TYY & "' and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & strdaPersoncode & WhereCompany & TYYY & "   Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder

                Case 5
                    ModulClass.sqlStr = " SELECT sum(Amount) as AmountA  , IdentityID, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  " & _
                             "PR_ConfigIncome.ID_Company = " & CompanyID & " and   PRT_payment.PayYear = '" & TYY & "'   " & " and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & strdaPersoncode & TYYY & "   Group by   IdentityID ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder

            End Select
        End If


        Try
            PaymentTaxA.Tables("PaymentTaxA").Clear()
        Catch ex As Exception
        End Try
        Try
            Pt1.Tables("PaymentTaxT1").Clear()
        Catch ex As Exception
        End Try
        Try
            PT2.Tables("PaymentTaxT2").Clear()
        Catch ex As Exception
        End Try
        Try
            dsDate.Tables("P").Clear()
        Catch ex As Exception
        End Try

        Str = ""

        ModulClass.sqlStr = " delete PRT_TmpPayment where personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        cmdExecute(ModulClass.sqlStr)

        ModulClass.sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '" & "01" & "'  and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(ModulClass.sqlStr, "")

        ModulClass.sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '" & "02" & "'  and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(ModulClass.sqlStr, "")

        ModulClass.sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '" & "03" & "'  and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(ModulClass.sqlStr, "")

        ModulClass.sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '" & "04" & "'  and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(ModulClass.sqlStr, "")

        ModulClass.sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '" & "05" & "'  and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(ModulClass.sqlStr, "")

        ModulClass.sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '" & "06" & "'  and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(ModulClass.sqlStr, "")

        ModulClass.sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '" & "07" & "'  and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(ModulClass.sqlStr, "")

        ModulClass.sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '" & "08" & "'  and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(ModulClass.sqlStr, "")

        ModulClass.sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '" & "09" & "'  and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(ModulClass.sqlStr, "")

        ModulClass.sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '" & "10" & "'  and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(ModulClass.sqlStr, "")

        ModulClass.sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '" & "11" & "'  and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(ModulClass.sqlStr, "")

        ModulClass.sqlStr = " where    PRT_payment.PayYear = '" & TYY & "'  and Paymonth = '" & "12" & "'  and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0'  and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(ModulClass.sqlStr, "")

        Str = " SELECT distinct " & GroupCodeY & "   FROM         PNT_Person INNER JOIN                      PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & STR11 & "   WHERE     PRT_DataPay.ChkTax = 1 and IDAllwSect is not null and  PR_ConfigIncome.ID_Company = " & CompanyID & " and Pnt_Person.personid in  ( select  personid from   PRT_TmpPayment  )  " & strdaPersoncode & WhereCompany & TmpNation & Order13

        Try
            dsPersoncode.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        daPersoncode.GetDataset(dsPersoncode, Str, "PersonCode")
        XtraProgressBar1.Visible = False

    End Sub

#End Region

End Class
