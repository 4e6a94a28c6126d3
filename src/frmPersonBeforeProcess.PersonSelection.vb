' Shows, for the person selected in GridEX2, a per-period breakdown of pay items.
' GetPersonBeforeProcess loads PRT_Payment rows into ds, and GetPersonAllowExp loads PRT_Amount
' rows into ds2. The selection handler turns each source into one row per year/month/period, with
' a column per item name plus income, expense and net totals. CkPersonID and CkPersonAllow find an
' existing row for a period. The shared dr2 field carries the row being filled from one source row
' to the next, so both loaders sort by year, month and period. Lang selects English or Thai names
' throughout, and Option Compare Text makes the string = tests here case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.data
Imports System.Resources

Partial Public Class frmPersonBeforeProcess
    Inherits System.Windows.Forms.Form

    Friend WithEvents gexAllowExp As Janus.Windows.GridEX.GridEX
    ''' <summary>
    ''' Receives the selected person's code followed by the first and last name in the current
    ''' language.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' When checked, both loaders skip the cmbYear filter and return every year.
    ''' </summary>
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Declared outside the loops so that, when a source row belongs to a period already added, it
    ''' still points at that period's row.
    ''' </summary>
    Dim dr2 As DataRow
    ''' <summary>
    ''' Holds the PaymentAllow source table and the AllowExp breakdown, apart from ds.
    ''' </summary>
    Dim ds2 As New DataSet

    Private Sub GridEX2_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX2.SelectionChanged
        ' Continues only when the current Person row in ds is the person selected in GridEX2;
        ' otherwise nothing is refreshed.
        If da.DS_GetColum(Me, ds, "PersonID", "Person") <> GridEX2.GetValue("PersonID") Then
            Exit Sub
        End If
        If Lang = "E" Then
            Me.TextBox1.Text = da.DS_GetColum(Me, ds, "PersonCode", "Person") & "  " & da.DS_GetColum(Me, ds, "FnameE", "Person") & "   " & da.DS_GetColum(Me, ds, "LnameE", "Person")
            GetPersonBeforeProcess()
            Try
                ' Starts the breakdown empty for each selection; the Try absorbs the error raised
                ' when Export does not exist.
                ds.Tables("Export").Clear()
            Catch ex As Exception
            End Try
            For Each r As DataRow In ds.Tables("PRT_Payment").Rows
                ' A zero count means this period has no row yet, so one is added. Otherwise dr2 is
                ' still the last row added, which matches because source rows arrive sorted by
                ' period.
                Dim CK As DataView = CkPersonID(r("Payyear"), r("PayMonth"), r("PayPeriod"))
                If CK.Count = 0 Then
                    dr2 = ds.Tables("Export").NewRow
                    ' Positions 0 to 2 must be the Year, Month and Period columns that CkPersonID
                    ' filters on, or later lookups miss this row and a second row for the period
                    ' is added.
                    dr2(0) = r("Payyear") & ""
                    dr2(1) = r("PayMonth") & ""
                    dr2(2) = r("PayPeriod") & ""
                    dr2("Year/Month/Period") = r("Payyear") & "/" & r("PayMonth") & "/" & r("PayPeriod") & ""

                    ds.Tables("Export").Rows.Add(dr2)
                End If
                Try
                    ' The item name is the column name. If Export lacks that column, the throw
                    ' skips this item's amount and its totals together.
                    dr2(r("incomeNameE") & "") = Val(r("Amount") & "")
                    ' Type A adds to TotalIncome, Z gets its own column but joins neither total,
                    ' and any other type adds to Totalexpenses. For example, A 15000 and E 750 in
                    ' one period give Net 14250.
                    If r("incometype") = "A" Then
                        dr2("TotalIncome") = Val(dr2("TotalIncome") & "") + Val(r("Amount") & "")
                    ElseIf r("incometype") = "Z" Then
                    Else
                        dr2("Totalexpenses") = Val(dr2("Totalexpenses") & "") + Val(r("Amount") & "")
                    End If
                    ' Recomputed after each item, so it is current once the period's last item is
                    ' in.
                    dr2("Net") = Val(dr2("TotalIncome") & "") - Val(dr2("Totalexpenses") & "")
                Catch ex As Exception
                End Try
            Next
            ' Refetch reloads the grid from the rebuilt table and Refresh redraws it.
            gexBeforeProcess.Refetch()
            gexBeforeProcess.Refresh()

            ' Same pivot applied to the PRT_Amount rows in ds2, using AmountMoney and the AllowExp
            ' table.
            GetPersonAllowExp()
            Try
                ds2.Tables("AllowExp").Clear()
            Catch ex As Exception
            End Try
            For Each r As DataRow In ds2.Tables("PaymentAllow").Rows
                Dim CK As DataView = CkPersonAllow(r("AmountYear"), r("AmountMonth"), r("AmountPeriod"))
                If CK.Count = 0 Then
                    dr2 = ds2.Tables("AllowExp").NewRow
                    dr2(0) = r("AmountYear") & ""
                    dr2(1) = r("AmountMonth") & ""
                    dr2(2) = r("AmountPeriod") & ""
                    dr2("Year/month/period") = r("AmountYear") & "/" & r("AmountMonth") & "/" & r("AmountPeriod") & ""
                    ds2.Tables("AllowExp").Rows.Add(dr2)
                End If
                Try
                    dr2(r("incomeNameE") & "") = Val(r("AmountMoney") & "")
                    If r("incometype") = "A" Then
                        dr2("TotalIncome") = Val(dr2("TotalIncome") & "") + Val(r("AmountMoney") & "")
                    ElseIf r("incometype") = "Z" Then
                    Else
                        dr2("Totalexpenses") = Val(dr2("Totalexpenses") & "") + Val(r("AmountMoney") & "")
                    End If
                    dr2("Net") = Val(dr2("TotalIncome") & "") - Val(dr2("Totalexpenses") & "")
                Catch ex As Exception
                End Try

            Next
            gexAllowExp.Refetch()
            gexAllowExp.Refresh()

        Else
            ' Repeats the English branch step for step, with the Thai item names and the
            ' Thai-named period, total and net columns.
            Me.TextBox1.Text = da.DS_GetColum(Me, ds, "PersonCode", "Person") & "  " & da.DS_GetColum(Me, ds, "FnameT", "Person") & "   " & da.DS_GetColum(Me, ds, "LnameT", "Person")
            GetPersonBeforeProcess()
            Try
                ds.Tables("Export").Clear()
            Catch ex As Exception
            End Try
            For Each r As DataRow In ds.Tables("PRT_Payment").Rows
                Dim CK As DataView = CkPersonID(r("Payyear"), r("PayMonth"), r("PayPeriod"))
                If CK.Count = 0 Then
                    dr2 = ds.Tables("Export").NewRow
                    dr2(0) = r("Payyear") & ""
                    dr2(1) = r("PayMonth") & ""
                    dr2(2) = r("PayPeriod") & ""
                    dr2("ปี/เดือน/งวด") = r("Payyear") & "/" & r("PayMonth") & "/" & r("PayPeriod") & ""

                    ds.Tables("Export").Rows.Add(dr2)
                End If
                Try
                    dr2(r("incomeNameT") & "") = Val(r("Amount") & "")
                    If r("incometype") = "A" Then
                        dr2("รวมรายได้") = Val(dr2("รวมรายได้") & "") + Val(r("Amount") & "")
                    ElseIf r("incometype") = "Z" Then
                    Else
                        dr2("รวมรายจ่าย") = Val(dr2("รวมรายจ่าย") & "") + Val(r("Amount") & "")
                    End If
                    dr2("สุทธิ") = Val(dr2("รวมรายได้") & "") - Val(dr2("รวมรายจ่าย") & "")
                Catch ex As Exception
                End Try
            Next
            gexBeforeProcess.Refetch()
            gexBeforeProcess.Refresh()

            GetPersonAllowExp()
            Try
                ds2.Tables("AllowExp").Clear()
            Catch ex As Exception
            End Try
            For Each r As DataRow In ds2.Tables("PaymentAllow").Rows
                Dim CK As DataView = CkPersonAllow(r("AmountYear"), r("AmountMonth"), r("AmountPeriod"))
                If CK.Count = 0 Then
                    dr2 = ds2.Tables("AllowExp").NewRow
                    dr2(0) = r("AmountYear") & ""
                    dr2(1) = r("AmountMonth") & ""
                    dr2(2) = r("AmountPeriod") & ""
                    dr2("ปี/เดือน/งวด") = r("AmountYear") & "/" & r("AmountMonth") & "/" & r("AmountPeriod") & ""

                    ds2.Tables("AllowExp").Rows.Add(dr2)
                End If
                Try
                    dr2(r("incomeNameT") & "") = Val(r("AmountMoney") & "")
                    If r("incometype") = "A" Then
                        dr2("รวมรายได้") = Val(dr2("รวมรายได้") & "") + Val(r("AmountMoney") & "")
                    ElseIf r("incometype") = "Z" Then
                    Else
                        dr2("รวมรายจ่าย") = Val(dr2("รวมรายจ่าย") & "") + Val(r("AmountMoney") & "")
                    End If
                    dr2("สุทธิ") = Val(dr2("รวมรายได้") & "") - Val(dr2("รวมรายจ่าย") & "")
                Catch ex As Exception
                End Try
            Next
            gexAllowExp.Refetch()
            gexAllowExp.Refresh()

        End If
    End Sub

    ''' <summary>
    ''' Filters Export to one year/month/period by string comparison; callers read only its Count.
    ''' </summary>
    Function CkPersonID(ByVal Y As String, ByVal M As String, ByVal P As String) As DataView
        If Lang = "E" Then
            CkPersonID = New DataView(ds.Tables("Export"))
            CkPersonID.RowFilter = " Year = '" & Y & "' and Month = '" & M & "' and Period = '" & P & "' "
        Else
            CkPersonID = New DataView(ds.Tables("Export"))
            ' Thai column names of the same three period fields.
            CkPersonID.RowFilter = " ปี = '" & Y & "' and เดือน = '" & M & "' and งวด = '" & P & "' "

        End If
    End Function

    Sub GetPersonBeforeProcess()
        If Lang = "E" Then
            ' The join supplies each item's name in the current language and its type. DISTINCT
            ' folds fully identical payment rows into one.
            sqlStr = "select distinct PersonID,Payyear,PayMonth,PayPeriod,PRT_Payment.incomeAuto,PR_ConfigIncome.incomeNameE ,amount,incometype"
            sqlStr += " from PRT_Payment "
            sqlStr += " inner join PR_ConfigIncome on PR_ConfigIncome.incomeAuto = PRT_Payment.incomeAuto"
        Else
            sqlStr = "select distinct PersonID,Payyear,PayMonth,PayPeriod,PRT_Payment.incomeAuto,PR_ConfigIncome.incomeNameT ,amount,incometype"
            sqlStr += " from PRT_Payment "
            sqlStr += " inner join PR_ConfigIncome on PR_ConfigIncome.incomeAuto = PRT_Payment.incomeAuto"
        End If

        ' For outsource, type Z is included and item A0 is excluded; otherwise only types A and E
        ' load. Zero amounts are always left out.
        If ChkCust = "outsource" Then
            If RadioButton1.Checked = True Then
                ' The ORDER BY is required: the pivot loop reuses dr2 only for consecutive rows of
                ' the same period.
                sqlStr += " where PersonID = " & da.DS_GetColum(Me, ds, "PersonID", "Person") & " and incometype in('A','E','Z') and amount <> 0 and  PR_ConfigIncome.incomeauto<>'A0' and PR_ConfigIncome.ID_Company = " & CompanyID & "  order by Payyear,Paymonth,payperiod"
            Else
                ' The year text is quoted with single quotes doubled.
                sqlStr += " where PersonID = " & da.DS_GetColum(Me, ds, "PersonID", "Person") & " and incometype in('A','E','Z') and amount <> 0 and  PR_ConfigIncome.incomeauto<>'A0' and Payyear = '" & cmbYear.Text.Replace("'", "''") & "' and PR_ConfigIncome.ID_Company = " & CompanyID & "  order by Payyear,Paymonth,payperiod"
            End If
        Else
            If RadioButton1.Checked = True Then
                sqlStr += " where PersonID = " & da.DS_GetColum(Me, ds, "PersonID", "Person") & " and incometype in('A','E') and amount <> 0 and PR_ConfigIncome.ID_Company = " & CompanyID & "  order by Payyear,Paymonth,payperiod"
            Else
                sqlStr += " where PersonID = " & da.DS_GetColum(Me, ds, "PersonID", "Person") & " and incometype in('A','E') and amount <> 0 and Payyear = '" & cmbYear.Text.Replace("'", "''") & "' and PR_ConfigIncome.ID_Company = " & CompanyID & "  order by Payyear,Paymonth,payperiod"
            End If
        End If

        Try
            ' Empties the table before refilling; the Try absorbs the first-time error when the
            ' table is absent.
            ds.Tables("PRT_Payment").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "PRT_Payment")
    End Sub

    ''' <summary>
    ''' Same lookup as CkPersonID, over ds2's AllowExp table.
    ''' </summary>
    Function CkPersonAllow(ByVal Y As String, ByVal M As String, ByVal P As String) As DataView
        If Lang = "E" Then
            CkPersonAllow = New DataView(ds2.Tables("AllowExp"))
            CkPersonAllow.RowFilter = " Year = '" & Y & "' and Month = '" & M & "' and Period = '" & P & "' "
        Else
            CkPersonAllow = New DataView(ds2.Tables("AllowExp"))
            CkPersonAllow.RowFilter = " ปี = '" & Y & "' and เดือน = '" & M & "' and งวด = '" & P & "' "

        End If
    End Function

    ''' <summary>
    ''' Fills ds2 "PaymentAllow" with the per-period amounts (PRT_Amount) of the selected employee,
    ''' with the same item types, year choice and sort as GetPersonBeforeProcess.
    ''' </summary>
    Private Sub GetPersonAllowExp()
        ' Both name columns are selected, so either language branch of the pivot finds its column.
        sqlStr = "select PRT_Amount.PersonID, AmountYear, AmountMonth, AmountPeriod, PRT_Amount.incomeAuto, PR_ConfigIncome.incomeNameT, PR_ConfigIncome.incomeNameE, AmountMoney, incometype" & _
                 " from PRT_Amount inner join PR_ConfigIncome on PR_ConfigIncome.incomeAuto = PRT_Amount.incomeAuto" & _
                 " where PRT_Amount.PersonID = @person and AmountMoney <> 0 and PR_ConfigIncome.ID_Company = @company"
        If ChkCust = "outsource" Then
            sqlStr &= " and incometype in('A','E','Z') and PR_ConfigIncome.incomeauto<>'A0'"
        Else
            sqlStr &= " and incometype in('A','E')"
        End If
        ' @year is always passed to QueryTable but is referenced only when this clause is added.
        If RadioButton1.Checked = False Then sqlStr &= " and AmountYear = @year"
        sqlStr &= " order by AmountYear, AmountMonth, AmountPeriod"
        ' Val turns the PersonID text into a number, giving 0 for empty text.
        Dim t As DataTable = QueryTable(sqlStr, "@person", Val(da.DS_GetColum(Me, ds, "PersonID", "Person") & ""), "@company", CompanyID, "@year", cmbYear.Text)
        If t Is Nothing Then Exit Sub
        Try
            ' The old table is removed first because DataSet.Tables.Add throws when the name
            ' already exists. The Try covers the first call, when no such table exists.
            ds2.Tables.Remove("PaymentAllow")
        Catch ex As Exception
        End Try
        t.TableName = "PaymentAllow"
        ds2.Tables.Add(t)
    End Sub
End Class
