' Works out the company-paid and employee tax for one person and writes them to the shared fields
' C_Salary.V_TaxPayCom and C_Salary.V_TaxPayEmp. It first builds SQL filter fragments for the
' current company, then runs summing queries through four data adapter and dataset pairs. From the
' resulting totals it picks a bracket among the thresholds T1 to T5. How the totals are turned
' into tax depends on C_Salary.V_ChkNation and on how the current period relates to
' C_Salary.V_TotalPeriod. Before calling, the caller must set CompanyID, the C_Salary person,
' year, month and period fields, the bracket tables and TmpSqlNoPeriod.
Option Compare Text
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports PayrollNet.ModulClass
Imports PayrollNet.Module1
Imports PayrollNet.C_Salary

Partial Public Class C_ProcessSalary

    ''' <summary>
    ''' Returns nothing, so its results exist only as side effects on C_Salary. There are three
    ''' bracket paths: a single-period payroll; the last period of a multi-period payroll; and any
    ''' other period. A fourth path applies a flat rate when V_ChkNation is set. Each path builds
    ''' its query text in the shared sqlStr field and fills a named table in dsAllow, dsExp,
    ''' dsTaxcomP or dsTaxcomEmp. It then reads the "Sum" column of row 0, so each query must return
    ''' at least one row.
    ''' </summary>
    Public Sub LoadTaxLao_bellerio()
        ' Sum_Allow first holds the allowance total and is then overwritten with allowances minus
        ' expenses. PayAllow keeps that net figure as the taxable base. PayExp holds the A20 total
        ' that is offset against the company share.
        Dim Sum_Allow, Sum_Exp, PayAllow, PayExp As Double
        Dim TmpSQL_Tax_Allow As String
        ' Both filters are stored on the instance rather than in locals, so after this call
        ' Me.WhereAllow and Me.WhereExp hold the filters for this CompanyID. Each fragment starts
        ' with " and ", so it must be appended after a complete condition.
        Me.WhereAllow = " and  PR_ConfigIncome.IncomeType='A' and PR_ConfigIncome.InComeTax=1  and  PR_ConfigIncome.ID_Company = " & CompanyID & " "
        Me.WhereExp = " and  PR_ConfigIncome.IncomeType='E'   and  PR_ConfigIncome.InComeTax=1  and PR_ConfigIncome.ID_Company = " & CompanyID & " "
        ' Used only on the V_ChkNation path, as the expense filter. It matches the same taxable
        ' 'E' rows as WhereExp except those whose IncomeAuto is 'E7'.
        TmpSQL_Tax_Allow = " and  PR_ConfigIncome.IncomeType='E'  and  PRT_Payment.IncomeAuto <> 'E7'  and PR_ConfigIncome.InComeTax=1  and PR_ConfigIncome.ID_Company = " & CompanyID & " "
        ' Has no InComeTax condition, so every 'A' row with IncomeAuto 'A20' is summed for the
        ' month, whether or not it is marked taxable. The total becomes PayExp.
        Dim WhereTax_Allow As String = " and  PR_ConfigIncome.IncomeType='A'   and  PRT_Payment.IncomeAuto = 'A20' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
        ' Same shape as WhereTax_Allow, but for 'E' rows with IncomeAuto 'E5'. The total becomes
        ' PayExpEmp, which is taken off the employee tax on the non-last-period paths.
        Dim TmpTax_Exp As String = " and  PR_ConfigIncome.IncomeType='E'   and  PRT_Payment.IncomeAuto = 'E5' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
        ' Each dataset is cleared inside its own Try so that a failure on one does not stop the
        ' others from being cleared. Any exception is discarded and processing goes on to the
        ' queries.
        Try
            dsAllow.Clear()
        Catch ex As Exception

        End Try

        Try
            dsExp.Clear()
        Catch ex As Exception

        End Try

        Try
            dsTaxcomP.Clear()
        Catch ex As Exception
        End Try

        Try
            dsTaxcomEmp.Clear()
        Catch ex As Exception
        End Try
        ' When V_ChkNation is False, the banded calculation with a company gross-up runs. When it
        ' is True, control jumps to the flat-rate branch at the end of the method, which sets only
        ' the employee tax and zeroes the company share.
        If Not C_Salary.V_ChkNation Then
            ' With only one period there is no PayPeriod condition, so the allowance and expense
            ' totals cover everything TmpSqlNoPeriod selects.
            If C_Salary.V_TotalPeriod = 1 Then
                ' TmpSqlNoPeriod is placed directly after " Where ", so it must be a full
                ' condition on its own for the " and ..." fragments to follow it.
                sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & Me.TmpSqlNoPeriod & Me.WhereAllow
                daAllow.GetDataset(dsAllow, sqlStr, "Allow")
                sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & Me.TmpSqlNoPeriod & Me.WhereExp
                daExp.GetDataset(dsExp, sqlStr, "Exp")

                ' These two month queries filter on person, year and month only, never on
                ' PayPeriod. Trim then PadLeft turns a month such as "3" into "03" so that it
                ' matches a two-character PayMonth value.
                sqlStr = LoadSQLPayroll.sqlSumAmount & " Where PRT_Payment.PayYear = '" & C_Salary.V_Year & "' and PRT_Payment.PayMonth = '" & Trim(C_Salary.V_Month).PadLeft(2, "0") & "' and PRT_Payment.PersonID=" & C_Salary.V_PersonID & WhereTax_Allow
                daTaxcomP.GetDataset(dsTaxcomP, sqlStr, "TaxcomP")
                sqlStr = LoadSQLPayroll.sqlSumAmount & " Where PRT_Payment.PayYear = '" & C_Salary.V_Year & "' and PRT_Payment.PayMonth = '" & Trim(C_Salary.V_Month).PadLeft(2, "0") & "' and PRT_Payment.PersonID=" & C_Salary.V_PersonID & TmpTax_Exp
                daTaxcomEmp.GetDataset(dsTaxcomEmp, sqlStr, "TaxcomEmp")

                ' Appending "" turns a DBNull sum into an empty string, and Val of an empty string
                ' gives 0. A query that matches no rows therefore counts as zero instead of
                ' failing the conversion.
                Sum_Allow = Val(dsAllow.Tables("Allow").Rows(0).Item("Sum") & "")
                Sum_Exp = Val(dsExp.Tables("Exp").Rows(0).Item("Sum") & "")
                ' Expenses are taken off allowances before bracketing. For example, allowances of
                ' 1,200,000 and taxable expenses of 200,000 give a base of 1,000,000.
                Sum_Allow = Sum_Allow - Sum_Exp
                PayAllow = Sum_Allow

                ' PayExp (the A20 month total) is later subtracted from the company share.
                ' PayExpEmp (the E5 month total) is subtracted from the employee tax.
                PayExp = Val(dsTaxcomP.Tables("TaxcomP").Rows(0).Item("Sum") & "")
                Dim PayExpEmp As Double = Val(dsTaxcomEmp.Tables("TaxcomEmp").Rows(0).Item("Sum") & "")

                ' The thresholds are tested in order from T1 to T5, so the first threshold not
                ' below PayAllow chooses which StepN and TaxN are used. This assumes the
                ' thresholds rise. If PayAllow is above T5, no branch runs and V_TaxPayCom and
                ' V_TaxPayEmp keep whatever values they held before the call.
                If PayAllow <= C_Salary.T1 Then
                    ' With both the cap and the rate set, the company share is computed and
                    ' capped, and then the employee tax is computed on the grossed-up base.
                    If C_Salary.Step1 <> 0 And Tax1 <> 0 Then
                        If C_Salary.Step1 = 0 And Tax1 <> 0 Then
                            C_Salary.V_TaxPayCom = 0
                        Else
                            ' 0.05263157894736842 equals 1/19, so this is (PayAllow - T1) / 19,
                            ' rounded to two decimals by Format. For example, PayAllow 1,000,000
                            ' and T1 500,000 give 26315.789..., stored as 26315.79. When PayAllow
                            ' is below T1 the result is negative.
                            C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                            ' Step1 acts as a ceiling on the company share. With Step1 = 20,000,
                            ' the 26,315.79 from the example above becomes 20,000.
                            If C_Salary.V_TaxPayCom > C_Salary.Step1 Then
                                C_Salary.V_TaxPayCom = C_Salary.Step1
                            End If
                        End If
                        ' The A20 amount already paid in the month is taken off the company share.
                        ' With a share of 20,000 and PayExp of 5,000, the share becomes 15,000.
                        C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                        ' PayExp is added back here, so the employee base uses the capped share
                        ' from before the A20 deduction. Continuing the example: (1,000,000 +
                        ' 15,000 + 5,000 - 500,000) × Tax1/100, which at 10 gives 52,000.00. The
                        ' E5 amount is then subtracted.
                        C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (Tax1 / 100), "#.00")
                        C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                    ElseIf C_Salary.Step1 <> 0 And Tax1 = 0 Then
                        C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                        If C_Salary.V_TaxPayCom > C_Salary.Step1 Then
                            C_Salary.V_TaxPayCom = C_Salary.Step1
                        End If
                        C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                        C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (Tax1 / 100), "#.00")
                        C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                    Else
                        ' A zero cap for this band means no tax of either kind, whatever the rate.
                        C_Salary.V_TaxPayCom = 0
                        C_Salary.V_TaxPayEmp = 0
                    End If
                ElseIf PayAllow <= C_Salary.T2 Then
                    If C_Salary.Step2 <> 0 And C_Salary.Tax2 <> 0 Then
                        If C_Salary.Step2 = 0 And C_Salary.Tax2 <> 0 Then
                            C_Salary.V_TaxPayCom = 0
                        Else
                            C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                            If C_Salary.V_TaxPayCom > C_Salary.Step2 Then
                                C_Salary.V_TaxPayCom = C_Salary.Step2
                            End If
                        End If
                        C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                        C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (C_Salary.Tax2 / 100), "#.00")
                        C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                    ElseIf C_Salary.Step2 <> 0 And C_Salary.Tax2 = 0 Then
                        C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                        If C_Salary.V_TaxPayCom > C_Salary.Step2 Then
                            C_Salary.V_TaxPayCom = C_Salary.Step2
                        End If
                        C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                        C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (C_Salary.Tax2 / 100), "#.00")
                        C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                    Else
                        C_Salary.V_TaxPayCom = 0
                        C_Salary.V_TaxPayEmp = 0
                    End If
                ElseIf PayAllow <= C_Salary.T3 Then
                    If C_Salary.Step3 <> 0 And C_Salary.Tax3 <> 0 Then
                        If C_Salary.Step3 = 0 And C_Salary.Tax3 <> 0 Then
                            C_Salary.V_TaxPayCom = 0
                        Else
                            C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                            If C_Salary.V_TaxPayCom > C_Salary.Step3 Then
                                C_Salary.V_TaxPayCom = C_Salary.Step3
                            End If
                        End If
                        C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                        C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (C_Salary.Tax3 / 100), "#.00")
                        C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                    ElseIf C_Salary.Step3 <> 0 And C_Salary.Tax3 = 0 Then
                        C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                        If C_Salary.V_TaxPayCom > C_Salary.Step3 Then
                            C_Salary.V_TaxPayCom = C_Salary.Step3
                        End If
                        C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                        C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (C_Salary.Tax3 / 100), "#.00")
                        C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                    Else
                        C_Salary.V_TaxPayCom = 0
                        C_Salary.V_TaxPayEmp = 0
                    End If
                ElseIf PayAllow <= C_Salary.T4 Then
                    If C_Salary.Step4 <> 0 And C_Salary.Tax4 <> 0 Then
                        If C_Salary.Step4 = 0 And C_Salary.Tax4 <> 0 Then
                            C_Salary.V_TaxPayCom = 0
                        Else
                            C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                            If C_Salary.V_TaxPayCom > C_Salary.Step4 Then
                                C_Salary.V_TaxPayCom = C_Salary.Step4
                            End If
                        End If
                        C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                        C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (C_Salary.Tax4 / 100), "#.00")
                        C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                    ElseIf C_Salary.Step4 <> 0 And C_Salary.Tax4 = 0 Then
                        C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                        If C_Salary.V_TaxPayCom > C_Salary.Step4 Then
                            C_Salary.V_TaxPayCom = C_Salary.Step4
                        End If
                        C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                        C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (C_Salary.Tax4 / 100), "#.00")
                        C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                    Else
                        C_Salary.V_TaxPayCom = 0
                        C_Salary.V_TaxPayEmp = 0
                    End If
                ElseIf PayAllow <= C_Salary.T5 Then
                    If C_Salary.Step5 <> 0 And C_Salary.Tax5 <> 0 Then
                        If C_Salary.Step5 = 0 And C_Salary.Tax5 <> 0 Then
                            C_Salary.V_TaxPayCom = 0
                        Else
                            C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                            If C_Salary.V_TaxPayCom > C_Salary.Step5 Then
                                C_Salary.V_TaxPayCom = C_Salary.Step5
                            End If
                        End If
                        C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                        C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (C_Salary.Tax5 / 100), "#.00")
                        C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                    ElseIf C_Salary.Step5 <> 0 And C_Salary.Tax5 = 0 Then
                        C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                        If C_Salary.V_TaxPayCom > C_Salary.Step5 Then
                            C_Salary.V_TaxPayCom = C_Salary.Step5
                        End If
                        C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                        C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (C_Salary.Tax5 / 100), "#.00")
                        C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                    Else
                        C_Salary.V_TaxPayCom = 0
                        C_Salary.V_TaxPayEmp = 0

                    End If
                End If
            Else
                ' Val turns V_Period into a number, and the comparison is true when the current
                ' period equals V_TotalPeriod. For example, with V_TotalPeriod 2, a period "2"
                ' takes this last-period branch, while "1" takes the Else branch further down.
                If C_Salary.V_TotalPeriod = Val(C_Salary.V_Period) & "" Then
                    ' From here on, the allowance and expense totals are limited to the current
                    ' PayPeriod. The A20 and E5 month totals are still taken for the whole month.
                    sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & Me.TmpSqlNoPeriod & " and PRT_Payment.PayPeriod = '" & C_Salary.V_Period & "'" & Me.WhereAllow
                    daAllow.GetDataset(dsAllow, sqlStr, "Allow")
                    sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & Me.TmpSqlNoPeriod & " and PRT_Payment.PayPeriod = '" & C_Salary.V_Period & "'" & Me.WhereExp
                    daExp.GetDataset(dsExp, sqlStr, "Exp")

                    sqlStr = LoadSQLPayroll.sqlSumAmount & " Where PRT_Payment.PayYear = '" & C_Salary.V_Year & "' and PRT_Payment.PayMonth = '" & Trim(C_Salary.V_Month).PadLeft(2, "0") & "' and PRT_Payment.PersonID=" & C_Salary.V_PersonID & WhereTax_Allow
                    daTaxcomP.GetDataset(dsTaxcomP, sqlStr, "TaxcomP")
                    sqlStr = LoadSQLPayroll.sqlSumAmount & " Where PRT_Payment.PayYear = '" & C_Salary.V_Year & "' and PRT_Payment.PayMonth = '" & Trim(C_Salary.V_Month).PadLeft(2, "0") & "' and PRT_Payment.PersonID=" & C_Salary.V_PersonID & TmpTax_Exp
                    daTaxcomEmp.GetDataset(dsTaxcomEmp, sqlStr, "TaxcomEmp")
                    Sum_Allow = Val(dsAllow.Tables("Allow").Rows(0).Item("Sum") & "")
                    Sum_Exp = Val(dsExp.Tables("Exp").Rows(0).Item("Sum") & "")
                    Sum_Allow = Sum_Allow - Sum_Exp
                    PayAllow = Sum_Allow

                    PayExp = Val(dsTaxcomP.Tables("TaxcomP").Rows(0).Item("Sum") & "")
                    Dim PayExpEmp As Double = Val(dsTaxcomEmp.Tables("TaxcomEmp").Rows(0).Item("Sum") & "")
                    ' The last period uses different formulas. The gross-up does not subtract T1,
                    ' the cap is checked against the share plus PayExp, and the employee tax
                    ' neither subtracts T1 nor deducts PayExpEmp.
                    If PayAllow <= C_Salary.T1 Then
                        If C_Salary.Step1 <> 0 And Tax1 <> 0 Then
                            If C_Salary.Step1 = 0 And Tax1 <> 0 Then
                                C_Salary.V_TaxPayCom = 0
                            Else
                                ' This is PayAllow / 19 with no threshold taken off. For example,
                                ' PayAllow 1,900,000 gives 100,000.00.
                                C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow, "#.00")
                                ' The cap covers the share together with what was already paid as
                                ' A20. With Step1 80,000 and PayExp 30,000, the 100,000 share
                                ' gives 130,000 > 80,000, so the share becomes 50,000 and the two
                                ' together equal the cap.
                                If C_Salary.V_TaxPayCom + PayExp > C_Salary.Step1 Then
                                    C_Salary.V_TaxPayCom = C_Salary.Step1 - PayExp
                                End If
                            End If
                            ' The base is PayAllow plus the share after the PayExp adjustment,
                            ' with nothing added back. Continuing: (1,900,000 + 50,000) × Tax1/100
                            ' at 10 gives 195,000.00.
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom) * (Tax1 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp

                        ElseIf C_Salary.Step1 <> 0 And Tax1 = 0 Then
                            ' In the first band's cap-only case, the share is capped at Step1 by
                            ' itself and PayExp is subtracted afterwards, every time. The other
                            ' last-period bands instead reduce the share to StepN - PayExp only
                            ' when the sum exceeds the cap.
                            C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow, "#.00")
                            If C_Salary.V_TaxPayCom > C_Salary.Step1 Then
                                C_Salary.V_TaxPayCom = C_Salary.Step1
                            End If
                            C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom) * (Tax1 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp
                        Else
                            C_Salary.V_TaxPayCom = 0
                            C_Salary.V_TaxPayEmp = 0
                        End If
                    ElseIf PayAllow <= C_Salary.T2 Then
                        ' Same last-period formulas with Step2 and Tax2. The base is still not
                        ' reduced by any threshold.
                        If C_Salary.Step2 <> 0 And C_Salary.Tax2 <> 0 Then
                            If C_Salary.Step2 = 0 And C_Salary.Tax2 <> 0 Then
                                C_Salary.V_TaxPayCom = 0
                            Else
                                C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow, "#.00")

                                ' The share is left untouched while share + PayExp stays within
                                ' Step2. Otherwise it is set so that the two add up to exactly
                                ' Step2.
                                If C_Salary.V_TaxPayCom + PayExp > C_Salary.Step2 Then
                                    C_Salary.V_TaxPayCom = C_Salary.Step2 - PayExp
                                End If
                            End If
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom) * (C_Salary.Tax2 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp
                        ElseIf C_Salary.Step2 <> 0 And C_Salary.Tax2 = 0 Then
                            ' Cap-only case. The share is adjusted just as above, and a zero Tax2
                            ' makes the employee tax 0.
                            C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow, "#.00")
                            If C_Salary.V_TaxPayCom + PayExp > C_Salary.Step2 Then
                                C_Salary.V_TaxPayCom = C_Salary.Step2 - PayExp
                            End If
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom) * (C_Salary.Tax2 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp
                        Else
                            C_Salary.V_TaxPayCom = 0
                            C_Salary.V_TaxPayEmp = 0
                        End If
                    ElseIf PayAllow <= C_Salary.T3 Then
                        ' Same last-period pattern with Step3 and Tax3.
                        If C_Salary.Step3 <> 0 And C_Salary.Tax3 <> 0 Then
                            If C_Salary.Step3 = 0 And C_Salary.Tax3 <> 0 Then
                                C_Salary.V_TaxPayCom = 0
                            Else
                                C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow, "#.00")
                                If C_Salary.V_TaxPayCom + PayExp > C_Salary.Step3 Then
                                    C_Salary.V_TaxPayCom = C_Salary.Step3 - PayExp
                                End If
                            End If
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom) * (C_Salary.Tax3 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp
                        ElseIf C_Salary.Step3 <> 0 And C_Salary.Tax3 = 0 Then
                            C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow, "#.00")
                            If C_Salary.V_TaxPayCom + PayExp > C_Salary.Step3 Then
                                C_Salary.V_TaxPayCom = C_Salary.Step3 - PayExp
                            End If
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom) * (C_Salary.Tax3 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp
                        Else
                            C_Salary.V_TaxPayCom = 0
                            C_Salary.V_TaxPayEmp = 0
                        End If
                    ElseIf PayAllow <= C_Salary.T4 Then
                        ' Same last-period pattern with Step4 and Tax4.
                        If C_Salary.Step4 <> 0 And C_Salary.Tax4 <> 0 Then
                            If C_Salary.Step4 = 0 And C_Salary.Tax4 <> 0 Then
                                C_Salary.V_TaxPayCom = 0
                            Else
                                C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow, "#.00")

                                If C_Salary.V_TaxPayCom + PayExp > C_Salary.Step4 Then
                                    C_Salary.V_TaxPayCom = C_Salary.Step4 - PayExp
                                End If
                            End If
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom) * (C_Salary.Tax4 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp
                        ElseIf C_Salary.Step4 <> 0 And C_Salary.Tax4 = 0 Then
                            C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow, "#.00")

                            If C_Salary.V_TaxPayCom + PayExp > C_Salary.Step4 Then
                                C_Salary.V_TaxPayCom = C_Salary.Step4 - PayExp
                            End If
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom) * (C_Salary.Tax4 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp
                        Else
                            C_Salary.V_TaxPayCom = 0
                            C_Salary.V_TaxPayEmp = 0
                        End If
                    ElseIf PayAllow <= C_Salary.T5 Then
                        ' Same last-period pattern with Step5 and Tax5. A PayAllow above T5 leaves
                        ' both results as they were.
                        If C_Salary.Step5 <> 0 And C_Salary.Tax5 <> 0 Then
                            If C_Salary.Step5 = 0 And C_Salary.Tax5 <> 0 Then
                                C_Salary.V_TaxPayCom = 0
                            Else
                                C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow, "#.00")

                                If C_Salary.V_TaxPayCom + PayExp > C_Salary.Step5 Then
                                    C_Salary.V_TaxPayCom = C_Salary.Step5 - PayExp
                                End If
                            End If
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom) * (C_Salary.Tax5 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp
                        ElseIf C_Salary.Step5 <> 0 And C_Salary.Tax5 = 0 Then
                            C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow, "#.00")

                            If C_Salary.V_TaxPayCom + PayExp > C_Salary.Step5 Then
                                C_Salary.V_TaxPayCom = C_Salary.Step5 - PayExp
                            End If
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom) * (C_Salary.Tax5 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp
                        Else
                            C_Salary.V_TaxPayCom = 0
                            C_Salary.V_TaxPayEmp = 0

                        End If
                    End If
                Else
                    ' This is an earlier period of a multi-period payroll. The totals are filtered
                    ' by PayPeriod as in the last-period branch, but the tax is computed with the
                    ' single-period formulas, which subtract T1 and deduct both PayExp and
                    ' PayExpEmp.
                    sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & Me.TmpSqlNoPeriod & " and PRT_Payment.PayPeriod = '" & C_Salary.V_Period & "'" & Me.WhereAllow
                    daAllow.GetDataset(dsAllow, sqlStr, "Allow")
                    sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & Me.TmpSqlNoPeriod & " and PRT_Payment.PayPeriod = '" & C_Salary.V_Period & "'" & Me.WhereExp
                    daExp.GetDataset(dsExp, sqlStr, "Exp")

                    ' The A20 and E5 totals ignore PayPeriod, so every period in a month sees the
                    ' month's full amounts.
                    sqlStr = LoadSQLPayroll.sqlSumAmount & " Where PRT_Payment.PayYear = '" & C_Salary.V_Year & "' and PRT_Payment.PayMonth = '" & Trim(C_Salary.V_Month).PadLeft(2, "0") & "' and PRT_Payment.PersonID=" & C_Salary.V_PersonID & WhereTax_Allow
                    daTaxcomP.GetDataset(dsTaxcomP, sqlStr, "TaxcomP")
                    sqlStr = LoadSQLPayroll.sqlSumAmount & " Where PRT_Payment.PayYear = '" & C_Salary.V_Year & "' and PRT_Payment.PayMonth = '" & Trim(C_Salary.V_Month).PadLeft(2, "0") & "' and PRT_Payment.PersonID=" & C_Salary.V_PersonID & TmpTax_Exp
                    daTaxcomEmp.GetDataset(dsTaxcomEmp, sqlStr, "TaxcomEmp")
                    ' This is the same DBNull-to-zero reading as on the other paths. The net base
                    ' is allowances minus taxable expenses for this period only.
                    Sum_Allow = Val(dsAllow.Tables("Allow").Rows(0).Item("Sum") & "")
                    Sum_Exp = Val(dsExp.Tables("Exp").Rows(0).Item("Sum") & "")
                    Sum_Allow = Sum_Allow - Sum_Exp
                    PayAllow = Sum_Allow

                    PayExp = Val(dsTaxcomP.Tables("TaxcomP").Rows(0).Item("Sum") & "")
                    Dim PayExpEmp As Double = Val(dsTaxcomEmp.Tables("TaxcomEmp").Rows(0).Item("Sum") & "")

                    ' The bands and formulas repeat the single-period branch exactly. A change to
                    ' one of them normally has to be made in both places to keep the periods
                    ' consistent.
                    If PayAllow <= C_Salary.T1 Then
                        If C_Salary.Step1 <> 0 And Tax1 <> 0 Then
                            If C_Salary.Step1 = 0 And Tax1 <> 0 Then
                                C_Salary.V_TaxPayCom = 0
                            Else
                                ' (PayAllow - T1) / 19, capped at Step1. For example, a period
                                ' base of 690,000 with T1 500,000 gives 10,000.00.
                                C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                                If C_Salary.V_TaxPayCom > C_Salary.Step1 Then
                                    C_Salary.V_TaxPayCom = C_Salary.Step1
                                End If
                            End If
                            C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (Tax1 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                        ElseIf C_Salary.Step1 <> 0 And Tax1 = 0 Then
                            C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                            If C_Salary.V_TaxPayCom > C_Salary.Step1 Then
                                C_Salary.V_TaxPayCom = C_Salary.Step1
                            End If
                            C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (Tax1 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                        Else
                            C_Salary.V_TaxPayCom = 0
                            C_Salary.V_TaxPayEmp = 0
                        End If
                    ElseIf PayAllow <= C_Salary.T2 Then
                        ' Band 2 of the non-last-period path, using Step2 and Tax2 with T1 still
                        ' subtracted.
                        If C_Salary.Step2 <> 0 And C_Salary.Tax2 <> 0 Then
                            If C_Salary.Step2 = 0 And C_Salary.Tax2 <> 0 Then
                                C_Salary.V_TaxPayCom = 0
                            Else
                                C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                                If C_Salary.V_TaxPayCom > C_Salary.Step2 Then
                                    C_Salary.V_TaxPayCom = C_Salary.Step2
                                End If
                            End If
                            C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (C_Salary.Tax2 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                        ElseIf C_Salary.Step2 <> 0 And C_Salary.Tax2 = 0 Then
                            C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                            If C_Salary.V_TaxPayCom > C_Salary.Step2 Then
                                C_Salary.V_TaxPayCom = C_Salary.Step2
                            End If
                            C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (C_Salary.Tax2 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                        Else
                            C_Salary.V_TaxPayCom = 0
                            C_Salary.V_TaxPayEmp = 0
                        End If
                    ElseIf PayAllow <= C_Salary.T3 Then
                        ' Band 3 of the non-last-period path, using Step3 and Tax3.
                        If C_Salary.Step3 <> 0 And C_Salary.Tax3 <> 0 Then
                            If C_Salary.Step3 = 0 And C_Salary.Tax3 <> 0 Then
                                C_Salary.V_TaxPayCom = 0
                            Else
                                C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                                If C_Salary.V_TaxPayCom > C_Salary.Step3 Then
                                    C_Salary.V_TaxPayCom = C_Salary.Step3
                                End If
                            End If
                            C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (C_Salary.Tax3 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                        ElseIf C_Salary.Step3 <> 0 And C_Salary.Tax3 = 0 Then
                            C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                            If C_Salary.V_TaxPayCom > C_Salary.Step3 Then
                                C_Salary.V_TaxPayCom = C_Salary.Step3
                            End If
                            C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (C_Salary.Tax3 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                        Else
                            C_Salary.V_TaxPayCom = 0
                            C_Salary.V_TaxPayEmp = 0
                        End If
                    ElseIf PayAllow <= C_Salary.T4 Then
                        ' Band 4 of the non-last-period path, using Step4 and Tax4.
                        If C_Salary.Step4 <> 0 And C_Salary.Tax4 <> 0 Then
                            If C_Salary.Step4 = 0 And C_Salary.Tax4 <> 0 Then
                                C_Salary.V_TaxPayCom = 0
                            Else
                                C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                                If C_Salary.V_TaxPayCom > C_Salary.Step4 Then
                                    C_Salary.V_TaxPayCom = C_Salary.Step4
                                End If
                            End If
                            C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (C_Salary.Tax4 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                        ElseIf C_Salary.Step4 <> 0 And C_Salary.Tax4 = 0 Then
                            C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                            If C_Salary.V_TaxPayCom > C_Salary.Step4 Then
                                C_Salary.V_TaxPayCom = C_Salary.Step4
                            End If
                            C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (C_Salary.Tax4 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                        Else
                            C_Salary.V_TaxPayCom = 0
                            C_Salary.V_TaxPayEmp = 0
                        End If
                    ElseIf PayAllow <= C_Salary.T5 Then
                        ' Band 5 of the non-last-period path. Nothing is assigned when PayAllow is
                        ' above T5.
                        If C_Salary.Step5 <> 0 And C_Salary.Tax5 <> 0 Then
                            If C_Salary.Step5 = 0 And C_Salary.Tax5 <> 0 Then
                                C_Salary.V_TaxPayCom = 0
                            Else
                                C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                                If C_Salary.V_TaxPayCom > C_Salary.Step5 Then
                                    C_Salary.V_TaxPayCom = C_Salary.Step5
                                End If
                            End If
                            C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (C_Salary.Tax5 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                        ElseIf C_Salary.Step5 <> 0 And C_Salary.Tax5 = 0 Then
                            C_Salary.V_TaxPayCom = Format(0.05263157894736842 * PayAllow - C_Salary.T1 / 19, "#.00")
                            If C_Salary.V_TaxPayCom > C_Salary.Step5 Then
                                C_Salary.V_TaxPayCom = C_Salary.Step5
                            End If
                            C_Salary.V_TaxPayCom = C_Salary.V_TaxPayCom - PayExp
                            C_Salary.V_TaxPayEmp = Format((PayAllow + C_Salary.V_TaxPayCom + PayExp - C_Salary.T1) * (C_Salary.Tax5 / 100), "#.00")
                            C_Salary.V_TaxPayEmp = C_Salary.V_TaxPayEmp - PayExpEmp
                        Else
                            C_Salary.V_TaxPayCom = 0
                            C_Salary.V_TaxPayEmp = 0

                        End If
                    End If
                End If
            End If
        Else
            ' Flat-rate path. The allowance total uses the same company filter, but no period
            ' filter is added beyond TmpSqlNoPeriod, and the month A20 and E5 queries are not run.
            sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & Me.TmpSqlNoPeriod & Me.WhereAllow
            daAllow.GetDataset(dsAllow, sqlStr, "Allow")
            ' The expense total comes from the filter that leaves out IncomeAuto 'E7' rows, so
            ' those expenses still count toward the taxable base here.
            sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & Me.TmpSqlNoPeriod & TmpSQL_Tax_Allow
            daExp.GetDataset(dsExp, sqlStr, "Exp")
            Sum_Allow = Val(dsAllow.Tables("Allow").Rows(0).Item("Sum") & "")
            Sum_Exp = Val(dsExp.Tables("Exp").Rows(0).Item("Sum") & "")
            ' The net base is allowances minus the non-E7 taxable expenses. For example, 2,000,000
            ' - 0 gives 2,000,000.
            Sum_Allow = Sum_Allow - Sum_Exp

            PayAllow = Sum_Allow
            ' The rates are checked from Tax5 down to Tax1, and the first non-zero one is applied
            ' to the whole base, with no threshold and no rounding. With Tax5 = 0 and Tax4 = 24, a
            ' base of 2,000,000 gives 480,000. If all five rates are zero, V_TaxPayEmp is not
            ' assigned.
            If C_Salary.Tax5 <> 0 Then
                C_Salary.V_TaxPayEmp = PayAllow * C_Salary.Tax5 / 100
            ElseIf C_Salary.Tax4 <> 0 Then
                C_Salary.V_TaxPayEmp = PayAllow * C_Salary.Tax4 / 100
            ElseIf C_Salary.Tax3 <> 0 Then
                C_Salary.V_TaxPayEmp = PayAllow * C_Salary.Tax3 / 100
            ElseIf C_Salary.Tax2 <> 0 Then
                C_Salary.V_TaxPayEmp = PayAllow * C_Salary.Tax2 / 100
            ElseIf Tax1 <> 0 Then
                C_Salary.V_TaxPayEmp = PayAllow * Tax1 / 100
            End If
            ' On this path the company bears no tax, so its share is always reset to zero.
            C_Salary.V_TaxPayCom = 0

        End If
    End Sub

End Class
