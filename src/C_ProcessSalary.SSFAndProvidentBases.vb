' Sums the pay amounts that feed the SSF and provident-fund bases for one company and payroll
' period, and writes the results into fields of C_Salary. Each method first sets the shared
' WhereAllow and WhereExp filters over PR_ConfigIncome flags, then runs
' LoadSQLPayroll.sqlSumAmount with the period filter TmpSqlNoPeriod or the year filter
' TmpSqlNoYear into the shared datasets dsTmp, dsAllow and dsExp. The sums are combined with the
' running totals already in C_Salary (A_SumSSFC, E_SumSSFC, A_SumPFC, E_SumPFC and their Sp
' forms), so those totals, CompanyID and the period filters are read as already set. Option
' Compare Text makes every string = test in the file, such as the ChkCust, chkType_IN and V_PFCal
' checks, ignore case.
Option Compare Text

Partial Public Class C_ProcessSalary
#Region "  SSF "
    Public Sub LoadSSF()
        ' WhereAllow keeps type A incomes flagged IncomeSSF=1 for this company, minus three auto
        ' codes, and WhereExp keeps type E items flagged InComeSSF=1, minus four. Neither is
        ' declared here, so the last filter set stays in place after the method returns.
        WhereAllow = " and PR_ConfigIncome.IncomeType='A'  and PR_ConfigIncome.IncomeSSF=1 " _
                   & " and PR_ConfigIncome.InComeAuto<>'A18'  and PR_ConfigIncome.InComeAuto<>'A19'  and PR_ConfigIncome.InComeAuto<>'A20' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
        WhereExp = " and PR_ConfigIncome.IncomeType='E'and PR_ConfigIncome.InComeSSF=1  " _
                 & " and PR_ConfigIncome.InComeAuto<>'E5'  and PR_ConfigIncome.InComeAuto<>'E6'  " _
                 & " and PR_ConfigIncome.InComeAuto<>'E7'  " _
                 & " and PR_ConfigIncome.InComeAuto<>'E8' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
        Try
            ' A failing Clear is swallowed, so the query below still runs. Clearing first means
            ' Rows(0) cannot be a row left by an earlier query, if the fill adds to existing rows.
            dsTmp.Clear()
        Catch ex As Exception
        End Try

        '------------------------------------
        '-----เงินเดือน---SSF-------------
        '------------------------------------
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoPeriod & " and PRT_Payment.IncomeAuto='E7' and PR_ConfigIncome.ID_Company = " & CompanyID & "  "
        daTmp.GetDataset(dsTmp, sqlStr, "Tmp")
        ' Appending "" turns a DBNull sum (no matching rows) into "", and Val("") gives 0. A sum
        ' of "1250.50" becomes 1250.5. Only Rows(0) is read, so the query must return at least one
        ' row.
        C_Salary.V_SSFPaySumEmp = Val(dsTmp.Tables("Tmp").Rows(0).Item("Sum") & "")
        'รวมทั้งปี
        Try
            ' Before the first fill there is no SSFYear table, so Tables("SSFYear") returns
            ' Nothing and Clear throws; the Catch lets the fill below create the table.
            dsTmp.Tables("SSFYear").Clear()
        Catch ex As Exception
        End Try
        ' Same E7 filter as above, but TmpSqlNoYear widens the range to the year, giving the
        ' year-to-date total rather than the period total.
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoYear & " and PRT_Payment.IncomeAuto='E7' and PR_ConfigIncome.ID_Company = " & CompanyID & "  "
        daTmp.GetDataset(dsTmp, sqlStr, "SSFYear")
        C_Salary.V_SSFPaySumYearEmp = Val(dsTmp.Tables("SSFYear").Rows(0).Item("Sum") & "")

        'SSF นายจ้าง
        Try
            ' DataSet.Clear empties every table in dsTmp, SSFYear included; its year value was
            ' already copied into V_SSFPaySumYearEmp above.
            dsTmp.Clear()
        Catch ex As Exception
        End Try
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoPeriod & " and PRT_Payment.IncomeAuto='A21' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
        daTmp.GetDataset(dsTmp, sqlStr, "Tmp")
        C_Salary.V_SSFPaySumCom = Val(dsTmp.Tables("Tmp").Rows(0).Item("Sum") & "")

        '------------------------------------
        ' Load  เงินที่มีผลต่อ  SSF
        '------------------------------------
        Try
            dsAllow.Clear()
        Catch ex As Exception
        End Try
        ' The period sum of all SSF-flagged type A incomes goes into dsAllow, and the matching
        ' type E sum goes into dsExp below. The branches that follow take Allow minus Exp as the
        ' period adjustment.
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoPeriod & WhereAllow
        daAllow.GetDataset(dsAllow, sqlStr, "Allow")
        '-----------------------------------
        ' Load ค่าลดหย่อน ที่มีผลต่อ  SSF
        '-----------------------------------
        Try
            dsExp.Clear()
        Catch ex As Exception
        End Try
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoPeriod & WhereExp
        daExp.GetDataset(dsExp, sqlStr, "Exp")

        If CkPeriodSP = 0 Then
            ' Running SSF total plus the period adjustment. For example, A_SumSSFC 20000,
            ' E_SumSSFC 500, Allow 1000 and Exp 0 give 20500.
            C_Salary.V_SSFPayMoney = C_Salary.A_SumSSFC - C_Salary.E_SumSSFC + _
                                     (Val(dsAllow.Tables("Allow").Rows(0).Item("Sum") & "") - _
                                     Val(dsExp.Tables("Exp").Rows(0).Item("Sum") & ""))
            ' And binds tighter than Or, so the salary-ceiling test applies only to fenlador and
            ' zenvavio always enters. Under Option Compare Text, both name checks ignore case.
            If ChkCust = "zenvavio" Or ChkCust = "fenlador" And C_Salary.V_SalaryNet < C_Salary.V_SSFSalaryMax Then
                sqlStr = " select * from PR_ConfigPayroll where ID_Company =" & CompanyID
                da.GetDataset(ds, sqlStr, "ConfigPayroll")
                ' Rows(0) of ConfigPayroll supplies the rate. With SSFYKK 5, SSF_SalaryMax 15000
                ' and SSF_SalaryMin 1650, the added amount is bounded to 750 and 82.5, and
                ' V_SSFPayMoney 20500 gives 1025 before any clamping.
                C_Salary.V_SSFAddRate = ds.Tables("ConfigPayroll").Rows(0).Item("SSFYKK")
                C_Salary.V_SSFAddIncomMaxZENVAVIO = ds.Tables("ConfigPayroll").Rows(0).Item("SSF_SalaryMax") * C_Salary.V_SSFAddRate / 100
                C_Salary.V_SSFAddIncomMinZENVAVIO = ds.Tables("ConfigPayroll").Rows(0).Item("SSF_SalaryMin") * C_Salary.V_SSFAddRate / 100
                C_Salary.V_SSFAddIncomZENVAVIO = C_Salary.V_SSFPayMoney * C_Salary.V_SSFAddRate / 100
                If ChkCust = "fenlador" Then
                    C_Salary.V_SSFPayMoney = C_Salary.A_SumSSFC - C_Salary.E_SumSSFC + _
                                          (Val(dsAllow.Tables("Allow").Rows(0).Item("Sum") & "") - _
                                          Val(dsExp.Tables("Exp").Rows(0).Item("Sum") & ""))

                    ' For fenlador the rate is replaced by SSFEmpPay, so the min and max above are
                    ' recomputed with it below.
                    C_Salary.V_SSFAddRate = ds.Tables("ConfigPayroll").Rows(0).Item("SSFEmpPay")
                    '--------------------
                    '   กรณีขอหยุดงาน
                    '---------------------
                    If ChkChangeSalaryWork = True Then
                        ' V_SSFAllow is the SSF total above net salary. When ChkChangeSalaryWork
                        ' is set, the previous net V_SalaryNetP is subtracted as well, so both
                        ' salary parts are taken out.
                        C_Salary.V_SSFAllow = C_Salary.A_SumSSFC - (C_Salary.V_SalaryNetP + C_Salary.V_SalaryNet)
                    Else
                        C_Salary.V_SSFAllow = C_Salary.A_SumSSFC - C_Salary.V_SalaryNet
                    End If
                    C_Salary.V_SSFAddIncomMaxZENVAVIO = ds.Tables("ConfigPayroll").Rows(0).Item("SSF_SalaryMax") * C_Salary.V_SSFAddRate / 100
                    C_Salary.V_SSFAddIncomMinZENVAVIO = ds.Tables("ConfigPayroll").Rows(0).Item("SSF_SalaryMin") * C_Salary.V_SSFAddRate / 100
                    'เพดาน
                    C_Salary.V_IncomeReturn = C_Salary.V_SSFSalaryMax - C_Salary.V_SalaryNet + C_Salary.E_SumSSFC

                    C_Salary.V_SSFPayMoneyRet = C_Salary.A_SumSSFC - C_Salary.E_SumSSFC - C_Salary.V_SalaryNet + _
                                                (Val(dsAllow.Tables("Allow").Rows(0).Item("Sum") & "") - Val(dsExp.Tables("Exp").Rows(0).Item("Sum") & ""))

                    'หาค่าเงินเพิ่ม
                    If C_Salary.V_SSFPayMoney > C_Salary.V_SSFSalaryMax Then
                        If C_Salary.V_SSFPayMoneyRet > C_Salary.V_IncomeReturn Then
                            C_Salary.V_SSFPayMoneyRet = C_Salary.V_IncomeReturn
                        Else
                            If C_Salary.V_IncomeReturn > C_Salary.V_SSFAllow Then
                                C_Salary.V_SSFPayMoneyRet = C_Salary.V_SSFAllow
                            Else
                                C_Salary.V_SSFPayMoneyRet = C_Salary.V_IncomeReturn
                            End If
                        End If

                    Else
                        ' At or under the ceiling, the whole amount above net salary is used, with
                        ' no cap from IncomeReturn.
                        C_Salary.V_SSFPayMoneyRet = C_Salary.V_SSFAllow
                    End If

                    ' With Ret 3000 and an SSFEmpPay rate of 5, the added amount is 150.
                    C_Salary.V_SSFAddIncomZENVAVIO = C_Salary.V_SSFPayMoneyRet * C_Salary.V_SSFAddRate / 100
                Else
                    ' Max is tested before min, so if the configured min exceeds the max the
                    ' result ends at the min. Only zenvavio is clamped; the fenlador amount is not.
                    If C_Salary.V_SSFAddIncomZENVAVIO >= C_Salary.V_SSFAddIncomMaxZENVAVIO Then
                        C_Salary.V_SSFAddIncomZENVAVIO = C_Salary.V_SSFAddIncomMaxZENVAVIO
                    End If
                    If C_Salary.V_SSFAddIncomZENVAVIO <= C_Salary.V_SSFAddIncomMinZENVAVIO Then
                        C_Salary.V_SSFAddIncomZENVAVIO = C_Salary.V_SSFAddIncomMinZENVAVIO
                    End If
                End If
                ' The income code is set and the save and allowance calls run only for the two
                ' customer names, after the added amount has its final value.
                C_Salary.V_IncomeCode = "SSFPay"
                Save_SSFIncomeZENVAVIO()
                Cal_Allowance3()

            End If
        Else
            ' The three cases differ only in the running totals added: CkPeriodNormal uses the
            ' period adjustment alone, and the special-period case uses the Sp totals.
            If CkPeriodNormal() = True Then
                C_Salary.V_SSFPayMoney = Val(dsAllow.Tables("Allow").Rows(0).Item("Sum") & "") - _
                                         Val(dsExp.Tables("Exp").Rows(0).Item("Sum") & "")
            ElseIf C_Salary.V_TotalPeriod = 0 And CkPeriodSP = 1 Then
                ' Reached only when there are no earlier periods and CkPeriodSP is exactly 1. Any
                ' other nonzero CkPeriodSP falls to the Else and uses the regular totals.
                C_Salary.V_SSFPayMoney = C_Salary.A_SumSSFCSp - C_Salary.E_SumSSFCSp + _
                                         (Val(dsAllow.Tables("Allow").Rows(0).Item("Sum") & "") - _
                                         Val(dsExp.Tables("Exp").Rows(0).Item("Sum") & ""))
            Else
                C_Salary.V_SSFPayMoney = C_Salary.A_SumSSFC - C_Salary.E_SumSSFC + _
                                         (Val(dsAllow.Tables("Allow").Rows(0).Item("Sum") & "") - _
                                         Val(dsExp.Tables("Exp").Rows(0).Item("Sum") & ""))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs the same filter and period queries as LoadSSF, but loads no year-to-date total and has
    ''' no customer-specific branch.
    ''' </summary>
    Public Sub LoadSSFLaos()
        WhereAllow = " and PR_ConfigIncome.IncomeType='A'  and PR_ConfigIncome.IncomeSSF=1 " _
                   & " and PR_ConfigIncome.InComeAuto<>'A18'  and PR_ConfigIncome.InComeAuto<>'A19'  and PR_ConfigIncome.InComeAuto<>'A20' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
        WhereExp = " and PR_ConfigIncome.IncomeType='E'and PR_ConfigIncome.InComeSSF=1  " _
                 & " and PR_ConfigIncome.InComeAuto<>'E5'  and PR_ConfigIncome.InComeAuto<>'E6'  " _
                 & " and PR_ConfigIncome.InComeAuto<>'E7'  " _
                 & " and PR_ConfigIncome.InComeAuto<>'E8' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
        Try
            dsTmp.Clear()
        Catch ex As Exception
        End Try

        '------------------------------------
        '-----เงินเดือน---SSF-------------
        '------------------------------------
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoPeriod & " and PRT_Payment.IncomeAuto='E7' and PR_ConfigIncome.ID_Company = " & CompanyID & "  "
        daTmp.GetDataset(dsTmp, sqlStr, "Tmp")
        C_Salary.V_SSFPaySumEmp = Val(dsTmp.Tables("Tmp").Rows(0).Item("Sum") & "")

        'SSF นายจ้าง
        Try
            dsTmp.Clear()
        Catch ex As Exception
        End Try
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoPeriod & " and PRT_Payment.IncomeAuto='A21' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
        daTmp.GetDataset(dsTmp, sqlStr, "Tmp")
        C_Salary.V_SSFPaySumCom = Val(dsTmp.Tables("Tmp").Rows(0).Item("Sum") & "")

        '------------------------------------
        ' Load  เงินที่มีผลต่อ  SSF
        '------------------------------------
        Try
            dsAllow.Clear()
        Catch ex As Exception
        End Try
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoPeriod & WhereAllow
        daAllow.GetDataset(dsAllow, sqlStr, "Allow")
        '-----------------------------------
        ' Load ค่าลดหย่อน ที่มีผลต่อ  SSF
        '-----------------------------------
        Try
            dsExp.Clear()
        Catch ex As Exception
        End Try
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoPeriod & WhereExp
        daExp.GetDataset(dsExp, sqlStr, "Exp")

        If CkPeriodSP = 0 Then
            ' V_SSFPayMoney comes from the running totals alone. When CkPeriodSP is nonzero, the
            ' field keeps whatever value it had before the call.
            C_Salary.V_SSFPayMoney = C_Salary.A_SumSSFC - C_Salary.E_SumSSFC
        Else
        End If
    End Sub
