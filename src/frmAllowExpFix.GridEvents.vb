' Handles the grid events of a form that edits fixed allowances and expenses per person. Selecting
' a person in GridEX1 fills the name and salary boxes and reloads four data sets: allowances,
' expenses and two logs. It uses TmpID, SqlStr and sqlstr2, which other members of this partial
' class also use. Selecting a row in grpAllow or grpExp sets which of its columns can be edited.
' Each data set is cleared before it is loaded again.
Option Compare Text
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Newtonsoft
Imports Janus.Windows.GridEX


Partial Public Class frmAllowExpFix
    Inherits System.Windows.Forms.Form

    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtSalary As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Index into IncomeLang that picks the income code GetNameIncome looks up.
    ''' </summary>
    Private ii As Integer
    Public IncomeLang As String()

    ''' <summary>
    ''' First row of the "incom" table, set by GetNameIncome.
    ''' </summary>
    Private drIncome As DataRow
    ''' <summary>
    ''' Loads the configured income row whose IncomeAuto equals IncomeLang(ii) for the current
    ''' company. Single quotes are doubled so the value stays inside its SQL literal. Rows(0) throws
    ''' if nothing matches.
    ''' </summary>
    Private Sub GetNameIncome()
        SqlStr = " Select IncomeNameT,IncomeAuto,ID_Company from PR_ConfigIncome Where IncomeAuto='" & Replace(IncomeLang(ii), "'", "''") & "' and ID_Company=" & CompanyID & ""
        Try
            ' The Try covers the first call, when the "incom" table does not exist yet.
            ds.Tables("incom").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, SqlStr, "incom")
        drIncome = ds.Tables("incom").Rows(0)
    End Sub
    Private Sub FillterGroup()
        Dim fc As New Janus.Windows.GridEX.GridEXFilterCondition
        fc.Column = GridEX1.RootTable.Columns(GroupBy)

    End Sub

    ''' <summary>
    ''' Group header captions get their record count appended, followed by a Thai unit word. Record
    ''' rows get an icon chosen from SexID.
    ''' </summary>
    Private Sub GridEX1_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX1.FormattingRow
        If e.Row.RowType = Janus.Windows.GridEX.RowType.GroupHeader Then

            With e.Row
                .GroupCaption = .GroupCaption & " (" & e.Row.GetRecordCount(e.Row.Table) & " คน)"
            End With


        ElseIf e.Row.RowType = Janus.Windows.GridEX.RowType.Record Then

            ' Appending "" turns a null cell into text so Val can read it. SexID 1 gives image 2;
            ' any other value, including blank (Val gives 0), gives image 4.
            If Val(e.Row.Cells("SexID").Value & "") = 1 Then
                e.Row.Cells("Icon").ImageIndex = 2
            Else
                e.Row.Cells("Icon").ImageIndex = 4
            End If
            ' Record rows show the code, first name and last name, each separated by two spaces.
            e.Row.Cells("PersonCode").Text = e.Row.Cells("PersonCode").Text & "  " & e.Row.Cells("FNameT").Text & "  " & e.Row.Cells("LnameT").Text
        End If
    End Sub

    Private Sub GridEX1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX1.SelectionChanged
        Try
            dsLoadAllow.Clear()
        Catch ex As Exception

        End Try
        ' Column 1 of the selected row is the person key. Columns 2 to 4 make up the displayed
        ' name, and column 13 holds the salary.
        TmpID = GridEX1.GetValue(1)

        txtName.Text = GridEX1.GetValue(2) & " " & GridEX1.GetValue(3) & "   " & GridEX1.GetValue(4)

        ' With CkVSalary off the salary box stays blank. Otherwise Val turns a blank salary into
        ' 0.
        If Not CkVSalary Then
            txtSalary.Text = ""


        Else
            txtSalary.Text = Val(GridEX1.GetValue(13) & "")
        End If


        grpAllow.DataSource = Nothing
        ' An empty key becomes 0 so every query below gets a number where PersonID goes.
        If TmpID = "" Then
            TmpID = 0

        End If

        ' Loads this person's assigned allowances (type 'A', incomecodefix '1'), marked ckh = 1.
        SqlStr = "select 1 as ckh,* from PRT_AmountFix inner join PR_ConfigIncome on PRT_AmountFix.incomeauto=PR_ConfigIncome.incomeauto where incometype='A' and incomecodefix='1' and Id_company = " & CompanyID & " and  PRT_AmountFix.PersonID=" & TmpID & "  order by incomeid"
        daLoadAllow.GetDataset(dsLoadAllow, SqlStr, "LoadAllow")

        ' With no assigned allowances, every shown allowance is offered. Otherwise only shown
        ' allowances the person lacks are offered. Example: configured X, Y, Z with Y assigned
        ' gives X and Z.
        If dsLoadAllow.Tables("LoadAllow").Rows.Count = 0 Then
            sqlstr2 = "select 0 as ckh,* from  PR_ConfigIncome  where incometype='A' and incomecodefix='1' and incomeshow='1' and Id_company = " & CompanyID & " order by incomeid"

        Else
            If TmpID = "" Then
                TmpID = 0
            End If
            sqlstr2 = "select 0 as ckh,* from  PR_ConfigIncome  where incometype='A' and incomecodefix='1' and  incomeshow='1' and Id_company = " & CompanyID & " and (PR_ConfigIncome.incomeAuto Not IN (select PRT_AmountFix.incomeAuto  from PRT_AmountFix inner join PR_ConfigIncome on PRT_AmountFix.incomeauto=PR_ConfigIncome.incomeauto where incometype='A' and incomecodefix='1' and  incomeshow='1' and Id_company = " & CompanyID & " and  PRT_AmountFix.PersonID=" & TmpID & "  )) order by PR_ConfigIncome.incomeType , PR_ConfigIncome.incomeAuto"

        End If
        ' Loads into the same LoadAllow table as the first query. Unassigned items carry ckh = 0,
        ' so the column tells them apart from assigned ones.
        daLoadAllow.GetDataset(dsLoadAllow, sqlstr2, "LoadAllow")
        grpAllow.SetDataBinding(dsLoadAllow, "LoadAllow")
        If TmpID = "" Then
            TmpID = 0

        End If
        'Log ค่าใช้จ่าย
        Try
            dsLoadLog.Clear()
        Catch ex As Exception

        End Try


        ' The log is loaded only for a real person key, not for 0.
        If TmpID <> 0 Then
            SqlStr = "select 1 as ckh,* from PRT_AmountFix_Log inner join PR_ConfigIncome on PRT_AmountFix_Log.incomeauto=PR_ConfigIncome.incomeauto where PR_ConfigIncome.Id_company = " & CompanyID & " and  PRT_AmountFix_Log.PersonID=" & TmpID & "  order by  PR_ConfigIncome.incomeid"
            daLoadLog.GetDataset(dsLoadLog, SqlStr, "LoadLog")
            ' The grid is bound on the first load only; later loads just Refetch it.
            If grpLog.DataSource Is Nothing Then
                grpLog.SetDataBinding(dsLoadLog, "LoadLog")
            End If
            grpLog.Refetch()
        End If

        Try
            dsLoadExp.Clear()
        Catch ex As Exception

        End Try

        grpExp.DataSource = Nothing
        If TmpID = "" Then
            TmpID = 0

        End If

        ' Same two-step load as the allowances, for type 'E' expense items, into LoadExp.
        SqlStr = "select 1 as ckh,* from PRT_AmountFix inner join PR_ConfigIncome on PRT_AmountFix.incomeauto=PR_ConfigIncome.incomeauto where incometype='E' and incomecodefix='1' and Id_company = " & CompanyID & " and  PRT_AmountFix.PersonID=" & TmpID & "  order by incomeid"
        daLoadExp.GetDataset(dsLoadExp, SqlStr, "LoadExp")
        ' No assigned expenses means every shown expense item is offered. Otherwise assigned ones
        ' are left out by the NOT IN subquery.
        If dsLoadExp.Tables("LoadExp").Rows.Count = 0 Then
            sqlstr2 = "select 0 as ckh,* from  PR_ConfigIncome  where incometype='E' and Id_company = " & CompanyID & " and incomecodefix='1' and incomeshow='1' order by incomeid"
        Else
            If TmpID = "" Then
                TmpID = 0

            End If
            sqlstr2 = "select 0 as ckh,* from  PR_ConfigIncome  where incometype='E' and incomecodefix='1' and  incomeshow='1' AND Id_company =  " & CompanyID & "  and (PR_ConfigIncome.incomeAuto Not IN (select PRT_AmountFix.incomeAuto  from PRT_AmountFix inner join PR_ConfigIncome on PRT_AmountFix.incomeauto=PR_ConfigIncome.incomeauto where incometype='E' and Id_company = " & CompanyID & " and incomecodefix='1' and  incomeshow='1' and  PRT_AmountFix.PersonID=" & TmpID & " ) )order by IncomeType , IncomeAuto "

        End If
        daLoadExp.GetDataset(dsLoadExp, sqlstr2, "LoadExp")
        grpExp.SetDataBinding(dsLoadExp, "LoadExp")

        Try
            dsLoadLogE.Clear()
        Catch ex As Exception

        End Try


        ' Runs the same log query as the allowance log, this time into LoadLogE.
        If TmpID <> 0 Then
            SqlStr = "select 1 as ckh,* from PRT_AmountFix_Log inner join PR_ConfigIncome on PRT_AmountFix_Log.incomeauto=PR_ConfigIncome.incomeauto where PR_ConfigIncome.Id_company = " & CompanyID & " and  PRT_AmountFix_Log.PersonID=" & TmpID & "  order by PR_ConfigIncome.incomeid"
            daLoadLogE.GetDataset(dsLoadLogE, SqlStr, "LoadLogE")
            If grpLog.DataSource Is Nothing Then
                grpLog.SetDataBinding(dsLoadLogE, "LoadLogE")
            End If
            grpLog.Refetch()
        End If

        ' After both loads grpLog is bound to LoadLogE, whichever branch ran above.
        grpLog.SetDataBinding(dsLoadLogE, "LoadLogE")

    End Sub

    ''' <summary>
    ''' Sets the captions of context menu items 1 to 7. Item 1 gets fixed text, and items 2 to 7
    ''' take LabelT(0) to LabelT(5). The menu needs at least eight items and LabelT at least six
    ''' entries.
    ''' </summary>
    Private Sub SetLabel()

        ContextMenu1.MenuItems(1).Text = "ตำแหน่ง"
        ContextMenu1.MenuItems(2).Text = LabelT(0)
        ContextMenu1.MenuItems(3).Text = LabelT(1)
        ContextMenu1.MenuItems(4).Text = LabelT(2)
        ContextMenu1.MenuItems(5).Text = LabelT(3)
        ContextMenu1.MenuItems(6).Text = LabelT(4)
        ContextMenu1.MenuItems(7).Text = LabelT(5)

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Puts the main form's caption back to the company module name when this form closes.
    ''' </summary>
    Private Sub frmAllowExpFix_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        FMain.Text = ModuleNameCompany
    End Sub


    Private Sub grpAllow_UpdatingCell(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.UpdatingCellEventArgs) Handles grpAllow.UpdatingCell

    End Sub

    ''' <summary>
    ''' When the current row's IncomeFix is False, amount, Period1 to Period5 and the date columns
    ''' cannot be selected. When it is True they can. Refresh runs first so the grid is redrawn
    ''' before the columns change.
    ''' </summary>
    Private Sub grpAllow_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpAllow.SelectionChanged
        grpAllow.Refresh()
        If grpAllow.GetValue("IncomeFix") = False Then
            grpAllow.RootTable.Columns("AmountMoney").Selectable = False
            grpAllow.RootTable.Columns("Period1").Selectable = False
            grpAllow.RootTable.Columns("Period2").Selectable = False
            grpAllow.RootTable.Columns("Period3").Selectable = False
            grpAllow.RootTable.Columns("Period4").Selectable = False
            grpAllow.RootTable.Columns("Period5").Selectable = False
            grpAllow.RootTable.Columns("DateStart").Selectable = False
            grpAllow.RootTable.Columns("DateEnd").Selectable = False

        Else

            grpAllow.RootTable.Columns("AmountMoney").Selectable = True
            grpAllow.RootTable.Columns("Period1").Selectable = True
            grpAllow.RootTable.Columns("Period2").Selectable = True
            grpAllow.RootTable.Columns("Period3").Selectable = True
            grpAllow.RootTable.Columns("Period4").Selectable = True
            grpAllow.RootTable.Columns("Period5").Selectable = True
            grpAllow.RootTable.Columns("DateStart").Selectable = True
            grpAllow.RootTable.Columns("DateEnd").Selectable = True

        End If
    End Sub

    Private Sub grpAllow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpAllow.Click


    End Sub

    Private Sub grpAllow_RecordUpdated(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpAllow.RecordUpdated

    End Sub

    ''' <summary>
    ''' Same column rule as grpAllow_SelectionChanged, applied to the expense grid.
    ''' </summary>
    Private Sub grpExp_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpExp.SelectionChanged
        grpExp.Refresh()
        If grpExp.GetValue("IncomeFix") = False Then
            grpExp.RootTable.Columns("AmountMoney").Selectable = False
            grpExp.RootTable.Columns("Period1").Selectable = False
            grpExp.RootTable.Columns("Period2").Selectable = False
            grpExp.RootTable.Columns("Period3").Selectable = False
            grpExp.RootTable.Columns("Period4").Selectable = False
            grpExp.RootTable.Columns("Period5").Selectable = False
            grpExp.RootTable.Columns("DateStart").Selectable = False
            grpExp.RootTable.Columns("DateEnd").Selectable = False

        Else


            grpExp.RootTable.Columns("AmountMoney").Selectable = True
            grpExp.RootTable.Columns("Period1").Selectable = True
            grpExp.RootTable.Columns("Period2").Selectable = True
            grpExp.RootTable.Columns("Period3").Selectable = True
            grpExp.RootTable.Columns("Period4").Selectable = True
            grpExp.RootTable.Columns("Period5").Selectable = True
            grpExp.RootTable.Columns("DateStart").Selectable = True
            grpExp.RootTable.Columns("DateEnd").Selectable = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the rate form modally. GetCurrency runs only after it closes, so it sees any rates
    ''' changed there.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Dim frm As New FormRate
        frm.ShowDialog()
        GetCurrency()
    End Sub

    Private Sub grpAllow_ColumnButtonClick(sender As Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grpAllow.ColumnButtonClick
        ' Only the button in column 3 opens the rate form. The currency reload follows, as in
        ' Button15_Click.
        If e.Column.Index = 3 Then
            Dim frm As New FormRate
            frm.ShowDialog()
            GetCurrency()
        End If
    End Sub
End Class
