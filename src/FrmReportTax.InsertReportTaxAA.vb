Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Office.Interop

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form


    Sub InsertReportTaxAA()
        Dim mydata As New Mydata(adoConn)

        Dim rd As DataRow
        Dim dsFrmTmp As New DataSet
        Dim myDataFrmTmp As New Mydata(adoConn)
        Dim dsAmountE As New DataSet
        Dim myDataAmountE As New Mydata(adoConn)
        Dim dsAmounComTax As New DataSet
        Dim myDataAmounComTax As New Mydata(adoConn)

        Dim dsT1 As New DataSet
        Dim myDataT1 As New Mydata(adoConn)
        Dim dv1 As DataView
        Dim dv2 As DataView
        Dim dv4 As DataView
        Dim AmountE As Double
        Dim ChkAmountE As Double
        Dim ProgressCount(2) As Long

        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        cmdsqlStr = "delete From PRT_TmpReportTax where personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()


        Dim SearchPerson As String
        SearchPerson = " And PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID " & _
                    "FROM         PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   " & _
                    "PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = " & _
                    "PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   " & _
                    "PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkTax = 1  and " & WhereUser & WhereCompany & Wh & " ) "
        If cmbOrd.Text <> "" Then
            Dim GrpPerson As String
            Dim selectPerson As String
            Dim OrdPerson As String

            Select Case cmbOrd.SelectedIndex


                Case 0
                    GrpPerson = " Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    selectPerson = " sum(Amount * IncomeTypeNum  ) as AmountA  ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  "
                    OrdPerson = " Order by PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "

                Case 1
                    GrpPerson = " Group by  IdentityID , PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    selectPerson = " sum(Amount * IncomeTypeNum  ) as AmountA  ,IdentityID ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    OrdPerson = " Order by  IdentityID , PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "

                Case 2
                    GrpPerson = " Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    selectPerson = "sum(Amount * IncomeTypeNum  ) as AmountA  ,PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    OrdPerson = " Order by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "

                Case 3
                    GrpPerson = " Group by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    selectPerson = "sum(Amount * IncomeTypeNum  ) as AmountA  , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    OrdPerson = " Order by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "

                Case 4
                    GrpPerson = " Group by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    selectPerson = " sum(Amount * IncomeTypeNum  ) as AmountA  , PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    OrdPerson = " Order by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "

                Case 5
                    GrpPerson = " Group by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    selectPerson = " sum(Amount * IncomeTypeNum  ) as AmountA  , PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    OrdPerson = " Order by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "

                Case 6
                    GrpPerson = " Group by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    selectPerson = " sum(Amount * IncomeTypeNum  ) as AmountA  , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    OrdPerson = " Order  by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "

                Case 7
                    GrpPerson = " Group by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    selectPerson = " sum(Amount * IncomeTypeNum  ) as AmountA  , PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    OrdPerson = " Order by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "

            End Select

            sqlStr = " SELECT " & selectPerson & _
               "   FROM         PRT_Payment INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                "                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
                "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                "    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                "    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID   where   PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1 and (NoTawi50 = 0 or NoTawi50 is null )   " & SearchPerson & GrpPerson & OrdPerson

        Else
            Select Case Ord
                Case 1
                    sqlStr = " SELECT sum(Amount * IncomeTypeNum  ) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID " & _
                       " FROM         PRT_Payment INNER JOIN " & _
                        "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                        "   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" & _
                        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" & _
                        "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where   PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1 and (NoTawi50 = 0 or NoTawi50 is null )   " & SearchPerson & _
                        "   Group by  PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 2
                    sqlStr = " SELECT sum(Amount * IncomeTypeNum) as AmountA  ,PNM_Cmb1.Cmb1Code, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID " & _
                       " FROM         PRT_Payment INNER JOIN " & _
                        "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                        "   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" & _
                        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" & _
                        "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null )   " & SearchPerson & _
                        "   Group by  PNM_Cmb1.Cmb1Code ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder

                Case 3
                    sqlStr = " SELECT sum(Amount * IncomeTypeNum ) as AmountA  ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID " & _
                       " FROM         PRT_Payment INNER JOIN " & _
                        "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                        "   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" & _
                        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" & _
                        "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1 and (NoTawi50 = 0 or NoTawi50 is null )    " & SearchPerson & _
                        "   Group by  PNM_Cmb2.Cmb2Code ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 4
                    sqlStr = " SELECT sum(Amount * IncomeTypeNum ) as AmountA  , PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID " & _
                       " FROM         PRT_Payment INNER JOIN " & _
                        "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                        "   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" & _
                        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" & _
                        "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1 and (NoTawi50 = 0 or NoTawi50 is null )  " & SearchPerson & _
                        "   Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 5
                    sqlStr = " SELECT sum(Amount * IncomeTypeNum ) as AmountA  , IdentityID, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID " & _
                       " FROM         PRT_Payment INNER JOIN " & _
                        "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                        "   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" & _
                        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" & _
                        "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1 and (NoTawi50 = 0 or NoTawi50 is null )    " & SearchPerson & _
                        "   Group by   IdentityID ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
            End Select
        End If


        myDataFrmTmp.GetDataset(dsFrmTmp, sqlStr, "PaymentTaxA")
        dv1 = New DataView(dsFrmTmp.Tables("PaymentTaxA"))

        sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect " & _
                   " FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where  PR_ConfigIncome.ID_Company = " & CompanyID & "  and PRT_payment.PayYear = '" & TYY & "' and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & SearchPerson & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
        myDataT1.GetDataset(dsT1, sqlStr, "PaymentTaxT1")
        dv2 = New DataView(dsT1.Tables("PaymentTaxT1"))

        sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect " & _
                   " FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayYear = '" & TYY & "' and   PRT_Payment.IncomeAuto = 'E6' " & SearchPerson & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
        Dim dsT2 As New DataSet
        Dim myDataT2 As New Mydata(adoConn)
        Dim dv3 As DataView
        myDataT2.GetDataset(dsT2, sqlStr, "PaymentTaxT2")
        dv3 = New DataView(dsT2.Tables("PaymentTaxT2"))

        AmountE = 0
        ChkAmountE = 0


        ProgressCount(0) = 0
        ProgressCount(1) = 0
        ProgressCount(2) = 0

        ProgressCount(0) = dsFrmTmp.Tables("PaymentTaxA").Rows.Count
        With XtraProgressBar1
            .Visible = True
            .BarValue = 0

            For Each rd In dsFrmTmp.Tables("PaymentTaxA").Rows
                Application.DoEvents()

                ProgressCount(1) = ProgressCount(1) + 1
                If .BarValue < .BarMax Then

                    .BarValue = Int(ProgressCount(1) / ProgressCount(0) * 100)
                    .TextBegin = rd("PersonCode") & "  "
                    .BarPerformStep(False)

                End If

                AmountE = rd("AmountA")

                If rd("IDAllwSect") = "4010" Then

                    sqlStr = "SELECT sum(Amount) as AmountComTax ,PersonID ,IDAllwSect " & _
                                               " FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayYear = '" & TYY & "' and (NoTawi50 = 0 or NoTawi50 is null )  and PRT_Payment.IncomeAuto = 'A20' and PRT_Payment.PersonID = " & rd("PersonID") & SearchPerson & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "

                    Try
                        dsAmounComTax.Tables("AmountComTax").Clear()
                    Catch ex As Exception

                    End Try
                    myDataAmounComTax.GetDataset(dsAmounComTax, sqlStr, "AmountComTax")
                    If dsAmounComTax.Tables("AmountComTax").Rows.Count > 0 Then
                        AmountE = AmountE + dsAmounComTax.Tables("AmountComTax").Rows(0).Item("AmountComTax")
                    End If
                End If

                dsAmountE.Clear()
                sqlStr = "SELECT sum(Amount) as AmountE ,PersonID ,IDAllwSect " & _
                    " FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1 and (NoTawi50 = 0 or NoTawi50 is null )   and IncomeType = 'E'   and PRT_Payment.PersonID = " & rd("PersonID") & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
                myDataAmountE.GetDataset(dsAmountE, sqlStr, "PaymentTaxE")
                dv4 = New DataView(dsAmountE.Tables("PaymentTaxE"))

                dv4.RowFilter = "IDAllwSect = '" & rd("IDAllwSect") & "' "
                If dv4.Count <> 0 Then
                End If

                ChkAmountE = 0


                If rd("IDAllwSect") & "" = "4012" Then ' จ่ายโอที  ให้ดึงภาษี จ่ายเงินเดือน 
                    dv3.RowFilter = "PersonID= '" & rd("PersonID") & "' "
                    If dv3.Count <> 0 Then
                        ChkAmountE = Val(dv3(0).Row("IncTax") & "")
                    End If

                Else


                    dv2.RowFilter = "PersonID = '" & rd("PersonID") & "' "
                    If dv2.Count <> 0 Then
                        ChkAmountE = Val(dv2(0).Row("IncTax") & "")
                    End If
                End If

                cExecute = New connExecute("")
                cExecute.BeginTransaction()

                Try
                    cmdsqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax ) values( ?,?,?,?,?,?,?)  "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "DO", AmountE)
                    cExecute.sqlParameter_Value("@p2", "DO", 0)
                    cExecute.sqlParameter_Value("@p3", "DO", 0)
                    cExecute.sqlParameter_Value("@p4", "DO", 0)
                    cExecute.sqlParameter_Value("@p5", "NM", rd("PersonID"))
                    cExecute.sqlParameter_Value("@p6", "NV", rd("IDAllwSect"))
                    cExecute.sqlParameter_Value("@p7", "DO", ChkAmountE)
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                    cExecute.Rollback()
                    .Visible = False
                    Throw
                End Try

                AmountE = 0

            Next

            .Visible = False
        End With



    End Sub

End Class