#End Region

#Region "CALLALIO"
    ''' <summary>
    ''' Builds the provident-fund base the same way as SSF, but selects incomes by InComePF=1. When
    ''' chkType_IN is "A", it also sums PRT_Amount rows for the same period.
    ''' </summary>
    Public Sub LoadPovident_CALLALIO(ByVal chkType_IN As String)
        WhereAllow = " and  PR_ConfigIncome.IncomeType='A'" _
                   & " and PR_ConfigIncome.InComePF=1 " _
                   & " and PR_ConfigIncome.InComeAuto<>'A18'  and PR_ConfigIncome.InComeAuto<>'A19'  and PR_ConfigIncome.InComeAuto<>'A20' and PR_ConfigIncome.ID_Company = " & CompanyID & " "

        WhereExp = " and  PR_ConfigIncome.IncomeType='E'" _
                   & " and PR_ConfigIncome.InComePF=1 " _
                    & " and PR_ConfigIncome.InComeAuto<>'E5' and PR_ConfigIncome.InComeAuto<>'E6' " _
                   & " and PR_ConfigIncome.InComeAuto<>'E7' and PR_ConfigIncome.InComeAuto<>'E8' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
        Try
            dsAllow.Clear()
        Catch ex As Exception
        End Try
        Try
            dsExp.Clear()
        Catch ex As Exception
        End Try
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoPeriod & WhereAllow
        daAllow.GetDataset(dsAllow, sqlStr, "Allow")

        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoPeriod & WhereExp
        daExp.GetDataset(dsExp, sqlStr, "Exp")
        ' Under Option Compare Text, "a" also matches. dsAllow_S and dsExp_S are filled only on
        ' this branch.
        If chkType_IN = "A" Then
            Try
                dsAllow_S.Clear()
            Catch ex As Exception
            End Try
            Try
                dsExp_S.Clear()
            Catch ex As Exception
            End Try
            ' The period filter is reused for PRT_Amount by text replacement: PRT_Payment.PayMonth
            ' becomes PRT_Amount.AmountMonth. String.Replace matches case exactly, so a
            ' differently cased name in TmpSqlNoPeriod is left unchanged.
            sqlStr = "select sum(PRT_Amount.Amountmoney) as Sum_S from  PRT_Amount Inner Join PR_ConfigIncome ON PRT_Amount.InComeAuto=PR_ConfigIncome.InComeAuto where " & TmpSqlNoPeriod.Replace("PRT_Payment", "PRT_Amount").Replace("PayMonth", "AmountMonth").Replace("PayYear", "AmountYear") & WhereAllow
            daAllow.GetDataset(dsAllow_S, sqlStr, "Allow_S")

            sqlStr = "select sum(PRT_Amount.Amountmoney) as Sum_S from  PRT_Amount Inner Join PR_ConfigIncome ON PRT_Amount.InComeAuto=PR_ConfigIncome.InComeAuto where " & TmpSqlNoPeriod.Replace("PRT_Payment", "PRT_Amount").Replace("PayMonth", "AmountMonth").Replace("PayYear", "AmountYear") & WhereExp
            daExp.GetDataset(dsExp_S, sqlStr, "Exp_S")


            ' In mode "M", both the payment adjustment and the PRT_Amount adjustment are added to
            ' the running totals. In any other mode, only the PRT_Amount adjustment is added.
            If C_Salary.V_PFCal = "M" Then
                C_Salary.V_PFPaySum = C_Salary.A_SumPFC - C_Salary.E_SumPFC + _
                                         (Val(dsAllow.Tables("Allow").Rows(0).Item("Sum") & "") - _
                                         Val(dsExp.Tables("Exp").Rows(0).Item("Sum") & "")) + _
                                          (Val(dsAllow_S.Tables("Allow_S").Rows(0).Item("Sum_S") & "") - _
                                         Val(dsExp_S.Tables("Exp_S").Rows(0).Item("Sum_S") & ""))
            Else
                C_Salary.V_PFPaySum = C_Salary.A_SumPFC - C_Salary.E_SumPFC + _
                                        (Val(dsAllow_S.Tables("Allow_S").Rows(0).Item("Sum_S") & "") - _
                                        Val(dsExp_S.Tables("Exp_S").Rows(0).Item("Sum_S") & ""))

            End If
        Else
            ' Without the PRT_Amount sums, mode "M" adds the payment adjustment, and other modes
            ' use the running totals alone.
            If C_Salary.V_PFCal = "M" Then
                C_Salary.V_PFPaySum = C_Salary.A_SumPFC - C_Salary.E_SumPFC + _
                                    (Val(dsAllow.Tables("Allow").Rows(0).Item("Sum") & "") - _
                                    Val(dsExp.Tables("Exp").Rows(0).Item("Sum") & ""))
            Else
                C_Salary.V_PFPaySum = C_Salary.A_SumPFC - C_Salary.E_SumPFC

            End If
        End If
        ' Set on every path from the payment sums only, whichever branch filled V_PFPaySum.
        PayPassPF = Val(dsAllow.Tables("Allow").Rows(0).Item("Sum") & "") - _
                                    Val(dsExp.Tables("Exp").Rows(0).Item("Sum") & "")
        Try
            ' Only the PFYear table is emptied here, so other tables in dsTmp keep their rows. On
            ' the first call the table does not exist yet, and the resulting error is swallowed.
            dsTmp.Tables("PFYear").Clear()
        Catch ex As Exception
        End Try
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoYear & " and PRT_Payment.IncomeAuto='E8' and PR_ConfigIncome.ID_Company = " & CompanyID & "  "
        daTmp.GetDataset(dsTmp, sqlStr, "PFYear")
        C_Salary.V_PFPaySumYearEmp = Val(dsTmp.Tables("PFYear").Rows(0).Item("Sum") & "")
    End Sub

#End Region


End Class
