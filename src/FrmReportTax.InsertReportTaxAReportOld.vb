Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Partial Public Class FrmReportTax
    Inherits Form

    Public Sub InsertReportTaxAReportOld()

        Dim rsCom As New Mydata(adoConn)
        Dim rs As New DataSet
        Dim rsCPS As New Mydata(adoConn)
        Dim rsPer As New DataSet

        '========================================================================================
        Dim rdoPer As DataRow
        Dim rsIncome As New Mydata(adoConn)
        Dim rsIncomeP As New DataSet
        Dim dvIncome As DataView
        Dim dvCom As DataView
        Dim dvCPS As DataView
        Dim dvRec As DataView
        Dim dtTaxType As DataView

        Dim rsSoc As New Mydata(adoConn)
        Dim rsSocP As New DataSet
        Dim dvSoc As DataView
        Dim IncomeT1 As Double

        Dim TaxTyp As New Mydata(adoConn)
        Dim rsTaxT2 As New DataSet
        Dim TaxTypT1 As New Mydata(adoConn)
        Dim rsTaxT1 As New DataSet
        Dim intTmp As Integer
        Dim t As Double
        Dim MG(2) As Long
        Dim rsPro As New Mydata(adoConn)
        Dim rsPayRMTT As New DataSet
        Dim s As Double
        Dim TaxT1 As Double
        Dim a As Long
        Dim check As Boolean = False

        cExecute = New connExecute("")      ' คือ ประกาศตัวแปร
        cExecute.BeginTransaction()
        '=======================================================
        cmdsqlStr = "delete From PRT_TmpReportTax "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()
        '===================================================================================================================

        Dim where, SubWhere, SubOrder, SubTmpOrder, SubTmpNation, AmountNotSpace As String
        where = ""
        If mccTax.Text <> "" Then
            where = " and PRT_DataPay.BranchTaxID ='" & Replace(MultiColumnCombo1.Text, "'", "''") & "'"
        End If

        Dim WhereTaxID As String = " And PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID" & _
            " FROM         PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID" & _
            " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID" & _
            " INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company" & _
            " LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
            " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
            " LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" & _
            " LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID" & _
            " LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID" & _
            " LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
            " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
            " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
            " LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
            " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
            " LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
            " Where  PRT_Datapay.ChkTax = 1  and  " & _
            WhereUser & _
            WhereCompany & _
            Wh & _
            where & " ) "

        If cmbOrd.Text <> "" Or Ord = 0 Then
            ' An empty order box sorts by person code, its first choice.
            Select Case cmbOrd.SelectedIndex
                Case 0, -1
                    SubWhere = " Group by " & _
                                     " PNT_Person.PersonCode " & _
                                     " , PR_ConfigIncome.ReportCode1" & _
                                     " , PNT_Person.PersonID  "
                    AmountNotSpace = " sum(Amount * IncomeTypeNum) as AmountA ,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1 , PNT_Person.PersonID "
                    SubOrder = " Order by PNT_Person.PersonCode ," & _
                              " PR_ConfigIncome.ReportCode1 ," & _
                              " PNT_Person.PersonID  "
                    SubTmpOrder = " Order by PNT_Person.PersonCode , " & _
                              " PNT_Person.PersonID  "
                    SubTmpNation = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode "

                Case 1
                    SubWhere = " Group by  IdentityID" & _
                    " , PNT_Person.PersonCode ," & _
                    " PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    AmountNotSpace = " sum(Amount * IncomeTypeNum) as AmountA  ,IdentityID ,PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    SubOrder = " Order by  IdentityID ," & _
                        " PNT_Person.PersonCode , " & _
                        " PR_ConfigIncome.ReportCode1, " & _
                        " Pnt_Person.PersonID "
                    SubTmpOrder = " Order by  IdentityID ," & _
                           " PNT_Person.PersonCode ," & _
                           " Pnt_Person.PersonID "
                    SubTmpNation = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode, IdentityID "

                Case 2
                    SubWhere = " Group by " & _
                                " PNM_Cmb1.Cmb1Code, " & _
                                " PNT_Person.PersonCode ," & _
                                " PR_ConfigIncome.ReportCode1, " & _
                                 " Pnt_Person.PersonID "
                    AmountNotSpace = "sum(Amount * IncomeTypeNum ) as AmountA  ,PNM_Cmb1.Cmb1Code , PR_ConfigIncome.ReportCode1, PNT_Person.PersonCode  , PNT_Person.PersonID "
                    SubOrder = " Order by " & _
                                " PNM_Cmb1.Cmb1Code, " & _
                                " PNT_Person.PersonCode ," & _
                                " PR_ConfigIncome.ReportCode1, " & _
                                 "Pnt_Person.PersonID "
                    SubTmpOrder = " Order by " & _
                    " PNM_Cmb1.Cmb1Code, " & _
                                " PNT_Person.PersonCode ," & _
                                 "Pnt_Person.PersonID "
                    SubTmpNation = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb1.Cmb1Code  "

                Case 3
                    SubWhere = " Group by " & _
                                   " PNM_Cmb2.Cmb2Code, " & _
                                   " PNT_Person.PersonCode , " & _
                                   " PR_ConfigIncome.ReportCode1, " & _
                       "Pnt_Person.PersonID "
                    AmountNotSpace = "sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    SubOrder = " Order by " & _
                                " PNM_Cmb2.Cmb2Code, " & _
                                " PNT_Person.PersonCode ," & _
                                " PR_ConfigIncome.ReportCode1, " & _
                                " Pnt_Person.PersonID "
                    SubTmpOrder = " Order by " & _
                             " PNM_Cmb2.Cmb2Code, " & _
                             " PNT_Person.PersonCode , " & _
                                "Pnt_Person.PersonID "
                    SubTmpNation = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb2.Cmb2Code  "

                Case 4
                    SubWhere = " Group by " & _
                    " PNM_Cmb3.Cmb3Code, " & _
                    " PNT_Person.PersonCode ," & _
                    " PR_ConfigIncome.ReportCode1, " & _
                    "Pnt_Person.PersonID "
                    AmountNotSpace = " sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    SubOrder = " Order by " & _
                    " PNM_Cmb3.Cmb3Code, " & _
                    " PNT_Person.PersonCode , " & _
                    " PR_ConfigIncome.ReportCode1, " & _
                    " Pnt_Person.PersonID "
                    SubTmpOrder = " Order by " & _
                             " PNM_Cmb3.Cmb3Code, " & _
                             " PNT_Person.PersonCode ,  " & _
                                " Pnt_Person.PersonID "
                    SubTmpNation = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb3.Cmb3Code  "

                Case 5
                    SubWhere = " Group by " & _
                                " PNM_Cmb4.Cmb4Code, " & _
                                " PNT_Person.PersonCode ," & _
                                " PR_ConfigIncome.ReportCode1, " & _
                                 "Pnt_Person.PersonID "
                    AmountNotSpace = " sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    SubOrder = " Order by " & _
                                  " PNM_Cmb4.Cmb4Code, " & _
                                  " PNT_Person.PersonCode ,  " & _
                                  " PR_ConfigIncome.ReportCode1, " & _
                                  "Pnt_Person.PersonID "
                    SubTmpOrder = " Order by " & _
                     " PNM_Cmb4.Cmb4Code, " & _
                                  " PNT_Person.PersonCode ,   " & _
                                " Pnt_Person.PersonID "
                    SubTmpNation = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb4.Cmb4Code  "

                Case 6
                    SubWhere = " Group by " & _
                                " PNM_Cmb5.Cmb5Code, " & _
                                " PNT_Person.PersonCode ," & _
                                " PR_ConfigIncome.ReportCode1, " & _
                                " Pnt_Person.PersonID "
                    AmountNotSpace = " sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    SubOrder = " Order  by " & _
                                 " PNM_Cmb5.Cmb5Code, " & _
                                 " PNT_Person.PersonCode , " & _
                                  " PR_ConfigIncome.ReportCode1, " & _
                                  "Pnt_Person.PersonID "
                    SubTmpOrder = " Order  by " & _
                                 " PNM_Cmb5.Cmb5Code, " & _
                                 " PNT_Person.PersonCode ,  " & _
                                  " Pnt_Person.PersonID "
                    SubTmpNation = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb5.Cmb5Code  "

                Case 7
                    SubWhere = " Group by " & _
                    " PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , " & _
                                " PR_ConfigIncome.ReportCode1, " & _
                                 "Pnt_Person.PersonID "
                    AmountNotSpace = " sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    SubOrder = " Order by " & _
                                  " PNM_Cmb6.Cmb6Code, " & _
                                  " PNT_Person.PersonCode , " & _
                                  " PR_ConfigIncome.ReportCode1, " & _
                                  "Pnt_Person.PersonID "
                    SubTmpOrder = " Order by " & _
                                 " PNM_Cmb6.Cmb6Code, " & _
                                  " PNT_Person.PersonCode ,  " & _
                                 " Pnt_Person.PersonID "
                    SubTmpNation = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb6.Cmb6Code  "
            End Select

            sqlStr = " SELECT " & _
                          AmountNotSpace & _
                                  "   FROM         PRT_Payment INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                                  " INNER JOIN                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID" & _
                                  " LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                  " LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                  " LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                  " LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                  " LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                  " LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                  "  where PR_ConfigIncome.ID_Company = " & CompanyID & _
                                  "      and PRT_payment.PayYear = '" & TYY & _
                                  "'  and (NoTawi50 = 0 or NoTawi50 is null )" & _
                                  "   and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20'" & _
                                  " or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))   " & _
                                  WhereTaxID & _
                                  WhereCompany & _
                                  SubWhere & _
                                  SubOrder
        Else
            SubTmpNation = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode "
            SubTmpOrder = " Order by PNT_Person.PersonCode , PNT_Person.PersonID  "
            Select Case Ord
                Case 1
                    sqlStr = " SELECT sum(Amount) as AmountA " & _
                             " ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code" & _
                             ",PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1" & _
                             ", PNT_Person.PersonID " & _
                             " FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                                       " INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID" & _
                                       " INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                       " INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                       "   where PR_ConfigIncome.ID_Company = " & CompanyID & _
                                       "   and PRT_payment.PayYear = '" & TYY & _
                                       "' and   ChkTax = 1" & _
                                       " and (NoTawi50 = 0 or NoTawi50 is null )" & _
                                       " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20'" & _
                                       " or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))" & _
                                       "  and IncomeType = 'A'  " & _
                                       WhereTaxID & _
                                       WhereCompany & _
                             "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code" & _
                                      ", PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1" & _
                                      ",  Pnt_Person.PersonID   " & _
                                      TmpOrder
                Case 2

                    sqlStr = " SELECT sum(Amount) as AmountA " & _
                             " ,PNM_Cmb1.Cmb1Code, PNT_Person.PersonCode" & _
                             " , PR_ConfigIncome.ReportCode1" & _
                             ",  PNT_Person.PersonID " & _
                             " FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                                       " INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID" & _
                                       " INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                       " INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                       "   where PR_ConfigIncome.ID_Company = " & CompanyID & _
                                      "  and PRT_payment.PayYear = '" & TYY & _
                                      "' and   ChkTax = 1 " & _
                                      " and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                                      " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20'" & _
                                      " or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))" & _
                                      " and IncomeType = 'A'  " & _
                                       WhereTaxID & _
                                      WhereCompany & _
                                      "   Group by  PNM_Cmb1.Cmb1Code, " & _
                                      " PNT_Person.PersonCode ," & _
                                      "  PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID   " & _
                                      TmpOrder

                Case 3
                    sqlStr = " SELECT sum(Amount) as AmountA " & _
                            " ,PNM_Cmb2.Cmb2Code" & _
                            ", PNT_Person.PersonCode " & _
                            ", PR_ConfigIncome.ReportCode1" & _
                            ", PNT_Person.PersonID " & _
                            " FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                             " INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID" & _
                              " INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                              " INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                            "   where PR_ConfigIncome.ID_Company = " & CompanyID & _
                            "      and PRT_payment.PayYear = '" & TYY & _
                            "' and   ChkTax = 1 " & _
                            " and (NoTawi50 = 0 or NoTawi50 is null )" & _
                                 " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20'" & _
                                      " or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))" & _
                            " and IncomeType = 'A'  " & _
                            WhereTaxID & _
                              WhereCompany & _
                            "   Group by  PNM_Cmb2.Cmb2Code " & _
                            ",  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1," & _
                            "  Pnt_Person.PersonID   " & _
                            TmpOrder
                Case 4
                    sqlStr = " SELECT sum(Amount) as AmountA " & _
                              " , PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1" & _
                              ",  PNT_Person.PersonID " & _
                              " FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                                       " INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID" & _
                                       " INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                       " INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                        "   where PR_ConfigIncome.ID_Company = " & CompanyID & _
                                      "    and PRT_payment.PayYear = '" & TYY & _
                                      "' and   ChkTax = 1" & _
                                       " and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                                      " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20'" & _
                                        " or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))" & _
                                      " and IncomeType = 'A'  " & _
                                       WhereTaxID & _
                                      WhereCompany & _
                                      "   Group by  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1" & _
                                      ", Pnt_Person.PersonID   " & _
                                      TmpOrder

                Case 5
                    sqlStr = " SELECT sum(Amount) as AmountA " & _
                             " , IdentityID, PNT_Person.PersonCode" & _
                             " , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID " & _
                             " FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                             " INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID" & _
                                      " INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                      " INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                    "  Where PR_ConfigIncome.ID_Company = " & CompanyID & _
                                      "     and PRT_payment.PayYear = '" & TYY & _
                                      "' and   ChkTax = 1  " & _
                                       " and (NoTawi50 = 0 or NoTawi50 is null )" & _
                                      " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20'" & _
                                         " or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))" & _
                                      " and IncomeType = 'A'  " & _
                                       WhereTaxID & _
                                      "   Group by   IdentityID ," & _
                                      "  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1" & _
                                      ", Pnt_Person.PersonID   " & _
                                      TmpOrder
            End Select
        End If
        Try
            rsIncomeP.Tables("PaymentTaxA").Clear()
        Catch ex As Exception
        End Try
        rsIncome.GetDataset(rsIncomeP, sqlStr, "PaymentTaxA")
        dvIncome = New DataView(rsIncomeP.Tables("PaymentTaxA"))

        'เงินได้ ม.40 (1) คำนำหน้าชื่อ ชื่อ สกุล รหัส
        sqlStr = SubTmpNation & _
                                  "   FROM        PRT_Payment INNER JOIN                       PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                                  " INNER JOIN                      PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID" & _
                                  " INNER JOIN                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID" & _
                                  " INNER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                  " INNER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                  " INNER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                  " INNER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                  " INNER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                  " INNER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                  " where PR_ConfigIncome.ID_Company = " & CompanyID & _
                                  "    and PRT_payment.PayYear = '" & TYY & _
                                  "' and     (PRT_Payment.ChkTax = 1" & _
                                  " or  ( Prt_Payment.IncomeAuto =  'A20'" & _
                                   " or  Prt_Payment.IncomeAuto =  'A18'" & _
                                  " or Prt_Payment.IncomeAuto =  'A19'" & _
                                  " ) ) and (NoTawi50 = 0 or NoTawi50 is null )  " & _
                                  WhereTaxID & _
                                  WhereCompany & _
                                  TmpNation & _
                                 " " & SubTmpOrder
        Try
            rsPayRMTT.Tables("PersonCodeTax").Clear()
        Catch ex As Exception
        End Try
        rsPro.GetDataset(rsPayRMTT, sqlStr, "PersonCodeTax")

        Dim rsAllowCom As New Mydata(adoConn)
        Dim rsAllowComP As New DataSet
        sqlStr = "    SELECT sum(Amount) as AmountA " & _
                                  " ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code" & _
                                  ",PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1" & _
                                  ", PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                                  " INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID" & _
                                  " INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                  " INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                  "   where PR_ConfigIncome.ID_Company = " & CompanyID & _
                                  "     and PRT_payment.PayYear = '" & TYY & _
                                   "' and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                                  " and Prt_Payment.IncomeAuto = 'A20'  " & _
                                  WhereTaxID & _
                                  WhereCompany & _
                        "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code" & _
                                  ", PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1" & _
                                  ",  Pnt_Person.PersonID   " & _
                                  TmpOrder
        Try
            rsAllowComP.Tables("PaymentTaxCom").Clear()
        Catch ex As Exception
        End Try
        rsAllowCom.GetDataset(rsAllowComP, sqlStr, "PaymentTaxCom")


        'Compensated By State  เงินช่วยเหลือผู้ลงทะเบียนเบี้ยยัตราชการประจำที่ 
        Dim rsAllowCPS As New Mydata(adoConn)
        Dim rsAllowCPSP As New DataSet
        sqlStr = "    SELECT sum(Amount) as AmountA " & _
                                 " ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code" & _
                                 ",PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1" & _
                                 ", PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                                 " INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID" & _
                                 " INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                 " INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                 "   where PR_ConfigIncome.ID_Company = " & CompanyID & _
                                 "    and PRT_payment.PayYear = '" & TYY & _
                                 "' and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                                 " and ( Prt_Payment.IncomeAuto = 'A18'" & _
                                  " or Prt_Payment.IncomeAuto = 'A19'  " & _
                                 " ) " & _
                                 WhereTaxID & _
                                 WhereCompany & _
                       "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code" & _
                                 ", PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1" & _
                                 ",  Pnt_Person.PersonID   " & _
                                 TmpOrder
        Try
            rsAllowCPSP.Tables("PaymentCPS").Clear()
        Catch ex As Exception
        End Try
        rsAllowCPS.GetDataset(rsAllowCPSP, sqlStr, "PaymentCPS")

        sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN " & _
                                       "PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & _
                                       "    and PRT_payment.PayYear = '" & TYY & _
                                       "'    and (NoTawi50 = 0 or NoTawi50 is null )" & _
                                       " and   PRT_Payment.IncomeAuto = 'E5' " & _
                                       WhereTaxID & _
                                       " Group by  PRT_Payment.PersonId , IDAllwSect " & _
                                       " order by PRT_Payment.PersonId "
        Try
            rsTaxT2.Tables("PaymentTaxT1").Clear()
        Catch ex As Exception
        End Try
        TaxTyp.GetDataset(rsTaxT2, sqlStr, "PaymentTaxT1")

        dtTaxType = New DataView(rsTaxT2.Tables("PaymentTaxT1"))
        dvCom = New DataView(rsAllowComP.Tables("PaymentTaxCom"))
        dvCPS = New DataView(rsAllowCPSP.Tables("PaymentCPS"))
        Dim PaymentTaxT2 As DataView
        sqlStr = "SELECT sum(Amount) as IncTax ,PersonID  FROM PRT_Payment INNER JOIN " & _
                                       "PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & _
                                       "     and PRT_payment.PayYear = '" & TYY & _
                                       "' and   PRT_Payment.IncomeAuto = 'E6' " & _
                                       WhereTaxID & _
                                       " Group by  PRT_Payment.PersonId  " & _
                                       " order by PRT_Payment.PersonId "

        Try
            rsTaxT1.Tables("PaymentTaxT2").Clear()
        Catch ex As Exception
        End Try
        TaxTypT1.GetDataset(rsTaxT1, sqlStr, "PaymentTaxT2")
        PaymentTaxT2 = New DataView(rsTaxT1.Tables("PaymentTaxT2"))

        IncomeT1 = 0
        TaxT1 = 0
        MG(0) = 0
        MG(1) = 0
        MG(2) = 0
        MG(0) = rsPayRMTT.Tables("PersonCodeTax").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each rdoPer In rsPayRMTT.Tables("PersonCodeTax").Rows

            Application.DoEvents()
            MG(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(MG(1) / MG(0) * 100)
                XtraProgressBar1.TextBegin = rdoPer("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            '==================================================== AAAAAAAAAAAAAA
            TaxT1 = 0
            t = 0
            ''   หาค่าในเงินได้ ม.40 (1)  Top T1
            s = 0

            'หาค่าภาษีในส่วนของ กยท ของพนักงาน
            Dim SocT1 As Double = 0
            PaymentTaxT2.RowFilter = "PersonID= '" & rdoPer("PersonID") & "' "
            If PaymentTaxT2.Count <> 0 Then
                SocT1 = Val(PaymentTaxT2(0).Row("IncTax") & "")
            End If

            dtTaxType.RowFilter = "PersonID = '" & rdoPer("PersonID") & "' "
            If dtTaxType.Count <> 0 Then
                TaxT1 = Val(dtTaxType(0).Row("IncTax") & "")
            End If
            dtTaxType.RowFilter = "PersonID = '" & rdoPer("PersonID") & "' "
            dvCom.RowFilter = "PersonID = '" & rdoPer("PersonID") & "' "
            If dvCom.Count <> 0 Then
                s = Val(dvCom(0).Row("AmountA") & "")
            End If

            dvCPS.RowFilter = "PersonID = '" & rdoPer("PersonID") & "' "
            If dvCPS.Count <> 0 Then
                t = Val(dvCPS(0).Row("AmountA") & "")
            End If

            Dim AllwType1 As Double = 0
            Dim AllwType2 As Double = 0
            Dim AllwType3 As Double = 0
            Dim AllwType4 As Double = 0
            Dim IDAllwSect As String = ""

            dvIncome.RowFilter = "PersonID = " & rdoPer("PersonID") & "  and  ReportCode1 = 1 "
            If dvIncome.Count <> 0 Then
                AllwType1 = Val(dvIncome(0).Row("AmountA") & "")
            End If
            AllwType1 = AllwType1

            dvIncome.RowFilter = "PersonID = " & rdoPer("PersonID") & "  and  ReportCode1 = 2 "
            If dvIncome.Count <> 0 Then
                AllwType2 = Val(dvIncome(0).Row("AmountA") & "")
            End If

            dvIncome.RowFilter = "PersonID = " & rdoPer("PersonID") & "  and  ReportCode1 = 3 "
            If dvIncome.Count <> 0 Then
                AllwType3 = Val(dvIncome(0).Row("AmountA") & "")
            End If

            dvIncome.RowFilter = "PersonID = " & rdoPer("PersonID") & "  and  ReportCode1 = 4 "
            If dvIncome.Count <> 0 Then
                AllwType4 = Val(dvIncome(0).Row("AmountA") & "")
            End If


            dtTaxType.RowFilter = "PersonID = '" & rdoPer("PersonID") & "' "
            If dtTaxType.Count <> 0 Then
                IDAllwSect = Trim(dtTaxType(0).Row("IDAllwSect") & "")
            End If

            If ChkNoZero.Checked = True And (AllwType1 = 0 And AllwType2 = 0 And AllwType3 = 0 And AllwType4 = 0) Then
                check = False
            Else
                check = True
            End If


            If chkNoZeroTax.Checked = True Then
                If TaxT1 = 0 Then
                Else
                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()
                    Try
                        cmdsqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax , TaxCPS ) values( ?,?,?,?,?,?,? , ?)  "
                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()
                        cExecute.sqlParameter_Value("@p1", "DO", AllwType1)
                        cExecute.sqlParameter_Value("@p2", "DO", AllwType2)
                        cExecute.sqlParameter_Value("@p3", "DO", AllwType3)
                        cExecute.sqlParameter_Value("@p4", "DO", AllwType4)
                        cExecute.sqlParameter_Value("@p5", "NM", rdoPer("PersonID"))
                        cExecute.sqlParameter_Value("@p6", "NV", IDAllwSect)
                        cExecute.sqlParameter_Value("@p7", "DO", TaxT1)
                        cExecute.sqlParameter_Value("@p8", "DO", SocT1)

                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        cExecute.Commit()
                    Catch ex1 As Exception
                        cExecute.Rollback()
                        XtraProgressBar1.Visible = False
                        Throw
                    End Try
                End If
            Else
                If check = False And (t = 0 And s = 0 And TaxT1 = 0 And SocT1 = 0) Then
                Else
                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()
                    Try
                        cmdsqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax ,TaxCPS) values( ?,?,?,?,?,?,?,?)  "
                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()
                        cExecute.sqlParameter_Value("@p1", "DO", AllwType1)
                        cExecute.sqlParameter_Value("@p2", "DO", AllwType2)
                        cExecute.sqlParameter_Value("@p3", "DO", AllwType3)
                        cExecute.sqlParameter_Value("@p4", "DO", AllwType4)
                        cExecute.sqlParameter_Value("@p5", "NM", rdoPer("PersonID"))
                        cExecute.sqlParameter_Value("@p6", "NV", IIf(IDAllwSect = "", "4010", IDAllwSect))
                        cExecute.sqlParameter_Value("@p7", "DO", TaxT1)
                        cExecute.sqlParameter_Value("@p8", "DO", SocT1)

                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        cExecute.Commit()
                    Catch ex1 As Exception
                        cExecute.Rollback()
                        XtraProgressBar1.Visible = False
                        Throw
                    End Try

                End If

            End If
            IncomeT1 = 0

        Next
        XtraProgressBar1.Visible = False
    End Sub

End Class
