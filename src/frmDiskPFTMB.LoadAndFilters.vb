' Loads the lookup data for the provident fund diskette form and wires up its filter controls. On
' load the form fixes the thread culture to en-US, switches captions and bound columns to English
' when Lang is "E", and shows customer-specific options. It then fills the employee-type grid, the
' bank-branch combo, the period and year lists and the label-group combo, in that order. Choosing
' a label group reloads both range combos from the matching lookup table, and checking the
' person-code option loads the paid persons for the chosen month, period and year into both person
' combos. ChkEmpType turns the ticked grid rows into a comma-separated ID list in EmpTypeID.
Option Compare Text
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Math
Imports System.Globalization
Imports System.Runtime.InteropServices

Partial Public Class frmDiskPFTMB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each Mydata adapter is paired with its own DataSet and built on adoConn when the form is
    ''' created. The label, bank, group-limit and person lookups each get their own pair, while da
    ''' and ds are shared by the employee-type, period and year loads under separate table names.
    ''' </summary>
    Dim daLabel As New Mydata(adoConn)
    Dim dsLabel As New DataSet
    Dim daBankName As New Mydata(adoConn)
    Dim dsBankName As New DataSet
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    Dim GetMasterData As GetMaster
    Dim daCmbGroup As New Mydata(adoConn)
    Dim dsCmbGroup As New DataSet
    Dim daPersonID As New Mydata(adoConn)
    Dim dsPersonID As New DataSet

    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents XpGradientPanel2 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCoName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' GridEX1 is the employee-type checklist: column 0 holds the tick, column 1 the name and
    ''' column 2 the ID that ChkEmpType reads.
    ''' </summary>
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX

    Private Sub frmDiskPFTMB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fixing the culture on this thread makes number and date formatting and parsing follow
        ' en-US rules whatever the machine locale is, which matters for the month, period and year
        ' strings built later.
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")

        ' The form is moved to the top-left corner before Dock is set to Fill further down.
        Me.Left = 0
        Me.Top = 0

        If Lang = "E" Then
            FMain.Text = ModuleNameCompany + " [ Provident fund (Diskette) (TMB) ] "
            ' Only the English branch rebinds grid and drop-down columns to the E-suffixed fields;
            ' in any other language the columns set in the designer are kept unchanged.
            App.SetCtrl(Me, GroupBox1, GroupBox2, TabControl1, GroupBox5, GroupBox3, GroupBox4, GroupBox1 _
                    , XpGradientPanel2, XpGradientPanel2)

            GridEX1.RootTable.Columns(1).DataMember = "EmpTypeNameE"
            GridEX1.RootTable.Columns(1).Caption = "EmpType"

            cmbGroup.DropDownList.Columns(0).DataMember = "tblLabelE"
            cmbGroup.DropDownList.DisplayMember = "tblLabelE"

            cmbPerson1.DropDownList.Columns(1).DataMember = "FnameE"
            cmbPerson1.DropDownList.Columns(2).DataMember = "LnameE"
            cmbPerson1.DropDownList.DisplayMember = "FnameE"
            cmbPerson2.DropDownList.Columns(1).DataMember = "FnameE"
            cmbPerson2.DropDownList.Columns(2).DataMember = "LnameE"
            cmbPerson2.DropDownList.DisplayMember = "FnameE"
            mccBankName.DropDownList.Columns(0).DataMember = "BranchPFNameE"
            mccBankName.DropDownList.DisplayMember = "BranchPFNameE"
        Else
            FMain.Text = ModuleNameCompany + " [ แผ่นดิสก์ส่งกองทุน (TMB) ] "
        End If
        txtCoName.Text = CompanyNameT
        Me.Dock = DockStyle.Fill

        ' Option Compare Text makes these comparisons case-insensitive, so a ChkCust of "pos" also
        ' matches "POS". The two extra buttons and chkOvrPF are shown only for the listed codes or
        ' when Ck_TypeProgram_Eco is 1.
        If ChkCust = "brirenia" Or ChkCust = "melvotec" Or ChkCust = "valnoro" Or ChkCust = "braleBex" _
            Or ChkCust = "ci" Or ChkCust = "telromex" Or ChkCust = "pr" Or ChkCust = "POS" Or ChkCust = "Pelteno" Or ChkCust = "outsource" Or Ck_TypeProgram_Eco = 1 Then
            Button5.Visible = True
            Button3.Visible = True
            chkOvrPF.Visible = True
        End If

        ' GetEmpType and GetPeriod both use the shared ds, but they fill different tables
        ' ("EmpType" and "Period"), so the grid binding made first is not disturbed by the period
        ' and year loads.
        Call GetEmpType()
        Call GetComboBankName()
        Call GetPeriod()
        Call LoadCombo()
        If ChkCust = "bravilin" Then chkStone.Visible = True

    End Sub
    ''' <summary>
    ''' Reads every bank-branch row ordered by its Thai name column into the "TBankName" table.
    ''' </summary>
    Private Sub GetComboBankName()
        sqlStr = "SELECT PRM_BranchPF.*    FROM  PRM_BranchPF   order by BranchPFNameT"
        daBankName.GetDataset(dsBankName, sqlStr, "TBankName")
        ' When no rows come back the combo keeps whatever binding it had. Otherwise the old
        ' bindings are cleared before the combo is bound to the new table.
        If dsBankName.Tables("TBankName").Rows.Count = 0 Then
        Else
            mccBankName.DataBindings.Clear()
            mccBankName.SetDataBinding(dsBankName, "TBankName")
        End If

    End Sub
    ''' <summary>
    ''' Fills the "LabelGroup" table and binds cmbGroup to it. Picking a value there triggers
    ''' cmbGroup_ValueChanged, which decides which lookup table feeds the range combos.
    ''' </summary>
    Private Sub LoadCombo()
        ComboPayroll.GetLabelGroup(dsLabel, daLabel)
        cmbGroup.SetDataBinding(dsLabel, "LabelGroup")
    End Sub

    ''' <summary>
    ''' Fills cmbPeriod from the period rows and then cmbYear from the distinct years, reusing the
    ''' same "Period" table in ds for both queries.
    ''' </summary>
    Private Sub GetPeriod()
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            ' Inserting at index i on a list filled from index 0 upward keeps the rows in the
            ' order the query returned.
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next
        ' Empties the period rows so the shared "Period" table can be refilled with years; the
        ' empty Catch ignores any failure here.
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try

        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod " & _
            "order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
        Next
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub GetEmpType()
        ' The grid is bound directly to ds.Tables("EmpType"), so any later refill of that table
        ' shows up in the grid without rebinding.
        GetMasterData.GetEmpType(ds, da)
        GridEX1.DataSource = ds.Tables("EmpType")

    End Sub

    ''' <summary>
    ''' Walks every grid row from the first one. For each ticked row it appends "," plus the ID from
    ''' column 2, then drops the leading comma. For example, ticking IDs 3 and 5 gives ",3,5" and
    ''' then "3,5".
    ''' </summary>
    Private Sub ChkEmpType()

        Dim i As Integer
        EmpTypeID = ""
        Dim EmpTypeLongName As String = ""
        ' The loop uses MoveFirst and MoveNext with the current-row GetValue, so the grid's
        ' current row ends past the last one it visits.
        GridEX1.MoveFirst()
        For i = 0 To GridEX1.RowCount - 1
            If GridEX1.GetValue(0) = True Then
                EmpTypeID = EmpTypeID + "," & GridEX1.GetValue(2)
                EmpTypeLongName = EmpTypeLongName + "," & GridEX1.GetValue(1)
            End If
            GridEX1.MoveNext()
        Next
        ' With nothing ticked EmpTypeID stays an empty string, and Substring(1) is skipped,
        ' because it would fail on an empty string.
        If EmpTypeID = "" Then Exit Sub
        EmpTypeID = EmpTypeID.Substring(1)
    End Sub

    Private Sub mccBankName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mccBankName.Click

    End Sub

    Private Sub cmbGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGroup.Click
    End Sub

    ''' <summary>
    ''' Rebinds cmbLimit1 and cmbLimit2 to the lookup table that matches the chosen label group (1
    ''' to 11). Both combos get the code column as ValueMember and a name column as DisplayMember,
    ''' so a "from/to" range can be picked.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        Dim Cmbsqlstr As String
        Dim Cmbvalmember As String
        ' An empty group text leaves the range combos exactly as they were.
        If cmbGroup.Text = "" Then GoTo exit_line
        Try
            ' Drops the rows from the previously chosen group before the refill. On the first call
            ' there is no "Limit" table yet, so Tables returns Nothing and the resulting exception
            ' is swallowed.
            dsCmbGroup.Tables("Limit").Clear()
        Catch ex As Exception

        End Try
        ' The English branch uses the E-suffixed name columns and the other branch uses the
        ' T-suffixed ones. Group 11 uses TypeProcessSalaryName in both languages.
        If Lang = "E" Then
            If cmbGroup.Value = 1 Then
                Cmbsqlstr = "PNM_Cmb1"
                Cmbvalmember = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameE"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameE"
                cmbLimit2.DisplayMember = "Cmb1NameE"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameE"
            ElseIf cmbGroup.Value = 2 Then
                Cmbsqlstr = "PNM_Cmb2"
                Cmbvalmember = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameE"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameE"
                cmbLimit2.DisplayMember = "Cmb2NameE"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameE"
            ElseIf cmbGroup.Value = 3 Then
                Cmbsqlstr = "PNM_Cmb3"
                Cmbvalmember = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameE"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameE"
                cmbLimit2.DisplayMember = "Cmb3NameE"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameE"
            ElseIf cmbGroup.Value = 4 Then
                Cmbsqlstr = "PNM_Cmb4"
                Cmbvalmember = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameE"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameE"
                cmbLimit2.DisplayMember = "Cmb4NameE"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameE"
            ElseIf cmbGroup.Value = 5 Then
                Cmbsqlstr = "PNM_Cmb5"
                Cmbvalmember = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameE"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameE"
                cmbLimit2.DisplayMember = "Cmb5NameE"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameE"
            ElseIf cmbGroup.Value = 6 Then
                Cmbsqlstr = "PNM_Cmb6"
                Cmbvalmember = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameE"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameE"
                cmbLimit2.DisplayMember = "Cmb6NameE"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameE"
            ElseIf cmbGroup.Value = 7 Then
                Cmbsqlstr = "PNM_Position"
                Cmbvalmember = "PositionCode"
                cmbLimit1.DisplayMember = "PositionNameE"
                cmbLimit1.ValueMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameE"
                cmbLimit2.DisplayMember = "PositionNameE"
                cmbLimit2.ValueMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameE"
            ElseIf cmbGroup.Value = 8 Then
                Cmbsqlstr = "PNM_Level"
                Cmbvalmember = "LevelCode"
                cmbLimit1.DisplayMember = "LevelE"
                cmbLimit1.ValueMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelE"
                cmbLimit2.DisplayMember = "LevelE"
                cmbLimit2.ValueMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelE"
            ElseIf cmbGroup.Value = 9 Then
                Cmbsqlstr = "PNM_Contract"
                Cmbvalmember = "ContractID"
                cmbLimit1.DisplayMember = "ContractE"
                cmbLimit1.ValueMember = "ContractID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractE"
                cmbLimit2.DisplayMember = "ContractE"
                cmbLimit2.ValueMember = "ContractID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractE"
            ElseIf cmbGroup.Value = 10 Then
                Cmbsqlstr = "PNM_EmpType"
                Cmbvalmember = "EmpTypeCode"
                cmbLimit1.DisplayMember = "EmpTypeNameE"
                cmbLimit1.ValueMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameE"
                cmbLimit2.DisplayMember = "EmpTypeNameE"
                cmbLimit2.ValueMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameE"
            ElseIf cmbGroup.Value = 11 Then
                Cmbsqlstr = "PNM_TypeProcessSalary"
                Cmbvalmember = "TypeProcessSalaryCode"
                cmbLimit1.DisplayMember = "TypeProcessSalaryName"
                cmbLimit1.ValueMember = "TypeProcessSalaryCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"
                cmbLimit2.DisplayMember = "TypeProcessSalaryName"
                cmbLimit2.ValueMember = "TypeProcessSalaryCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"
            End If
        Else
            If cmbGroup.Value = 1 Then
                Cmbsqlstr = "PNM_Cmb1"
                Cmbvalmember = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameT"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"
                cmbLimit2.DisplayMember = "Cmb1NameT"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"
            ElseIf cmbGroup.Value = 2 Then
                Cmbsqlstr = "PNM_Cmb2"
                Cmbvalmember = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameT"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"
                cmbLimit2.DisplayMember = "Cmb2NameT"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
            ElseIf cmbGroup.Value = 3 Then
                Cmbsqlstr = "PNM_Cmb3"
                Cmbvalmember = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameT"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"
                cmbLimit2.DisplayMember = "Cmb3NameT"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
            ElseIf cmbGroup.Value = 4 Then
                Cmbsqlstr = "PNM_Cmb4"
                Cmbvalmember = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameT"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"
                cmbLimit2.DisplayMember = "Cmb4NameT"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
            ElseIf cmbGroup.Value = 5 Then
                Cmbsqlstr = "PNM_Cmb5"
                Cmbvalmember = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameT"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"
                cmbLimit2.DisplayMember = "Cmb5NameT"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
            ElseIf cmbGroup.Value = 6 Then
                Cmbsqlstr = "PNM_Cmb6"
                Cmbvalmember = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameT"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"
                cmbLimit2.DisplayMember = "Cmb6NameT"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"
            ElseIf cmbGroup.Value = 7 Then
                Cmbsqlstr = "PNM_Position"
                Cmbvalmember = "PositionCode"
                cmbLimit1.DisplayMember = "PositionNameT"
                cmbLimit1.ValueMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"
                cmbLimit2.DisplayMember = "PositionNameT"
                cmbLimit2.ValueMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"
            ElseIf cmbGroup.Value = 8 Then
                Cmbsqlstr = "PNM_Level"
                Cmbvalmember = "LevelCode"
                cmbLimit1.DisplayMember = "LevelT"
                cmbLimit1.ValueMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"
                cmbLimit2.DisplayMember = "LevelT"
                cmbLimit2.ValueMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"
            ElseIf cmbGroup.Value = 9 Then
                Cmbsqlstr = "PNM_Contract"
                Cmbvalmember = "ContractID"
                cmbLimit1.DisplayMember = "ContractT"
                cmbLimit1.ValueMember = "ContractID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractT"
                cmbLimit2.DisplayMember = "ContractT"
                cmbLimit2.ValueMember = "ContractID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractT"
            ElseIf cmbGroup.Value = 10 Then
                Cmbsqlstr = "PNM_EmpType"
                Cmbvalmember = "EmpTypeCode"
                cmbLimit1.DisplayMember = "EmpTypeNameT"
                cmbLimit1.ValueMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
                cmbLimit2.DisplayMember = "EmpTypeNameT"
                cmbLimit2.ValueMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
            ElseIf cmbGroup.Value = 11 Then
                Cmbsqlstr = "PNM_TypeProcessSalary"
                Cmbvalmember = "TypeProcessSalaryCode"
                cmbLimit1.DisplayMember = "TypeProcessSalaryName"
                cmbLimit1.ValueMember = "TypeProcessSalaryCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"
                cmbLimit2.DisplayMember = "TypeProcessSalaryName"
                cmbLimit2.ValueMember = "TypeProcessSalaryCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"
            End If
        End If
        ' Builds the query from the chosen table and its code column. For example, group 1 gives
        ' "Select * From PNM_Cmb1 order by Cmb1Code".
        sqlStr = "Select * From " & Cmbsqlstr & " order by " & Cmbvalmember & " "
        daCmbGroup.GetDataset(dsCmbGroup, sqlStr, "Limit")
        ' When the chosen table has no rows the combos are not rebound, so they keep their
        ' previous data source even though their display and value members have already been
        ' changed above.
        If dsCmbGroup.Tables("Limit").Rows.Count = 0 Then Exit Sub
        cmbLimit1.SetDataBinding(dsCmbGroup, "Limit")
        cmbLimit2.SetDataBinding(dsCmbGroup, "Limit")
exit_line:
    End Sub

    ''' <summary>
    ''' Runs only when the option becomes checked, since unchecking also raises CheckedChanged.
    ''' </summary>
    Private Sub rdiPersonCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiPersonCode.CheckedChanged
        If rdiPersonCode.Checked = True Then
            ' The month is the zero-based list index plus one, padded to two digits: index 2 gives
            ' "3" and then "03". With no month selected the index is -1, which gives "00".
            TM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0"c)
            ' The period is padded the same way, so "1" becomes "01". The year text is passed
            ' through with only trimming.
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0"c)
            TY = Trim(cmbYear.Text)
            ComboPayroll.GetPersonPayment(dsPersonID, daPersonID, TP, TM, TY)
            ' Both person combos share one table, so they always offer the same list. With no paid
            ' persons they keep their earlier data source.
            If dsPersonID.Tables("PersonPayment").Rows.Count = 0 Then
            Else
                cmbPerson1.DataSource = dsPersonID.Tables("PersonPayment")
                cmbPerson2.DataSource = dsPersonID.Tables("PersonPayment")
            End If
        End If

    End Sub
End Class
