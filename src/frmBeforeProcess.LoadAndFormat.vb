' Sets up the payroll processing form and loads the data it shows. On load it fills the lookup
' menus, the period and year combos, the toolbar and the captions, and adds computed display
' columns to the two time-sheet tables through SetFormat and then SetFormatBe. LoadData takes the
' person at the current position of dsLoad, which LoadNavigationAllow fills. It loads that
' person's time-sheet rows for TYY/TMM/TPP into DataPerson (status N) and DataPersonBe (status P),
' then calls ShowAfterProcess and ShowInDe. ChkCloseYear and ChkCloseMonth look for close records,
' sharing table CY and the form-wide sqlStr.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ComponentModel
Imports Janus.Windows.GridEX
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Threading.Thread
Imports System.Drawing.Printing


Partial Public Class frmBeforeProcess
    Inherits System.Windows.Forms.Form



#Region " Data DA"


#End Region

#Region " Check Status for Row "

#End Region

    ''' <summary>
    ''' Returns True when a close record exists. For two particular ChkCust values it checks
    ''' PRT_ClosePeriod for the selected year, month and period, so its result matches
    ''' ChkCloseMonth. For every other customer it checks PRT_CloseYear by year and company only.
    ''' </summary>
    Public Function ChkCloseYear() As Boolean
        If ChkCust = "zenritra" Or ChkCust = "jalnoro" Then
            ' The period comes from the combo text, padded to two digits, so "1" becomes "01" to
            ' match PP values stored as two characters.
            sqlStr = " Select * from PRT_ClosePeriod Where CompanyID=" & CompanyID & " and Yr ='" & SqlText(TYY) & "' and MM ='" & SqlText(TMM) & "' and PP ='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "'"
            Try
                ' The table CY does not exist on the first call, so Tables("CY") is Nothing and
                ' Clear throws. The empty Catch lets that case through, and GetDataset then
                ' creates the table.
                ds.Tables("CY").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "CY")
            ' dr_GpUser must be refreshed before the check below reads ID_GroupUser.
            GetCkSit()
            ' For group 2 with CkEAfterProcess set, the result is False even when a close record
            ' exists, so those users see the period as open.
            If dr_GpUser("ID_GroupUser") & "" = 2 And CkEAfterProcess = True Then Return False
            If ds.Tables("CY").Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Else

            sqlStr = "select * from PRT_CloseYear where yr = '" & SqlText(TYY) & "' and companyid = " & CompanyID & " "
            Try
                ds.Tables("CY").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "CY")
            If ds.Tables("CY").Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Mirrors ChkCloseYear for the two special customers. Otherwise it matches PRT_ClosePeriod on
    ''' year, month and the TPP variable rather than on the combo text.
    ''' </summary>
    Public Function ChkCloseMonth() As Boolean
        If ChkCust = "zenritra" Or ChkCust = "jalnoro" Then
            sqlStr = " Select * from PRT_ClosePeriod Where CompanyID=" & CompanyID & " and Yr ='" & SqlText(TYY) & "' and MM ='" & SqlText(TMM) & "' and PP ='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "'"
            Try
                ds.Tables("CY").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "CY")
            GetCkSit()
            If dr_GpUser("ID_GroupUser") & "" = 2 And CkEAfterProcess = True Then Return False
            If ds.Tables("CY").Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Else

            sqlStr = "select * from PRT_ClosePeriod where yr = '" & SqlText(TYY) & "' and mm = '" & SqlText(TMM) & "' and pp = '" & SqlText(TPP) & "' and companyid = " & CompanyID & " "
            Try
                ds.Tables("CY").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "CY")
            If ds.Tables("CY").Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function


    ''' <summary>
    ''' Loads the logged-in user's row for the current company into ckUser and keeps it in
    ''' dr_GpUser. If the user is not linked to the company, no row comes back and Rows(0) throws,
    ''' so callers rely on that link existing.
    ''' </summary>
    Private Sub GetCkSit()
        Try
            ds.Tables("ckUser").Clear()
        Catch ex As Exception

        End Try
        ' getdate() adds the database server's current time as column D1 on the same row.
        sqlStr = " SELECT  ADM_User.* , getdate() as D1  FROM ADM_User INNER JOIN ADM_ckCompany ON ADM_User.ID_User = ADM_ckCompany.ID_User WHERE ADM_User.UserName ='" & Replace(UserName & "", "'", "''") & "' and  ADM_ckCompany.ID_Company =" & CompanyID & ""
        da.GetDataset(ds, sqlStr, "ckUser")
        Me.dr_GpUser = ds.Tables("ckUser").Rows(0)
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil. Appending "" turns Nothing into an empty string first.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value & "", "'", "''")
    End Function

    ''' <summary>
    ''' The order matters here. The lookup lists and GetPosition come first, then LoadCombo fills
    ''' the combos. SetFormat must run immediately before SetFormatBe, because SetFormatBe reuses
    ''' the sqlStr that SetFormat leaves behind.
    ''' </summary>
    Private Sub frmBeforeProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Dock = DockStyle.Fill


        GroupBy = ""
        GroupByAll = ""

        ByCmb1ToolStripMenuItem.Text = LabelT(0)
        ByCmb2ToolStripMenuItem.Text = LabelT(1)
        ByCmb3ToolStripMenuItem.Text = LabelT(2)
        ByCmb4ToolStripMenuItem.Text = LabelT(3)
        ByCmb5ToolStripMenuItem.Text = LabelT(4)
        ByCmb6ToolStripMenuItem.Text = LabelT(5)
        PositionToolStripMenuItem.Text = "ตำแหน่ง"

        GetCmb1()

        GetCmb2()
        GetCmb3()
        GetCmb4()
        GetCmb5()
        GetCmb6()

        GetPosition()


        ' For one customer the Cmb2ID column of GridEX2 is bound to the Cmb5NameT field instead of
        ' its default member.
        If ChkCust = "renviza" Then
            GridEX2.RootTable.Columns("Cmb2ID").DataMember = "Cmb5NameT"
        End If

        LoadCombo()

        ' Program types 2 and 3 use the Eco toolbar. Others get the standard toolbar with rights
        ' taken from CkAdd, CkEdit and CkDel for entry 69.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ModuleToolBar.ToolsBarADEEco(tlbMenubar, mDBType.ExitOnly)
        Else
            ToolsBarADE(tlbMenubar, mDBType.ExitOnly, CkAdd(69), CkEdit(69), CkDel(69))
        End If
        If Lang = "E" Then Me.Text = ModuleNameCompany & " [ Process ]" Else Me.Text = ModuleNameCompany & " [ การประมวลผล ]"

        SetFormat()
        SetFormatBe()
        btnProcess.Visible = True


        ' Only the first three grouping columns of GridEX2 get language-specific captions, built
        ' from LabelT or LabelE.
        If Lang = "T" Then

            GridEX2.RootTable.Columns("Cmb1ID").Caption = LabelT(0) & " : "
            GridEX2.RootTable.Columns("Cmb2ID").Caption = LabelT(1) & " : "
            GridEX2.RootTable.Columns("Cmb3ID").Caption = LabelT(2) & " : "

        Else

            GridEX2.RootTable.Columns("Cmb1ID").Caption = LabelE(0) & " : "
            GridEX2.RootTable.Columns("Cmb2ID").Caption = LabelE(1) & " : "
            GridEX2.RootTable.Columns("Cmb3ID").Caption = LabelE(2) & " : "
        End If

        If Lang = "E" Then
            SetCtrl(Me, Me.XpGradientPanel2, Me.TabControl1, Me.TabPage1, Me.TabPage2, Me.TabPage3, Me.TabPage4, Me.XpGradientPanel3, Me.XpGradientPanel4, Me.XpGradientPanel5, Me.GroupBox2, Me.GroupBox1, Me.GroupBox2, Me.GridEX2, Me.XpGradientPanel2, Me.GroupBox3, Me.GroupBox4)
            Me.ChkCal.Text = "Show Calculate"
            Me.Button2.Text = "Tax calculation"
            Me.RadioButton2.Text = "Data"
            Me.RadioButton3.Text = "Table"
        End If

        ' For program type 3 both time-sheet grids hide the same four extra-income columns and the
        ' two over-OT columns. The one remaining extra-income column gets a generic caption.
        If Ck_TypeProgram_Eco = 3 Then

            GridEX1.RootTable.Columns("ค่ากะเกินโอที").Visible = False
            GridEX1.RootTable.Columns("ค่าอาหารเกินโอที").Visible = False
            GridEX1.RootTable.Columns("รายการได้พิเศษ1").Visible = False
            GridEX1.RootTable.Columns("รายการได้พิเศษ3").Visible = False
            GridEX1.RootTable.Columns("รายการได้พิเศษ4").Visible = False
            GridEX1.RootTable.Columns("รายการได้พิเศษ2").Caption = "รายการได้พิเศษ"

            GridEX4.RootTable.Columns("ค่ากะเกินโอที").Visible = False
            GridEX4.RootTable.Columns("ค่าอาหารเกินโอที").Visible = False
            GridEX4.RootTable.Columns("รายการได้พิเศษ1").Visible = False
            GridEX4.RootTable.Columns("รายการได้พิเศษ3").Visible = False
            GridEX4.RootTable.Columns("รายการได้พิเศษ4").Visible = False
            GridEX4.RootTable.Columns("รายการได้พิเศษ2").Caption = "รายการได้พิเศษ"
        End If
    End Sub

    ''' <summary>
    ''' Fills dsLoad table Load with the time-sheet rows whose PersonCode equals the text box.
    ''' LoadData reads PersonID from the row at that table's current binding position.
    ''' </summary>
    Sub LoadNavigationAllow()
        sqlStr = "select * from PRT_TimeSheet where PersonCode='" & txtPersonCode.Text.Replace("'", "''") & "'"
        daLoad.GetDataset(dsLoad, sqlStr, "Load")

    End Sub

#Region " Combo "

    Private Sub LoadCombo()
        Period()
        GetLabelGroup()
    End Sub


#End Region

    Private Sub GetLabelGroup()

        ComboPayroll.GetLabelGroup(dsCombo, daCombo)

    End Sub

#Region " Detail Data "


    ''' <summary>
    ''' Fills cmbPeriod from ComboPayroll.GetPeriod, then clears table Period and reuses it for the
    ''' year list. Items are inserted by index, so the combo order follows the query order.
    ''' </summary>
    Private Sub Period()
        Dim i As Integer = 0

        ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next

        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception

        End Try

        ' The lower bound is computed in SQL, e.g. the literal becomes "Y-7" for the current year
        ' Y. This lists every configured year from seven years back onward, ascending.
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod where SetPeriodYear >=" & Today.Year & "-7 order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
        Next

    End Sub
    Private Sub Person()

        ComboPayroll.GetPersonAll(ds, da)

    End Sub
    ''' <summary>
    ''' Reloads both time-sheet grids, the header text boxes and the income/deduction tabs for the
    ''' person selected in dsLoad. Both DataSets are cleared first. Clear removes rows but keeps the
    ''' columns, so the computed columns added by SetFormat and SetFormatBe remain.
    ''' </summary>
    Private Sub LoadData()
        Try
            dsDataPerson.Clear()
        Catch ex As Exception

        End Try
        Try
            dsDataPersonBe.Clear()
        Catch ex As Exception

        End Try

        Try
            If Not dsLoad.Tables("Load").Rows.Count = 0 Then

                ' The row taken is the one at the CurrencyManager position for dsLoad/Load, so
                ' navigation on that binding decides which person is loaded.
                tmpID = dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position)("PersonID")

                If Lang = "E" Then
                    sqlStr = LoadSQLPayroll.sqlPersonTimeSheetE & " where   PNT_Person.PersonID= '" & SqlText(tmpID) & "' and PRT_TimeSheet.TSYear='" & SqlText(TYY) & "' and PRT_TimeSheet.TSMonth='" & SqlText(TMM) & "' and PRT_TimeSheet.TSPeriod='" & SqlText(TPP) & "'  and PRT_TimeSheet.StatusType='N' "
                Else
                    sqlStr = LoadSQLPayroll.sqlPersonTimeSheet & " where   PNT_Person.PersonID= '" & SqlText(tmpID) & "' and PRT_TimeSheet.TSYear='" & SqlText(TYY) & "' and PRT_TimeSheet.TSMonth='" & SqlText(TMM) & "' and PRT_TimeSheet.TSPeriod='" & SqlText(TPP) & "'  and PRT_TimeSheet.StatusType='N' "
                End If

                daDataPerson.GetDataset(dsDataPerson, sqlStr, "DataPerson")
                dvDataPerson.Table = dsDataPerson.Tables("DataPerson")


                If Lang = "E" Then
                    sqlStr = LoadSQLPayroll.sqlPersonTimeSheetE & "  where  PNT_Person.PersonID= '" & SqlText(tmpID) & "' and PRT_TimeSheet.TSYear='" & SqlText(TYY) & "' and PRT_TimeSheet.TSMonth='" & SqlText(TMM) & "' and PRT_TimeSheet.TSPeriod='" & SqlText(TPP) & "'   and PRT_TimeSheet.StatusType='P'"
                Else
                    sqlStr = LoadSQLPayroll.sqlPersonTimeSheet & "  where  PNT_Person.PersonID= '" & SqlText(tmpID) & "' and PRT_TimeSheet.TSYear='" & SqlText(TYY) & "' and PRT_TimeSheet.TSMonth='" & SqlText(TMM) & "' and PRT_TimeSheet.TSPeriod='" & SqlText(TPP) & "'   and PRT_TimeSheet.StatusType='P'"
                End If

                daDataPersonBe.GetDataset(dsDataPersonBe, sqlStr, "DataPersonBe")
                dvDataPersonBe.Table = dsDataPersonBe.Tables("DataPersonBe")

                ' When the person has no status-N row for the period, DataPerson is refilled with
                ' a single row of name, code and salary, with ckh fixed at 1. This keeps the
                ' header fields filled.
                If dsDataPerson.Tables("DataPerson").Rows.Count = 0 Then
                    Try
                        dsDataPerson.Clear()
                    Catch ex As Exception

                    End Try


                    If Lang = "E" Then
                        sqlStr = "select 1 as ckh,PNT_Person.Salary,PNT_Person.PersonCode,PNM_Initial.InitialE + ' ' +  PNT_Person.FnameE + ' ' +  PNT_Person.LnameE AS NName from PNM_Initial Inner Join PNT_Person ON PNM_Initial.InitialID=PNT_Person.InitialID where PNT_Person.PersonID= '" & SqlText(tmpID) & "'"
                    Else
                        sqlStr = "select 1 as ckh,PNT_Person.Salary,PNT_Person.PersonCode,PNM_Initial.InitialT + ' ' +  PNT_Person.FnameT + ' ' +  PNT_Person.LnameT AS NName from PNM_Initial Inner Join PNT_Person ON PNM_Initial.InitialID=PNT_Person.InitialID where PNT_Person.PersonID= '" & SqlText(tmpID) & "'"
                    End If

                    daDataPerson.GetDataset(dsDataPerson, sqlStr, "DataPerson")
                End If

                ' Same fallback for the status-P table, so GridEX4 still shows the person's
                ' identity row.
                If dsDataPersonBe.Tables("DataPersonBe").Rows.Count = 0 Then
                    Try
                        dsDataPersonBe.Clear()
                    Catch ex As Exception

                    End Try


                    If Lang = "E" Then
                        sqlStr = "select 1 as ckh,PNT_Person.Salary,PNT_Person.PersonCode,PNM_Initial.InitialE + ' ' +  PNT_Person.FnameE + ' ' +  PNT_Person.LnameE AS NName from PNM_Initial Inner Join PNT_Person ON PNM_Initial.InitialID=PNT_Person.InitialID where PNT_Person.PersonID= '" & SqlText(tmpID) & "'"
                    Else
                        sqlStr = "select 1 as ckh,PNT_Person.Salary,PNT_Person.PersonCode,PNM_Initial.InitialT + ' ' +  PNT_Person.FnameT + ' ' +  PNT_Person.LnameT AS NName from PNM_Initial Inner Join PNT_Person ON PNM_Initial.InitialID=PNT_Person.InitialID where PNT_Person.PersonID= '" & SqlText(tmpID) & "'"
                    End If

                    daDataPersonBe.GetDataset(dsDataPersonBe, sqlStr, "DataPersonBe")
                End If

                GridEX1.SetDataBinding(dsDataPerson, "DataPerson")
                GridEX4.SetDataBinding(dsDataPersonBe, "DataPersonBe")


                ' The header fields read from the current row of DataPerson. Salary goes through
                ' Val, so an empty value shows as 0.
                txtPersonCode.Text = Trim(daDataPerson.DS_GetColum(Me, dsDataPerson, "PersonCode", "DataPerson") & "")
                txtFName.Text = txtPersonCode.Text & " - " & Trim(daDataPerson.DS_GetColum(Me, dsDataPerson, "NName", "DataPerson") & "")
                txtSalary.Text = Val(daDataPerson.DS_GetColum(Me, dsDataPerson, "Salary", "DataPerson") & "")
            Else
                txtFName.Text = ""
                txtPersonCode.Text = ""
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' TmpPeriod is year, two-digit month and two-digit period joined together. For example,
        ' year Y, the first month (index 0) and period "1" give Y & "0101".
        TmpPeriod = Trim(cmbYear.Text) & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & Trim(cmbPeriod.Text).PadLeft(2, "0")

        ShowAfterProcess()

        ' New rows added to DataPerson start these OT columns at 0 rather than null.
        dsDataPerson.Tables("DataPerson").Columns("OT1N_H").DefaultValue = 0
        dsDataPerson.Tables("DataPerson").Columns("OT1N_M").DefaultValue = 0
        dsDataPerson.Tables("DataPerson").Columns("OT1N_B").DefaultValue = 0
        dsDataPerson.Tables("DataPerson").Columns("OT2N_H").DefaultValue = 0

        ' Runs last so tab 2 uses the tmpID set above.
        ShowInDe()
    End Sub

