' Builds the running taxable-income totals for the person in C_Salary.V_PersonID, which the tax
' step reads afterwards. It first loads spouse figures. It then sums earlier payment rows with the
' shared sqlSumAmount query, using different WHERE tails, and adds this period's salary part from
' the A1 row of dsAdd. The results go into V_TaxSum and V_TaxSumPersonCom. Index 0 of each pair
' includes this period's A_SumTax minus E_SumTax terms and index 1 leaves them out. ChkCust,
' V_TaxMode, V_TaxType and CkPeriodSP pick which terms each total gets.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.Shared
Imports Microsoft.Office.Interop
Imports ClosedXML
Imports ClosedXML.Excel
Imports System.Data
Imports CrystalDecisions.CrystalReports

Partial Public Class C_ProcessSalary


    Sub LoadTax()
        Dim daa As New Mydata(adoConn)
        Dim dsa As New DataSet
        TotalIncomeSP = 0
        ' Embedded quotes in the person ID are doubled before it is put into the literal. Rows(0)
        ' is read below without a count check, so the person must have a PRT_DataPay row.
        sqlStr = "select  PRT_DataPay.*,PNT_PersonDetail.MaritalID from PRT_DataPay Inner Join PNT_PersonDetail ON PRT_DataPay.PersoniD=PNT_PersonDetail.PersonID where PNT_PersonDetail.PersonID='" & Replace(CStr(C_Salary.V_PersonID), "'", "''") & "'"
        daa.GetDataset(dsa, sqlStr, "Reduce")
        ' Spouse figures count only when MaritalID is 2, WorkSpouseID is "Y" and SpouseTaxTypeID
        ' is "C". Appending "" turns DBNull into an empty string, which Val reads as 0. The
        ' resulting TotalIncome is added to every total at the end.
        If Val(dsa.Tables("Reduce").Rows(0)("MaritalID") & "") = 2 And Trim(dsa.Tables("Reduce").Rows(0)("WorkSpouseID") & "") = "Y" And Trim(dsa.Tables("Reduce").Rows(0)("SpouseTaxTypeID") & "") = "C" Then
            TotalIncome = Val(dsa.Tables("Reduce").Rows(0)("SpTotalIncome") & "")
            TotalIncomeSP = TotalIncome
            SPSSF = Val(dsa.Tables("Reduce").Rows(0)("SPSSF") & "")
            SPTax = Val(dsa.Tables("Reduce").Rows(0)("SPTax") & "")
            SPPF = Val(dsa.Tables("Reduce").Rows(0)("SPPF") & "")
        Else
            TotalIncome = 0
            TotalIncomeSP = TotalIncome
            SPSSF = 0
            SPTax = 0
            SPPF = 0
        End If
        Dim WhereTax As String

        ' WhereAllow and WhereExp are class-level state, so their last values remain visible to
        ' other members after this call.
        WhereAllow = " and  PR_ConfigIncome.IncomeType='A'   and PR_ConfigIncome.id_company  = " & CompanyID & "  and  PR_ConfigIncome.InComeAuto<>'A18'   and PRT_Payment.InComeAuto <> 'A20' and PR_ConfigIncome.InComeTax=1 "
        ' Same allowance filter, further limited to the income codes listed for this person in
        ' prm_ConfigTaxCom. It feeds the per-person ("Com") totals.
        WhereTax = " and  PR_ConfigIncome.IncomeType='A' and PR_ConfigIncome.InComeTax=1   and PR_ConfigIncome.InComeAuto<>'A18'   and PR_ConfigIncome.InComeAuto<>'A20' and PR_ConfigIncome.id_company  = " & CompanyID & _
            " and  (Prt_Payment.IncomeAuto  IN     (SELECT     incomeauto FROM prm_ConfigTaxCom Where personid = " & C_Salary.V_PersonID & " )) "


        WhereExp = " and  PR_ConfigIncome.IncomeType='E' and PR_ConfigIncome.InComeTax=1  and PR_ConfigIncome.InComeAuto<>'E5'  and PR_ConfigIncome.InComeAuto<>'E6'   and PR_ConfigIncome.InComeAuto<>'E7'   and PR_ConfigIncome.InComeAuto<>'E8' and PR_ConfigIncome.id_company  = " & CompanyID & "   "
        Dim whereExpTaxCom As String

        whereExpTaxCom = " and  PR_ConfigIncome.IncomeType='E' and PR_ConfigIncome.InComeTax=1  and PR_ConfigIncome.InComeAuto<>'E5'  and PR_ConfigIncome.InComeAuto<>'E6'   and PR_ConfigIncome.InComeAuto<>'E7'   and PR_ConfigIncome.InComeAuto<>'E8' and PR_ConfigIncome.id_company  = " & CompanyID & _
            "   and  (Prt_Payment.IncomeAuto  IN     (SELECT     incomeauto FROM prm_ConfigTaxCom Where personid = " & C_Salary.V_PersonID & " )) "

        ' On the first run a target table may not exist yet. Tables() then returns Nothing, and
        ' the empty Catch lets the method go on to fill it.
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

        ' All the sums share the sqlSumAmount text and the TmpSqlYear4 condition. Only the filter
        ' appended after them differs, and each result is read from the "Sum" column of row 0.
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlYear4 & WhereAllow
        daAllow.GetDataset(dsAllow, sqlStr, "Allow")

        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlYear4 & WhereExp
        daExp.GetDataset(dsExp, sqlStr, "Exp")

        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlYear4 & WhereTax
        da.GetDataset(ds, sqlStr, "PersonTax")
        C_Salary.V_TaxSumPastCom = Val(ds.Tables("PersonTax").Rows(0)("Sum") & "")

        ' The table is emptied before the expense query reuses it. This keeps the allowance row
        ' just read out of row 0.
        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlYear4 & whereExpTaxCom
        Try
            ds.Tables("PersonTax").Clear()
        Catch ex As Exception
        End Try

        da.GetDataset(ds, sqlStr, "PersonTax")

        ' Example: listed allowances of 150000 and listed expenses of 5000 give V_TaxSumPastCom =
        ' 145000.
        C_Salary.V_TaxSumPastCom = C_Salary.V_TaxSumPastCom - Val(ds.Tables("PersonTax").Rows(0)("Sum") & "")

        ' Example: past allowances of 300000 and expenses of 20000 give V_TaxSumPast = 280000.
        C_Salary.V_TaxSumPast = Val(dsAllow.Tables("Allow").Rows(0)("Sum") & "") - Val(dsExp.Tables("Exp").Rows(0)("Sum") & "")




        Try
            dsTmp.Clear()
        Catch ex As Exception
        End Try

        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlYear4 & " and PRT_Payment.IncomeAuto='E5' and PR_ConfigIncome.id_company  = " & CompanyID & " "
        daTmp.GetDataset(dsTmp, sqlStr, "Tmp")
        ' The spouse's SPTax is folded into the past payment sum for code E5.
        C_Salary.V_TaxSumPayPast = Val(dsTmp.Tables("Tmp").Rows(0)("Sum") & "") + SPTax

        Try
            dsTmpTax.Clear()
        Catch ex As Exception
        End Try

        sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlYear4 & " and PRT_Payment.IncomeAuto='A20' and PR_ConfigIncome.id_company  = " & CompanyID & " "
        daTmpTax.GetDataset(dsTmpTax, sqlStr, "Tmp")
        C_Salary.V_TaxSumPayPastCom = Val(dsTmpTax.Tables("Tmp").Rows(0)("Sum") & "")


        ' The A1 row of dsAdd decides how this period's net salary counts. If none exists, drr(0)
        ' throws.
        drr = dsAdd.Tables("Add").Select("IncomeAuto='A1'")
        ' Net salary not marked as taxable contributes nothing beyond the past sums.
        If drr(0)("IncomeTax") = False Then
            C_Salary.V_TaxSumbeyond = 0
        Else
            If drr(0)("IncomeFix") = False Then 'True: รายการเงินได้/หักแบบเหมาจ่าย
                ' When A1 is not fixed, the net salary is taken as it is. The Com figure is set
                ' only if dvPersonTaxCom holds an A1 row. Otherwise V_TaxSumbeyondCom keeps
                ' whatever value it had, because nothing here resets it.
                C_Salary.V_TaxSumbeyond = C_Salary.V_SumSalaryNet
                dvPersonTaxCom.RowFilter = "IncomeAuto= 'A1' "
                If dvPersonTaxCom.Count <> 0 Then
                    C_Salary.V_TaxSumbeyondCom = C_Salary.V_SumSalaryNet
                End If

            Else
                ' CkPeriodSP picks between Cal_SumTax and Cal_SumTaxSal for the fixed A1 amount.
                ' The same choice then applies to the Com figure.
                If CkPeriodSP = 0 Then
                    C_Salary.V_TaxSumbeyond = Cal_SumTax("A1", C_Salary.V_SumSalaryNet, False)

                    dvPersonTaxCom.RowFilter = "IncomeAuto= 'A1' "
                    If dvPersonTaxCom.Count <> 0 Then
                        C_Salary.V_TaxSumbeyondCom = Cal_SumTax("A1", C_Salary.V_SumSalaryNet, False)
                    End If
                Else
                    C_Salary.V_TaxSumbeyond = Cal_SumTaxSal("A1", C_Salary.V_SumSalaryNet, False)
                    dvPersonTaxCom.RowFilter = "IncomeAuto= 'A1' "
                    If dvPersonTaxCom.Count <> 0 Then
                        C_Salary.V_TaxSumbeyondCom = Cal_SumTaxSal("A1", C_Salary.V_SumSalaryNet, False)
                    End If
                End If

            End If
        End If
        ' The fixed-income total for this run is the taxable allowance total minus the taxable
        ' expense total.
        C_Salary.V_TaxSumFix = C_Salary.A_SumTotalTax - C_Salary.E_SumTotalTax

        ' This customer setting adds V_TaxSumbeyond in both modes. Outside tax mode "C", it also
        ' adds V_TaxSumPayPastCom to all four totals.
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
            ' With tax type "C" and CkPeriodSP = 1, the A1 salary term V_TaxSumbeyond is left out
            ' of V_TaxSum.
            If C_Salary.V_TaxType = "C" And CkPeriodSP = 1 Then

                C_Salary.V_TaxSum(0) = C_Salary.V_TaxSumPast + C_Salary.V_TaxSumFix + (C_Salary.A_SumTax - C_Salary.E_SumTax) + TotalIncome

                C_Salary.V_TaxSum(1) = C_Salary.V_TaxSumPast + C_Salary.V_TaxSumFix + TotalIncome
            Else

                C_Salary.V_TaxSum(0) = C_Salary.V_TaxSumPast + C_Salary.V_TaxSumbeyond + C_Salary.V_TaxSumFix + (C_Salary.A_SumTax - C_Salary.E_SumTax) + TotalIncome

                C_Salary.V_TaxSum(1) = C_Salary.V_TaxSumPast + C_Salary.V_TaxSumbeyond + C_Salary.V_TaxSumFix + TotalIncome
            End If

            If ChkCust = "veltenor" Then
                ' When there is no Com expense but there is a general expense, and the Com
                ' allowance covers that expense, the general expense is subtracted instead.
                ' Example: A_SumTaxCom 10000, E_SumTaxCom 0 and E_SumTax 2000 add 8000 rather than
                ' 10000.
                If C_Salary.E_SumTaxCom = 0 And C_Salary.E_SumTax <> 0 And (C_Salary.A_SumTaxCom - C_Salary.E_SumTax) >= 0 Then
                    C_Salary.V_TaxSumPersonCom(0) = C_Salary.V_TaxSumPastCom + C_Salary.V_TaxSumbeyondCom + (C_Salary.A_SumTotalTaxCom - C_Salary.E_SumTotalTaxCom) + (C_Salary.A_SumTaxCom - C_Salary.E_SumTax) + TotalIncome

                    C_Salary.V_TaxSumPersonCom(1) = C_Salary.V_TaxSumPastCom + C_Salary.V_TaxSumbeyondCom + (C_Salary.A_SumTotalTaxCom - C_Salary.E_SumTotalTaxCom) + TotalIncome
                Else
                    C_Salary.V_TaxSumPersonCom(0) = C_Salary.V_TaxSumPastCom + C_Salary.V_TaxSumbeyondCom + (C_Salary.A_SumTotalTaxCom - C_Salary.E_SumTotalTaxCom) + (C_Salary.A_SumTaxCom - C_Salary.E_SumTaxCom) + TotalIncome

                    C_Salary.V_TaxSumPersonCom(1) = C_Salary.V_TaxSumPastCom + C_Salary.V_TaxSumbeyondCom + (C_Salary.A_SumTotalTaxCom - C_Salary.E_SumTotalTaxCom) + TotalIncome

                End If

                ' V_TaxSumAmountsumtaxPast is assigned only under this customer setting. For all
                ' other settings it keeps its earlier value.
                C_Salary.V_TaxSumAmountsumtaxPast = C_Salary.V_TaxSumPast + C_Salary.V_TaxSumPayPastCom + C_Salary.V_TaxSumbeyond + C_Salary.V_TaxSumFix

            Else
                ' Default Com totals: past listed sums, the Com share of A1, the fixed Com
                ' difference and, for index 0 only, this period's Com difference.
                C_Salary.V_TaxSumPersonCom(0) = C_Salary.V_TaxSumPastCom + C_Salary.V_TaxSumbeyondCom + (C_Salary.A_SumTotalTaxCom - C_Salary.E_SumTotalTaxCom) + (C_Salary.A_SumTaxCom - C_Salary.E_SumTaxCom) + TotalIncome

                C_Salary.V_TaxSumPersonCom(1) = C_Salary.V_TaxSumPastCom + C_Salary.V_TaxSumbeyondCom + (C_Salary.A_SumTotalTaxCom - C_Salary.E_SumTotalTaxCom) + TotalIncome

            End If

        End If

    End Sub



End Class
