Option Compare Text
Imports System.Data.OleDb
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports Janus.Windows.EditControls
Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    Dim TMM As String
    Dim TPP As String


    Public Sub InsertReportTaxAddOld()
        Dim adoTaxrate As New Mydata(adoConn)
        Dim ds As New DataSet
        Dim adoIncome As New Mydata(adoConn)
        Dim dsn As New DataSet

        Dim adoAdd As New Mydata(adoConn)
        Dim dsAdd As New DataSet

        Dim adoDa1 As New Mydata(adoConn)
        Dim dsT1 As New DataSet

        Dim adoDa2 As New Mydata(adoConn)
        Dim dsT2 As New DataSet

        Dim dt As DataRow
        Dim sGS As String
        Dim PPeriod As String
        Dim strGS As String
        Dim fldGS As String
        Dim TmpOrd As String
        Dim strFld As String


        '---------------------------- Creating temporary totpay -----------------------------
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        cmdsqlStr = "delete From PRT_TmpReportTax "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()

        '----------------------------------------------------------
        sGS = ""
        If Trim(TPP) <> "" Then
            PPeriod = " and PayPeriod = '" & TPP.PadLeft(2, "0"c) & "' "
            sGS = " and PPeriod = '" & TPP.PadLeft(2, "0"c) & "' "
        End If

        Dim strWh As String = " And PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID " + _
                                                    "FROM         PRT_DataPay " + _
                                                    "INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID " + _
                                                    "INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID " + _
                                                    "INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company " + _
                                                    "LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " + _
                                                    "LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID " + _
                                                    "LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID " + _
                                                    "LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID " + _
                                                    "LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID " + _
                                                    "LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID " + _
                                                    "LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " + _
                                                    "LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " + _
                                                    "LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID " + _
                                                    "LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " + _
                                                    "LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " + _
                                                    "Where  PRT_Datapay.ChkTax = 1  and  " + _
                                                    WhereUser & WhereCompany & Wh & " ) "


        If cmbOrd.Text <> "" Then

            Select Case cmbOrd.SelectedIndex
                Case 0
                    strGS = " Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    fldGS = " SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as AmountA ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  "
                    TmpOrd = " Order by PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                Case 1
                    strGS = " Group by  IdentityID , PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    fldGS = " SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as AmountA  ,IdentityID ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    TmpOrd = " Order by  IdentityID , PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "

                Case 2
                    strGS = " Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    fldGS = "SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as AmountA  ,PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    TmpOrd = " Order by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "

                Case 3
                    strGS = " Group by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    fldGS = "SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as AmountA  , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    TmpOrd = " Order by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "

                Case 4
                    strGS = " Group by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    fldGS = " SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as AmountA  , PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    TmpOrd = " Order by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "

                Case 5
                    strGS = " Group by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    fldGS = " SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as AmountA  , PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    TmpOrd = " Order by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "

                Case 6
                    strGS = " Group by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    fldGS = " SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as AmountA  , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    TmpOrd = " Order  by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "

                Case 7
                    strGS = " Group by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    fldGS = " SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as AmountA  , PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    TmpOrd = " Order by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "

            End Select
            sqlStr = " SELECT " + fldGS + _
                                  "   FROM         PRT_Payment " + _
                                    "INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " + _
                                    "INNER JOIN                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID " + _
                                    "LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID " + _
                                    "LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " + _
                                    "LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " + _
                                    "LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " + _
                                    "LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID " + _
                                    "LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " + _
                                    " where PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & TMM & "'" + _
                                    "      and PRT_payment.PayYear = '" & TYY & "' and  (NoTawi50 = 0 or NoTawi50 is null ) AND " + _
                                    "(PRT_Payment.ChkTax = 0 OR  PRT_Payment.ChkTax IS NULL) AND  (PR_ConfigIncome.IncomeTax = 1)     " & PPeriod & strWh & WhereCompany & strGS & TmpOrd

        Else
            Select Case Ord
                Case 1
                    strGS = "   Group by  PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   "
                    strFld = "SELECT  SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , "
                Case 2
                    strGS = "   Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   "
                    strFld = "SELECT  SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as AmountA  ,PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode , "
                Case 3
                    strGS = "  Group by  PNM_Cmb2.Cmb2Code ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   "
                    strFld = "SELECT  SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as AmountA  , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , "
                Case 4
                    strGS = "  Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID  "
                    strFld = "SELECT  SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as AmountA  ,PNT_Person.PersonCode , "
                Case 5
                    strGS = "   Group by   IdentityID ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   "
                    strFld = "SELECT  SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as AmountA  , IdentityID, PNT_Person.PersonCode , "

            End Select
            sqlStr = strFld + _
                            "  IDAllwSect , PNT_Person.PersonID  FROM         PRT_Payment " + _
                            "INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " + _
                            "INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID " + _
                            "INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " + _
                            "INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  " + _
                           " where PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & TMM & "'" + _
                           "      and PRT_payment.PayYear = '" & TYY & "' and  (NoTawi50 = 0 or NoTawi50 is null ) AND " + _
                           "(PRT_Payment.ChkTax = 0 OR  PRT_Payment.ChkTax IS NULL) AND  (PR_ConfigIncome.IncomeTax = 1)     " & PPeriod & strWh & WhereCompany & strGS & TmpOrder
        End If

        Dim i As Integer
        Dim c As Integer


        Try
            dsn.Tables("PaymentTaxA").Clear()
        Catch ex As Exception

        End Try
        Dim Dv As DataView
        adoIncome.GetDataset(dsn, sqlStr, "PaymentTaxA")
        Dv = New DataView(dsn.Tables("PaymentTaxA"))

        Dim pd As DataView
        Dim Dv1 As DataView
        Dim Dv2 As DataView

        sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " + _
                 "where PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & TMM & "'" + _
                 "      and PRT_payment.PayYear = '" & TYY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & strWh & _
                 " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
        adoDa1.GetDataset(dsT1, sqlStr, "PaymentTaxT1")
        Dv1 = New DataView(dsT1.Tables("PaymentTaxT1"))

        sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " + _
                 "where PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & TMM & "'" + _
                 "      and PRT_payment.PayYear = '" & TYY & "' and   PRT_Payment.IncomeAuto = 'E6' " & strWh & _
                 " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
        adoDa2.GetDataset(dsT2, sqlStr, "PaymentTaxT2")
        Dv2 = New DataView(dsT2.Tables("PaymentTaxT2"))


        Dim Sw As Integer


        Dim Tot1 As Double
        Dim Tot2 As Double
        Tot1 = 0
        Tot2 = 0


        Dim Icnt = New Int64(2) {}

        Icnt(0) = 0
        Icnt(1) = 0
        Icnt(2) = 0
        Icnt(0) = dsn.Tables("PaymentTaxA").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        For Each dr As DataRow In dsn.Tables("PaymentTaxA").Rows
            Application.DoEvents()
            Icnt(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = CInt(Int(Icnt(1) / Icnt(0) * 100))
                XtraProgressBar1.TextBegin = dr("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            Tot1 = Val(dr("AmountA") & "")

            Tot2 = 0
            cExecute = New connExecute("")
            cExecute.BeginTransaction()

            Try
                cmdsqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax ) values( ?,?,?,?,?,?,?)  "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()

                cExecute.sqlParameter_Value("@p1", "DO", Tot1)
                cExecute.sqlParameter_Value("@p2", "DO", 0)
                cExecute.sqlParameter_Value("@p3", "DO", 0)
                cExecute.sqlParameter_Value("@p4", "DO", 0)
                cExecute.sqlParameter_Value("@p5", "NM", dr("PersonID"))
                cExecute.sqlParameter_Value("@p6", "NV", dr("IDAllwSect"))
                cExecute.sqlParameter_Value("@p7", "DO", Tot2)
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
                XtraProgressBar1.Visible = False
                MsgBox(ex.Message)
                Exit Sub
            End Try
            Tot1 = 0


        Next
        XtraProgressBar1.Visible = False
    End Sub

End Class
