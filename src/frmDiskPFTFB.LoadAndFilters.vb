' Loads lookup data when the provident fund diskette form opens and drives its filter controls:
' the fund code, employee types, bank branches, pay periods, years and label groups are each read
' into a dataset and bound to a grid or combo. Load calls the loaders in a fixed order. GetEmpType
' and GetPeriod both go through the shared ds/da pair but use different table names, so the
' employee-type grid keeps its rows after the period tables are refilled. The filters come in
' three kinds: employee-type ticks in GridEX1, a group with a from/to range in cmbLimit1 and
' cmbLimit2, and a person range in cmbPerson1 and cmbPerson2. Month, period and year are turned
' into zero-padded text before a person list is fetched or the employee dialog is opened.
Option Compare Text
Imports System.Globalization
Partial Public Class frmDiskPFTFB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each Mydata adapter is paired with its own DataSet, so refilling one lookup (for example the
    ''' group limits) never clears the rows of another.
    ''' </summary>
    Dim daLabel As New Mydata(adoConn)
    Dim dsLabel As New DataSet
    Dim daBankName As New Mydata(adoConn)
    Dim dsBankName As New DataSet
    Dim daPFCom As New Mydata(adoConn)
    Dim dsPFCom As New DataSet
    ''' <summary>
    ''' TM, TP and TY hold the month, period and year as text, with month and period padded to two
    ''' digits. They are recomputed from the combos just before each use, so stale values are never
    ''' reused.
    ''' </summary>
    Dim TM As String
    Dim TP As String
    Dim TY As String
    Dim GetMasterData As GetMaster
    ''' <summary>
    ''' Comma-joined codes of the ticked employee-type rows, built by ChkEmpType; it is empty when
    ''' no row is ticked.
    ''' </summary>
    Dim EmpTypeID As String
    Dim daCmbGroup As New Mydata(adoConn)
    Dim dsCmbGroup As New DataSet
    Dim daPersonID As New Mydata(adoConn)
    Dim dsPersonID As New DataSet

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFundCode As System.Windows.Forms.TextBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents txtCoName As System.Windows.Forms.TextBox
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX

    Private Sub frmDiskPFTFB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Fixes the thread culture so that number and date formatting and parsing do not depend on
        ' the machine locale, for example a th-TH locale whose default calendar is Buddhist.
        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Me.Left = 0
        Me.Top = 0

        ' Option Compare Text makes this comparison case-insensitive, so "e" also selects the
        ' English layout.
        If Lang = "E" Then
            FMain.Text = ModulClass.ModuleNameCompany & " [ " & "Provident fund (Diskette) (TFB)" & " ] "
            Call App.SetCtrl(Me, GroupBox1, GroupBox2, TabControl1, GroupBox5, GroupBox3, GroupBox4, GroupBox1)
            'combo Group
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
            FMain.Text = ModulClass.ModuleNameCompany & " [ " & "แผ่นดิสก์ส่งกองทุน (TFB)" & " ] "
        End If

        ' The company name is taken from the Thai field in both languages.
        txtCoName.Text = ModulClass.CompanyNameT

        ' Docking to Fill overrides the Left and Top of 0 set above once the form is laid out in
        ' its parent.
        Me.Dock = DockStyle.Fill
        ' Each loader below fills its own table and binds it. GetPeriod clears and reuses the
        ' shared "Period" table, while GetEmpType's "EmpType" table on the same dataset is left
        ' untouched.
        Call GetPFcom()

        Call GetEmpType()

        Call GetComboBankName()
        Call GetPeriod()
        Call LoadCombo()

        ' The comparison is case-insensitive, so any casing of that customer value shows Button1.
        If ChkCust = "Solrario" Then
            Button1.Visible = True
        End If
    End Sub
    Private Sub GetPFcom()
        ' On the first call the "PFCom" table does not exist yet, so Tables returns Nothing and
        ' Clear throws. The empty Catch absorbs that. On later calls, clearing first stops the
        ' refill from appending rows.
        Try
            dsPFCom.Tables("PFCom").Clear()
        Catch ex As Exception
        End Try

        ' CompanyID is concatenated directly into the SQL text as the company filter.
        sqlStr = "SELECT PFCom  FROM  PR_ConfigCompany where ID_Company = " & (CompanyID)
        daPFCom.GetDataset(dsPFCom, sqlStr, "PFCom")
        If dsPFCom.Tables("PFCom").Rows.Count = 0 Then
            txtFundCode.Text = ""
        Else
            ' Only the first returned row is used for the fund code.
            txtFundCode.Text = dsPFCom.Tables("PFCom").Rows(0)("PFCom")
        End If
    End Sub
    Private Sub GetComboBankName()
        sqlStr = "SELECT PRM_BranchPF.*    FROM  PRM_BranchPF   order by BranchPFNameT"

        ' There is no clear before this fill; the method is only called from Load, so the table is
        ' filled once per form instance.
        daBankName.GetDataset(dsBankName, sqlStr, "TBankName")
        ' With no bank branches the combo is left unbound, not bound to an empty table.
        If dsBankName.Tables("TBankName").Rows.Count = 0 Then
            Exit Sub
        Else
            ' Removes existing bindings before rebinding, so two bindings never drive the combo at
            ' once.
            mccBankName.DataBindings.Clear()
            mccBankName.SetDataBinding(dsBankName, "TBankName")
        End If
    End Sub
    Private Sub LoadCombo()
        ' Fills the "LabelGroup" table of dsLabel. Its values (1 to 11) are what
        ' cmbGroup_ValueChanged switches on.
        ComboPayroll.GetLabelGroup(dsLabel, daLabel)
        cmbGroup.SetDataBinding(dsLabel, "LabelGroup")
    End Sub
    Private Sub GetPeriod()
        Dim i As Integer = 0
        ' ComboPayroll.GetPeriod fills ds's "Period" table. Each row is inserted at index i, so
        ' the combo keeps the query's row order.
        ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, (ds.Tables("Period").Rows(i).Item("SetPeriodPeriod")))
        Next

        ' The same table name is reused for the year query below. Without this clear, the old
        ' period rows would stay in the table, and reading SetPeriodYear from them would yield
        ' empty values in the year combo. The Catch covers the case where the table is absent.
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception

        End Try

        ' DISTINCT keeps each year once even when several periods share it, and ORDER BY lists the
        ' years in ascending order.
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, (ds.Tables("Period").Rows(i).Item("SetPeriodYear")))
        Next
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub GetEmpType()

        GetMasterData.GetEmpType(ds, da)
        GridEX1.DataSource = ds.Tables("EmpType")

    End Sub
    Private Sub ChkEmpType()
        EmpTypeID = ""
        Dim EmpTypeName As String = ""
        ' Walks the grid with its row cursor: MoveFirst, then MoveNext once per row. GetValue
        ' reads the current row, where column 0 is the tick box, column 2 the code and column 1
        ' the name.
        GridEX1.MoveFirst()
        For i = 0 To GridEX1.RowCount - 1
            If GridEX1.GetValue(0) = True Then
                ' Each ticked row adds a leading comma. For example, ticked codes 01 and 03 give
                ' ",01,03", which the Substring(1) below turns into "01,03".
                EmpTypeID = EmpTypeID + "," & GridEX1.GetValue(2)
                EmpTypeName = EmpTypeName + "," & GridEX1.GetValue(1)
            End If
            GridEX1.MoveNext()
        Next
        ' If no row is ticked, EmpTypeID stays empty and Substring is skipped; calling
        ' Substring(1) on an empty string would throw.
        If EmpTypeID = "" Then
        Else
            EmpTypeID = EmpTypeID.Substring(1)
        End If
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' SelectedIndex counts from 0, so the +1 gives the month number. For example, index 2
        ' becomes 3, then "03". With no month chosen the index is -1, which gives "00". Trim turns
        ' the integer into text before padding.
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        ' A period typed or picked as "1" becomes "01"; text already two characters long is
        ' unchanged.
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)

        ' TmpForm and the PFMM/PFYY/PFPP variables carry the form tag and the chosen period. They
        ' are all set before ShowDialog so the dialog sees the current selection.
        TmpForm = "TFB"
        PFMM = TM
        PFYY = TY
        PFPP = TP

        Dim frmNewEmp As New frmNewEmp
        frmNewEmp.ShowDialog()
        ' ShowDialog does not dispose the form when it closes, so it is disposed explicitly here.
        frmNewEmp.Dispose()
    End Sub

    Private Sub cmbGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGroup.Click
        ' Clicking the group combo selects the group filter option, so the user does not have to
        ' pick the radio button first.
        rdiGroup.Checked = True
    End Sub

    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        ' Exits while the group text is empty, for example while the combo is still being bound,
        ' so no lookup query runs without a group.
        If cmbGroup.Text = "" Then
            Exit Sub
        End If
        Dim tableName As String
        Dim strMember As String

        Try
            ' Clears the previous group's rows so they do not mix with the new group's list. The
            ' Catch covers the first call, when the "Limit" table does not exist yet.
            dsCmbGroup.Tables("Limit").Clear()
        Catch ex As Exception

        End Try

        ' The language picks the E or T name column. cmbGroup.Value chooses the table: 1 to 6 map
        ' to PNM_Cmb1 to PNM_Cmb6, 7 to positions, 8 to levels, 9 to contracts, 10 to employee
        ' types and 11 to salary process types. Value 11 uses the same name column in both
        ' languages.
        If Lang = "E" Then
            If cmbGroup.Value = 1 Then
                ' Both limit combos get the same display, value and column members, so together
                ' they give a from/to range over one code list.
                tableName = "PNM_Cmb1"
                strMember = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameE"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameE"
                cmbLimit2.DisplayMember = "Cmb1NameE"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameE"
            ElseIf cmbGroup.Value = 2 Then
                tableName = "PNM_Cmb2"
                strMember = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameE"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameE"
                cmbLimit2.DisplayMember = "Cmb2NameE"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameE"
            ElseIf cmbGroup.Value = 3 Then
                tableName = "PNM_Cmb3"
                strMember = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameE"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameE"
                cmbLimit2.DisplayMember = "Cmb3NameE"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameE"
            ElseIf cmbGroup.Value = 4 Then
                tableName = "PNM_Cmb4"
                strMember = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameE"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameE"
                cmbLimit2.DisplayMember = "Cmb4NameE"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameE"
            ElseIf cmbGroup.Value = 5 Then
                tableName = "PNM_Cmb5"
                strMember = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameE"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameE"
                cmbLimit2.DisplayMember = "Cmb5NameE"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameE"
            ElseIf cmbGroup.Value = 6 Then
                tableName = "PNM_Cmb6"
                strMember = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameE"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameE"
                cmbLimit2.DisplayMember = "Cmb6NameE"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameE"
            ElseIf cmbGroup.Value = 7 Then
                tableName = "PNM_Position"
                strMember = "PositionCode"
                cmbLimit1.DisplayMember = "PositionNameE"
                cmbLimit1.ValueMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameE"
                cmbLimit2.DisplayMember = "PositionNameE"
                cmbLimit2.ValueMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameE"
            ElseIf cmbGroup.Value = 8 Then
                tableName = "PNM_Level"
                strMember = "LevelCode"
                cmbLimit1.DisplayMember = "LevelE"
                cmbLimit1.ValueMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelE"
                cmbLimit2.DisplayMember = "LevelE"
                cmbLimit2.ValueMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelE"
            ElseIf cmbGroup.Value = 9 Then
                tableName = "PNM_Contract"
                strMember = "ContractID"
                cmbLimit1.DisplayMember = "ContractE"
                cmbLimit1.ValueMember = "ContractID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractE"
                cmbLimit2.DisplayMember = "ContractE"
                cmbLimit2.ValueMember = "ContractID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractE"
            ElseIf cmbGroup.Value = 10 Then
                tableName = "PNM_EmpType"
                strMember = "EmpTypeCode"
                cmbLimit1.DisplayMember = "EmpTypeNameE"
                cmbLimit1.ValueMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameE"
                cmbLimit2.DisplayMember = "EmpTypeNameE"
                cmbLimit2.ValueMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameE"
            ElseIf cmbGroup.Value = 11 Then
                tableName = "PNM_TypeProcessSalary"
                strMember = "TypeProcessSalaryCode"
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
                tableName = "PNM_Cmb1"
                strMember = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameT"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"
                cmbLimit2.DisplayMember = "Cmb1NameT"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"
            ElseIf cmbGroup.Value = 2 Then
                tableName = "PNM_Cmb2"
                strMember = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameT"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"
                cmbLimit2.DisplayMember = "Cmb2NameT"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
            ElseIf cmbGroup.Value = 3 Then
                tableName = "PNM_Cmb3"
                strMember = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameT"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"
                cmbLimit2.DisplayMember = "Cmb3NameT"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
            ElseIf cmbGroup.Value = 4 Then
                tableName = "PNM_Cmb4"
                strMember = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameT"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"
                cmbLimit2.DisplayMember = "Cmb4NameT"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
            ElseIf cmbGroup.Value = 5 Then
                tableName = "PNM_Cmb5"
                strMember = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameT"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"
                cmbLimit2.DisplayMember = "Cmb5NameT"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
            ElseIf cmbGroup.Value = 6 Then
                tableName = "PNM_Cmb6"
                strMember = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameT"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"
                cmbLimit2.DisplayMember = "Cmb6NameT"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"
            ElseIf cmbGroup.Value = 7 Then
                tableName = "PNM_Position"
                strMember = "PositionCode"
                cmbLimit1.DisplayMember = "PositionNameT"
                cmbLimit1.ValueMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"
                cmbLimit2.DisplayMember = "PositionNameT"
                cmbLimit2.ValueMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"
            ElseIf cmbGroup.Value = 8 Then
                tableName = "PNM_Level"
                strMember = "LevelCode"
                cmbLimit1.DisplayMember = "LevelT"
                cmbLimit1.ValueMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"
                cmbLimit2.DisplayMember = "LevelT"
                cmbLimit2.ValueMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"
            ElseIf cmbGroup.Value = 9 Then
                tableName = "PNM_Contract"
                strMember = "ContractID"
                cmbLimit1.DisplayMember = "ContractT"
                cmbLimit1.ValueMember = "ContractID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractT"
                cmbLimit2.DisplayMember = "ContractT"
                cmbLimit2.ValueMember = "ContractID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractT"
            ElseIf cmbGroup.Value = 10 Then
                tableName = "PNM_EmpType"
                strMember = "EmpTypeCode"
                cmbLimit1.DisplayMember = "EmpTypeNameT"
                cmbLimit1.ValueMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
                cmbLimit2.DisplayMember = "EmpTypeNameT"
                cmbLimit2.ValueMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
            ElseIf cmbGroup.Value = 11 Then
                tableName = "PNM_TypeProcessSalary"
                strMember = "TypeProcessSalaryCode"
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

        ' The table and order column come only from the fixed names chosen above, so the list is
        ' always sorted by its code column.
        sqlStr = "Select * From " & tableName & " order by " & strMember & " "
        Try
            dsCmbGroup.Tables("Limit").Clear()
        Catch ex As Exception

        End Try

        daCmbGroup.GetDataset(dsCmbGroup, sqlStr, "Limit")
        ' When the chosen table has no rows, the combos are not rebound and keep the binding from
        ' the previous group.
        If dsCmbGroup.Tables("Limit").Rows.Count = 0 Then
            Exit Sub
        End If
        ' Both combos are bound to the same "Limit" table, so one fill serves the start and the
        ' end of the range.
        cmbLimit1.SetDataBinding(dsCmbGroup, "Limit")
        cmbLimit2.SetDataBinding(dsCmbGroup, "Limit")
    End Sub

    Private Sub cmbPerson1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPerson1.Click
        ' Clicking either person combo selects the person-code option, which triggers the person
        ' list load below.
        rdiPersonCode.Checked = True
    End Sub

    Private Sub cmbPerson2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPerson2.Click
        rdiPersonCode.Checked = True
    End Sub

    Private Sub rdiPersonCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiPersonCode.CheckedChanged
        ' CheckedChanged also fires on uncheck, so the load runs only when the option becomes
        ' checked. Because of that, a click while it is already checked does not reload the list,
        ' even if the month, period or year has changed since.
        If rdiPersonCode.Checked = True Then
            ' Uses the same padding as Button2_Click, so the person query and the dialog see the
            ' same period format, such as "03" for March.
            TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
            TY = Trim(cmbYear.Text)
            ' Fills "PersonPayment" for the selected period, month and year. An empty result
            ' leaves both person combos on their previous data source.
            ComboPayroll.GetPersonPayment(dsPersonID, daPersonID, TP, TM, TY)
            If dsPersonID.Tables("PersonPayment").Rows.Count = 0 Then
                Exit Sub
            End If
            ' Both person combos share one table, giving a from/to range over the same list of
            ' people.
            cmbPerson1.DataSource = dsPersonID.Tables("PersonPayment")
            cmbPerson2.DataSource = dsPersonID.Tables("PersonPayment")
        End If
    End Sub

    ''' <summary>
    ''' Set to "TFB" by Button2_Click just before the employee dialog opens; within this class the
    ''' name refers to this field.
    ''' </summary>
    Dim TmpForm As String
End Class
