Option Compare Text

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form
    Sub InsertReportTax()
        Dim dt As DataSet
        Dim mydata11 As Mydata
        Dim mydata As New Mydata(adoConn)
        Dim mydata1 As Mydata
        Dim mydata2 As Mydata
        Dim mydata3 As Mydata
        Dim mydata4 As Mydata
        Dim mydata10 As Mydata
        Dim i As Integer
        Dim row2 As DataRow
        Dim row3 As DataRow
        Dim row4 As DataRow
        Dim row5 As DataRow
        Dim ds As DataSet = New DataSet
        Dim mydato As Mydata
        mydato = New Mydata(adoConn)
        Dim ds6 As DataSet = New DataSet
        mydata1 = New Mydata(adoConn)
        Dim ds2 As DataSet = New DataSet
        mydata2 = New Mydata(adoConn)
        Dim ds7 As DataSet = New DataSet
        mydata3 = New Mydata(adoConn)
        Dim ds8 As DataSet = New DataSet
        mydata4 = New Mydata(adoConn)
        Dim ds9 As DataSet = New DataSet
        Dim ds10 As DataSet
        Dim DrowCopy As DataView
        Dim DrowCopyExp As DataView
        Dim Dview As DataView
        Dim Dview3 As DataView
        Dim MyLog(2) As Long
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        cmdsqlStr = "delete From PRT_TmpReportTax  where identityID in (select identityID from PNT_Person where companyid = " & CompanyID & ") "
        If chkIdentity.Checked = False Then
            cmdsqlStr = "delete From PRT_TmpReportTax  where personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        End If
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()
        Dim Payped As String = ""
        Dim Payped2 As String = ""
        Dim WherePayPeriod As String = ""
        Dim tPerson As String = ""
        If Trim(TPP) <> "" Then
            Payped = " and PayPeriod = '" & TPP.PadLeft(2, "0"c) & "' "
            Payped2 = " and PPeriod = '" & TPP.PadLeft(2, "0"c) & "' "
        End If


        If MultiColumnCombo1.Text <> "" Then
            WherePayPeriod = " and PRT_DataPay.BranchTaxID ='" & Replace(MultiColumnCombo1.Text, "'", "''") & "'"
        End If
        tPerson = " and PRT_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TMM & "' and PYear = '" & TYY & "' and ChkTax = 1 " & Payped2 & " ) "
        Dim NationalID As String = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkTax = 1  and (TaxEmp3  = 0 or TaxEmp3 is null ) and  " _
            & WhereUser & WhereCompany & Wh & TmpNation & WherePayPeriod & " ) "


        mydata10 = New Mydata(adoConn)
        ds10 = New DataSet

        Dim strTmp1 As String
        Dim strTmp2 As String
        Dim strTmp4 As String
        Dim strTmpAllw As String
        Dim strTmpAllw1 As String
        Dim strLast As String
        Dim strSql As String
        Dim TmpPerson As String
        Dim AllwSect As String
        If cmbOrd.Text <> "" Then
            If chkIdentity.Checked = True Then
                Select Case cmbOrd.SelectedIndex
                    Case 0
                        strTmpAllw = " Group by  IdentityID , IDAllwSect  "
                        strTmp1 = " sum(Amount) as AmountA ,IdentityID ,IDAllwSect  "
                        strTmp2 = " IDAllwSect,IdentityID  "
                        strLast = " Order by IDAllwSect , IdentityID "
                        strTmp4 = "  "
                    Case 1
                        strTmpAllw = " Group by  IdentityID , IDAllwSect   "
                        strTmp1 = " sum(Amount) as AmountA  ,IdentityID  , IDAllwSect  "
                        strTmp2 = " IDAllwSect,IdentityID  "
                        strLast = " Order by  IDAllwSect , IdentityID  "
                        strTmp4 = "  "
                    Case 2
                        strTmpAllw = " Group by  PNM_Cmb1.Cmb1Code,  IdentityID , IDAllwSect  "
                        strTmp1 = "sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        strTmp2 = " IDAllwSect ,PNM_Cmb1.Cmb1Code ,IdentityID "
                        strLast = " Order by   IDAllwSect ,PNM_Cmb1.Cmb1Code, IdentityID "
                        strTmp4 = "   LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    Case 3
                        strTmpAllw = " Group by  PNM_Cmb2.Cmb2Code, IdentityID , IDAllwSect  "
                        strTmp1 = "sum(Amount) as AmountA  , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        strTmp2 = " IDAllwSect , PNM_Cmb2.Cmb2Code, IdentityID "
                        strLast = " Order by  IDAllwSect ,PNM_Cmb2.Cmb2Code,  IdentityID "
                        strTmp4 = "   LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                    Case 4
                        strTmpAllw = " Group by  PNM_Cmb3.Cmb3Code,IdentityID  , IDAllwSect  "
                        strTmp1 = " sum(Amount) as AmountA  , PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        strTmp2 = "  IDAllwSect ,PNM_Cmb3.Cmb3Code, IdentityID  "
                        strLast = " Order by   IDAllwSect ,PNM_Cmb3.Cmb3Code, IdentityID "
                        strTmp4 = "   LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                    Case 5
                        strTmpAllw = " Group by  PNM_Cmb4.Cmb4Code,  IdentityID, IDAllwSect  "
                        strTmp1 = " sum(Amount) as AmountA  , PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        strTmp2 = "  IDAllwSect ,PNM_Cmb4.Cmb4Code,IdentityID  "
                        strLast = " Order by  IDAllwSect , PNM_Cmb4.Cmb4Code,  IdentityID  "
                        strTmp4 = "   LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    Case 6
                        strTmpAllw = " Group by  PNM_Cmb5.Cmb5Code,  IdentityID , IDAllwSect  "
                        strTmp1 = " sum(Amount) as AmountA  , PNM_Cmb5.Cmb5Code,IdentityID  ,IDAllwSect  "
                        strTmp2 = "  IDAllwSect , PNM_Cmb5.Cmb5Code, IdentityID  "
                        strLast = " Order  by   IDAllwSect , PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode ,Pnt_Person.PersonID "
                        strTmp4 = "   LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                    Case 7
                        strTmpAllw = " Group by  PNM_Cmb6.Cmb6Code,   IdentityID , IDAllwSect  "
                        strTmp1 = " sum(Amount) as AmountA  , PNM_Cmb6.Cmb6Code, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        strTmp2 = "  IDAllwSect ,PNM_Cmb6.Cmb6Code, IdentityID "
                        strLast = " Order by  IDAllwSect , PNM_Cmb6.Cmb6Code,  IdentityID  "
                        strTmp4 = "   LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID  "
                End Select
            Else
                Select Case cmbOrd.SelectedIndex
                    Case 0
                        strTmpAllw = " Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        strTmp1 = " sum(Amount) as AmountA ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  "
                        strTmp2 = " IDAllwSect,PNT_Person.PersonCode ,  PNT_Person.PersonID  "
                        strLast = " Order by IDAllwSect , PNT_Person.PersonCode , Pnt_Person.PersonID "
                        strTmp4 = "  "
                    Case 1
                        strTmpAllw = " Group by  IdentityID , PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        strTmp1 = " sum(Amount) as AmountA  ,IdentityID ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        strTmp2 = " IDAllwSect,IdentityID ,PNT_Person.PersonCode ,PNT_Person.PersonID "
                        strLast = " Order by  IDAllwSect , IdentityID , PNT_Person.PersonCode , Pnt_Person.PersonID "
                        strTmp4 = "  "
                    Case 2
                        strTmpAllw = " Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        strTmp1 = "sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        strTmp2 = " IDAllwSect ,PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode , PNT_Person.PersonID "
                        strLast = " Order by   IDAllwSect ,PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                        strTmp4 = "   LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    Case 3
                        strTmpAllw = " Group by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        strTmp1 = "sum(Amount) as AmountA  , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        strTmp2 = " IDAllwSect , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                        strLast = " Order by  IDAllwSect ,PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode ,  Pnt_Person.PersonID "
                        strTmp4 = "   LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                    Case 4
                        strTmpAllw = " Group by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        strTmp1 = " sum(Amount) as AmountA  , PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        strTmp2 = "  IDAllwSect ,PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                        strLast = " Order by   IDAllwSect ,PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                        strTmp4 = "   LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                    Case 5
                        strTmpAllw = " Group by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        strTmp1 = " sum(Amount) as AmountA  , PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        strTmp2 = "  IDAllwSect ,PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                        strLast = " Order by  IDAllwSect , PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                        strTmp4 = "   LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    Case 6
                        strTmpAllw = " Group by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        strTmp1 = " sum(Amount) as AmountA  , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        strTmp2 = "  IDAllwSect , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,PNT_Person.PersonID "
                        strLast = " Order  by   IDAllwSect , PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode ,Pnt_Person.PersonID "
                        strTmp4 = "   LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                    Case 7
                        strTmpAllw = " Group by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        strTmp1 = " sum(Amount) as AmountA  , PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        strTmp2 = "  IDAllwSect ,PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                        strLast = " Order by  IDAllwSect , PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                        strTmp4 = "   LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID  "
                End Select
            End If
        Else
            strTmpAllw = " Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
            strTmp1 = " sum(Amount) as AmountA ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  "
            strTmp2 = " IDAllwSect,PNT_Person.PersonCode ,  PNT_Person.PersonID  "
            strLast = " Order by IDAllwSect , PNT_Person.PersonCode , Pnt_Person.PersonID "
            strTmp4 = "  "
            Select Case Ord
                Case 1
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " _
                        & CompanyID & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A  ' " _
                        & NationalID & WhereCompany & tPerson _
                        & "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 2
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " _
                        & CompanyID & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'   and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " _
                        & NationalID & WhereCompany & tPerson _
                        & "   Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder

                Case 3
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " _
                        & CompanyID & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'  and (NoTawi50 = 0 or NoTawi50 is null )  and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " _
                        & NationalID & WhereCompany & tPerson _
                        & "   Group by  PNM_Cmb2.Cmb2Code ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder

                Case 4
                    sqlStr = " SELECT sum(Amount) as AmountA  , PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " _
                        & CompanyID & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " _
                        & NationalID & WhereCompany & tPerson _
                        & "   Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder

                Case 5
                    sqlStr = " SELECT sum(Amount) as AmountA  , IdentityID, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  PR_ConfigIncome.ID_Company = " _
                        & CompanyID & " and   PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " _
                        & NationalID & tPerson & "   Group by   IdentityID ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder

            End Select
        End If

        Try
            ds2.Tables("PaymentTaxA").Clear()
        Catch ex As Exception

        End Try
        Try
            ds8.Tables("PaymentTaxT1").Clear()
        Catch ex As Exception

        End Try
        Try
            ds9.Tables("PaymentTaxT2").Clear()
        Catch ex As Exception

        End Try
        Try
            ds10.Tables("P").Clear()
        Catch ex As Exception

        End Try
        strSql = "   PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where    PMonth = '" & TMM & "' and PYear = '" & TYY & "' and ChkTax = 1)  and "
        Dim Str4 As String = " and   PRT_Payment.PersonID  not In (Select Personid from PRT_ChkPayment   where    PMonth = '" & TMM & "' and PYear = '" & TYY & "' and ChkTax = 1 " & Payped & " )   "
        sqlStr = " delete PRT_TmpPayment  where   personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        Call cmdExecute(sqlStr)

        sqlStr = " where   PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'  and incomeauto ='A0'  and " _
             & " notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") " & Str4 & Payped
        InsertTmpPayment(sqlStr, Payped)

        strSql = " SELECT distinct " & strTmp2 & "   FROM         PNT_Person INNER JOIN                      PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & strTmp4 _
         & "   WHERE     PRT_DataPay.ChkTax = 1 " & TmpNation & "  and IDAllwSect is not null and  PR_ConfigIncome.ID_Company = " & CompanyID & " and Pnt_Person.personid in  ( select  personid from   PRT_TmpPayment  )  " _
         & NationalID & WhereCompany & TmpAllwSect & strLast
        mydata10.GetDataset(ds10, strSql, "P")

        If ds10.Tables("P").Rows.Count <= 0 Then Exit Sub
        MyLog(0) = 0
        MyLog(1) = 0
        MyLog(2) = 0

        MyLog(0) = ds10.Tables("P").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        For Each dtrow As DataRow In ds10.Tables("P").Rows
            Application.DoEvents()
            MyLog(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(MyLog(1) / MyLog(0) * 100)
                If chkIdentity.Checked = True Then
                    XtraProgressBar1.TextBegin = dtrow("IdentityID") & "  "
                Else
                    XtraProgressBar1.TextBegin = dtrow("PersonCode") & "  "
                End If
                XtraProgressBar1.BarPerformStep(False)
            End If
            strTmpAllw1 = " "
            If ChkCust = "tana" Then
                Try
                    AllwSect = dtrow("IDAllwSect")
                Catch ex As Exception
                    AllwSect = "4010"
                End Try
                If AllwSect = "" Then AllwSect = "4010"
            End If

            If chkIdentity.Checked = True Then
                TmpPerson = " And PRT_Payment.PersonID in ( select PersonID from PNT_Person where  PNT_Person.IdentityID  = '" & Replace(dtrow("IdentityID") & "", "'", "''") & "'  )  And PR_ConfigIncome.IDAllwSect = " & dtrow("IDAllwSect")
            Else
                If ChkCust = "tana" Then
                    TmpPerson = " And PRT_Payment.PersonID = " & dtrow("PersonID") & "   And PR_ConfigIncome.IDAllwSect = " & AllwSect
                Else
                    TmpPerson = " And PRT_Payment.PersonID = " & dtrow("PersonID") & "   And PR_ConfigIncome.IDAllwSect = " & dtrow("IDAllwSect")
                End If
            End If

            Dim TmpPayp As String
            If ChkCust = "kingfisher" And Trim(TPP) = "" Then
                TmpPayp = "  and (PRT_payment.PayPeriod <> '11' and  PRT_payment.PayPeriod <> '12') "
            Else
                TmpPayp = ""
            End If

            If chkshowzoro.Checked = True Then
                sqlStr = " SELECT " & strTmp1 & "   FROM    PRT_Payment INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN    PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID   " _
                   & strTmp4 & "             where  PR_ConfigIncome.ID_Company = " & CompanyID & TmpPayp & " and  PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'  and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))    and IncomeType = 'A'  " _
                   & Payped & TmpPerson & strTmpAllw1 & WhereCompany & strTmpAllw & strLast
                mydata1.GetDataset(ds2, sqlStr, "PaymentTaxA")
            Else
                sqlStr = " SELECT " & strTmp1 & "   FROM    PRT_Payment INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN    PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID   " _
                  & strTmp4 & "             where  PR_ConfigIncome.ID_Company = " & CompanyID & TmpPayp & " and  PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'  and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and PRT_Payment.Amount <> 0    and IncomeType = 'A'  " _
                  & Payped & TmpPerson & strTmpAllw1 & WhereCompany & strTmpAllw & strLast
                mydata1.GetDataset(ds2, sqlStr, "PaymentTaxA")
            End If

            If chkIdentity.Checked = True Then
                If chkTaxAll.Checked = True Then
                    TmpPerson = " And PRT_Payment.PersonID in ( select PersonID from PNT_Person where  PNT_Person.IdentityID  = '" & Replace(dtrow("IdentityID") & "", "'", "''") & "'  )  "
                    sqlStr = " SELECT SUM(Amount) AS IncTax, IdentityID, IDAllwSect   FROM    PRT_Payment INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN    PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID   " _
                        & strTmp4 & "             where PR_ConfigIncome.ID_Company = " & CompanyID & TmpPayp & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " _
                        & TmpPerson & strTmpAllw1 & Payped & strTmpAllw & strLast
                Else
                    sqlStr = " SELECT SUM(Amount) AS IncTax, IdentityID, IDAllwSect   FROM    PRT_Payment INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN    PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID   " _
                        & strTmp4 & "             where PR_ConfigIncome.ID_Company = " & CompanyID & TmpPayp & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " _
                        & TmpPerson & strTmpAllw1 & Payped & strTmpAllw & strLast
                End If
            Else
                If chkTaxAll.Checked = True Then
                    TmpPerson = " And PRT_Payment.PersonID = " & dtrow("PersonID") & "   "
                    sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & TmpPayp & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & TmpPerson & strTmpAllw1 & Payped & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
                Else
                    sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & TmpPayp & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & TmpPerson & strTmpAllw1 & Payped & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
                End If
            End If

            mydata3.GetDataset(ds8, sqlStr, "PaymentTaxT1")

            If chkIdentity.Checked = True Then
                sqlStr = " SELECT SUM(Amount) AS IncTax, IdentityID, IDAllwSect     FROM    PRT_Payment INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN    PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID   " _
                   & strTmp4 & "             where PR_ConfigIncome.ID_Company = " & CompanyID & TmpPayp & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E6' " _
                   & TmpPerson & strTmpAllw1 & Payped & strTmpAllw & strLast
            Else
                sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & TmpPayp & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' and   PRT_Payment.IncomeAuto = 'E6' " & TmpPerson & strTmpAllw1 & Payped & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
            End If

            mydata4.GetDataset(ds9, sqlStr, "PaymentTaxT2")

        Next
        DrowCopy = New DataView(ds2.Tables("PaymentTaxA"))
        Dview = New DataView(ds8.Tables("PaymentTaxT1"))
        Dview3 = New DataView(ds9.Tables("PaymentTaxT2"))

        Dim Amount As Double = 0
        Dim Tax As Double = 0
        MyLog(0) = 0
        MyLog(1) = 0
        MyLog(2) = 0
        MyLog(0) = Val((ds2.Tables("PaymentTaxA").Rows.Count) & "")
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        If ds2.Tables("PaymentTaxA").Rows.Count = 0 Then
            XtraProgressBar1.Visible = False
            Exit Sub
        End If

        If chkNo402.Checked = True Then
            For Each dtrow As DataRow In ds2.Tables("PaymentTaxA").Rows
                Application.DoEvents()
                MyLog(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(MyLog(1) / MyLog(0) * 100)
                    If chkIdentity.Checked = True Then
                        XtraProgressBar1.TextBegin = dtrow("IdentityID") & "  "
                    Else
                        XtraProgressBar1.TextBegin = dtrow("PersonCode") & "  "
                    End If
                    XtraProgressBar1.BarPerformStep(False)
                End If
                Amount = 0
                If chkIdentity.Checked = True Then
                    DrowCopy.RowFilter = "IDAllwSect = '" & dtrow("IDAllwSect") & "'  and IdentityID = '" & dtrow("IdentityID") & "'  "
                Else
                    DrowCopy.RowFilter = "IDAllwSect = '" & dtrow("IDAllwSect") & "' and Personid = " & dtrow("PersonID") & "  "
                End If

                Amount = 0
                If DrowCopy.Count <> 0 Then
                    Amount = Val(DrowCopy.Item(0).Row("AmountA") & "")
                Else
                    Amount = 0
                End If

                Dim TmpPayp As String
                If ChkCust = "kingfisher" And Trim(TPP) = "" Then
                    TmpPayp = "  and (PRT_payment.PayPeriod <> '11' and  PRT_payment.PayPeriod <> '12') "
                Else
                    TmpPayp = ""
                End If

                If chkIdentity.Checked = True Then
                    sqlStr = "SELECT sum(Amount) as AmountE ,IDAllwSect " _
                    & "FROM         PRT_Payment INNER JOIN                      " _
                    & "PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      " _
                    & "PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID  " _
                    & "where  PRT_Payment.Amount<>0 and   PR_ConfigIncome.IDAllwSect =  '" & dtrow("IDAllwSect") & "' and   PR_ConfigIncome.ID_Company = " & CompanyID & TmpPayp & " and  PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null )   and IncomeType = 'E'   and PNT_Person.IdentityID = '" & Replace(dtrow("IdentityID") & "", "'", "''") & "'" & Payped & " Group by IDAllwSect   , PNT_Person.IdentityID order by PNT_Person.IdentityID  "

                Else
                    sqlStr = "SELECT sum(Amount) as AmountE ,IDAllwSect, PersonID  FROM PRT_Payment " _
                     & "INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " _
                     & "where  PRT_Payment.Amount<>0 and   PR_ConfigIncome.IDAllwSect =  '" & dtrow("IDAllwSect") & "' and   PR_ConfigIncome.ID_Company = " & CompanyID & TmpPayp & " and  PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null )   and IncomeType = 'E'   and PRT_Payment.PersonID = " & dtrow("PersonID") & Payped & " Group by IDAllwSect   ,PRT_Payment.PersonId  order by PRT_Payment.PersonId "

                End If

                Try
                    ds7.Tables("PaymentTaxE").Clear()
                Catch ex As Exception

                End Try
                mydata2.GetDataset(ds7, sqlStr, "PaymentTaxE")

                DrowCopyExp = New DataView(ds7.Tables("PaymentTaxE"))
                DrowCopyExp.RowFilter = "IDAllwSect = '" & dtrow("IDAllwSect") & "' "
                If DrowCopyExp.Count <> 0 Then
                    Amount -= Val(DrowCopyExp.Item(0).Row("AmountE") & "")
                End If

                Tax = 0
                If dtrow("IDAllwSect") & "" = "4012" Then
                    If chkIdentity.Checked = True Then
                        Dview3.RowFilter = "IdentityID= '" & dtrow("IdentityID") & "' and   IDAllwSect = '" & dtrow("IDAllwSect") & "'   "
                    Else
                        Dview3.RowFilter = "PersonID= '" & dtrow("PersonID") & "' and   IDAllwSect = '" & dtrow("IDAllwSect") & "'   "
                    End If
                    If Dview3.Count <> 0 Then
                        Tax = Val(Dview3.Item(0).Row("IncTax") & "")
                    End If
                Else
                    If chkIdentity.Checked = True Then
                        Dview.RowFilter = "IdentityID = '" & dtrow("IdentityID") & "' and   IDAllwSect = '" & dtrow("IDAllwSect") & "'   "
                    Else
                        If chkTaxAll.Checked = True Then
                            Dview.RowFilter = "PersonID= '" & dtrow("PersonID") & "'   "
                        Else
                            Dview.RowFilter = "PersonID = '" & dtrow("PersonID") & "' and   IDAllwSect = '" & dtrow("IDAllwSect") & "'   "
                        End If
                    End If
                    If Dview.Count <> 0 Then
                        Tax = Val(Dview.Item(0).Row("IncTax") & "")
                    End If
                End If

                If dtrow("IDAllwSect") = "4012" And Amount = 0 Then
                    Continue For
                End If
                Dim okinsert As Boolean = True

                If dtrow("IDAllwSect") & "" <> "4010" Then
                    If Amount = 0 Then okinsert = False
                End If

                If chkNoZeroTax.Checked = True And Tax = 0 Then
                    okinsert = False
                End If


                If ChkNoZero.Checked = True And Amount = 0 Then
                    okinsert = False
                End If

                If okinsert = False Then
                    Continue For
                End If

                Amount = Format(Amount, "#0.00")
                If chkIdentity.Checked = True Then
                    sqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A , IDAllwSect,IncTax ,IdentityID ) values (" & Amount & ", 0,0,0, '" & dtrow("IDAllwSect") & "' , " & Tax & " ,'" & Replace(dtrow("IdentityID") & "", "'", "''") & "'   )"
                Else
                    sqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax ) values (" & Amount & ", 0,0,0," & dtrow("PersonID") & " , '" & dtrow("IDAllwSect") & "' , " & Tax & "   )"
                End If
                Call cmdExecute(sqlStr)
                Amount = 0
            Next
        Else

            For Each dtrow As DataRow In ds10.Tables("P").Rows
                Application.DoEvents()
                MyLog(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(MyLog(1) / MyLog(0) * 100)
                    If chkIdentity.Checked = True Then
                        XtraProgressBar1.TextBegin = dtrow("IdentityID") & "  "
                    Else
                        XtraProgressBar1.TextBegin = dtrow("PersonCode") & "  "
                    End If
                    XtraProgressBar1.BarPerformStep(False)
                End If
                Amount = 0
                If chkIdentity.Checked = True Then
                    DrowCopy.RowFilter = "IDAllwSect = '" & dtrow("IDAllwSect") & "'  and IdentityID = '" & dtrow("IdentityID") & "'  "
                Else
                    DrowCopy.RowFilter = "IDAllwSect = '" & dtrow("IDAllwSect") & "' and Personid = " & dtrow("PersonID") & "  "
                End If

                Amount = 0
                If DrowCopy.Count <> 0 Then
                    Amount = Val(DrowCopy.Item(0).Row("AmountA") & "")
                Else
                    Amount = 0
                End If

                Dim TmpPayp As String
                If ChkCust = "kingfisher" And Trim(TPP) = "" Then
                    TmpPayp = "  and (PRT_payment.PayPeriod <> '11' and  PRT_payment.PayPeriod <> '12') "
                Else
                    TmpPayp = ""
                End If

                If chkIdentity.Checked = True Then
                    sqlStr = "SELECT sum(Amount) as AmountE ,IDAllwSect " _
                    & "FROM         PRT_Payment INNER JOIN                      " _
                    & "PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      " _
                    & "PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID  " _
                    & "where  PRT_Payment.Amount<>0 and   PR_ConfigIncome.IDAllwSect =  '" & dtrow("IDAllwSect") & "' and   PR_ConfigIncome.ID_Company = " & CompanyID & TmpPayp & " and  PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null )   and IncomeType = 'E'   and PNT_Person.IdentityID = '" & Replace(dtrow("IdentityID") & "", "'", "''") & "'" & Payped & " Group by IDAllwSect   , PNT_Person.IdentityID order by PNT_Person.IdentityID  "
                Else
                    sqlStr = "SELECT sum(Amount) as AmountE ,IDAllwSect, PersonID  FROM PRT_Payment " _
                     & "INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " _
                     & "where  PRT_Payment.Amount<>0 and   PR_ConfigIncome.IDAllwSect =  '" & dtrow("IDAllwSect") & "' and   PR_ConfigIncome.ID_Company = " & CompanyID & TmpPayp & " and  PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null )   and IncomeType = 'E'   and PRT_Payment.PersonID = " & dtrow("PersonID") & Payped & " Group by IDAllwSect   ,PRT_Payment.PersonId  order by PRT_Payment.PersonId "

                End If

                Try
                    ds7.Tables("PaymentTaxE").Clear()
                Catch ex As Exception

                End Try
                mydata2.GetDataset(ds7, sqlStr, "PaymentTaxE")

                DrowCopyExp = New DataView(ds7.Tables("PaymentTaxE"))
                DrowCopyExp.RowFilter = "IDAllwSect = '" & dtrow("IDAllwSect") & "' "
                If DrowCopyExp.Count <> 0 Then
                    Amount -= Val(DrowCopyExp.Item(0).Row("AmountE") & "")
                End If

                Tax = 0
                If dtrow("IDAllwSect") & "" = "4012" Then
                    If chkIdentity.Checked = True Then
                        Dview3.RowFilter = "IdentityID= '" & dtrow("IdentityID") & "' and   IDAllwSect = '" & dtrow("IDAllwSect") & "'   "
                    Else
                        Dview3.RowFilter = "PersonID= '" & dtrow("PersonID") & "' and   IDAllwSect = '" & dtrow("IDAllwSect") & "'   "
                    End If
                    If Dview3.Count <> 0 Then
                        Tax = Val(Dview3.Item(0).Row("IncTax") & "")
                    End If
                Else
                    If chkIdentity.Checked = True Then
                        Dview.RowFilter = "IdentityID = '" & dtrow("IdentityID") & "' and   IDAllwSect = '" & dtrow("IDAllwSect") & "'   "
                    Else
                        If chkTaxAll.Checked = True Then
                            Dview.RowFilter = "PersonID= '" & dtrow("PersonID") & "'   "
                        Else
                            Dview.RowFilter = "PersonID = '" & dtrow("PersonID") & "' and   IDAllwSect = '" & dtrow("IDAllwSect") & "'   "
                        End If
                    End If
                    If Dview.Count <> 0 Then
                        Tax = Val(Dview.Item(0).Row("IncTax") & "")
                    End If
                End If

                If dtrow("IDAllwSect") = "4012" And Amount = 0 Then
                    Continue For
                End If
                Dim okinsert As Boolean = True

                If dtrow("IDAllwSect") & "" <> "4010" Then
                    If Amount = 0 Then okinsert = False
                End If

                If chkNoZeroTax.Checked = True And Tax = 0 Then
                    okinsert = False
                End If


                If ChkNoZero.Checked = True And Amount = 0 Then
                    okinsert = False
                End If

                If okinsert = False Then
                    Continue For
                End If

                Amount = Format(Amount, "#0.00")
                If chkIdentity.Checked = True Then
                    sqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A , IDAllwSect,IncTax ,IdentityID ) values (" & Amount & ", 0,0,0, '" & dtrow("IDAllwSect") & "' , " & Tax & " ,'" & Replace(dtrow("IdentityID") & "", "'", "''") & "'   )"
                Else
                    sqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax ) values (" & Amount & ", 0,0,0," & dtrow("PersonID") & " , '" & dtrow("IDAllwSect") & "' , " & Tax & "   )"
                End If
                Call cmdExecute(sqlStr)
                Amount = 0
            Next
        End If

        dt = New DataSet
        mydata11 = New Mydata(adoConn)
        Try
            dt.Tables("TmpReportTax").Clear()
        Catch ex As Exception

        End Try
        sqlStr = "select * from PRT_TmpReportTax Order by Personid , IdentityID ,idAllwsect "
        mydata11.GetDataset(dt, sqlStr, "TmpReportTax")
        Dim row8 As DataRow
        Dim Emp As Boolean
        Dim pid As String = ""
        Dim cTax As Double
        For Each row8 In dt.Tables("TmpReportTax").Rows

            If row8("AllwType1A") = 0 And row8("AllwType2A") = 0 And row8("AllwType3A") = 0 And row8("AllwType4A") = 0 Then

                sqlStr = "Update  PRT_TmpReportTax  set IncTax= 0  where TmpReportTaxID =" & row8("TmpReportTaxID")
                Call cmdExecute(sqlStr)
                Emp = True
            Else
                If pid = (row8("Personid") & "|" & row8("IdentityID")) And cTax = row8("IncTax") Then

                    If Not Emp Then
                        If ChkCust = "ktyfood" And row8("IDAllwSect") = "4012" Then
                        Else
                            sqlStr = "Update  PRT_TmpReportTax  set IncTax= 0  where TmpReportTaxID =" & row8("TmpReportTaxID")
                            Call cmdExecute(sqlStr)
                            Emp = False
                        End If
                    End If

                Else
                    Emp = False
                End If
            End If

            pid = row8("Personid") & "|" & row8("IdentityID")
            cTax = row8("IncTax")
        Next
        If ChkCust = "ufc" Then
            Dim dssum As DataSet = New DataSet
            sqlStr = "SELECT PRT_TmpReportTax.PersonID,SUM(AllwType1A) AllwType1A,SUM(AllwType2A) AllwType2A,SUM(AllwType3A) AllwType3A,SUM(AllwType4A) AllwType4A,SUM(IncTax) IncTax FROM [PRT_TmpReportTax] inner join PNT_Person on PRT_TmpReportTax.personid=PNT_Person.personid where companyid=" & CompanyID & " group by PRT_TmpReportTax.PersonID"
            mydata2.GetDataset(dssum, sqlStr, "temp1")
            Dim inctaxsum As Decimal
            Dim allwsum As Decimal
            For Each Row14 As DataRow In dssum.Tables("temp1").Rows
                sqlStr = "SELECT * from [PRT_TmpReportTax] where PersonID=" & Row14("personid")
                Try
                    dssum.Tables("temp2").Clear()
                Catch ex As Exception

                End Try
                mydata2.GetDataset(dssum, sqlStr, "temp2")
                inctaxsum = Row14("inctax")
                allwsum = Row14("AllwType1A") + Row14("AllwType2A") + Row14("AllwType3A") + Row14("AllwType4A")
                If dssum.Tables("temp2").Rows.Count > 1 Then
                    Dim bb As Boolean = False
                    For Each Row15 As DataRow In dssum.Tables("temp2").Rows
                        Dim allcsum As Decimal = Val(Row15("IncTax") & "")
                        If allcsum > 0 AndAlso inctaxsum - allcsum = 0 Then
                            bb = True
                            Exit For
                        End If
                    Next
                    If bb = True Then
                        Dim pdr As Decimal
                        pdr = inctaxsum / allwsum


                        Dim cindex As Integer = 0
                        For i = cindex To dssum.Tables("temp2").Rows.Count - 1
                            Dim newinsert As Decimal
                            newinsert = 0
                            If i = dssum.Tables("temp2").Rows.Count - 1 Then
                                newinsert = inctaxsum
                            Else
                                Dim allval As Decimal = Val(dssum.Tables("temp2").Rows(i)("AllwType1A") & "")
                                If Val(dssum.Tables("temp2").Rows(i)("idallwsect") & "") = 4010 AndAlso allval = 0 Then
                                Else
                                    newinsert = inctaxsum
                                End If

                            End If
                            newinsert = newinsert.ToString("0.00")

                            inctaxsum = (inctaxsum - newinsert)
                            sqlStr = "update PRT_TmpReportTax set inctax=" & newinsert & " where TmpReportTaxID=" & dssum.Tables("temp2").Rows(i)("TmpReportTaxID")
                            Call cmdExecute(sqlStr)

                        Next i

                    End If

                End If

            Next
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            cmdsqlStr = "delete From PRT_TmpReportTax  where AllwType1A =0 and IncTax = 0 and (personid in (select personid from PNT_Person where companyid = " & CompanyID & ") or identityID in (select identityID from PNT_Person where companyid = " & CompanyID & ")) "
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        End If

        XtraProgressBar1.Visible = False
    End Sub


End Class
