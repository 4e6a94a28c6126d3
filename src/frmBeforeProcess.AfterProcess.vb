' Fills the after-process view of a payroll form for the employee in tmpID and the pay period in
' TmpPeriod, and writes audit rows to PRT_LogFile. ShowAfterProcess drives the load. It reads the
' employee's PRT_Payment rows joined to PR_ConfigIncome three times: first all incomes of types A
' and Z, to pick out the A21, A22 and A0 amounts and derive the net income total; then only the
' remaining type A incomes for the income grid; then the type E deductions. On a full load it then
' calls ShowAfterProcess_Temp and ShowSettingOT, in that order. The methods share form-level state
' rather than passing values: sqlStr is overwritten by each query, the data sets, views and text
' boxes are reused across calls, and CompanyID, Lang and ChkCust steer the queries and branches.
' Option Compare Text makes the = string tests here case-insensitive, so Lang = "e" also takes the
' English branch.
Option Compare Text

Imports System.data.sqlclient
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmBeforeProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one audit row to PRT_LogFile from the caller's values plus the form-level UserName,
    ''' ComName, CompanyNameT and CompanyID, with the current time passed through ConvertDateTime. A
    ''' fresh connExecute is created on every call, so no executor state carries over from an
    ''' earlier save.
    ''' </summary>
    Public Sub SaveLogFileBe(ByVal TmpPersonCode As String, ByVal TmpPos As Integer, ByVal TmpEditType As String, ByVal TmpOldValue As String, ByVal TmpNewValue As String, ByVal TmpMem As String)
        '******************************Save to LogFile การแก้ไขข้อมูล***********************
        cExecuteBe = New connExecute("")
        ' The executor calls run in the fixed order BeginTransaction, then setting sqlStr,
        ' cmdConnection, Transaction, ExecuteNonQuery and Commit; the statement text is assigned
        ' before any of the command calls that follow it.
        cExecuteBe.BeginTransaction()
        ' Each text value has its single quotes doubled before it is placed between quotes, so a
        ' value such as O'Brien is written as O''Brien and stays inside its literal; CompanyID is
        ' appended as it stands.
        sqlStr = " Insert into PRT_LogFile (PersonCode, EditType, OldValue, NewValue, UserName, LUP , Mem , ComName , CompanyName , companyID ) values (" _
                   & "'" & Replace(TmpPersonCode, "'", "''") & "'  , " _
                   & "'" & Replace(TmpEditType, "'", "''") & "'   , " _
                   & "'" & Replace(TmpOldValue, "'", "''") & "'  ,  " _
                   & "'" & Replace(TmpNewValue, "'", "''") & "' , " _
                   & "'" & Replace(UserName, "'", "''") & "'  , " _
                   & "'" & ConvertDateTime(Now) & "'  , " _
                   & "'" & Replace(TmpMem, "'", "''") & "' , " _
                   & "'" & Replace(ComName, "'", "''") & "'  , " _
                   & "'" & Replace(CompanyNameT, "'", "''") & "', " _
                   & "'" & CompanyID & "' )  "
        cExecuteBe.sqlStr = sqlStr
        cExecuteBe.cmdConnection()
        cExecuteBe.Transaction()
        cExecuteBe.ExecuteNonQuery("")
        cExecuteBe.Commit()
    End Sub

    ''' <summary>
    ''' Steps through the DataPerson table once per row, reading the first value of GridEX1 and then
    ''' moving to the next record through DS_MoveNext, which hands back the data set that replaces
    ''' dsDataPerson.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' A For loop evaluates its upper bound once at entry, so the number of steps is the row
        ' count at the start, even though dsDataPerson is reassigned inside the loop.
        For i As Integer = 0 To dsDataPerson.Tables("DataPerson").Rows.Count - 1
            Dim su As String = Me.GridEX1.GetValue(0)
            dsDataPerson = daDataPerson.DS_MoveNext(Me, dsDataPerson, "DataPerson")
        Next
    End Sub


    ''' <summary>
    ''' Shows btnProcess again when the first tab is chosen; selecting any other tab leaves its
    ''' visibility as it was.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If Me.TabControl1.SelectedIndex = 0 Then
            Me.btnProcess.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Loads tab 1 for the current employee and period: the income grid (GridAllow), the deduction
    ''' grid (GridExp) and the totals txtSSFCom, txtPFCom, txtTotal, txtSumAllow and txtSumExp, then
    ''' refreshes the edited-amounts tab and the OT box.
    ''' </summary>
    Private Sub ShowAfterProcess()
        ' Amount of the extra income code subtracted from the income total for one ChkCust
        ' setting; it stays 0 in every other case.
        Dim c1 As Double = 0
        Dim IDincomeAutosavingcomb As String = ""
        ' Any exception from Clear, for example when the data set does not exist yet, is swallowed
        ' so the load can go on.
        Try
            dsProAllow.Clear()
        Catch ex As Exception
        End Try
        ' Both grids are detached before the reload, so they do not show stale rows while their
        ' data sets are refilled.
        Me.GridAllow.DataSource = Nothing
        Me.GridExp.DataSource = Nothing

        ' A tmpID whose Val is 0, such as "0" or "abc", loads nothing. The grids stay detached,
        ' and the five total boxes keep whatever they showed before, because they are reset only
        ' inside the Else branch.
        If Val(tmpID & "") = 0 Then
        Else
            ' Lang picks the English (IncomeNameE) or Thai (IncomeNameT) income name, aliased as
            ' IncomeName in both branches, so the grid binds to one column name either way. The
            ' period is matched by joining PayYear, PayMonth and PayPeriod as text, so TmpPeriod
            ' must hold those three values in that order. '' AS EditStatus adds an empty column to
            ' every row.
            If Lang = "E" Then
                sqlStr = "SELECT     PRT_Payment.PersonID, PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, " & _
                     " PRT_Payment.IncomeAuto, PRT_Payment.Amount, PRT_Payment.Salary, PRT_Payment.ChkTax, PRT_Payment.ChkSSF,  " & _
                     "     PRT_Payment.ChkPF, PRT_Payment.Cmb1ID, PRT_Payment.Cmb2ID, PRT_Payment.Cmb3ID, PRT_Payment.PositionID,  " & _
                     "    PRT_Payment.NoTawi50, PRT_Payment.Cmb1NameT, PRT_Payment.Cmb2NameT, PRT_Payment.Cmb3NameT, " & _
                     "     PRT_Payment.Cmb4NameT, PRT_Payment.Cmb5NameT, PRT_Payment.Cmb6NameT, PRT_Payment.PositionNameT,   " & _
                     "  PRT_Payment.RatePFEmp, PRT_Payment.RatePFCom, PRT_Payment.Amount_Encrypt, PRT_Payment.Salary_Encrypt,   " & _
                     "    PRT_Payment.Cmb1Code, PRT_Payment.Cmb2Code, PRT_Payment.Cmb3Code, PRT_Payment.Cmb4Code,    " & _
                     "    PRT_Payment.Cmb5Code, PRT_Payment.Cmb6Code, PRT_Payment.PositionCode, PRT_Payment.Chk20,     " & _
                     "     PRT_Payment.IncomeCode, PR_ConfigIncome.ID_Company, PR_ConfigIncome.IncomeID, PR_ConfigIncome.IncomeType,  " & _
                     "    PR_ConfigIncome.IncomeCode AS Expr1 , PR_ConfigIncome.IncomeNameE as IncomeName , " & _
                     " PR_ConfigIncome.IncomeShow, PR_ConfigIncome.IncomeFix, PR_ConfigIncome.IncomeTax, PR_ConfigIncome.IncomeSSF,   " & _
                     "     PR_ConfigIncome.IncomePF, PR_ConfigIncome.IncomeOT, PR_ConfigIncome.IDAllwSect, PR_ConfigIncome.ReportCode1,   " & _
                     "   PR_ConfigIncome.ReportCode3, PR_ConfigIncome.IncomeAuto AS Expr2, PR_ConfigIncome.IncomeCodeFix,  " & _
                     "    PR_ConfigIncome.StatusFix, PR_ConfigIncome.ConfigIncomeID, PR_ConfigIncome.IncomeTypeNum, PR_ConfigIncome.DrCr,   " & _
                     "    PR_ConfigIncome.AccountName, PR_ConfigIncome.IncomeCodeGL, PR_ConfigIncome.IncomeCode2,   " & _
                     "    PR_ConfigIncome.ChkIncCommission, PR_ConfigIncome.IncomeAB, PR_ConfigIncome.IncomeLE, PR_ConfigIncome.IncomeLA,   " & _
                     "   PR_ConfigIncome.IncomeER, PR_ConfigIncome.Prorate, PR_ConfigIncome.Income20, '' AS EditStatus " & _
                     "FROM         PRT_Payment INNER JOIN " & _
                     "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  " & _
                     " WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & ") AND (PR_ConfigIncome.IncomeType = 'A' OR " & _
                     "    PR_ConfigIncome.IncomeType = 'Z') AND (PRT_Payment.PersonID = '" & Replace(tmpID, "'", "''") & "') AND   " & _
                     "   (PRT_Payment.PayYear + PRT_Payment.PayMonth + PRT_Payment.PayPeriod = '" & Replace(TmpPeriod, "'", "''") & "')  " & _
                     "  ORDER BY PR_ConfigIncome.IncomeID "
            Else
                sqlStr = "SELECT     PRT_Payment.PersonID, PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, " & _
                 " PRT_Payment.IncomeAuto, PRT_Payment.Amount, PRT_Payment.Salary, PRT_Payment.ChkTax, PRT_Payment.ChkSSF,  " & _
                 "     PRT_Payment.ChkPF, PRT_Payment.Cmb1ID, PRT_Payment.Cmb2ID, PRT_Payment.Cmb3ID, PRT_Payment.PositionID,  " & _
                 "    PRT_Payment.NoTawi50, PRT_Payment.Cmb1NameT, PRT_Payment.Cmb2NameT, PRT_Payment.Cmb3NameT, " & _
                 "     PRT_Payment.Cmb4NameT, PRT_Payment.Cmb5NameT, PRT_Payment.Cmb6NameT, PRT_Payment.PositionNameT,   " & _
                 "  PRT_Payment.RatePFEmp, PRT_Payment.RatePFCom, PRT_Payment.Amount_Encrypt, PRT_Payment.Salary_Encrypt,   " & _
                 "    PRT_Payment.Cmb1Code, PRT_Payment.Cmb2Code, PRT_Payment.Cmb3Code, PRT_Payment.Cmb4Code,    " & _
                 "    PRT_Payment.Cmb5Code, PRT_Payment.Cmb6Code, PRT_Payment.PositionCode, PRT_Payment.Chk20,     " & _
                 "     PRT_Payment.IncomeCode, PR_ConfigIncome.ID_Company, PR_ConfigIncome.IncomeID, PR_ConfigIncome.IncomeType,  " & _
                 "    PR_ConfigIncome.IncomeCode AS Expr1 , PR_ConfigIncome.IncomeNameT as IncomeName , " & _
                 " PR_ConfigIncome.IncomeShow, PR_ConfigIncome.IncomeFix, PR_ConfigIncome.IncomeTax, PR_ConfigIncome.IncomeSSF,   " & _
                 "     PR_ConfigIncome.IncomePF, PR_ConfigIncome.IncomeOT, PR_ConfigIncome.IDAllwSect, PR_ConfigIncome.ReportCode1,   " & _
                 "   PR_ConfigIncome.ReportCode3, PR_ConfigIncome.IncomeAuto AS Expr2, PR_ConfigIncome.IncomeCodeFix,  " & _
                 "    PR_ConfigIncome.StatusFix, PR_ConfigIncome.ConfigIncomeID, PR_ConfigIncome.IncomeTypeNum, PR_ConfigIncome.DrCr,   " & _
                 "    PR_ConfigIncome.AccountName, PR_ConfigIncome.IncomeCodeGL, PR_ConfigIncome.IncomeCode2,   " & _
                 "    PR_ConfigIncome.ChkIncCommission, PR_ConfigIncome.IncomeAB, PR_ConfigIncome.IncomeLE, PR_ConfigIncome.IncomeLA,   " & _
                 "   PR_ConfigIncome.IncomeER, PR_ConfigIncome.Prorate, PR_ConfigIncome.Income20, '' AS EditStatus " & _
                 "from PRT_Payment Inner Join PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 "where id_company = " & CompanyID & " and (IncomeType='A' or IncomeType='Z') and PRT_Payment.PersonID= '" & Replace(tmpID, "'", "''") & "' " & _
                 "and PRT_Payment.PayYear+ PRT_Payment.PayMonth+PRT_Payment.PayPeriod='" & Replace(TmpPeriod, "'", "''") & "' " & _
                 "order by PR_ConfigIncome.IncomeID "
            End If

            ' This first result holds all type A and Z rows in IncomeID order. It is used for the
            ' SSF, PF and A0 lookups and for the grid total below, and is replaced by the narrower
            ' second query afterwards.
            daProAllow.GetDataset(dsProAllow, sqlStr, "ProAllow")
            ' And binds tighter than Or, so Button2 is disabled when there are no rows, or when
            ' both BtnDeleteAllow and BtnExp are disabled. For example, with 3 rows,
            ' BtnDeleteAllow disabled and BtnExp enabled, the test gives False Or (True And False)
            ' = False, so Button2 is enabled.
            If dsProAllow.Tables("ProAllow").Rows.Count = 0 Or Me.BtnDeleteAllow.Enabled = False And Me.BtnExp.Enabled = False Then
                Me.Button2.Enabled = False
            Else
                Me.Button2.Enabled = True
            End If
            ' The grid is bound to the full A/Z set at this point so that GetTotal below sums
            ' every income row, including A21, A22 and A0.
            Me.GridAllow.SetDataBinding(dsProAllow, "ProAllow")
            dvProAllow = New DataView(dsProAllow.Tables("ProAllow"))

            ' The totals are reset before the lookups, so a code that has no row shows 0 instead
            ' of the previous employee's value.
            Me.txtSSFCom.Text = 0
            Me.txtPFCom.Text = 0
            Me.txtTotal.Text = 0
            Me.txtSumAllow.Text = 0
            Me.txtSumExp.Text = 0
            ' With no rows, the method leaves here with all five totals at 0.
            ' ShowAfterProcess_Temp and ShowSettingOT are then not run, so those panels keep their
            ' earlier content.
            If dvProAllow.Count = 0 Then Exit Sub
            ' Each RowFilter replaces the previous one, and only the first matching row in
            ' IncomeID order is read. If a code appears twice, only the first amount counts.
            dvProAllow.RowFilter = "IncomeAuto='A21'"
            If dvProAllow.Count <> 0 Then
                Me.txtSSFCom.Text = Val(dvProAllow.Item(0).Row("Amount") & "")
            End If
            dvProAllow.RowFilter = "IncomeAuto='A22'"
            If dvProAllow.Count <> 0 Then
                Me.txtPFCom.Text = Val(dvProAllow.Item(0).Row("Amount") & "")
            End If
            dvProAllow.RowFilter = "IncomeAuto='A0'"
            If dvProAllow.Count <> 0 Then
                Me.txtTotal.Text = Val(dvProAllow.Item(0).Row("Amount") & "")
            End If
            ' For this single ChkCust value, the income code held in the first row of the
            ' IncomeAutosavingcomB table is also taken out of the income total. Looking up a
            ' missing table by name returns Nothing, and the resulting exception is swallowed, so
            ' c1 stays 0 in that case.
            If ChkCust = "zalnorex" Then
                Try
                    If ds.Tables("IncomeAutosavingcomB").Rows.Count <> 0 Then
                        IDincomeAutosavingcomb = ds.Tables("IncomeAutosavingcomB").Rows(0).Item("Incomeauto")
                        dvProAllow.RowFilter = "IncomeAuto='" & IDincomeAutosavingcomb & "'"
                        If dvProAllow.Count <> 0 Then
                            c1 = Val(dvProAllow.Item(0).Row("Amount") & "")
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If

            ' The net income is the grid sum of the column at index 1 over all A/Z rows, minus the
            ' A21, A22 and A0 amounts and c1. For example, a sum of 25000 with A21 750, A22 1000,
            ' A0 20000 and c1 0 gives 3250.
            Me.txtSumAllow.Text = Me.GridAllow.GetTotal(Me.GridAllow.RootTable.Columns(1), Janus.Windows.GridEX.AggregateFunction.Sum) - Val(Me.txtSSFCom.Text & "") - Val(Me.txtPFCom.Text & "") - Val(Me.txtTotal.Text & "") - c1

            ' "#0.00" gives two decimals and at least one integer digit, so 3250 becomes "3250.00"
            ' and 0.5 becomes "0.50".
            Me.txtSumAllow.Text = Format(Val(Me.txtSumAllow.Text), "#0.00")

            ' The grid is detached before the clear, so emptying the data set is not reflected row
            ' by row in the bound grid.
            Me.GridAllow.DataSource = Nothing
            Try
                dsProAllow.Clear()
            Catch ex4 As Exception
            End Try

            ' The second income query keeps only type A, leaves out A21, A22 and A0, and orders by
            ' IncomeCode. The grid therefore lists only the ordinary incomes, while the totals
            ' above were taken from the wider A/Z set.
            If Lang = "E" Then
                sqlStr = "SELECT     PRT_Payment.PersonID, PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear,  " & _
                     " PRT_Payment.IncomeAuto, PRT_Payment.Amount, PRT_Payment.Salary, PRT_Payment.ChkTax, PRT_Payment.ChkSSF,   " & _
                     "  PRT_Payment.ChkPF, PRT_Payment.Cmb1ID, PRT_Payment.Cmb2ID, PRT_Payment.Cmb3ID, PRT_Payment.PositionID,    " & _
                     " PRT_Payment.NoTawi50, PRT_Payment.Cmb1NameT, PRT_Payment.Cmb2NameT, PRT_Payment.Cmb3NameT,   " & _
                     "  PRT_Payment.Cmb4NameT, PRT_Payment.Cmb5NameT, PRT_Payment.Cmb6NameT, PRT_Payment.PositionNameT,  " & _
                     " PRT_Payment.Amount_Encrypt, PRT_Payment.Salary_Encrypt, PRT_Payment.Cmb1Code, PRT_Payment.Cmb2Code,   " & _
                     " PRT_Payment.Cmb3Code, PRT_Payment.Cmb4Code, PRT_Payment.Cmb5Code, PRT_Payment.Cmb6Code,   " & _
                     " PRT_Payment.PositionCode, PRT_Payment.RatePFEmp, PRT_Payment.RatePFCom, PRT_Payment.Chk20,   " & _
                     " PRT_Payment.IncomeCode, PR_ConfigIncome.ID_Company, PR_ConfigIncome.IncomeID, PR_ConfigIncome.IncomeType,   " & _
                     "  PR_ConfigIncome.IncomeCode AS Expr1, PR_ConfigIncome.IncomeNameE as IncomeName,   " & _
                     "PR_ConfigIncome.IncomeShow, PR_ConfigIncome.IncomeFix, PR_ConfigIncome.IncomeTax, PR_ConfigIncome.IncomeSSF,   " & _
                     "   PR_ConfigIncome.IncomePF, PR_ConfigIncome.IncomeOT, PR_ConfigIncome.IDAllwSect, PR_ConfigIncome.ReportCode1,   " & _
                     "PR_ConfigIncome.ReportCode3, PR_ConfigIncome.IncomeAuto AS Expr2, PR_ConfigIncome.IncomeCodeFix,   " & _
                     " PR_ConfigIncome.StatusFix, PR_ConfigIncome.ConfigIncomeID, PR_ConfigIncome.IncomeTypeNum,   " & _
                     " PR_ConfigIncome.ChkIncCommission, PR_ConfigIncome.IncomeAB, PR_ConfigIncome.IncomeLE, PR_ConfigIncome.IncomeLA,   " & _
                     "    PR_ConfigIncome.IncomeER, PR_ConfigIncome.DrCr, PR_ConfigIncome.AccountName, PR_ConfigIncome.IncomeCodeGL,   " & _
                     " PR_ConfigIncome.IncomeCode2, PR_ConfigIncome.Prorate, PR_ConfigIncome.Income20, '' AS EditStatus " & _
                     "FROM         PRT_Payment INNER JOIN  " & _
                     " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                     "where id_company = " & CompanyID & " and IncomeType='A' and PRT_Payment.PersonID= '" & Replace(tmpID, "'", "''") & "' " & _
                     "and PRT_Payment.PayYear+ PRT_Payment.PayMonth+PRT_Payment.PayPeriod='" & Replace(TmpPeriod, "'", "''") & "'" & _
                     "and PRT_Payment.IncomeAuto<>'A21' and PRT_Payment.IncomeAuto<>'A0'  and PRT_Payment.IncomeAuto<>'A22' " & _
                     "order by PR_ConfigIncome.IncomeCode "
            Else
                sqlStr = "SELECT     PRT_Payment.PersonID, PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear,  " & _
                     " PRT_Payment.IncomeAuto, PRT_Payment.Amount, PRT_Payment.Salary, PRT_Payment.ChkTax, PRT_Payment.ChkSSF,   " & _
                     "  PRT_Payment.ChkPF, PRT_Payment.Cmb1ID, PRT_Payment.Cmb2ID, PRT_Payment.Cmb3ID, PRT_Payment.PositionID,    " & _
                     " PRT_Payment.NoTawi50, PRT_Payment.Cmb1NameT, PRT_Payment.Cmb2NameT, PRT_Payment.Cmb3NameT,   " & _
                     "  PRT_Payment.Cmb4NameT, PRT_Payment.Cmb5NameT, PRT_Payment.Cmb6NameT, PRT_Payment.PositionNameT,  " & _
                     " PRT_Payment.Amount_Encrypt, PRT_Payment.Salary_Encrypt, PRT_Payment.Cmb1Code, PRT_Payment.Cmb2Code,   " & _
                     " PRT_Payment.Cmb3Code, PRT_Payment.Cmb4Code, PRT_Payment.Cmb5Code, PRT_Payment.Cmb6Code,   " & _
                     " PRT_Payment.PositionCode, PRT_Payment.RatePFEmp, PRT_Payment.RatePFCom, PRT_Payment.Chk20,   " & _
                     " PRT_Payment.IncomeCode, PR_ConfigIncome.ID_Company, PR_ConfigIncome.IncomeID, PR_ConfigIncome.IncomeType,   " & _
                     "  PR_ConfigIncome.IncomeCode AS Expr1, PR_ConfigIncome.IncomeNameT as IncomeName,   " & _
                     "PR_ConfigIncome.IncomeShow, PR_ConfigIncome.IncomeFix, PR_ConfigIncome.IncomeTax, PR_ConfigIncome.IncomeSSF,   " & _
                     "   PR_ConfigIncome.IncomePF, PR_ConfigIncome.IncomeOT, PR_ConfigIncome.IDAllwSect, PR_ConfigIncome.ReportCode1,   " & _
                     "PR_ConfigIncome.ReportCode3, PR_ConfigIncome.IncomeAuto AS Expr2, PR_ConfigIncome.IncomeCodeFix,   " & _
                     " PR_ConfigIncome.StatusFix, PR_ConfigIncome.ConfigIncomeID, PR_ConfigIncome.IncomeTypeNum,   " & _
                     " PR_ConfigIncome.ChkIncCommission, PR_ConfigIncome.IncomeAB, PR_ConfigIncome.IncomeLE, PR_ConfigIncome.IncomeLA,   " & _
                     "    PR_ConfigIncome.IncomeER, PR_ConfigIncome.DrCr, PR_ConfigIncome.AccountName, PR_ConfigIncome.IncomeCodeGL,   " & _
                     " PR_ConfigIncome.IncomeCode2, PR_ConfigIncome.Prorate, PR_ConfigIncome.Income20, '' AS EditStatus " & _
                     " from PRT_Payment Inner Join PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where  id_company = " & CompanyID & " and IncomeType='A' and PRT_Payment.PersonID= '" & Replace(tmpID, "'", "''") & "' " & _
                     "and PRT_Payment.PayYear+ PRT_Payment.PayMonth+PRT_Payment.PayPeriod='" & Replace(TmpPeriod, "'", "''") & "'" & _
                     "and PRT_Payment.IncomeAuto<>'A21' and PRT_Payment.IncomeAuto<>'A0'  and PRT_Payment.IncomeAuto<>'A22' " & _
                     "order by PR_ConfigIncome.IncomeCode "
            End If

            ' dvProAllow is rebuilt over this narrower set with no RowFilter, so any later use of
            ' it sees only the ordinary type A rows.
            daProAllow.GetDataset(dsProAllow, sqlStr, "ProAllow")
            Me.GridAllow.SetDataBinding(dsProAllow, "ProAllow")
            dvProAllow = New DataView(dsProAllow.Tables("ProAllow"))

            ' As with dsProAllow, a failure to clear the deduction data set is ignored.
            Try
                dsProExp.Clear()
            Catch ex3 As Exception
            End Try

            ' Deductions are the type E rows of the same employee and period. Lang again picks the
            ' name column, and the rows are ordered by IncomeCode.
            If Lang = "E" Then
                sqlStr = "SELECT     PRT_Payment.PersonID, PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear,  " & _
                     " PRT_Payment.IncomeAuto, PRT_Payment.Amount, PRT_Payment.Salary, PRT_Payment.ChkTax, PRT_Payment.ChkSSF,   " & _
                     "  PRT_Payment.ChkPF, PRT_Payment.Cmb1ID, PRT_Payment.Cmb2ID, PRT_Payment.Cmb3ID, PRT_Payment.PositionID,    " & _
                     " PRT_Payment.NoTawi50, PRT_Payment.Cmb1NameT, PRT_Payment.Cmb2NameT, PRT_Payment.Cmb3NameT,   " & _
                     "  PRT_Payment.Cmb4NameT, PRT_Payment.Cmb5NameT, PRT_Payment.Cmb6NameT, PRT_Payment.PositionNameT,  " & _
                     " PRT_Payment.Amount_Encrypt, PRT_Payment.Salary_Encrypt, PRT_Payment.Cmb1Code, PRT_Payment.Cmb2Code,   " & _
                     " PRT_Payment.Cmb3Code, PRT_Payment.Cmb4Code, PRT_Payment.Cmb5Code, PRT_Payment.Cmb6Code,   " & _
                     " PRT_Payment.PositionCode, PRT_Payment.RatePFEmp, PRT_Payment.RatePFCom, PRT_Payment.Chk20,   " & _
                     " PRT_Payment.IncomeCode, PR_ConfigIncome.ID_Company, PR_ConfigIncome.IncomeID, PR_ConfigIncome.IncomeType,   " & _
                     "  PR_ConfigIncome.IncomeCode AS Expr1, PR_ConfigIncome.IncomeNameE as IncomeName ,  " & _
                     " PR_ConfigIncome.IncomeShow, PR_ConfigIncome.IncomeFix, PR_ConfigIncome.IncomeTax, PR_ConfigIncome.IncomeSSF,   " & _
                     "   PR_ConfigIncome.IncomePF, PR_ConfigIncome.IncomeOT, PR_ConfigIncome.IDAllwSect, PR_ConfigIncome.ReportCode1,   " & _
                     "PR_ConfigIncome.ReportCode3, PR_ConfigIncome.IncomeAuto AS Expr2, PR_ConfigIncome.IncomeCodeFix,   " & _
                     " PR_ConfigIncome.StatusFix, PR_ConfigIncome.ConfigIncomeID, PR_ConfigIncome.IncomeTypeNum,   " & _
                     " PR_ConfigIncome.ChkIncCommission, PR_ConfigIncome.IncomeAB, PR_ConfigIncome.IncomeLE, PR_ConfigIncome.IncomeLA,   " & _
                     "    PR_ConfigIncome.IncomeER, PR_ConfigIncome.DrCr, PR_ConfigIncome.AccountName, PR_ConfigIncome.IncomeCodeGL,   " & _
                     " PR_ConfigIncome.IncomeCode2, PR_ConfigIncome.Prorate, PR_ConfigIncome.Income20, '' AS EditStatus " & _
                     " FROM         PRT_Payment INNER JOIN  " & _
                     " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                     " where  id_company = " & CompanyID & " and IncomeType='E' and PRT_Payment.PersonID= '" & Replace(tmpID, "'", "''") & "' " & _
                     " and PRT_Payment.PayYear+ PRT_Payment.PayMonth+  PRT_Payment.PayPeriod='" & Replace(TmpPeriod, "'", "''") & "' order by PR_ConfigIncome.IncomeCode"
            Else
                sqlStr = "SELECT     PRT_Payment.PersonID, PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear,  " & _
                     " PRT_Payment.IncomeAuto, PRT_Payment.Amount, PRT_Payment.Salary, PRT_Payment.ChkTax, PRT_Payment.ChkSSF,   " & _
                     "  PRT_Payment.ChkPF, PRT_Payment.Cmb1ID, PRT_Payment.Cmb2ID, PRT_Payment.Cmb3ID, PRT_Payment.PositionID,    " & _
                     " PRT_Payment.NoTawi50, PRT_Payment.Cmb1NameT, PRT_Payment.Cmb2NameT, PRT_Payment.Cmb3NameT,   " & _
                     "  PRT_Payment.Cmb4NameT, PRT_Payment.Cmb5NameT, PRT_Payment.Cmb6NameT, PRT_Payment.PositionNameT,  " & _
                     " PRT_Payment.Amount_Encrypt, PRT_Payment.Salary_Encrypt, PRT_Payment.Cmb1Code, PRT_Payment.Cmb2Code,   " & _
                     " PRT_Payment.Cmb3Code, PRT_Payment.Cmb4Code, PRT_Payment.Cmb5Code, PRT_Payment.Cmb6Code,   " & _
                     " PRT_Payment.PositionCode, PRT_Payment.RatePFEmp, PRT_Payment.RatePFCom, PRT_Payment.Chk20,   " & _
                     " PRT_Payment.IncomeCode, PR_ConfigIncome.ID_Company, PR_ConfigIncome.IncomeID, PR_ConfigIncome.IncomeType,   " & _
                     "  PR_ConfigIncome.IncomeCode AS Expr1, PR_ConfigIncome.IncomeNameT as IncomeName  ,  " & _
                     " PR_ConfigIncome.IncomeShow, PR_ConfigIncome.IncomeFix, PR_ConfigIncome.IncomeTax, PR_ConfigIncome.IncomeSSF,   " & _
                     "   PR_ConfigIncome.IncomePF, PR_ConfigIncome.IncomeOT, PR_ConfigIncome.IDAllwSect, PR_ConfigIncome.ReportCode1,   " & _
                     "PR_ConfigIncome.ReportCode3, PR_ConfigIncome.IncomeAuto AS Expr2, PR_ConfigIncome.IncomeCodeFix,   " & _
                     " PR_ConfigIncome.StatusFix, PR_ConfigIncome.ConfigIncomeID, PR_ConfigIncome.IncomeTypeNum,   " & _
                     " PR_ConfigIncome.ChkIncCommission, PR_ConfigIncome.IncomeAB, PR_ConfigIncome.IncomeLE, PR_ConfigIncome.IncomeLA,   " & _
                     "    PR_ConfigIncome.IncomeER, PR_ConfigIncome.DrCr, PR_ConfigIncome.AccountName, PR_ConfigIncome.IncomeCodeGL,   " & _
                     " PR_ConfigIncome.IncomeCode2, PR_ConfigIncome.Prorate, PR_ConfigIncome.Income20, '' AS EditStatus " & _
                     " FROM         PRT_Payment INNER JOIN  " & _
                     " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                     " where  id_company = " & CompanyID & " and IncomeType='E' and PRT_Payment.PersonID= '" & Replace(tmpID, "'", "''") & "' " & _
                     " and PRT_Payment.PayYear+ PRT_Payment.PayMonth+  PRT_Payment.PayPeriod='" & Replace(TmpPeriod, "'", "''") & "' order by PR_ConfigIncome.IncomeCode"
            End If

            ' txtSumExp is the grid sum of the column at index 1 over all deduction rows, with no
            ' codes excluded. For example, 500 and 250.5 give "750.50" after formatting.
            daProExp.GetDataset(dsProExp, sqlStr, "ProExp")
            Me.GridExp.SetDataBinding(dsProExp, "ProExp")
            dvProExp = New DataView(dsProExp.Tables("ProExp"))
            Me.txtSumExp.Text = Me.GridExp.GetTotal(Me.GridExp.RootTable.Columns(1), Janus.Windows.GridEX.AggregateFunction.Sum)
            Me.txtSumExp.Text = Format(Val(Me.txtSumExp.Text), "#0.00")

            ' These two refreshes run only after a full load; the early exits above skip them.
            ShowAfterProcess_Temp()

            ShowSettingOT()
        End If
    End Sub

    ''' <summary>
    ''' The three radio handlers store the choice in the shared CkValue field as 1 for rdiAll, 2 for
    ''' RadioButton1 and 3 for rdiGroup.
    ''' </summary>
    Private Sub rdiAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CkValue = 1
    End Sub

    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CkValue = 2
    End Sub

    Private Sub rdiGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CkValue = 3
    End Sub
    Private Sub cmbPeriod_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPeriod.SelectedValueChanged
    End Sub

    Private Sub cmbGroup_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Tab 3: the amounts of the shown employee and period edited after the run (PRT_Payment_Temp),
    ''' incomes (types A and Z) in GridEX7 and deductions (type E) in GridEX6, with the same totals
    ''' as tab 1 takes from PRT_Payment: A21, A22 and A0 apart, the other incomes and the
    ''' deductions summed.
    ''' </summary>
    Private Sub ShowAfterProcess_Temp()
        ' Detached first, so if QueryTable returns Nothing and the method exits, both grids are
        ' left empty rather than showing the previous employee.
        Me.GridEX7.DataSource = Nothing
        Me.GridEX6.DataSource = Nothing
        ' One parameterised query reads every edited row for the company, employee and period.
        ' Incomes and deductions are split in memory below, rather than by two round trips. Lang
        ' picks the name column, as in tab 1.
        sqlStr = "SELECT PRT_Payment_Temp.PersonID, PRT_Payment_Temp.PayPeriod, PRT_Payment_Temp.PayMonth, PRT_Payment_Temp.PayYear, PRT_Payment_Temp.IncomeAuto, " & _
                 "PRT_Payment_Temp.Amount, PRT_Payment_Temp.Amountbefore, PRT_Payment_Temp.PersonEdit, PRT_Payment_Temp.ComName, PRT_Payment_Temp.EditDate, " & _
                 "PR_ConfigIncome.IncomeCode, " & IIf(Lang = "E", "PR_ConfigIncome.IncomeNameE", "PR_ConfigIncome.IncomeNameT") & " as IncomeName, PR_ConfigIncome.IncomeType " & _
                 "FROM PRT_Payment_Temp INNER JOIN PR_ConfigIncome ON PRT_Payment_Temp.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 "WHERE PR_ConfigIncome.ID_Company = @company and PRT_Payment_Temp.PersonID = @person " & _
                 "and PRT_Payment_Temp.PayYear + PRT_Payment_Temp.PayMonth + PRT_Payment_Temp.PayPeriod = @period order by PR_ConfigIncome.IncomeCode"
        ' QueryTable takes name/value pairs. The employee is passed as the numeric value of tmpID,
        ' so "00123" is sent as 123. If QueryTable returns Nothing, the method exits with the
        ' _Temp text boxes unchanged.
        Dim t As DataTable = QueryTable(sqlStr, "@company", CompanyID, "@person", Val(tmpID & ""), "@period", TmpPeriod)
        If t Is Nothing Then Exit Sub
        ' The A/Z and E views split the single result. ToTable copies each view's rows into a new
        ' named table, placed in a new DataSet that replaces the one from the previous call, so
        ' SetDataBinding can bind by data set and table name.
        dvProAllow_Temp = New DataView(t, "IncomeType='A' or IncomeType='Z'", "", DataViewRowState.CurrentRows)
        dsProAllow_Temp = New DataSet
        dsProAllow_Temp.Tables.Add(dvProAllow_Temp.ToTable("ProAllow_Temp"))
        Me.GridEX7.SetDataBinding(dsProAllow_Temp, "ProAllow_Temp")
        dvProExp_Temp = New DataView(t, "IncomeType='E'", "", DataViewRowState.CurrentRows)
        dsProExp_Temp = New DataSet
        dsProExp_Temp.Tables.Add(dvProExp_Temp.ToTable("ProExp_Temp"))
        Me.GridEX6.SetDataBinding(dsProExp_Temp, "ProExp_Temp")

        ' Compute sums every matching row, whereas tab 1 takes only the first row per code, and
        ' codes with no rows show 0. For example, A21 750, A22 1000, A0 20000 and other incomes of
        ' 2000 and 1250 give 750, 1000, 20000 and "3250.00".
        Dim tb As DataTable = dsProAllow_Temp.Tables("ProAllow_Temp")
        Me.txtSSFCom_Temp.Text = Val(tb.Compute("Sum(Amount)", "IncomeAuto='A21'") & "")
        Me.txtPFCom_Temp.Text = Val(tb.Compute("Sum(Amount)", "IncomeAuto='A22'") & "")
        Me.txtTotal_Temp.Text = Val(tb.Compute("Sum(Amount)", "IncomeAuto='A0'") & "")
        ' Only the net income total and the deduction total are formatted with "#0.00"; the three
        ' single-code boxes show Val's plain number, so 750.5 appears as "750.5".
        Me.txtSumAllow_Temp.Text = Format(Val(tb.Compute("Sum(Amount)", "IncomeAuto<>'A21' and IncomeAuto<>'A22' and IncomeAuto<>'A0'") & ""), "#0.00")
        ' An empty filter string sums Amount over every deduction row.
        Me.txtSumExp_Temp.Text = Format(Val(dsProExp_Temp.Tables("ProExp_Temp").Compute("Sum(Amount)", "") & ""), "#0.00")
    End Sub

    ''' <summary>
    ''' The OT rates the run takes for the shown employee, in the "from the settings" box: OT1 to
    ''' OT5 of the company settings (PR_ConfigCompany), OT6 of the employee's pay data (PRT_DataPay).
    ''' </summary>
    Private Sub ShowSettingOT()
        ' OT1 to OT5 come from the first settings row of the company. When there is no row, the
        ' five boxes keep the values they already held.
        Dim t As DataTable = QueryTable("select OT1, OT2, OT3, OT4, OT5 from PR_ConfigCompany where ID_Company = @company", "@company", CompanyID)
        If t IsNot Nothing AndAlso t.Rows.Count > 0 Then
            Me.txtOT1.Text = t.Rows(0)("OT1") & ""
            Me.TxtOT2.Text = t.Rows(0)("OT2") & ""
            Me.TxtOT3.Text = t.Rows(0)("OT3") & ""
            Me.TxtOT4.Text = t.Rows(0)("OT4") & ""
            Me.TxtOT5.Text = t.Rows(0)("OT5") & ""
        End If
        ' OT6 is looked up by the numeric value of tmpID. If the employee has no PRT_DataPay row,
        ' TxtOT6 keeps the value shown for the previous employee.
        t = QueryTable("select OT6 from PRT_DataPay where PersonID = @person", "@person", Val(tmpID & ""))
        If t IsNot Nothing AndAlso t.Rows.Count > 0 Then Me.TxtOT6.Text = t.Rows(0)("OT6") & ""
    End Sub
End Class
