Option Compare Text

Partial Public Class FrmReportTax
    Inherits Form

    Sub InsertReportSSF()
        Dim Mydata As New Mydata(adoConn)


        Dim rowA As DataRow
        Dim rowB As DataRow
        Dim MDT As Mydata
        Dim DR As DataRow
        Dim i, J As Mydata
        Dim PayITA As New DataSet
        i = New Mydata(adoConn)
        Dim PayITE As New DataSet
        Dim PayITN As DataSet

        MDT = New Mydata(adoConn)
        PayITN = New DataSet
        J = New Mydata(adoConn)
        Dim PayITCom As New DataSet


        cExecute = New connExecute("")
        cExecute.BeginTransaction()

        cmdsqlStr = "delete From PRT_TmpReportSSF where personid in (select personid from PNT_Person where companyid = " & CompanyID & ")   "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()

        Dim dView As DataView
        Dim dViewPayE As DataView
        Dim dViewPIT As DataView
        Dim dViewPayCom As DataView
        Dim progress As Integer
        Dim TIncome As Double
        Dim WhereConditionC As String
        Dim ItemSelect As String
        Dim WherePers As String
        Dim PRValue, Msg As String
        Dim Idno As Long
        Dim TB As String
        Dim TmpGroup, tt, TmpOrderbody, TmpLeft As String
        Dim i2 As Integer

        Dim TmpWhere As String = " and PRT_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TMM & "' and PYear = '" & TYY & "' and ChkSSF = 1) "

        Dim WherePayPeriod As String
        WherePayPeriod = ""


        Dim TmpWhereMM As String

        TmpWhereMM = ""


        If Trim(TPP) <> "" Then
            WherePayPeriod = " and PayPeriod = '" & TPP.PadLeft(2, "0"c) & "' "
            TmpWhereMM = " and PPeriod = '" & TPP.PadLeft(2, "0"c) & "' "
        End If

        Dim WNoZero As String
        WNoZero = ""
        If ChkNoZero.Checked = True Then
            WNoZero = " and PRT_Payment.PersonID Not in (Select Personid From PRT_Payment where Amount = 0 and IncomeAuto = 'E7' ) "
        End If

        Dim SSFWhereBranchSSF As String

        SSFWhereBranchSSF = ""

        If cmbBranchSSF.Text <> "" Then
            SSFWhereBranchSSF = " and PRT_DataPay.BranchSSFID =  '" & cmbBranchSSF.Value & "' "
        End If

        PRValue = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" &
                 "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" &
                 "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" &
                 "     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" &
                 "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" &
                 "        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" &
                 "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" &
                 "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" &
                 "     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" &
                 "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" &
                 "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" &
                 "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" &
                 "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" &
                 "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" &
                 " Where  PRT_Datapay.ChkSSF = 1  and  " & WhereUser & WhereCompany & Wh & " ) "


        Dim j1 As New Mydata(adoConn)
        Dim P As New DataSet

        If cmbOrd.Text <> "" Then
            Select Case cmbOrd.SelectedIndex
                Case 0
                    TmpGroup = " Group by  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    ItemSelect = " sum(Amount) as AmountA ,PNT_Person.PersonCode ,PNT_Person.PersonID  "
                    tt = " PNT_Person.PersonCode ,PNT_Person.PersonID  "
                    TmpOrderbody = " Order by PNT_Person.PersonCode ,  Pnt_Person.PersonID "
                    TmpLeft = "  "

                Case 1
                    TmpGroup = " Group by  IdentityID , PNT_Person.PersonCode , Pnt_Person.PersonID "
                    ItemSelect = " sum(Amount) as AmountA  ,IdentityID ,PNT_Person.PersonCode , PNT_Person.PersonID "
                    tt = " IdentityID ,PNT_Person.PersonCode , PNT_Person.PersonID "
                    TmpOrderbody = " Order by  IdentityID , PNT_Person.PersonCode , Pnt_Person.PersonID "
                    TmpLeft = "  "

                Case 2
                    TmpGroup = " Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    ItemSelect = "sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode ,PNT_Person.PersonID "
                    tt = " PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode ,PNT_Person.PersonID "
                    TmpOrderbody = " Order by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    TmpLeft = "   LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "

                Case 3
                    TmpGroup = " Group by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    ItemSelect = "sum(Amount) as AmountA  , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    tt = " PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    TmpOrderbody = " Order by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    TmpLeft = "   LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "

                Case 4
                    TmpGroup = " Group by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    ItemSelect = " sum(Amount) as AmountA  , PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    tt = "  PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    TmpOrderbody = " Order by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    TmpLeft = "   LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "

                Case 5
                    TmpGroup = " Group by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode ,  Pnt_Person.PersonID "
                    ItemSelect = " sum(Amount) as AmountA  , PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    tt = "  PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    TmpOrderbody = " Order by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode ,Pnt_Person.PersonID "
                    TmpLeft = "   LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "

                Case 6
                    TmpGroup = " Group by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode ,  Pnt_Person.PersonID "
                    ItemSelect = " sum(Amount) as AmountA  , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,PNT_Person.PersonID "
                    tt = "  PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,PNT_Person.PersonID "
                    TmpOrderbody = " Order  by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    TmpLeft = "   LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "

                Case 7
                    TmpGroup = " Group by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    ItemSelect = " sum(Amount) as AmountA  , PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    tt = "  PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                    TmpOrderbody = " Order by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    TmpLeft = "   LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID  "

            End Select
        Else
            tt = " PNT_Person.PersonCode ,PNT_Person.PersonID  "
            TmpOrderbody = " Order by PNT_Person.PersonCode ,  Pnt_Person.PersonID "
            Select Case Ord
                Case 1
                    sqlStr = "SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode ,PNT_Person.PersonID " &
                          "FROM    PRT_Payment INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" &
                          "    PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" &
                          "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" &
                          "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" &
                          " where  PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' and   ChkSSF = 1  and (NoTawi50 = 0 or NoTawi50 is null )  and IncomeType = 'A'  " & PRValue &
                          "    Group by   PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , Pnt_Person.PersonID  " & TmpOrder

                Case 2
                    sqlStr = "SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code  PNT_Person.PersonCode ,PNT_Person.PersonID " &
                         "FROM    PRT_Payment INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" &
                          "    PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" &
                          "                       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" &
                          "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" &
                          " where  PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' and   ChkSSF = 1 and (NoTawi50 = 0 or NoTawi50 is null )   and IncomeType = 'A'  " & PRValue &
                          "    Group by   PNM_Cmb1.Cmb1Code , PNT_Person.PersonCode , Pnt_Person.PersonID  " & TmpOrder

                Case 3
                    sqlStr = "SELECT sum(Amount) as AmountA  , PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode ,PNT_Person.PersonID " &
                         "FROM    PRT_Payment INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" &
                          "    PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" &
                          "                       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" &
                          "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" &
                          " where  PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' and   ChkSSF = 1 and (NoTawi50 = 0 or NoTawi50 is null )   and IncomeType = 'A'  " & PRValue &
                          "    Group by   PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , Pnt_Person.PersonID  " & TmpOrder

                Case 4
                    sqlStr = "SELECT sum(Amount) as AmountA  , PNT_Person.PersonCode ,PNT_Person.PersonID " &
                         "FROM    PRT_Payment INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" &
                          "    PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" &
                          "                       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" &
                          "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" &
                          " where  PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' and   ChkSSF = 1 and (NoTawi50 = 0 or NoTawi50 is null )   and IncomeType = 'A'  " & PRValue &
                          "    Group by   PNT_Person.PersonCode , Pnt_Person.PersonID  " & TmpOrder


                Case 5
                    sqlStr = "SELECT sum(Amount) as AmountA  ,IdentityID, PNT_Person.PersonCode ,PNT_Person.PersonID " &
                         "FROM    PRT_Payment INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" &
                          "    PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" &
                          "                       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" &
                          "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" &
                          " where  PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' and   ChkSSF = 1 and (NoTawi50 = 0 or NoTawi50 is null )   and IncomeType = 'A'  " & PRValue &
                          "    Group by   IdentityID, PNT_Person.PersonCode , Pnt_Person.PersonID  " & TmpOrder


            End Select
        End If

        Dim Total(2) As Long
        Dim P1 As New Mydata(adoConn)
        Dim PMaxMin As New DataSet
        Dim TPayroll1 As Double
        Dim PDataperson As DataRow
        Dim IncSSFCom As Double

        Try : PayITA.Tables("PaymentSSFA").Clear() : Catch ex As Exception : End Try
        Try : PayITE.Tables("PaymentSSFE").Clear() : Catch ex As Exception : End Try
        Try : PayITN.Tables("PaymentSSF").Clear() : Catch ex As Exception : End Try
        Try : PayITCom.Tables("PaymentSSFCom").Clear() : Catch ex As Exception : End Try
        Try : P.Tables("P").Clear() : Catch ex As Exception : End Try

        If cmbBranchSSF.Text <> "" Then
            WhereConditionC = " and  BranchSSFID = '" & cmbBranchSSF.Value & "' "
        End If

        TB = "   PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where    PMonth = '" & TMM & "' and PYear = '" & TYY & "' and ChkSSF = 1  " & TmpWhereMM & "   )   and "

        If rpt_Name = Report_Name.รายงานหนังสือรับรองหักเงินสมทบ Then
            TB = " "
        End If


        sqlStr = " delete PRT_TmpPayment "
        cmdExecute(sqlStr)

        sqlStr = " where   PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'  " & WherePayPeriod & "  and incomeauto ='A0'  and  notawi50 <> 1   and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "

        If rpt_Name = Report_Name.รายงานหนังสือรับรองหักเงินสมทบ Then
            sqlStr = "  where   PRT_payment.PayYear = '" & TYY & "'  and incomeauto ='A0'  and  notawi50 <> 1  and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        End If

        InsertTmpPayment(sqlStr, TmpWhereMM)

        TmpLeft = "        LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" &
                 " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" &
                 "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" &
                 "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" &
                 "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "

        TB = " SELECT distinct " & tt & "         FROM         PRT_DataPay INNER JOIN" &
                 "                       PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" &
                 "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" &
                 "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" &
                 "                      PRT_TmpPayment ON PRT_DataPay.PersonID = PRT_TmpPayment.PersonID LEFT OUTER JOIN" &
                 "                       PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" &
                 "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" &
                 "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" &
                 "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" &
                 "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID  " & TmpLeft & "  Where    " & TB & " PRT_Datapay.ChkSSF = 1  and  " & WhereUser & WhereCompany & Wh & WhereConditionC & TmpNation & TmpOrderbody

        j1.GetDataset(P, TB, "P")

        If P.Tables("P").Rows.Count <= 0 Then Exit Sub
        Total(0) = 0
        Total(1) = 0
        Total(2) = 0
        Total(0) = P.Tables("P").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each DR In P.Tables("P").Rows
            Application.DoEvents()
            Total(1) = Total(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(Total(1) / Total(0) * 100)
                XtraProgressBar1.TextBegin = DR("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If


            TmpWhere = " "
            WherePers = " And PRT_Payment.PersonID = " & DR("PersonID")
            sqlStr = "SELECT sum(Amount) as AmountA ,PersonID " &
                          "FROM PRT_Payment" &
                          " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " &
                          "where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' " & WherePayPeriod & " and   Chkssf = 1  and (NoTawi50 = 0 or NoTawi50 is null )  and IncomeType = 'A'    " & WherePers & _
                          " Group by  PRT_Payment.PersonId order by PRT_Payment.PersonId "

            If rpt_Name = Report_Name.รายงานหนังสือรับรองหักเงินสมทบ Then
                sqlStr = "SELECT sum(Amount) as AmountA ,PersonID " &
                          "FROM PRT_Payment" &
                          " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " &
                          "where  PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayYear = '" & TYY & "' and   Chkssf = 1  and (NoTawi50 = 0 or NoTawi50 is null )  and IncomeType = 'A'    " & WherePers & _
                          " Group by  PRT_Payment.PersonId order by PRT_Payment.PersonId "

            End If

            Mydata.GetDataset(PayITA, sqlStr, "PaymentSSFA")

            sqlStr = "SELECT sum(Amount) as AmountE ,PersonID " &
                             "FROM PRT_Payment" &
                             " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " &
                             "where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' " & WherePayPeriod & "  and   Chkssf = 1  and (NoTawi50 = 0 or NoTawi50 is null )  and IncomeType = 'E'    " & WherePers & _
                             " Group by  PRT_Payment.PersonId order by PRT_Payment.PersonId "
            If rpt_Name = Report_Name.รายงานหนังสือรับรองหักเงินสมทบ Then
                sqlStr = "SELECT sum(Amount) as AmountE ,PersonID " &
                             "FROM PRT_Payment" &
                             " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " &
                             "where  PR_ConfigIncome.ID_Company = " & CompanyID & "     and PRT_payment.PayYear = '" & TYY & "'  and   Chkssf = 1  and (NoTawi50 = 0 or NoTawi50 is null )  and IncomeType = 'E'    " & WherePers & _
                             " Group by  PRT_Payment.PersonId order by PRT_Payment.PersonId "
            End If

            i.GetDataset(PayITE, sqlStr, "PaymentSSFE")

            sqlStr = "SELECT sum(Amount) as IncSSF,PersonID " &
                          "FROM PRT_Payment" &
                          " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " &
                          "where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'  " & WherePayPeriod & " and (NoTawi50 = 0 or NoTawi50 is null )  and   PRT_Payment.IncomeAuto = 'E7' " & WherePers & _
                          " Group by  PRT_Payment.PersonId  order by PRT_Payment.PersonId "
            If rpt_Name = Report_Name.รายงานหนังสือรับรองหักเงินสมทบ Then
                sqlStr = "SELECT sum(Amount) as IncSSF,PersonID " &
                          "FROM PRT_Payment" &
                          " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " &
                          "where  PR_ConfigIncome.ID_Company = " & CompanyID & " and   PRT_payment.PayYear = '" & TYY & "'   and (NoTawi50 = 0 or NoTawi50 is null )  and   PRT_Payment.IncomeAuto = 'E7' " & WherePers & _
                          " Group by  PRT_Payment.PersonId  order by PRT_Payment.PersonId "
            End If

            MDT.GetDataset(PayITN, sqlStr, "PaymentSSF")

            sqlStr = "SELECT sum(Amount) as IncSSFCom,PersonID " &
                          "FROM PRT_Payment" &
                          " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " &
                          "where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'  " & WherePayPeriod & " and (NoTawi50 = 0 or NoTawi50 is null )  and   PRT_Payment.IncomeAuto = 'A21' " & WherePers & _
                          " Group by  PRT_Payment.PersonId  order by PRT_Payment.PersonId "

            If rpt_Name = Report_Name.รายงานหนังสือรับรองหักเงินสมทบ Then
                sqlStr = "SELECT sum(Amount) as IncSSFCom,PersonID " &
                          "FROM PRT_Payment" &
                          " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " &
                          "where  PR_ConfigIncome.ID_Company = " & CompanyID & " and   PRT_payment.PayYear = '" & TYY & "'   and (NoTawi50 = 0 or NoTawi50 is null )  and   PRT_Payment.IncomeAuto = 'A21' " & WherePers & _
                          " Group by  PRT_Payment.PersonId  order by PRT_Payment.PersonId "
            End If

            J.GetDataset(PayITCom, sqlStr, "PaymentSSFCom")
        Next


        dView = New DataView(PayITA.Tables("PaymentSSFA"))
        dViewPayE = New DataView(PayITE.Tables("PaymentSSFE"))
        dViewPIT = New DataView(PayITN.Tables("PaymentSSF"))
        dViewPayCom = New DataView(PayITCom.Tables("PaymentSSFCom"))

        sqlStr = " Select * From PR_ConfigPayroll where id_company = " & CompanyID & "  "
        Try : PMaxMin.Tables("MaxMin").Clear() : Catch ex As Exception : End Try
        P1.GetDataset(PMaxMin, sqlStr, "MaxMin")

        TIncome = 0
        TPayroll1 = 0
        Total(0) = 0
        Total(1) = 0
        Total(2) = 0
        Total(0) = P.Tables("P").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each rowA In P.Tables("P").Rows
            Application.DoEvents()
            Total(1) = Total(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(Total(1) / Total(0) * 100)
                XtraProgressBar1.TextBegin = rowA("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If

            dView.RowFilter = "PersonID = " & rowA("PersonID") & " "

            If dView.Count <> 0 Then
                TIncome = Val(dView(0).Row("AmountA") & "")
            End If

            dViewPayE.RowFilter = "PersonID = " & rowA("PersonID") & " "

            If dViewPayE.Count <> 0 Then
                TIncome = TIncome - Val(dViewPayE(0).Row("AmountE") & "")
            End If

            If TIncome < 0 Then
                TIncome = 0 'ก.ค. 59
            End If

            TPayroll1 = 0
            dViewPIT.RowFilter = "PersonID = '" & rowA("PersonID") & "' "

            If dViewPIT.Count <> 0 Then
                TPayroll1 = Val(dViewPIT(0).Row("IncSSF") & "")
            End If

            IncSSFCom = 0
            dViewPayCom.RowFilter = "PersonID = '" & rowA("PersonID") & "' "

            If dViewPayCom.Count <> 0 Then
                IncSSFCom = Val(dViewPayCom(0).Row("IncSSFCom") & "")
            End If

            If ChkNoZero.Checked = True And TPayroll1 = 0 Then
            Else
                cExecute = New connExecute("")
                cExecute.BeginTransaction()

                Try

                    cmdsqlStr = "insert into PRT_TmpReportSSF (IncomeSSF ,PersonID ,IncSSF ,IncSSFCom ) values( ?,?,?,?)  "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    If chkMaxMin.Checked = True Then
                        If TIncome > PMaxMin.Tables("MaxMin").Rows(0)("SSF_SalaryMax") Then
                            TIncome = PMaxMin.Tables("MaxMin").Rows(0)("SSF_SalaryMax")
                        ElseIf TIncome < PMaxMin.Tables("MaxMin").Rows(0)("SSF_SalaryMin") Then
                            If TIncome <= 0 Then
                                TIncome = 0
                            Else
                                TIncome = PMaxMin.Tables("MaxMin").Rows(0)("SSF_SalaryMin")
                            End If
                        End If
                    End If

                    cExecute.sqlParameter_Value("@p1", "DO", TIncome)
                    cExecute.sqlParameter_Value("@p2", "NM", rowA("PersonID"))

                    cExecute.sqlParameter_Value("@p3", "DO", TPayroll1)
                    cExecute.sqlParameter_Value("@p4", "DO", IncSSFCom)

                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()

                Catch ex As Exception
                    cExecute.Rollback()
                    XtraProgressBar1.Visible = False
                    Throw
                End Try
            End If

            TIncome = 0
        Next

        XtraProgressBar1.Visible = False

    End Sub

End Class
