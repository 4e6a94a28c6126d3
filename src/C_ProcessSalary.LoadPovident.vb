' Works out provident-fund amounts for one employee's payroll run. It builds allowance and
' deduction filters, sums the matching payments through LoadSQLPayroll.sqlSumAmount, and writes
' the results into C_Salary fields and PayPassPF. CompanyID, TmpSqlNoPeriod, TmpSqlNoYear and the
' C_Salary PF running sums must be set before the call. Option Compare Text makes the ChkCust
' checks case-insensitive.
Option Compare Text
Partial Public Class C_ProcessSalary

    Public Sub LoadPovident()

        ' WhereAllow keeps allowance items marked for provident fund, except codes A18, A19 and
        ' A20. WhereExp does the same for deductions, except E5 to E8.
        WhereAllow = " and  PR_ConfigIncome.IncomeType='A' and PR_ConfigIncome.InComePF=1 " & _
                        " and PR_ConfigIncome.InComeAuto<>'A18' " & _
                        " and PR_ConfigIncome.InComeAuto<>'A19' " & _
                        " and PR_ConfigIncome.InComeAuto<>'A20'" & _
                                               " and PR_ConfigIncome.ID_Company = " & CompanyID & " "

        WhereExp = " and  PR_ConfigIncome.IncomeType='E' and PR_ConfigIncome.InComePF=1 " & _
                              " and PR_ConfigIncome.InComeAuto<>'E5'" & _
                              " and PR_ConfigIncome.InComeAuto<>'E6' " & _
                              " and PR_ConfigIncome.InComeAuto<>'E7'" & _
                        " and PR_ConfigIncome.InComeAuto<>'E8'" & _
                              " and PR_ConfigIncome.ID_Company = " & CompanyID & " "

        ' Any error from clearing is ignored, so a failed clear never stops the run.
        Try : dsAllow.Clear() : Catch ex As Exception : End Try
        Try : dsExp.Clear() : Catch ex As Exception : End Try
        ' Both filters begin with " and", so TmpSqlNoPeriod must be a complete condition on its
        ' own.
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoPeriod & WhereAllow
        daAllow.GetDataset(dsAllow, sqlStr, "Allow")

        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoPeriod & WhereExp
        daExp.GetDataset(dsExp, sqlStr, "Exp")

        'หาค่าเข้ากองทุนสำรองเลี้ยงชีพ 
        If C_Salary.V_PFCal = "M" Then
            ' Val(x & "") turns a null sum into 0. For example, A_SumPFC 20000, E_SumPFC 1000,
            ' allowances 500 and deductions 200 give 19000 + 300 = 19300.
            C_Salary.V_PFPaySum = (C_Salary.A_SumPFC - C_Salary.E_SumPFC) + (Val(dsAllow.Tables("Allow").Rows(0).Item("Sum") & "") - Val(dsExp.Tables("Exp").Rows(0).Item("Sum") & ""))
        Else
            C_Salary.V_PFPaySum = (C_Salary.A_SumPFC - C_Salary.E_SumPFC)
        End If

        ' For "bct" this replaces either result above.
        If ChkCust = "bct" Then
            C_Salary.V_PFPaySum = (C_Salary.V_Salary - C_Salary.E_SumPFC)
        End If

        PayPassPF = (Val(dsAllow.Tables("Allow").Rows(0).Item("Sum") & "") - Val(dsExp.Tables("Exp").Rows(0).Item("Sum") & ""))
        ' Runs only in the final period. For example, a V_MaxPeriod of 3 becomes "03" before it is
        ' compared with V_Period.
        If (ChkCust = "compac" Or ChkCust = "bct") And Trim(Str(C_Salary.V_MaxPeriod)).PadLeft(2, "0"c) = C_Salary.V_Period Then
            Try : dsTmp.Tables("PFMonth").Clear() : Catch ex As Exception : End Try
            sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoPeriod & " and PRT_Payment.IncomeAuto='E8' and PR_ConfigIncome.ID_Company = " & CompanyID & "  "
            daTmp.GetDataset(dsTmp, sqlStr, "PFMonth")
            C_Salary.V_PFPaySumEmp = Val(dsTmp.Tables("PFMonth").Rows(0).Item("Sum") & "")

            Try : dsTmp.Tables("PFMonth").Clear() : Catch ex As Exception : End Try
            sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoPeriod & " and PRT_Payment.IncomeAuto='A22' and PR_ConfigIncome.ID_Company = " & CompanyID & "  "
            daTmp.GetDataset(dsTmp, sqlStr, "PFMonth")
            C_Salary.V_PFPaySumCom = Val(dsTmp.Tables("PFMonth").Rows(0).Item("Sum") & "")
        End If

        Try : dsTmp.Tables("PFYear").Clear() : Catch ex As Exception : End Try
        ' This year-to-date E8 total is loaded for every customer, and Rows(0) must exist.
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoYear & " and PRT_Payment.IncomeAuto='E8' and PR_ConfigIncome.ID_Company = " & CompanyID & "  "
        daTmp.GetDataset(dsTmp, sqlStr, "PFYear")
        C_Salary.V_PFPaySumYearEmp = Val(dsTmp.Tables("PFYear").Rows(0).Item("Sum") & "")

    End Sub

End Class