#End Region

    ''' <summary>
    ''' The query with PersonID = 0 returns no rows and only builds the DataPerson schema.
    ''' Display-only string columns are then added as expressions joining day, hour and minute
    ''' parts. For example, values 3, 7 and 30 give "3-7:30".
    ''' </summary>
    Sub SetFormat()

        ' sqlStr is left holding this empty-schema query, and SetFormatBe reads it.
        sqlStr = LoadSQLPayroll.sqlPersonTimeSheet & "  where  PNT_Person.PersonID = 0 "

        daDataPerson.GetDataset(dsDataPerson, sqlStr, "DataPerson")

        Dim dt As DataTable = dsDataPerson.Tables("DataPerson")

        dt.Columns.Add(New DataColumn("S_WorkD", GetType(String)))
        dt.Columns("S_WorkD").Expression = "WorkD  +'-'+  WorkH +':'+ WorkM "

        dt.Columns.Add(New DataColumn("S_AbsentD", GetType(String)))
        dt.Columns("S_AbsentD").Expression = "AbsentD +'-'+ AbsentH +':'+ AbsentM"

        dt.Columns.Add(New DataColumn("S_LeaveD", GetType(String)))
        dt.Columns("S_LeaveD").Expression = "LeaveDD +'-'+  LeaveDH +':'+ LeaveDM"

        dt.Columns.Add(New DataColumn("S_LeaveI", GetType(String)))
        dt.Columns("S_LeaveI").Expression = "LeaveID +'-'+  LeaveIH +':'+ LeaveIM"

        dt.Columns.Add(New DataColumn("S_LateD", GetType(String)))
        dt.Columns("S_LateD").Expression = "LateH+ ':'+ LateM"

        dt.Columns.Add(New DataColumn("S_EarlyD", GetType(String)))
        dt.Columns("S_EarlyD").Expression = "EarlyH+ ':'+ EarlyM"

        dt.Columns.Add(New DataColumn("OT1", GetType(String)))
        dt.Columns("OT1").Expression = "OT1H+ ':'+ OT1M"

        dt.Columns.Add(New DataColumn("OT2", GetType(String)))
        dt.Columns("OT2").Expression = "OT2H+ ':'+ OT2M"

        dt.Columns.Add(New DataColumn("OT3", GetType(String)))
        dt.Columns("OT3").Expression = "OT3H+ ':'+ OT3M"

        dt.Columns.Add(New DataColumn("OT4", GetType(String)))
        dt.Columns("OT4").Expression = "OT4H+ ':'+ OT4M"

        dt.Columns.Add(New DataColumn("OT5", GetType(String)))
        dt.Columns("OT5").Expression = "OT5H+ ':'+ OT5M"

        dt.Columns.Add(New DataColumn("OT6", GetType(String)))
        dt.Columns("OT6").Expression = "OT6H+ ':'+ OT6M"


    End Sub
    ''' <summary>
    ''' Builds the same computed columns on DataPersonBe. It depends on sqlStr still holding the
    ''' query from SetFormat. Running it alone, or after another method has changed sqlStr, would
    ''' build the schema from a different query.
    ''' </summary>
    Sub SetFormatBe()

        daDataPersonBe.GetDataset(dsDataPersonBe, sqlStr, "DataPersonBe")

        Dim dt As DataTable = dsDataPersonBe.Tables("DataPersonBe")

        dt.Columns.Add(New DataColumn("S_WorkD", GetType(String)))
        dt.Columns("S_WorkD").Expression = "WorkD  +'-'+  WorkH +':'+ WorkM "

        dt.Columns.Add(New DataColumn("S_AbsentD", GetType(String)))
        dt.Columns("S_AbsentD").Expression = "AbsentD +'-'+ AbsentH +':'+ AbsentM"

        dt.Columns.Add(New DataColumn("S_LeaveD", GetType(String)))
        dt.Columns("S_LeaveD").Expression = "LeaveDD +'-'+  LeaveDH +':'+ LeaveDM"

        dt.Columns.Add(New DataColumn("S_LeaveI", GetType(String)))
        dt.Columns("S_LeaveI").Expression = "LeaveID +'-'+  LeaveIH +':'+ LeaveIM"

        dt.Columns.Add(New DataColumn("S_LateD", GetType(String)))
        dt.Columns("S_LateD").Expression = "LateH+ ':'+ LateM"

        dt.Columns.Add(New DataColumn("S_EarlyD", GetType(String)))
        dt.Columns("S_EarlyD").Expression = "EarlyH+ ':'+ EarlyM"

        dt.Columns.Add(New DataColumn("OT1", GetType(String)))
        dt.Columns("OT1").Expression = "OT1H+ ':'+ OT1M"

        dt.Columns.Add(New DataColumn("OT2", GetType(String)))
        dt.Columns("OT2").Expression = "OT2H+ ':'+ OT2M"

        dt.Columns.Add(New DataColumn("OT3", GetType(String)))
        dt.Columns("OT3").Expression = "OT3H+ ':'+ OT3M"

        dt.Columns.Add(New DataColumn("OT4", GetType(String)))
        dt.Columns("OT4").Expression = "OT4H+ ':'+ OT4M"

        dt.Columns.Add(New DataColumn("OT5", GetType(String)))
        dt.Columns("OT5").Expression = "OT5H+ ':'+ OT5M"

        dt.Columns.Add(New DataColumn("OT6", GetType(String)))
        dt.Columns("OT6").Expression = "OT6H+ ':'+ OT6M"


    End Sub

    ''' <summary>
    ''' Loads tab 2's per-period items of the shown employee for TYY, TMM and TPP: incomes (type A)
    ''' into dsInDe and deductions (type E) into dsDe, both as table "Inde" with the amount each
    ''' has in PRT_Amount; ckh 1 where a PRT_Amount row exists (UpdateData updates or deletes it),
    ''' 0 where not (UpdateData inserts one).
    ''' </summary>
    Private Sub ShowInDe()
        ' Both grids are unbound first, so an early exit leaves the tabs empty instead of showing
        ' the previous person.
        GridEX3.DataSource = Nothing
        GridEX5.DataSource = Nothing
        ' A missing or non-numeric tmpID gives Val 0, and nothing is loaded.
        If Val(tmpID & "") = 0 Then Exit Sub
        sqlStr = "SELECT CASE WHEN PRT_Amount.PersonID IS NULL THEN 0 ELSE 1 END as ckh, PR_ConfigIncome.IncomeAuto, PR_ConfigIncome.IncomeCode, " & _
                 IIf(Lang = "E", "PR_ConfigIncome.IncomeNameE", "PR_ConfigIncome.IncomeNameT") & " as IncomeName, PRT_Amount.AmountMoney " & _
                 "FROM PR_ConfigIncome LEFT OUTER JOIN PRT_Amount ON PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto and PRT_Amount.PersonID = @person " & _
                 "and PRT_Amount.AmountPeriod = @period and PRT_Amount.AmountMonth = @month and PRT_Amount.AmountYear = @year " & _
                 "WHERE PR_ConfigIncome.InComeShow=1 and PR_ConfigIncome.ID_Company = @company and PR_ConfigIncome.IncomeFix = 0 and PR_ConfigIncome.IncomeCodeFix='1' " & _
                 "and PR_ConfigIncome.IncomeType = @type order by PR_ConfigIncome.IncomeCode"
        ' QueryTable takes name/value pairs for the parameters. If it returns Nothing, the income
        ' grid stays empty and deductions are not loaded either.
        Dim t As DataTable = QueryTable(sqlStr, "@person", Val(tmpID), "@period", TPP, "@month", TMM, "@year", TYY, "@company", CompanyID, "@type", "A")
        If t Is Nothing Then Exit Sub
        t.TableName = "Inde"
        ' A fresh DataSet is made for each table because both tables are named Inde, and one
        ' DataSet cannot hold two tables with the same name.
        dsInDe = New DataSet
        dsInDe.Tables.Add(t)
        dvDataInDe.Table = t
        GridEX3.SetDataBinding(dsInDe, "Inde")

        ' The same SQL text runs again with only @type changed to E, so both grids have identical
        ' columns.
        t = QueryTable(sqlStr, "@person", Val(tmpID), "@period", TPP, "@month", TMM, "@year", TYY, "@company", CompanyID, "@type", "E")
        If t Is Nothing Then Exit Sub
        t.TableName = "Inde"
        dsDe = New DataSet
        dsDe.Tables.Add(t)
        dvDataDe.Table = t
        GridEX5.SetDataBinding(dsDe, "Inde")
    End Sub
End Class
