Option Compare Text
Partial Public Class C_ProcessSalary
    Public Sub LoadTax_NEW_RD()
        Dim daReduce As New Mydata(adoConn)
        Dim dsReduce As New DataSet
        Dim WhereAllowCom, WhereExpNotCom As String
        TotalIncomeSP = 0.0
        sqlStr = "select  PRT_DataPay.*,PNT_PersonDetail.MaritalID from PRT_DataPay Inner Join PNT_PersonDetail ON PRT_DataPay.PersoniD=PNT_PersonDetail.PersonID where PNT_PersonDetail.PersonID='" & C_Salary.V_PersonID & "'"
        daReduce.GetDataset(dsReduce, sqlStr, "Reduce")
        Dim ChkSP As Boolean
        ChkSP = Val(dsReduce.Tables("Reduce").Rows(0)("MaritalID") & "") = 2.0 And Trim(dsReduce.Tables("Reduce").Rows(0)("WorkSpouseID") & "") = "Y" And Trim(dsReduce.Tables("Reduce").Rows(0)("SpouseTaxTypeID") & "") = "C"
        If ChkSP = True Then
            TotalIncome = Val(dsReduce.Tables("Reduce").Rows(0)("SpTotalIncome") & "")
            TotalIncomeSP = TotalIncome
            SPSSF = Val(dsReduce.Tables("Reduce").Rows(0)("SPSSF") & "")
            SPTax = Val(dsReduce.Tables("Reduce").Rows(0)("SPTax") & "")
            SPPF = Val(dsReduce.Tables("Reduce").Rows(0)("SPPF") & "")
        Else
            TotalIncome = 0.0
            TotalIncomeSP = TotalIncome
            SPSSF = 0.0
            SPTax = 0.0
            SPPF = 0.0
        End If
        WhereAllow = " and  PR_ConfigIncome.IncomeType='A' " & _
                     "  and PR_ConfigIncome.id_company  = " & CompanyID & " " & _
                     "  and  PR_ConfigIncome.InComeAuto<>'A18' " & _
                     "  and PRT_Payment.InComeAuto <> 'A20' " & _
                     " and PRT_Payment.InComeAuto <> 'A1'" & _
                          " and PR_ConfigIncome.InComeTax=1 " & _
                          " and PR_ConfigIncome.InComeFix=1 " & _
                     ""
        WhereExp = " and  PR_ConfigIncome.IncomeType='E'" & _
                   " and PR_ConfigIncome.InComeTax=1 " & _
                   " and PR_ConfigIncome.InComeAuto<>'E5' " & _
                   " and PR_ConfigIncome.InComeAuto<>'E6'  " & _
                   " and PR_ConfigIncome.InComeAuto<>'E7'  " & _
                   " and PR_ConfigIncome.InComeAuto<>'E8'" & _
                         " and PR_ConfigIncome.InComeFix=1" & _
                         " and PR_ConfigIncome.id_company  = " & CompanyID & "   "
        WhereAllowCom = " and  PR_ConfigIncome.IncomeType='A'" & _
                      " and PR_ConfigIncome.InComeTax=1 " & _
                      "  and PR_ConfigIncome.InComeAuto<>'A18' " & _
                      "  and PR_ConfigIncome.InComeAuto<>'A20'" & _
                      " and PR_ConfigIncome.id_company  = " & CompanyID & _
                     " and  (Prt_Payment.IncomeAuto  IN     (SELECT     incomeauto " & _
                                                                    "FROM prm_ConfigTaxCom " & _
                                       "Where personid = " & C_Salary.V_PersonID & " )) "
        WhereExpNotCom = " and  PR_ConfigIncome.IncomeType='E'" & _
             " and PR_ConfigIncome.InComeTax=1 " & _
             " and PR_ConfigIncome.InComeAuto<>'E5' " & _
             " and PR_ConfigIncome.InComeAuto<>'E6'  " & _
             " and PR_ConfigIncome.InComeAuto<>'E7'  " & _
             " and PR_ConfigIncome.InComeAuto<>'E8'" & _
             " and PR_ConfigIncome.id_company  = " & CompanyID & " " & _
             "  and  (Prt_Payment.IncomeAuto  IN     (SELECT     incomeauto " & _
                                                                    "FROM prm_ConfigTaxCom " & _
                                       "Where personid = " & C_Salary.V_PersonID & " )) "
        Try
            dsAllow.Clear()
        Catch ex As Exception
        End Try
        Try
            dsExp.Clear()
        Catch ex As Exception
        End Try
        Try
            ds.Tables("PersonTax").Clear()
        Catch ex As Exception
        End Try
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlYear4 & WhereAllow
        daAllow.GetDataset(dsAllow, sqlStr, "Allow")
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlYear4 & WhereExp
        daExp.GetDataset(dsExp, sqlStr, "Exp")
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlYear4 & WhereAllowCom
        da.GetDataset(ds, sqlStr, "PersonTax")
        C_Salary.V_TaxSumPastCom = Val(ds.Tables("PersonTax").Rows(0)("Sum") & "")
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlYear4 & WhereExpNotCom
        Try
            ds.Tables("PersonTax").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "PersonTax")
        C_Salary.V_TaxSumPastCom = C_Salary.V_TaxSumPastCom - Val(ds.Tables("PersonTax").Rows(0)("Sum") & "")
        C_Salary.V_TaxSumPast = Val(dsAllow.Tables("Allow").Rows(0)("Sum") & "") - Val(dsExp.Tables("Exp").Rows(0)("Sum") & "")
        '------------- ปรับปรุง  ยอดบวกกลับ(คิดภาษี )ของ รายการใบหักภาษีในเดือนก่อนๆ
        Try
            dsTmp.Clear()
        Catch ex As Exception
        End Try
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlYear4 & " and PRT_Payment.IncomeAuto='E5'" & " and PR_ConfigIncome.id_company  = " & CompanyID & " "
        daTmp.GetDataset(dsTmp, sqlStr, "Tmp")
        C_Salary.V_TaxSumPayPast = Val(dsTmp.Tables("Tmp").Rows(0)("Sum") & "") + SPTax
        '--------------- ดึงเงินโอนไปบริษัท
        Try
            dsTmpTax.Clear()
        Catch ex As Exception
        End Try
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlYear4 & " and PRT_Payment.IncomeAuto='A20'" & " and PR_ConfigIncome.id_company  = " & CompanyID & " "
        daTmpTax.GetDataset(dsTmpTax, sqlStr, "Tmp")
        C_Salary.V_TaxSumPayPastCom = Val(dsTmpTax.Tables("Tmp").Rows(0)("Sum") & "")

        '----------------------- หารายการจ่ายสุทธิ
        drr = dsAdd.Tables("Add").Select("IncomeAuto='A1'")
        If drr(0)("IncomeTax") = False Then
            C_Salary.V_TaxSumbeyond = 0
        Else
            If drr(0)("IncomeFix") = False Then
                C_Salary.V_TaxSumbeyond = C_Salary.V_SumSalaryNet
                dvPersonTaxCom.RowFilter = "IncomeAuto= 'A1' "
                If dvPersonTaxCom.Count <> 0 Then
                    C_Salary.V_TaxSumbeyondCom = C_Salary.V_SumSalaryNet
                End If
            Else
                If CkPeriodSP = 0 Then
                    C_Salary.V_TaxSumbeyond = Cal_SumTax_NEW_RD("A1", C_Salary.V_SumSalaryNet, False)
                    dvPersonTaxCom.RowFilter = "IncomeAuto= 'A1' "
                    If dvPersonTaxCom.Count <> 0 Then
                        C_Salary.V_TaxSumbeyondCom = Cal_SumTax_NEW_RD("A1", C_Salary.V_SumSalaryNet, False)
                    End If
                Else
                    C_Salary.V_TaxSumbeyond = Cal_SumTaxSal_NEW_RD("A1", C_Salary.V_SumSalaryNet, False)
                    dvPersonTaxCom.RowFilter = "IncomeAuto= 'A1' "
                    If dvPersonTaxCom.Count <> 0 Then
                        C_Salary.V_TaxSumbeyondCom = Cal_SumTaxSal_NEW_RD("A1", C_Salary.V_SumSalaryNet, False)
                    End If
                End If

            End If
        End If

        C_Salary.V_TaxSumFix = C_Salary.A_SumTotalTax - C_Salary.E_SumTotalTax
        If ChkCust = "dorbenor" Then
            If C_Salary.V_TaxMode = "C" Then
                C_Salary.V_TaxSum(0) = C_Salary.V_TaxSumPast + C_Salary.V_TaxSumbeyond + C_Salary.V_TaxSumFix + (C_Salary.A_SumTax - C_Salary.E_SumTax) + TotalIncome
                C_Salary.V_TaxSum(1) = C_Salary.V_TaxSumPast + C_Salary.V_TaxSumbeyond + C_Salary.V_TaxSumFix + TotalIncome
                C_Salary.V_TaxSumPersonCom(0) = C_Salary.V_TaxSumPastCom + C_Salary.V_TaxSumbeyondCom + (C_Salary.A_SumTotalTaxCom - C_Salary.E_SumTotalTaxCom) + (C_Salary.A_SumTaxCom - C_Salary.E_SumTaxCom) + TotalIncome
                C_Salary.V_TaxSumPersonCom(1) = C_Salary.V_TaxSumPastCom + C_Salary.V_TaxSumbeyondCom + (C_Salary.A_SumTotalTaxCom - C_Salary.E_SumTotalTaxCom) + TotalIncome
            Else
                C_Salary.V_TaxSum(0) = C_Salary.V_TaxSumPast + C_Salary.V_TaxSumbeyond + C_Salary.V_TaxSumFix + (C_Salary.A_SumTax - C_Salary.E_SumTax) + TotalIncome + C_Salary.V_TaxSumPayPastCom
                C_Salary.V_TaxSum(1) = C_Salary.V_TaxSumPast + C_Salary.V_TaxSumbeyond + C_Salary.V_TaxSumFix + TotalIncome + C_Salary.V_TaxSumPayPastCom
                C_Salary.V_TaxSumPersonCom(0) = C_Salary.V_TaxSumPastCom + C_Salary.V_TaxSumbeyondCom + (C_Salary.A_SumTotalTaxCom - C_Salary.E_SumTotalTaxCom) + (C_Salary.A_SumTaxCom - C_Salary.E_SumTaxCom) + TotalIncome + C_Salary.V_TaxSumPayPastCom
                C_Salary.V_TaxSumPersonCom(1) = C_Salary.V_TaxSumPastCom + C_Salary.V_TaxSumbeyondCom + (C_Salary.A_SumTotalTaxCom - C_Salary.E_SumTotalTaxCom) + TotalIncome + C_Salary.V_TaxSumPayPastCom
            End If

        Else
            If C_Salary.V_TaxType = "C" And CkPeriodSP = 1 Then
                C_Salary.V_TaxSum(0) = C_Salary.V_TaxSumPast + C_Salary.V_TaxSumFix + (C_Salary.A_SumTax - C_Salary.E_SumTax) + TotalIncome
                C_Salary.V_TaxSum(1) = C_Salary.V_TaxSumPast + C_Salary.V_TaxSumFix + TotalIncome
            Else
                C_Salary.V_TaxSum(0) = C_Salary.V_TaxSumbeyond + C_Salary.V_TaxSumFix + C_Salary.V_TaxSumPast + (C_Salary.A_SumTax - C_Salary.E_SumTax) + TotalIncome
                C_Salary.V_TaxSum(1) = C_Salary.V_TaxSumbeyond + C_Salary.V_TaxSumFix + C_Salary.V_TaxSumPast + TotalIncome
            End If
            If ChkCust = "veltenor" Then
                If C_Salary.E_SumTaxCom = 0 And C_Salary.E_SumTax <> 0 And C_Salary.A_SumTaxCom - C_Salary.E_SumTax >= 0 Then
                    C_Salary.V_TaxSumPersonCom(0) = C_Salary.V_TaxSumPastCom + C_Salary.V_TaxSumbeyondCom + (C_Salary.A_SumTotalTaxCom - C_Salary.E_SumTotalTaxCom) + (C_Salary.A_SumTaxCom - C_Salary.E_SumTax) + TotalIncome
                    C_Salary.V_TaxSumPersonCom(1) = C_Salary.V_TaxSumPastCom + C_Salary.V_TaxSumbeyondCom + (C_Salary.A_SumTotalTaxCom - C_Salary.E_SumTotalTaxCom) + TotalIncome
                Else
                    C_Salary.V_TaxSumPersonCom(0) = C_Salary.V_TaxSumPastCom + C_Salary.V_TaxSumbeyondCom + (C_Salary.A_SumTotalTaxCom - C_Salary.E_SumTotalTaxCom) + (C_Salary.A_SumTaxCom - C_Salary.E_SumTaxCom) + TotalIncome
                    C_Salary.V_TaxSumPersonCom(1) = C_Salary.V_TaxSumPastCom + C_Salary.V_TaxSumbeyondCom + (C_Salary.A_SumTotalTaxCom - C_Salary.E_SumTotalTaxCom) + TotalIncome
                End If
                C_Salary.V_TaxSumAmountsumtaxPast = C_Salary.V_TaxSumPast + C_Salary.V_TaxSumPayPastCom + C_Salary.V_TaxSumbeyond + C_Salary.V_TaxSumFix
            Else
                C_Salary.V_TaxSumPersonCom(0) = C_Salary.V_TaxSumPastCom + C_Salary.V_TaxSumbeyondCom + (C_Salary.A_SumTotalTaxCom - C_Salary.E_SumTotalTaxCom) + (C_Salary.A_SumTaxCom - C_Salary.E_SumTaxCom) + TotalIncome
                C_Salary.V_TaxSumPersonCom(1) = C_Salary.V_TaxSumPastCom + C_Salary.V_TaxSumbeyondCom + (C_Salary.A_SumTotalTaxCom - C_Salary.E_SumTotalTaxCom) + TotalIncome
            End If

        End If
    End Sub

    Public Sub LoadTaxLao()
        Dim SumAmount As Double
        Dim TotalSumAmount As Double
        Dim ExpAmount As Double 'คิดภาษี
        WhereAllow = " and  PR_ConfigIncome.IncomeType='A'" & _
                          " and PR_ConfigIncome.InComeTax=1 " & _
                          " and  PR_ConfigIncome.ID_Company = " & CompanyID & " "
        WhereExp = " and  PR_ConfigIncome.IncomeType='E'" & _
                " and PR_ConfigIncome.InComeTax=1 " & _
                      " and PR_ConfigIncome.ID_Company = " & CompanyID & " "

        Dim WhereAllowCom As String
        WhereAllowCom = " and  PR_ConfigIncome.IncomeType='E'" & _
            " and  PRT_Payment.IncomeAuto <> 'E7'" & _
                " and PR_ConfigIncome.InComeTax=1 " & _
                      " and PR_ConfigIncome.ID_Company = " & CompanyID & " "
        Try
            dsAllow.Clear()
        Catch ex As Exception
        End Try
        Try
            dsExp.Clear()
        Catch ex As Exception
        End Try
        If C_Salary.V_ChkNation = False Then
            sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & TmpSqlNoPeriod & WhereAllow
            daAllow.GetDataset(dsAllow, sqlStr, "Allow")
            sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & TmpSqlNoPeriod & WhereExp
            daExp.GetDataset(dsExp, sqlStr, "Exp")
            TotalSumAmount = Val(dsAllow.Tables("Allow").Rows(0)("Sum") & "")
            ExpAmount = Val(dsExp.Tables("Exp").Rows(0)("Sum") & "")
            'Cal sumAmount - expamount
            TotalSumAmount = TotalSumAmount - ExpAmount
            SumAmount = TotalSumAmount
            If SumAmount <= C_Salary.T1 Then
                C_Salary.V_TaxPayEmp = SumAmount * C_Salary.Tax1 / 100
            Else
                If SumAmount <= C_Salary.T2 Then
                    SumAmount = SumAmount - C_Salary.T1
                    C_Salary.V_TaxPayEmp = (SumAmount * C_Salary.Tax2 / 100) + C_Salary.Step1
                ElseIf SumAmount <= C_Salary.T3 Then
                    SumAmount = SumAmount - C_Salary.T2
                    C_Salary.V_TaxPayEmp = (SumAmount * C_Salary.Tax3 / 100) + C_Salary.Step1 + C_Salary.Step2
                ElseIf SumAmount <= C_Salary.T4 Then
                    SumAmount = SumAmount - C_Salary.T3
                    C_Salary.V_TaxPayEmp = (SumAmount * C_Salary.Tax4 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3
                ElseIf SumAmount <= C_Salary.T5 Then
                    SumAmount = SumAmount - C_Salary.T4
                    C_Salary.V_TaxPayEmp = (SumAmount * C_Salary.Tax5 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + C_Salary.Step4
                ElseIf SumAmount <= C_Salary.T6 Then
                    SumAmount = SumAmount - C_Salary.T5
                    C_Salary.V_TaxPayEmp = (SumAmount * C_Salary.Tax6 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + C_Salary.Step4 + C_Salary.Step5
                ElseIf SumAmount <= C_Salary.T7 Then
                    SumAmount = SumAmount - C_Salary.T6
                    C_Salary.V_TaxPayEmp = (SumAmount * C_Salary.Tax7 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + C_Salary.Step4 + C_Salary.Step5 + C_Salary.Step6
                ElseIf SumAmount <= C_Salary.T8 Then
                    SumAmount = SumAmount - C_Salary.T7
                    C_Salary.V_TaxPayEmp = (SumAmount * C_Salary.Tax8 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + C_Salary.Step4 + C_Salary.Step5 + C_Salary.Step6 + C_Salary.Step7
                ElseIf SumAmount <= C_Salary.T9 Then
                    SumAmount = SumAmount - C_Salary.T8
                    C_Salary.V_TaxPayEmp = (SumAmount * C_Salary.Tax9 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + C_Salary.Step4 + C_Salary.Step5 + C_Salary.Step6 + C_Salary.Step7 + C_Salary.Step8
                Else
                    SumAmount = SumAmount - C_Salary.T9
                    C_Salary.V_TaxPayEmp = (SumAmount * C_Salary.Tax10 / 100) + C_Salary.Step1 + C_Salary.Step2 + C_Salary.Step3 + C_Salary.Step4 + C_Salary.Step5 + C_Salary.Step6 + C_Salary.Step7 + C_Salary.Step8 + C_Salary.Step9
                End If
            End If
        Else
            sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & TmpSqlNoPeriod & WhereAllow
            daAllow.GetDataset(dsAllow, sqlStr, "Allow")
            sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & TmpSqlNoPeriod & WhereAllowCom
            daExp.GetDataset(dsExp, sqlStr, "Exp")
            TotalSumAmount = Val(dsAllow.Tables("Allow").Rows(0)("Sum") & "")
            ExpAmount = Val(dsExp.Tables("Exp").Rows(0)("Sum") & "")
            'Cal sumAmount - expamount
            TotalSumAmount = TotalSumAmount - ExpAmount
            SumAmount = TotalSumAmount
            C_Salary.V_TaxPayEmp = (SumAmount * C_Salary.Tax2 / 100) + C_Salary.Step1
        End If
    End Sub
End Class
