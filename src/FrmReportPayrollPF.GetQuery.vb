Option Compare Text
Partial Public Class FrmReportPayrollPF
    Inherits System.Windows.Forms.Form

    Public Function GetQuery(ByVal TmpRptName As String, ByVal TmpWh As String) As String
        Dim sQuery As String
        Dim TmpOrderBy, TmpOrderBy1, TmpOrderBy2, TmpBranchPF, TmpSearchMonth, TmpNegative, TmpZero, TmpZero1, TmpZero2, searchMonth, SearchMonth1, sDate As String
        If TmpPFNameRpt = "" Then
            TmpBranchPF = ""
        Else
            TmpBranchPF = " and PRT_DataPay.BranchPFID  = '" & TmpPFNameRpt & "' "
        End If
        If chkNoTawi50.Checked Then
            TmpOrderBy1 = " and NoTawi50  = 0  "
        Else
            TmpOrderBy1 = "  "
        End If
        If chkNoZero.Checked Then
            TmpZero = " and amount <> 0 "
        Else
            TmpZero = ""
        End If

        If chkN.Checked Then
            TmpNegative = " and amount < 0 "
        Else
            TmpNegative = ""
        End If
        Select Case TmpRptName
            Case Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ
                If chkmonth.Checked Then
                    If ChkCust = "ci" Then
                        sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                                     "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                      "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                            "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                               "                      PRT_TmpPF ON PRT_Payment.PersonID = PRT_TmpPF.PersonID LEFT OUTER JOIN " & _
                               "                      PRT_TmpPFCom ON PRT_Payment.PersonID = PRT_TmpPFCom.PersonID LEFT OUTER JOIN " & _
                             "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                               "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                                "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " & _
                                  "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                                  "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                     "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                                      "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                                         "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                                             " Where   " & WhereUser & WhereCompany & "  and ((prt_payment.incomeauto = 'E8' and PRT_Payment.Amount <> 0 ) or (prt_payment.incomeauto = 'A22' and PRT_Payment.Amount <> 0 )) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                                    "  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  " & _
                                                     TmpWh & TmpBranchPF & GroupOrderby(1)
                    Else
                        sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                                     "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                      "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                            "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                               "                      PRT_TmpPF ON PRT_Payment.PersonID = PRT_TmpPF.PersonID LEFT OUTER JOIN " & _
                               "                      PRT_TmpPFCom ON PRT_Payment.PersonID = PRT_TmpPFCom.PersonID LEFT OUTER JOIN " & _
                             "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                              "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                              "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                               "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                               "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " & _
                               "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                               "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                   "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                                     "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                                    "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                                    " Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8' or prt_payment.incomeauto = 'A22' ) and (NoTawi50 = 0 or NoTawi50 is null )   and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                                    "  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  " & _
                                                     TmpWh & TmpBranchPF & GroupOrderby(1)
                    End If
                Else
                    If ChkCust = "ci" Then
                        sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                                     "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                      "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                              "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                                 "                      PRT_TmpPF ON PRT_Payment.PersonID = PRT_TmpPF.PersonID LEFT OUTER JOIN " & _
                                 "                      PRT_TmpPFCom ON PRT_Payment.PersonID = PRT_TmpPFCom.PersonID LEFT OUTER JOIN " & _
                                   "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                  "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                               "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " & _
                             "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                               "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                     "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                                     "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                             "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                                     " Where   " & WhereUser & WhereCompany & "  and ((prt_payment.incomeauto = 'E8' and PRT_Payment.Amount <> 0 ) or (prt_payment.incomeauto = 'A22' and PRT_Payment.Amount <> 0 )) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                                     "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                                     " and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  " & _
                                                    TmpWh & TmpBranchPF & GroupOrderby(1)
                    Else
                        sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                                     "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                      "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                          "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                             "                      PRT_TmpPF ON PRT_Payment.PersonID = PRT_TmpPF.PersonID LEFT OUTER JOIN " & _
                             "                      PRT_TmpPFCom ON PRT_Payment.PersonID = PRT_TmpPFCom.PersonID LEFT OUTER JOIN " & _
                                 "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                   "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                               "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " & _
                               "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                               "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                     "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                              "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                              " Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8' or prt_payment.incomeauto = 'A22' ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                                    "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                                    " and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  " & _
                                                   TmpWh & TmpBranchPF & GroupOrderby(1)
                    End If

                End If

                If ChkYearAll.Checked Then
                    If ChkCust = "ci" Then
                        sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                                " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                 " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                         " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                            " PRT_TmpPF ON PRT_Payment.PersonID = PRT_TmpPF.PersonID LEFT OUTER JOIN " & _
                            " PRT_TmpPFCom ON PRT_Payment.PersonID = PRT_TmpPFCom.PersonID LEFT OUTER JOIN " & _
                            " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                            " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                            " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                            " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                            " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                             " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " & _
                             " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                             " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                             " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                             " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                             " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  " & _
                              " Where   " & WhereUser & WhereCompany & "  and ((prt_payment.incomeauto = 'E8' and PRT_Payment.Amount <> 0 ) or (prt_payment.incomeauto = 'A22' and PRT_Payment.Amount <> 0 )) and (NoTawi50 = 0 or NoTawi50 is null )   and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  " & _
                                                     TmpWh & TmpBranchPF & GroupOrderby(1)

                    Else
                        sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                         " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                          " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                  " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                     " PRT_TmpPF ON PRT_Payment.PersonID = PRT_TmpPF.PersonID LEFT OUTER JOIN " & _
                  " PRT_TmpPFCom ON PRT_Payment.PersonID = PRT_TmpPFCom.PersonID LEFT OUTER JOIN " & _
                   " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                   " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                   " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                   " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                   " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                   " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " & _
                   " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                   " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                   " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                   " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                   " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  " & _
                   " Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8' or prt_payment.incomeauto = 'A22' ) and (NoTawi50 = 0 or NoTawi50 is null )   and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  " & _
                                         TmpWh & TmpBranchPF & GroupOrderby(1)
                    End If

                End If
            Case Report_Name.รายงานรายได้รายหักประจำ
                sQuery = "FROM    PNT_Person PNT_Person INNER JOIN " & _
                         "  PRT_DataPay PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN " & _
                         "  PNM_Cmb3 PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                         " PNM_Cmb4 PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                         " PNM_Cmb5 PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                         " PNM_Cmb6 PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                         " PNM_EmpType PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                         " PNM_Position PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                         " PNM_Cmb1 PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                             " COM_Company COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                             " PRT_AmountFix PRT_AmountFix ON PNT_Person.PersonID = PRT_AmountFix.PersonID INNER JOIN " & _
                             " PNM_Initial PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                             " PNM_Cmb2 PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                             " PRM_BranchBank PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                             " PRM_PayType PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                             " PR_ConfigIncome PR_ConfigIncome ON COM_Company.ID_Company = PR_ConfigIncome.ID_Company AND " & _
                             " PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN " & _
                             " PRM_BankName PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID " & _
                             "  Where  " & WhereUser & WhereCompany & " and IncomeFix = 1 and PR_ConfigIncome.IncomeAuto <> 'A1' and PR_ConfigIncome.ID_Company = " & CompanyID & "     " & TmpWh & GroupOrderby(1) & " , PR_ConfigIncome.IncomeType , IncomeID  "

            Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน
                If Not MccMonth2.Text = "" Then
                    searchMonth = " and  PRT_Paymentsite.PayYear + PRT_Paymentsite.PayMonth   >=  '" & CStr(ccmYear.Value.Year()) & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                      "  and PRT_Paymentsite.PayYear + PRT_Paymentsite.PayMonth  <=  '" & CStr(ccmYear.Value.Year()) & Trim(CStr(MccMonth2.Value)).PadLeft(2, "0") & "' "
                Else
                    If chkmonth.Checked Then
                        searchMonth = "  and PRT_Paymentsite.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                        "  and PRT_Paymentsite.PayYear='" & CStr(ccmYear.Value.Year()) & "'  "
                    Else
                        searchMonth = " and PRT_Paymentsite.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                           "   and PRT_Paymentsite.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                           "  and PRT_Paymentsite.PayYear='" & CStr(ccmYear.Value.Year()) & "'  "
                    End If
                End If
                If ChkMZero.Checked Then
                    TmpZero1 = " and PRT_Paymentsite.Personid in ( select Personid From Prt_paymentsite where IncomeAuto = 'A0' and Amount = 0 " & searchMonth & " ) "
                End If
                sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                     "                 PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                     "                     PRT_PaymentSite ON PNT_Person.PersonID = PRT_PaymentSite.PersonID INNER JOIN " & _
                     "                     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                      "                     PR_ConfigIncome ON PRT_PaymentSite.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                      "                     COM_Company ON PRT_PaymentSite.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                         "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                         "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                         "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                          "                     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                        "                     PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                       "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                        "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                       "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                        "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                       "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                      "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & searchMonth & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & TmpWh &
                      TmpZero & TmpNegative & TmpZero1 & GroupOrderby(1)
            Case Report_Name.รายงานตรวจสอบการทำงาน
                If Not MccMonth2.Text = "" Then
                    searchMonth = " and  PRT_Paymentsite.PayYear + PRT_Paymentsite.PayMonth   >=  '" & CStr(ccmYear.Value.Year()) & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                      "  and PRT_Paymentsite.PayYear + PRT_Paymentsite.PayMonth  <=  '" & CStr(ccmYear.Value.Year()) & Trim(CStr(MccMonth2.Value)).PadLeft(2, "0") & "' "
                Else
                    If chkmonth.Checked Then
                        searchMonth = "  and PRT_Paymentsite.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                        "  and PRT_Paymentsite.PayYear='" & CStr(ccmYear.Value.Year()) & "'  "
                    Else
                        searchMonth = " and PRT_Paymentsite.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                           "   and PRT_Paymentsite.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                           "  and PRT_Paymentsite.PayYear='" & CStr(ccmYear.Value.Year()) & "'  "
                    End If

                End If
                If ChkMZero.Checked Then
                    TmpZero1 = " and PRT_Paymentsite.Personid in ( select Personid From Prt_paymentsite where IncomeAuto = 'A0' and Amount = 0 " & searchMonth & " ) "
                End If
                sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                     "                 PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                     "                     PRT_PaymentSite ON PNT_Person.PersonID = PRT_PaymentSite.PersonID INNER JOIN " & _
                     "                     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                      "                     PR_ConfigIncome ON PRT_PaymentSite.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                      "                     COM_Company ON PRT_PaymentSite.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                         "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                         "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                         "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                          "                     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                        "                     PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                       "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                        "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                       "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                        "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                       "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                      "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & searchMonth & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & _
                      TmpWh & GroupOrderby(1) & " , PRT_PaymentSite.CompanyID "
            Case Report_Name.รายงานPlanOT
                sQuery = " FROM         PNT_Person PNT_Person INNER JOIN " & _
                         "                     PRT_DataPay PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN " & _
                         "                     PNM_Cmb3 PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                         "                     PNM_Cmb4 PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                         "                     PNM_Cmb5 PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                         "                     PNM_Cmb6 PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                         "                     PNM_EmpType PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                         " PNM_Position PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                         " PNM_Cmb1 PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                              "  COM_Company COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                             " PNM_Initial PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                            "                     vWTimeSheet vWTimeSheet ON PNT_Person.PersonID = vWTimeSheet.PersonID LEFT OUTER JOIN " & _
                           "                      PNM_Cmb2 PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                           "                      PRM_PayType PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID " & _
                            " Where " & WhereUser & WhereCompany & " and TsPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                       "   and TsMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                       "  and TsYear='" & CStr(ccmYear.Value.Year()) & "'  " & _
                                         TmpWh & GroupOrderby(1)
            Case Report_Name.รายงานสิทธิการเปลี่ยนแปลงอัตราสะสมกองทุนสำรองเลี้ยงชีพ
                TmpAge = " and (datediff(dd,PNT_Person.Birthdate,getdate())/365 >= " & Val(txtAge.Text) & " ) "
                If Not dtpOut1.Text = "" And Not dtpOut2.Text = "" And ChkOut.Checked = True Then
                    TmpSearchMonth = "and PNT_Person.Personid In ( select PersonID From PNT_Resign where  ResignDate >= '" & Module1.ConvertDate(CDate(dtpOut1.Text)) & "'  and ResignDate <= '" & Module1.ConvertDate(CDate(dtpOut2.Text)) & "')  "
                Else
                    TmpSearchMonth = ""
                End If
                sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                     " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                     " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                     " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                     " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                     " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                     " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                     " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                     " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " & _
                     " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                     " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                     " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                     " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                     " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  " & _
                     " Where   " & WhereUser & WhereCompany & TmpAge & WherePersonStatus1 & _
                     "  and PRT_DataPay.chkpf = 1   " & _
                                          TmpWh & TmpSearchMonth & GroupOrderby(1)
            Case Report_Name.รายงานนำจ่ายค่าคอมมิชชั่น, Report_Name.รายงานเงินจ่ายล่วงหน้า
                sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                         " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                         " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                         " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                         " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                         " PRT_TYTCommission ON PRT_DataPay.PersonID = PRT_TYTCommission.PersonID LEFT OUTER JOIN " & _
                         " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                         " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                         " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                         " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                         " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                         " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                         " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                         " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                         " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & _
                         "  and PP = '" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                                             "   and PM ='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                                             "   and PY ='" & CStr(ccmYear.Value.Year()) & "'        " & _
                                                             TmpWh & GroupOrderby(1) & "  "
            Case Report_Name.รายงานสรุปค่าจ้างและค่าล่วงเวลา
                If Not MccMonth2.Text = "" Then
                    SearchMonth = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth + Prt_Payment.PayPeriod  >=  '" & CStr(ccmYear.Value.Year()) & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                     " and PRT_Payment.PayYear + PRT_Payment.PayMonth + PRT_Payment.PayPeriod  <=  '" & CStr(ccmYear.Value.Year()) & Trim(CStr(MccMonth2.Value)).PadLeft(2, "0") & Trim(cmbPeriod2.Text).PadLeft(2, "0") & "' "
                    SearchMonth1 = " and  vWTimeSheet.TSYear + vWTimeSheet.TSMonth + vWTimeSheet.TSPeriod    >=  '" & CStr(ccmYear.Value.Year()) & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                      "  and vWTimeSheet.TSYear + vWTimeSheet.TSMonth +  vWTimeSheet.TSPeriod  <=  '" & CStr(ccmYear.Value.Year()) & Trim(CStr(MccMonth2.Value)).PadLeft(2, "0") & Trim(cmbPeriod2.Text).PadLeft(2, "0") & "' "
                Else
                    If chkmonth.Checked Then
                        SearchMonth = "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                       "  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  "
                        SearchMonth1 = "  and vWTimeSheet.TSMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                      "  and vWTimeSheet.TSYear='" & CStr(ccmYear.Value.Year()) & "'  "

                    Else
                        SearchMonth = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                            "   and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                            "  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  "
                        SearchMonth1 = " and vWTimeSheet.TSPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                          "   and vWTimeSheet.TSMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                          "  and vWTimeSheet.TSYear='" & CStr(ccmYear.Value.Year()) & "'  "
                    End If
                End If
                sQuery = " FROM         PNT_Person PNT_Person LEFT OUTER JOIN " & _
                     "                     PNM_Cmb3 PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                    "                     PNM_Cmb4 PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                      "                     PNM_Cmb5 PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                     "                     PNM_Cmb6 PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                    "                     PNM_EmpType PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                       "                  PNM_Position PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " & _
                      "                    PRT_DataPay PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                      "                      PRT_Payment PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " & _
                      "                      PNM_Cmb1 PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                      "                      COM_Company COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                      "                      TAP_DataTime TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID LEFT OUTER JOIN " & _
                     "                     PNM_Initial PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                      "                     PNM_Cmb2 PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " & _
                    "                      PR_ConfigIncome PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                       "                   vWTimeSheet vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " & _
                       "                     PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " & _
                      "                     PRM_PayType PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " & _
                      "                     PRM_BankName PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                      "                    PRM_BranchBank PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID " & _
                     " Where " & WhereUser & WhereCompany & SearchMonth & SearchMonth1 & _
                                  "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & TmpWh & TmpZero & GroupOrderby(1) & ",  PRT_Payment.Payyear , Pnt_Person.PErsonCode , Prt_Payment.IncomeAuto  "
            Case Report_Name.รายงานสรุปการจ่ายเงินเดือน
                sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                            " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN " & _
                            " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " & _
                            " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                            " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                             "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                             " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                            " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                             " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                             " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                             " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                              " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID " & _
                                    " Where   " & WhereUser & WhereCompany & "  and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                                    "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                                  " and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "' and PRT_Payment.Amount<>0   and PR_ConfigIncome.IncomeCodeFix <> '0'  and Pr_ConfigIncome.ID_Company  = " & CompanyID & "  " & TmpWh & _
                                                      " Order by PR_ConfigIncome.IncomeType , PR_ConfigIncome.ConfigIncomeID  "
            Case Report_Name.รายงานรายได้รายหักแต่ละรายการ
                TmpOrderBy = " and PRT_Amount.IncomeAuto = '" & MccInDe.Value & "'  "
                sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                     " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                     " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                     " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                     " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                     " PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID LEFT OUTER JOIN " & _
                      " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                     " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                     " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                     " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                     " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                     " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                      " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                      " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                      " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID Where  " & WhereUser & WhereCompany & "  and PRT_Amount.AmountPeriod = '" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                                    "   and PRT_Amount.AmountMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                                     "   and PRT_Amount.AmountYear='" & CStr(ccmYear.Value.Year()) & "' and PRT_Amount.AmountMoney >0      " & TmpWh & TmpOrderBy & GroupOrderby(1)

            Case Report_Name.รายงานประวัติการปรับรายได้รายหักประจำ
                If Not clcSDate.IsNullDate And Not clcEDate.IsNullDate Then
                    sDate = " and BStartDate >= '" & Module1.ConvertDate(clcSDate.Value) & "'  and BStartDate <= '" & Module1.ConvertDate(clcEDate.Value) & "'  "
                Else
                    sDate = ""
                End If
                sQuery = " FROM         PNT_Person PNT_Person INNER JOIN " & _
                             " PRT_DataPay PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN " & _
                             " PNM_Cmb3 PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                             " PNM_Cmb4 PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                             " PNM_Cmb5 PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                             " PNM_Cmb6 PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                             " PNM_EmpType PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                             " PNM_Position PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                             " PNM_Cmb1 PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                             " COM_Company COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                             " PNT_PersonDetail PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID INNER JOIN " & _
                             " PRT_HistoryAllwance PRT_HistoryAllwance ON PNT_Person.PersonID = PRT_HistoryAllwance.PersonID LEFT OUTER JOIN " & _
                             " PNM_Cmb2 PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                             " PRM_BankName PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                             " PRM_BranchBank PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                            " PRM_PayType PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID " & _
                            " Where " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & TmpWh & TmpWhReport & TmpOrderBy & sDate & GroupOrderby(1)
            Case Report_Name.รายงานจำนวนวันขาดลามาสายออกก่อน
                sQuery = " SELECT     PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, " & _
                      "  PRT_Payment.IncomeAuto, PRT_Payment.Amount, PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, " & _
                      "  PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4ID, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5ID, PNM_Cmb5.Cmb5Code, PNM_Cmb6.cmb6ID, " & _
                      "                      PNM_Cmb6.Cmb6Code, PNM_EmpType.EmpTypeID, PNM_Position.PositionID, PNM_Cmb1.Cmb1ID, PNM_Cmb1.Cmb1Code, PNM_Cmb1.Cmb1NameT, " & _
                      "     COM_Company.Company_NameT, PNM_Initial.InitialT, vWTimeSheet.OT1H, vWTimeSheet.TSYear, vWTimeSheet.TSMonth, vWTimeSheet.TSPeriod, " & _
                      "  PRM_PayType.PayTypeID" & _
                       " FROM         PNT_Person PNT_Person INNER JOIN " & _
                      "      PRT_DataPay PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                      "  PRT_Payment PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " & _
                      "  PNM_Cmb3 PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                      "            PNM_Cmb4 PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                       "     PNM_Cmb5 PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                       "     PNM_Cmb6 PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                       "  PNM_EmpType PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                       " PNM_Position PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                       "     PNM_Cmb1 PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                       "     COM_Company COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                       "  PNM_Initial PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                       "            vWTimeSheet vWTimeSheet ON PNT_Person.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND " & _
                       "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear LEFT OUTER JOIN " & _
                       " PNM_Cmb2 PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                       "    PRM_PayType PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID" & _
                       " Where " & WhereUser & WhereCompany & " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                       "   and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                       "  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "' and PRT_Payment.Amount > 0  and IncomeAuto in ('E1','E2','E3','E4' ) " & TmpWh & GroupOrderby(1)
            Case Report_Name.รายงานจำนวนชั่วโมงโอที

                sQuery = " SELECT     PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, " & _
                      "  PRT_Payment.IncomeAuto, PRT_Payment.Amount, PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, " & _
                      "  PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4ID, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5ID, PNM_Cmb5.Cmb5Code, PNM_Cmb6.cmb6ID, " & _
                      "                      PNM_Cmb6.Cmb6Code, PNM_EmpType.EmpTypeID, PNM_Position.PositionID, PNM_Cmb1.Cmb1ID, PNM_Cmb1.Cmb1Code, PNM_Cmb1.Cmb1NameT, " & _
                      "     COM_Company.Company_NameT, PNM_Initial.InitialT, vWTimeSheet.OT1H, vWTimeSheet.TSYear, vWTimeSheet.TSMonth, vWTimeSheet.TSPeriod, " & _
                      "  PRM_PayType.PayTypeID" & _
                       " FROM         PNT_Person PNT_Person INNER JOIN " & _
                      "      PRT_DataPay PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                      "  PRT_Payment PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " & _
                      "  PNM_Cmb3 PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                      "            PNM_Cmb4 PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                       "     PNM_Cmb5 PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                       "     PNM_Cmb6 PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                       "  PNM_EmpType PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                       " PNM_Position PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                       "     PNM_Cmb1 PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                       "     COM_Company COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                       "  PNM_Initial PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                       "            vWTimeSheet vWTimeSheet ON PNT_Person.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND " & _
                       "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear LEFT OUTER JOIN " & _
                       " PNM_Cmb2 PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                       "    PRM_PayType PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID" & _
                       " Where " & WhereUser & WhereCompany & " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                       "   and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                       "  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "' and PRT_Payment.Amount > 0  and IncomeAuto in ('A2','A3','A4','A5', 'A6','A7' ) " & TmpWh & GroupOrderby(1)
            Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite
                If Not MccMonth2.Text = "" Then
                    searchMonth = " and  PRT_Paymentsite.PayYear + PRT_Paymentsite.PayMonth   >=  '" & CStr(ccmYear.Value.Year()) & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                      "  and PRT_Paymentsite.PayYear + PRT_Paymentsite.PayMonth  <=  '" & CStr(ccmYear.Value.Year()) & Trim(CStr(MccMonth2.Value)).PadLeft(2, "0") & "' "
                Else
                    If chkmonth.Checked Then
                        searchMonth = "  and PRT_Paymentsite.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                        "  and PRT_Paymentsite.PayYear='" & CStr(ccmYear.Value.Year()) & "'  "
                    Else
                        searchMonth = " and PRT_Paymentsite.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                           "   and PRT_Paymentsite.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                           "  and PRT_Paymentsite.PayYear='" & CStr(ccmYear.Value.Year()) & "'  "
                    End If
                End If
                If ChkMZero.Checked Then
                    TmpZero2 = " and PRT_Paymentsite.Personid in ( select Personid From Prt_paymentsite where IncomeAuto = 'A0' and Amount = 0 " & searchMonth & " ) "
                End If
                sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                     "                 PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                     "                     PRT_PaymentSite ON PNT_Person.PersonID = PRT_PaymentSite.PersonID INNER JOIN " & _
                     "                     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                      "                     PR_ConfigIncome ON PRT_PaymentSite.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                      "                     COM_Company ON PRT_PaymentSite.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                         "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                         "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                         "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                          "                     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                        "                     PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                       "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                        "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                       "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                        "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                       "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                      "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & _
                                             searchMonth & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & TmpWh & TmpZero & TmpNegative & TmpZero2 & GroupOrderby(1)
            Case Report_Name.รายงานรายละเอียดกองทุนสำรองเลี้ยงชีพ
                If Not dtpOut1.Text = "" And Not dtpOut2.Text = "" And ChkOut.Checked = True Then
                    TmpSearchMonth = "and Pnt_person.Personid In ( select PersonID From PNT_Resign where  ResignDate >= '" & Module1.ConvertDate(dtpOut1.Value.Date) & "'  and ResignDate <= '" & Module1.ConvertDate(dtpOut2.Value.Date) & "')  "
                Else
                    TmpSearchMonth = ""
                End If
                If chkmonth.Checked Then
                    sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                             "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                             "                     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                                "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                  "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                               "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " & _
                             "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                               "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                     "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                                     "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                             "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1  " & _
                                                    TmpWh & TmpSearchMonth & GroupOrderby(1)

                Else
                    sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                                 "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                 "                     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                              "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                             "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                             "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                             "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                               "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                             "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " & _
                               "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                             "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                  "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                                  "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                              "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1  " & _
                              TmpWh & TmpSearchMonth & GroupOrderby(1)

                End If

                If ChkYearAll.Checked Then
                    sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                   " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                   " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                    " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                 " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                 " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                   " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                 " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " & _
                   " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                 " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                    " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                     " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                 " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1  " & _
                                        TmpWh & TmpSearchMonth & GroupOrderby(1)

                End If
            Case Report_Name.รายงานการตั้งค่างวดการประมวลผล
                Dim Y As String = Format(Now.Year, "0000")
                sQuery = " FROM         PR_ConfigSetPeriod INNER JOIN COM_Company ON PR_ConfigSetPeriod.ID_Company = COM_Company.ID_Company where   PR_ConfigSetPeriod.ID_Company = " & _
                    CompanyID & " and setperiodyear = '" & Y & "'  order by SetPeriodSpecial "
            Case Report_Name.รายงานการตั้งค่ารายการได้รายการหัก
                sQuery = " FROM         PR_ConfigIncome INNER JOIN " & _
              "  COM_Company ON PR_ConfigIncome.ID_Company = COM_Company.ID_Company where PR_ConfigIncome.ID_Company = " & CompanyID & "  and IncomeType <> 'Z'  order by IncomeType , IncomeID "
            Case Report_Name.รายงานรายได้รายหักแต่ละคน
                sQuery = " FROM         PRT_DataPay INNER JOIN  " & _
                                      "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                      " PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID INNER JOIN  " & _
                                      " PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN " & _
                                      " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   " & _
                                      " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                                      " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   " & _
                                      " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                                      " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      " & _
                                      " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                                      " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
                                      " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                                      " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  " & _
                                      " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  " & _
                                      " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID Where " & WhereUser & WhereCompany & " and PRT_Amount.AmountPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                                      "   and PRT_Amount.AmountMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                      "  and PRT_Amount.AmountYear='" & CStr(ccmYear.Value.Year()) & "' and PRT_Amount.AmountMoney <> 0  and PR_ConfigIncome.IncomeCodeFix <> '0'  and Pr_ConfigIncome.ID_Company  = " & CompanyID & "  " & _
                                                        TmpWh & GroupOrderby(1)
            Case Report_Name.รายงานการจ่ายเงินเดือน
                sQuery = " FROM         PRT_DataPay INNER JOIN  " & _
                        "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                        " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN  " & _
                        " PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN " & _
                        " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   " & _
                        " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                        " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   " & _
                        " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                        " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      " & _
                        " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                        " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
                        " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                        " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  " & _
                        " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  " & _
                        " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID Where " & WhereUser & WhereCompany & " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                        "   and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                        "  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "' and PRT_Payment.Amount<> 0  and PR_ConfigIncome.IncomeCodeFix <> '0'  and Pr_ConfigIncome.ID_Company  = " & CompanyID & "  " & _
                                                        TmpWh & GroupOrderby(1)


            Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง, Report_Name.รายงานการจ่ายเงินเดือนสร้างเองพิเศษ, Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล
                If Not MccMonth2.Text = "" Then
                    searchMonth = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & CStr(ccmYear.Value.Year()) & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                      "  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & CStr(ccmYear.Value.Year()) & Trim(CStr(MccMonth2.Value)).PadLeft(2, "0") & "' "
                Else
                    If chkmonth.Checked Then
                        searchMonth = "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                        "  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  "
                    Else
                        searchMonth = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                           "   and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                           "  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  "
                    End If

                End If
                If chkN.Checked Then
                    TmpZero = TmpZero & "  and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount < 0 " & searchMonth & " ) "
                Else

                End If
                If ChkMZero.Checked Then
                    TmpZero1 = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & searchMonth & " ) "
                End If
                sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                            "     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                            " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                            "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                          "     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                            " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                            " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   " & _
                           "      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                           "                     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                           "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                          "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                          "    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                         "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
                           "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                          "PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                          "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & _
                          searchMonth & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & TmpWh & TmpZero & TmpZero1 & TmpOrderBy1 & GroupOrderby(1)
            Case Report_Name.รายงานนำส่งธนาคาร
                If ChkDiskBank = "A" Then
                    TmpOrderBy = " and PRT_Payment.IncomeAuto = 'A0' "
                    sQuery = " FROM         PRT_DataPay INNER JOIN " & _
                               " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                               " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                               " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                               " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   " & _
                                      " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                                      " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                      " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                      " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
                                      " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                                        " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                                      " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                                      " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                                      " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                                      " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID   Where  " & WhereUser & WhereCompany & _
                                                               "  and PRT_Payment.PayPeriod = '" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                                              "   and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                                              "   and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "' and PRT_Payment.Amount >0   and PRT_DataPay.PayTypeID = 'B'    " & TmpWh & TmpOrderBy & GroupOrderby(1) & "  "
                Else
                    TmpOrderBy = " and PRT_Payment.IncomeAuto in ( " & Trim(TmpIncomeAutoBank) & "  ) "
                    sQuery = "    FROM         PRT_DataPay INNER JOIN " & _
                             "     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                             "       PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                             "      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                              "     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                              " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN  " & _
                              "         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN  " & _
                              " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                              " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   " & _
                              "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                              " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                             " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                             "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   " & _
                               " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                               "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                               " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where   " & WhereUser & WhereCompany & _
                                                             "  and  Pr_ConfigIncome.ID_Company = " & CompanyID & " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                                            "   and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                                            "   and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "' and PRT_Payment.Amount >0   and PRT_DataPay.PayTypeID = 'B'    " & TmpWh & TmpOrderBy & GroupOrderby(1) & ""
                End If
            Case Report_Name.รายงานใบแจ้งเงินเดือน
                sQuery = " FROM         PRT_DataPay INNER JOIN  " & _
                                        "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                        " PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN " & _
                                        " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN  " & _
                                        " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                        " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                                        "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                                         " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                                         " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                                        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                                         " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                                        " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  " & _
                                         " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID     Where   " & WhereUser & WhereCompany & "  and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                        "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                        " and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "' and PRT_Payment.Amount<>0  and PRT_Payment.IncomeAuto = 'A0'   and Pr_ConfigIncome.ID_Company  = " & CompanyID & "  " & TmpWh


            Case Report_Name.รายงานใบแสดงวิธีคำนวณภาษี
                sQuery = "FROM   PRT_TmpTax INNER JOIN PNT_Person ON  PRT_TmpTax.PersonID = PNT_Person.PersonID   INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  where   " & WhereUser & WhereCompany & "  and PRT_TmpTax.PayMonth= '" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                      " and   PRT_TmpTax.PayPeriod= '" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                      " and  PRT_TmpTax.PayYear= '" & CStr(ccmYear.Value.Year()) & "'" & TmpWh & " Order by PersonCode "
            Case Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง
                If chkNoZero.Checked Then
                    TmpZero1 = " and PRT_Payment.Personid not in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 and PayMonth = '" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                  "  and PayPeriod  = '" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                   " and PayYear  = '" & CStr(ccmYear.Value.Year()) & "'   )"
                End If
                TmpOrderBy1 = " and PRT_Payment.Personid  in ( select Personid From Prt_payment where PayMonth = '" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                              "  and PayPeriod  = '" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                               " and PayYear  = '" & CStr(ccmYear.Value.Year()) & "'  )"
                sQuery = " FROM         PRT_DataPay INNER JOIN  " & _
                        " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " & _
                          " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                                       " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
                                       " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     " & _
                                   " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN    " & _
                                         " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     " & _
                                           "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   " & _
                                          " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                                          " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                                        " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
                                         " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                                     " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  " & _
                                     " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                                        " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                                           " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    " & _
                                        " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  Where   ( Prt_payment.personid in (select personid From PNT_Person Where  " & WhereUser & WhereCompany & "    ) ) and (NoTawi50 = 0 or NoTawi50 is null )  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'" & _
                                         " and Pr_ConfigIncome.ID_Company  = " & CompanyID & "  " & TmpWh & TmpZero & TmpZero1 & TmpOrderBy1 & GroupOrderby(1)
            Case Report_Name.รายงานกท20
                If chkmonth.Checked Then
                    sQuery = " FROM         PRT_DataPay INNER JOIN  " & _
    "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  " & _
    "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN  " & _
    "                     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN  " & _
    "                       PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN " & _
    "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
    "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   " & _
    "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   " & _
    "                     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  " & _
    "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
    "                     PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
    "                     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  " & _
    "                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
    "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  " & _
    "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
    "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  Where     " & WhereUser & WhereCompany & _
                                        "  and PRT_DataPay.chk20= 1 and (NoTawi50 = 0 or NoTawi50 is null ) and PR_ConfigIncome.id_company = " & CompanyID & "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                        "  and PRT_Payment.PayYear=  '" & CStr(ccmYear.Value.Year()) & "'  " & _
                                       TmpWh & GroupOrderby(1)
                Else
                    If chkYear.Checked = False Then
                        sQuery = " FROM         PRT_DataPay INNER JOIN  " & _
    "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  " & _
    "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN  " & _
    "                     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN  " & _
    "                       PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN " & _
    "                    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
    "                    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   " & _
    "                   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   " & _
    "                   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  " & _
    "                   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
    "                     PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
    "                     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  " & _
    "                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
    "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  " & _
    "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
    "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID Where   " & WhereUser & WhereCompany & _
                                        "  and PRT_DataPay.chk20= 1 and (NoTawi50 = 0 or NoTawi50 is null ) and  PR_ConfigIncome.id_company = " & CompanyID & "  and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                        "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                        " and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  " & _
                                       TmpWh & GroupOrderby(1)

                    Else
                        sQuery = " FROM         PRT_DataPay INNER JOIN  " & _
    "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  " & _
    "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN  " & _
    "                     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN  " & _
    "                       PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN " & _
    "                    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
    "                    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   " & _
    "                   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   " & _
    "                   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  " & _
    "                   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
    "                     PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
    "                     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  " & _
    "                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
    "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  " & _
    "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
    "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID Where     " & WhereUser & WhereCompany & _
                                        "  and PRT_DataPay.chk20= 1 and PR_ConfigIncome.id_company = " & CompanyID & "  and PRT_Payment.chk20= 1 and (NoTawi50 = 0 or NoTawi50 is null )   and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  " & _
                                       TmpWh & GroupOrderby(1) & "  , Paymonth "
                    End If

                End If
            Case Report_Name.รายงานแสดงค่าลดหย่อนพนักงาน, Report_Name.รายงานตรวจสอบข้อมูลเงินเดือน, Report_Name.รายงานตรวจสอบการเข้ากองทุนสำรองเลี้ยงชีพ, Report_Name.รายงานประวัติพนักงานทั่วไป, Report_Name.รายงานประวัติพนักงาน, Report_Name.แบบแจ้งรายการเพื่อหักค่าลดหย่อน
                TmpOrderBy2 = ""

                If Not rpt_Name = Report_Name.รายงานตรวจสอบการเข้ากองทุนสำรองเลี้ยงชีพ Then
                    If chkPersonOut.Checked Then
                        TmpOrderBy2 = WherePersonStatus1
                    Else
                        TmpOrderBy2 = ""
                    End If

                End If
                TmpZero = ""
                If rpt_Name = Report_Name.รายงานตรวจสอบการเข้ากองทุนสำรองเลี้ยงชีพ Then
                    If chkNoZero.Checked Then
                        TmpZero = " and PRT_DataPAy.ChkPF = 1 " & WherePersonStatus1
                    Else
                        TmpZero = WherePersonStatus1
                    End If

                End If
                If Not rpt_Name = Report_Name.รายงานตรวจสอบการเข้ากองทุนสำรองเลี้ยงชีพ Then
                    If chkNoZero.Checked Then
                        TmpZero = WherePersonStatus1
                    Else
                        TmpZero = ""
                    End If

                End If
                sQuery = " FROM         PRT_DataPay INNER JOIN  " & _
                                        "    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " & _
                                        " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   " & _
                                        " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN        " & _
                                        " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   " & _
                                         " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN    " & _
                                        " PNT_PersonDetail ON PRT_DataPay.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN      " & _
                                        " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                                         " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN       " & _
                                           " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                                         " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     " & _
                                           " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
                                           " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
                                           " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
                                          " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN   " & _
                                         " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & WhereChkDelete1 & TmpWh & TmpOrderBy & TmpZero & TmpOrderBy2 & GroupOrderby(1)
            Case Report_Name.รายงานตรวจสอบเลขที่บัตร
                sQuery = " FROM         PRT_DataPay INNER JOIN  " & _
                                "      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " & _
                                " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   " & _
                                " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN        " & _
                                " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   " & _
                                 " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN    " & _
                                " PNT_PersonDetail ON PRT_DataPay.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN      " & _
                                " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN       " & _
                                   " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                                 " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     " & _
                                   " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
                                   " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
                                   " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
                                  " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN   " & _
                                 " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & TmpWh & TmpOrderBy & GroupOrderby(1)
            Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเองสะสม
                searchMonth = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & CStr(ccmYear.Value.Year()) & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                  "  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & CStr(ccmYear.Value.Year()) & Trim(CStr(MccMonth2.Value)).PadLeft(2, "0") & "' "
                sQuery = " FROM         PRT_DataPay INNER JOIN     " & _
                           "         PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                            "        PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     " & _
                            "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN     " & _
                          "     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   " & _
                            " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  " & _
                              "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       " & _
                              " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   " & _
                                      "                PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
                              " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
                             " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
                              " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   " & _
                              " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                              " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                               " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                               "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & searchMonth & " and PR_ConfigIncome.IncomeCodeFix <> '0' and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & TmpWh & TmpZero & GroupOrderby(1)

            Case Report_Name.รายงานควบคุมการจ่ายเงินเดือน
                TmpOrderBy = " and PRT_Payment.IncomeAuto = 'A0' "
                sQuery = " FROM         PRT_DataPay INNER JOIN  " & _
                                " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                                " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  " & _
                                " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN     " & _
                                      " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                                      " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   " & _
                                      " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                                      " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                                      " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   " & _
                                      " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
                                       " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
                                       " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   " & _
                                       " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    " & _
                                       " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID   Where  " & WhereUser & WhereCompany & _
                                                               "  and PRT_Payment.PayPeriod = '" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                                              "   and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                                              "   and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "' and PRT_Payment.Amount >0   and PRT_DataPay.PayTypeID = 'B'    " & TmpWh & TmpOrderBy & GroupOrderby(1)
            Case Report_Name.รายงานการจ่ายโบนัส
                TmpZero = ""
                If chkNoZero.Checked Then
                    TmpZero = " and AmountBonus > 0 "
                End If

                sQuery = "   PRT_DataPay INNER JOIN " & _
                    "    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                    "    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                    " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  " & _
                    "     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                    "    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN  " & _
                    "  PNT_PersonDetail ON PRT_DataPay.PersonID = PNT_PersonDetail.PersonID INNER JOIN  " & _
                    "     PRT_TmpBonus ON PRT_DataPay.PersonID = PRT_TmpBonus.PersonID LEFT OUTER JOIN  " & _
                    "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                    "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                    "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
                    "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  " & _
                    "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                    "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   " & _
                       " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " & _
                       " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                         " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & TmpWh & TmpOrderBy & TmpWhReport & TmpZero & GroupOrderby(1)
            Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี
                If Not MccMonth2.Text = "" Then
                    searchMonth = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & CStr(ccmYear.Value.Year()) & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                      "  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & CStr(ccmYear.Value.Year()) & Trim(CStr(MccMonth2.Value)).PadLeft(2, "0") & "' "
                Else
                    If chkmonth.Checked Then
                        searchMonth = "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                        "  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  "
                    Else
                        searchMonth = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                           "   and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                           "  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  "
                    End If

                End If
                sQuery = " FROM         PRT_DataPay INNER JOIN     " & _
                           "         PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                            "        PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     " & _
                            "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN     " & _
                            " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   " & _
                            " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  " & _
                              "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       " & _
                              " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   " & _
                                      "                PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
                              " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
                             " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
                              " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   " & _
                              " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                              " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                               " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                               "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & searchMonth & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & TmpWh & TmpZero & GroupOrderby(1) & " , PayYear, Paymonth, Payperiod "
            Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ
                searchMonth = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth  +  PRT_Payment.PayPeriod  >='" & CStr(ccmYear2.Value.Year()) & Trim(CStr(MccMonth2.Value)).PadLeft(2, "0") & cmbPeriod2.Text.PadLeft(2, "0") & "'" & _
                   "  and PRT_Payment.PayYear + PRT_Payment.PayMonth    +  PRT_Payment.PayPeriod  <= '" & CStr(ccmYear.Value.Year()) & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & ccmPeriod.Text.PadLeft(2, "0") & "' "

                sQuery = " FROM         PRT_DataPay INNER JOIN     " & _
                           "         PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                            "        PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     " & _
                            "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN     " & _
                            " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   " & _
                            " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  " & _
                              "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       " & _
                              " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   " & _
                                      "                PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
                              " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
                             " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
                              " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   " & _
                              " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                              " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                               " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                               "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & searchMonth & " and PR_ConfigIncome.IncomeCodeFix <> '0' and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & TmpWh & TmpZero & GroupOrderby(1) & " , PayYear, Paymonth, Payperiod "
            Case Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผล, Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผล1, Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผลจำนวนเงิน
                sQuery = " FROM         PNT_Person INNER JOIN " & _
                         "                     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                          "                    PRT_TimeSheet ON PNT_Person.PersonID = PRT_TimeSheet.PersonID LEFT OUTER JOIN " & _
                           "                   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                           "                   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                           "                   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                           "                    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                           "                   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
                           "                   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                           "                   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                           "                   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID    Where  " & WhereUser & WhereCompany & _
                          "  and TSPeriod = '" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                          "  and PRT_TimeSheet.TimeSheetID  not  in (select PRT_TimeSheet.TimeSheetID from prt_timesheet where WorkD = 0  and StatusType = 'P' AND OT1H = 0 AND OT1M = 0 AND OT2H = 0 AND OT2M = 0 AND OT3H = 0 AND OT3M = 0 AND  OT4H = 0 AND OT4M = 0 AND OT5H = 0 AND OT5M = 0 )  " & _
                          " and TSMonth ='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & "   and TSYear ='" & CStr(ccmYear.Value.Year()) & "' " & _
                          "    " & TmpWh & GroupOrderby(1) & " "
            Case Report_Name.รายงานตรวจสอบเงินกู้
                TmpOrderBy = " and PRT_TmpLoan.IncomeAuto = '" & CkIncome & "'  "
                sQuery = " FROM         PRT_DataPay INNER JOIN   " & _
                         " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    " & _
                         " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  " & _
                         " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   " & _
                         " PRT_TmpLoan ON PNT_Person.PersonID = PRT_TmpLoan.PersonID LEFT OUTER JOIN  " & _
                         " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN    " & _
                         " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                         " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
                         "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  " & _
                         "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   " & _
                         "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   " & _
                         " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN   " & _
                         " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & _
                         "  and LPeriod = '" & P & "'" & _
                                                "   and LMonth='" & M & "'" & _
                                                "   and LYear='" & Y & "' and PayAmount >0    " & TmpWh & TmpOrderBy & GroupOrderby(1) & "  "
            Case Report_Name.รายงานการจ่ายเงินสด
                TmpOrderBy = " and PRT_Payment.IncomeAuto = 'A0' "
                sQuery = " FROM         PRT_DataPay INNER JOIN  " & _
                                "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " & _
                                "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   " & _
                                "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN    " & _
                                " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN       " & _
                                " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     " & _
                                " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
                                " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       " & _
                               "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                                 " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   " & _
                               " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN       " & _
                                 " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & _
                                                               "  and PRT_Payment.PayPeriod = '" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                                              "   and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                                              "   and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "' and PRT_Payment.Amount >0   and PRT_DataPay.PayTypeID = 'M'    " & TmpWh & TmpOrderBy & GroupOrderby(1)

            Case Report_Name.รายงานกองทุนสำรองเลี้ยงชีพTiscoNew
                If ChkPFID.Checked Then
                    If chkmonth.Checked Then
                        sQuery = " FROM   PRT_DataPay INNER JOIN  " & _
    "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " & _
    "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN     " & _
    " PRT_PFRenvenexP ON PRT_Payment.PayYear = PRT_PFRenvenexP.PFRenvenex_Year AND PRT_Payment.PayMonth = PRT_PFRenvenexP.PFRenvenex_Month AND   " & _
    " PRT_Payment.PayPeriod = PRT_PFRenvenexP.PFRenvenex_Period AND PRT_Payment.PersonID = PRT_PFRenvenexP.PersonID LEFT OUTER JOIN  " & _
    "  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN   " & _
    "  PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN " & _
    " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
    " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
    " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
    " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
    " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  " & _
    " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN    " & _
    " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN    " & _
    " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN     " & _
    " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   " & _
    " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
    " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  Where   " & WhereUser & WhereCompany & _
                                        "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8' or prt_payment.incomeauto = 'A22' ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.Amount <> 0   and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                        "  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  " & _
                                       TmpWh & TmpBranchPF & " Order by PNT_Person.PFID "
                    Else
                        sQuery = " FROM    PRT_DataPay INNER JOIN   " & _
    "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " & _
    "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN     " & _
    " PRT_PFRenvenexP ON PRT_Payment.PayYear = PRT_PFRenvenexP.PFRenvenex_Year AND PRT_Payment.PayMonth = PRT_PFRenvenexP.PFRenvenex_Month AND   " & _
    " PRT_Payment.PayPeriod = PRT_PFRenvenexP.PFRenvenex_Period AND PRT_Payment.PersonID = PRT_PFRenvenexP.PersonID LEFT OUTER JOIN  " & _
    "  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN   " & _
    "  PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN " & _
    " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
    " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
    " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
    " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
    " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  " & _
    " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN    " & _
    " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN    " & _
    " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN     " & _
    " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   " & _
    " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
    " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  Where   " & WhereUser & WhereCompany & _
                                     "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8' or prt_payment.incomeauto = 'A22' ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.Amount <> 0  and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                                     "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                                    "  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  " & _
                                                     TmpWh & TmpBranchPF & " Order by PNT_Person.PFID "
                    End If

                Else
                    If chkmonth.Checked Then
                        sQuery = " FROM   PRT_DataPay INNER JOIN   " & _
    "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    " & _
    "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN      " & _
    " PRT_PFRenvenexP ON PRT_Payment.PayYear = PRT_PFRenvenexP.PFRenvenex_Year AND PRT_Payment.PayMonth = PRT_PFRenvenexP.PFRenvenex_Month AND    " & _
    " PRT_Payment.PayPeriod = PRT_PFRenvenexP.PFRenvenex_Period AND PRT_Payment.PersonID = PRT_PFRenvenexP.PersonID LEFT OUTER JOIN   " & _
    "  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN    " & _
    "  PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN  " & _
    " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  " & _
    " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   " & _
    " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   " & _
    " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   " & _
    " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
    " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN     " & _
    " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
    " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN       " & _
    " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    " & _
    " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN   " & _
    " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  Where   " & WhereUser & WhereCompany & _
                                        "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8' or prt_payment.incomeauto = 'A22' ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.Amount <> 0  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                        "  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  " & _
                                       TmpWh & TmpBranchPF & " Order by PNT_Person.PersonCode "
                    Else
                        sQuery = " FROM    PRT_DataPay INNER JOIN   " & _
    "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " & _
    "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN     " & _
    " PRT_PFRenvenexP ON PRT_Payment.PayYear = PRT_PFRenvenexP.PFRenvenex_Year AND PRT_Payment.PayMonth = PRT_PFRenvenexP.PFRenvenex_Month AND   " & _
    " PRT_Payment.PayPeriod = PRT_PFRenvenexP.PFRenvenex_Period AND PRT_Payment.PersonID = PRT_PFRenvenexP.PersonID LEFT OUTER JOIN  " & _
    "  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN   " & _
    "  PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN " & _
    " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
    " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
    " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
    " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
    " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  " & _
    " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN    " & _
    " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN    " & _
    " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN     " & _
    " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   " & _
    " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
    " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  Where   " & WhereUser & WhereCompany & _
                                     "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8' or prt_payment.incomeauto = 'A22' ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.Amount <> 0 and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                                     "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" & _
                                                    "  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year()) & "'  " & _
                                                     TmpWh & TmpBranchPF & " Order by PNT_Person.PersonCode "
                    End If

                End If
                CountPerson(TmpWh, TmpBranchPF)

        End Select
        Return sQuery
    End Function

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Public CkIncome As String
    Public M As String
    Public P As String
    Private TmpAge As String
    Public TmpWhReport As String
    Public Y As String

    Public TmpPFNameRpt As String
End Class
