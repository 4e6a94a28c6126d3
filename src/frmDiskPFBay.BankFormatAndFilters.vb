' Loads a payroll bank file format and lets the user edit its detail layout, then narrows the
' people to include either by a group lookup range or by a person-code range for a chosen year,
' month and period. GetPeriod fills the period and year lists, and GetComboBankName binds the bank
' list. GetFormatBank1 and GetFormatBankGridEX both read the form-level BankID, so it must be set
' before either runs; they fill the header text boxes and the editable detail grid. Button1 writes
' grid edits back through the same adapter that filled them. Month, period and year selections are
' turned into padded strings (TM, TP, TY) that feed the person lookup and the shared globals read
' around frmNewEmp.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Data.OleDb



Partial Public Class frmDiskPFBay
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bound to dsGridEX table TGridEX, which holds the PRM_FormatBankDetail rows for the current
    ''' BankID; edits here are saved by Button1_Click.
    ''' </summary>
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents txtComCode As System.Windows.Forms.TextBox
    Friend WithEvents txtBranchCode As System.Windows.Forms.TextBox
    Friend WithEvents txtDrive As System.Windows.Forms.TextBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' cmbLimit1 and cmbLimit2 are both bound to the same dsCmbGroup table "Limit", and their
    ''' columns are reassigned every time cmbGroup changes.
    ''' </summary>
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' cmbPerson1 and cmbPerson2 both take the same PersonPayment DataTable as their data source
    ''' when person-code mode is switched on.
    ''' </summary>
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccBankName As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Each Mydata adapter is paired with its own DataSet so reloading one list does not clear
    ''' another; daGridEX both fills and updates TGridEX.
    ''' </summary>
    Dim daGridEX As New Mydata(adoConn)
    Dim dsGridEX As New DataSet
    Dim daBankName As New Mydata(adoConn)
    Dim dsBankName As New DataSet
    Dim daCmbGroup As New Mydata(adoConn)
    Dim dsCmbGroup As New DataSet
    Dim daPersonID As New Mydata(adoConn)
    Dim dsPersonID As New DataSet
    ''' <summary>
    ''' The shared da/ds pair serves both GetPeriod and GetFormatBank1, and the ds.Clear in
    ''' GetFormatBank1 empties every table in ds, including the Period rows already loaded.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    ''' <summary>
    ''' TM is the two-digit month, TP the two-digit period and TY the year text; the LostFocus
    ''' handlers overwrite TY with the adjusted year used in the file name.
    ''' </summary>
    Dim TM, TP, TY As String
    ''' <summary>
    ''' Concatenated directly into the SQL of GetFormatBank1 and GetFormatBankGridEX, so it must
    ''' hold the wanted FormatBankID before either is called.
    ''' </summary>
    Dim BankID As Integer
    ''' <summary>
    ''' BankCode is filled by GetFormatBank1; ChkBtn is set to "New" by Button3 just before GetBay
    ''' runs.
    ''' </summary>
    Dim BankCode, BranchCode, ComCode, ChkBtn As String
    ''' <summary>
    ''' Culture name that btnCancel puts back on the current thread before the form closes.
    ''' </summary>
    Dim nowformat As String
    Private Sub GetPeriod()

        Dim i As Integer
        ' ComboPayroll.GetPeriod fills the "Period" table of ds; its rows are copied into
        ' cmbPeriod in the order returned.
        Call ComboPayroll.GetPeriod(ds, da)

        ' Items are inserted without clearing the combos first, so a second call lists each period
        ' and year twice.
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next

        ' The table is emptied so the year query can reuse the "Period" name; any error from Clear
        ' is ignored.
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try

        ' Distinct years in ascending order, so each year appears once in cmbYear even when
        ' several periods share it.
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        Call da.GetDataset(ds, sqlStr, "Period")

        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
        Next

    End Sub

    ''' <summary>
    ''' Binds mccBankName to every PRM_BranchPF row sorted by BranchPFNameT.
    ''' </summary>
    Private Sub GetComboBankName()
        sqlStr = "SELECT PRM_BranchPF.*    " & _
        "FROM  PRM_BranchPF   " & _
        "order by BranchPFNameT"
        Call daBankName.GetDataset(dsBankName, sqlStr, "TBankName")

        ' With no rows the combo is left as it was, keeping any earlier binding.
        If dsBankName.Tables("TBankName").Rows.Count = 0 Then Exit Sub
        ' Existing bindings are removed before rebinding so the control is not attached to two
        ' sources.
        mccBankName.DataBindings.Clear()
        mccBankName.SetDataBinding(dsBankName, "TBankName")

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' UpdateData commits the cell being edited and EndCurrentEdit commits the current row;
        ' without these two steps the row still being edited would not reach the DataSet and would
        ' be left out of the save.
        GridEX1.UpdateData()
        Me.BindingContext(dsGridEX, "TGridEX").EndCurrentEdit()
        ' The confirmation only appears if Update returns; an exception from the save skips the
        ' message.
        daGridEX.Update(dsGridEX, "TGridEX")
        MsgBox("บันทึกเรียบร้อย")
    End Sub
    Private Sub mccBankName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccBankName.ValueChanged
    End Sub
    ''' <summary>
    ''' Loads the header of format BankID, joined to its bank name row, and sets up the code text
    ''' boxes from it.
    ''' </summary>
    Private Sub GetFormatBank1()

        sqlStr = "select PRM_BankName.* ,PRM_FormatBank.* " & _
        "from  PRM_BankName  ,PRM_FormatBank where  PRM_BankName.BankNameID " & _
        "=  PRM_FormatBank.BankNameID  and PRM_FormatBank.FormatBankID  = " & BankID & "   "

        ' Clears every table in the shared ds, not only TFormatBank1.
        ds.Clear()
        da.GetDataset(ds, sqlStr, "TFormatBank1")

        ' The file name is built from two columns, for example FFileName "PF" and FTypeName "txt"
        ' give "PF.txt".
        txtFileName.Text = da.DS_GetColum(Me, ds, "FFileName", "TFormatBank1") & "." & da.DS_GetColum(Me, ds, "FTypeName", "TFormatBank1")
        txtDrive.Text = da.DS_GetColum(Me, ds, "FDrive", "TFormatBank1")

        ' ComCode holds a field length, not a code: 0 disables the box, any other value becomes
        ' MaxLength, so 10 allows up to ten characters. Option Strict Off lets the column value
        ' convert implicitly to Integer.
        Dim L As Integer = da.DS_GetColum(Me, ds, "ComCode", "TFormatBank1")
        If L = 0 Then
            ' The text is cleared in both branches so a code typed for an earlier format does not
            ' carry over.
            txtComCode.Text = ""
            txtComCode.Enabled = False
        Else
            txtComCode.Text = ""
            txtComCode.MaxLength = L
            txtComCode.Enabled = True
        End If

        ' BranchCode follows the same rule as ComCode: 0 disables the box, otherwise the value
        ' caps its length.
        L = da.DS_GetColum(Me, ds, "BranchCode", "TFormatBank1")
        If L = 0 Then
            txtBranchCode.Text = ""
            txtBranchCode.Enabled = False
        Else
            txtBranchCode.Text = ""
            txtBranchCode.MaxLength = L
            txtBranchCode.Enabled = True
        End If
        ' Under Option Compare Text "F" and "f" both match; any other value, including an empty
        ' one, leaves BankCode blank.
        If da.DS_GetColum(Me, ds, "BankOnly", "TFormatBank1") = "F" Then
            BankCode = da.DS_GetColum(Me, ds, "BankNameCode", "TFormatBank1")
        Else
            BankCode = ""
        End If
    End Sub
    ''' <summary>
    ''' Loads the detail rows of format BankID sorted by Ord, so the grid shows fields in that
    ''' stored order.
    ''' </summary>
    Private Sub GetFormatBankGridEX()
        sqlStr = "select PRM_FormatBankDetail.* " & _
        "from  PRM_FormatBankDetail where   PRM_FormatBankDetail.FormatBankID  = " & BankID & "   " & _
        "order by PRM_FormatBankDetail.Ord"
        ' Emptying dsGridEX first means the grid shows only the rows for the current BankID and
        ' not rows left from an earlier format.
        dsGridEX.Clear()
        daGridEX.GetDataset(dsGridEX, sqlStr, "TGridEX")
        GridEX1.SetDataBinding(dsGridEX, "TGridEX")
        GridEX1.Refresh()
    End Sub
    ''' <summary>
    ''' Maps the chosen group number to a lookup table and its code column, then rebinds both limit
    ''' combos to that table. Group values 1 to 11 are handled; Lang decides whether the English or
    ''' the T name column is displayed.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        Dim TableName, FieldNameCode As String
        ' An empty group selection leaves the limit combos unchanged.
        If cmbGroup.Text = "" Then Exit Sub

        Try
            ' Clearing the old "Limit" rows before refilling; if the table does not exist yet the
            ' error is ignored.
            dsCmbGroup.Tables("Limit").Clear()
        Catch ex As Exception
        End Try
        ' Option Compare Text makes this test case-insensitive, so "e" also selects the English
        ' name columns.
        If Lang = "E" Then
            If cmbGroup.Value = 1 Then
                TableName = "PNM_Cmb1"
                FieldNameCode = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameE"
                cmbLimit1.ValueMember = "Cmb1Code"
                ' Column 0 of each drop-down shows the code and column 1 the name; both columns
                ' must already exist in the control.
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameE"
                cmbLimit2.DisplayMember = "Cmb1NameE"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameE"
            ElseIf cmbGroup.Value = 2 Then
                TableName = "PNM_Cmb2"
                FieldNameCode = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameE"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameE"
                cmbLimit2.DisplayMember = "Cmb2NameE"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameE"
            ElseIf cmbGroup.Value = 3 Then
                TableName = "PNM_Cmb3"
                FieldNameCode = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameE"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameE"
                cmbLimit2.DisplayMember = "Cmb3NameE"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameE"
            ElseIf cmbGroup.Value = 4 Then
                TableName = "PNM_Cmb4"
                FieldNameCode = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameE"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameE"
                cmbLimit2.DisplayMember = "Cmb4NameE"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameE"
            ElseIf cmbGroup.Value = 5 Then
                TableName = "PNM_Cmb5"
                FieldNameCode = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameE"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameE"
                cmbLimit2.DisplayMember = "Cmb5NameE"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameE"
            ElseIf cmbGroup.Value = 6 Then
                TableName = "PNM_Cmb6"
                FieldNameCode = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameE"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameE"
                cmbLimit2.DisplayMember = "Cmb6NameE"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameE"
            ElseIf cmbGroup.Value = 7 Then
                TableName = "PNM_Position"
                FieldNameCode = "PositionCode"
                cmbLimit1.DisplayMember = "PositionNameE"
                cmbLimit1.ValueMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameE"
                cmbLimit2.DisplayMember = "PositionNameE"
                cmbLimit2.ValueMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameE"
            ElseIf cmbGroup.Value = 8 Then
                TableName = "PNM_Level"
                FieldNameCode = "LevelCode"
                cmbLimit1.DisplayMember = "LevelE"
                cmbLimit1.ValueMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelE"
                cmbLimit2.DisplayMember = "LevelE"
                cmbLimit2.ValueMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelE"
            ElseIf cmbGroup.Value = 9 Then
                TableName = "PNM_Contract"
                FieldNameCode = "ContractID"
                cmbLimit1.DisplayMember = "ContractE"
                cmbLimit1.ValueMember = "ContractID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractE"
                cmbLimit2.DisplayMember = "ContractE"
                cmbLimit2.ValueMember = "ContractID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractE"
            ElseIf cmbGroup.Value = 10 Then
                TableName = "PNM_EmpType"
                FieldNameCode = "EmpTypeCode"
                cmbLimit1.DisplayMember = "EmpTypeNameE"
                cmbLimit1.ValueMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameE"
                cmbLimit2.DisplayMember = "EmpTypeNameE"
                cmbLimit2.ValueMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameE"
            ElseIf cmbGroup.Value = 11 Then
                ' Group 11 uses TypeProcessSalaryName in both language branches, because this
                ' table has one name column.
                TableName = "PNM_TypeProcessSalary"
                FieldNameCode = "TypeProcessSalaryCode"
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
                TableName = "PNM_Cmb1"
                FieldNameCode = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameT"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"
                cmbLimit2.DisplayMember = "Cmb1NameT"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"
            ElseIf cmbGroup.Value = 2 Then
                TableName = "PNM_Cmb2"
                FieldNameCode = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameT"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"
                cmbLimit2.DisplayMember = "Cmb2NameT"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
            ElseIf cmbGroup.Value = 3 Then
                TableName = "PNM_Cmb3"
                FieldNameCode = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameT"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"
                cmbLimit2.DisplayMember = "Cmb3NameT"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
            ElseIf cmbGroup.Value = 4 Then
                TableName = "PNM_Cmb4"
                FieldNameCode = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameT"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"
                cmbLimit2.DisplayMember = "Cmb4NameT"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
            ElseIf cmbGroup.Value = 5 Then
                TableName = "PNM_Cmb5"
                FieldNameCode = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameT"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"
                cmbLimit2.DisplayMember = "Cmb5NameT"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
            ElseIf cmbGroup.Value = 6 Then
                TableName = "PNM_Cmb6"
                FieldNameCode = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameT"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"
                cmbLimit2.DisplayMember = "Cmb6NameT"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"
            ElseIf cmbGroup.Value = 7 Then
                TableName = "PNM_Position"
                FieldNameCode = "PositionCode"
                cmbLimit1.DisplayMember = "PositionNameT"
                cmbLimit1.ValueMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"
                cmbLimit2.DisplayMember = "PositionNameT"
                cmbLimit2.ValueMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"
            ElseIf cmbGroup.Value = 8 Then
                TableName = "PNM_Level"
                FieldNameCode = "LevelCode"
                cmbLimit1.DisplayMember = "LevelT"
                cmbLimit1.ValueMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"
                cmbLimit2.DisplayMember = "LevelT"
                cmbLimit2.ValueMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"
            ElseIf cmbGroup.Value = 9 Then
                TableName = "PNM_Contract"
                FieldNameCode = "ContractID"
                cmbLimit1.DisplayMember = "ContractT"
                cmbLimit1.ValueMember = "ContractID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractT"
                cmbLimit2.DisplayMember = "ContractT"
                cmbLimit2.ValueMember = "ContractID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractT"
            ElseIf cmbGroup.Value = 10 Then
                TableName = "PNM_EmpType"
                FieldNameCode = "EmpTypeCode"
                cmbLimit1.DisplayMember = "EmpTypeNameT"
                cmbLimit1.ValueMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
                cmbLimit2.DisplayMember = "EmpTypeNameT"
                cmbLimit2.ValueMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
            ElseIf cmbGroup.Value = 11 Then
                TableName = "PNM_TypeProcessSalary"
                FieldNameCode = "TypeProcessSalaryCode"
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
        ' For example group 7 produces "Select * From PNM_Position order by PositionCode ", so the
        ' limit lists are sorted by code.
        sqlStr = "Select * From " & TableName & " order by " & FieldNameCode & " "
        daCmbGroup.GetDataset(dsCmbGroup, sqlStr, "Limit")
        ' If the table is empty, the combos keep their old data source although their member and
        ' column names have already been switched.
        If dsCmbGroup.Tables("Limit").Rows.Count = 0 Then Exit Sub
        ' Both combos share one table, so the same set of codes is offered in each.
        cmbLimit1.SetDataBinding(dsCmbGroup, "Limit")
        cmbLimit2.SetDataBinding(dsCmbGroup, "Limit")

    End Sub


    ''' <summary>
    ''' Clicking a filter control checks its matching radio button, so the selected mode follows the
    ''' control last used.
    ''' </summary>
    Private Sub cmbGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.Click
        rdiGroup.Checked = True
    End Sub

    Private Sub cmbPerson1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson1.Click
        rdiPersonCode.Checked = True
    End Sub

    Private Sub cmbPerson2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson2.Click
        rdiPersonCode.Checked = True
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The thread culture is restored before Close so the rest of the program runs with the
        ' format saved in nowformat.
        Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(nowformat)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs only when the radio becomes checked, not when it is cleared. For example month index 0,
    ''' period "3" and year "2566" give TM "01", TP "03" and TY "2566" for the payment lookup.
    ''' </summary>
    Private Sub rdiPersonCode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdiPersonCode.CheckedChanged
        If rdiPersonCode.Checked = True Then
            TM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
            TY = Trim(cmbYear.Text)
            ComboPayroll.GetPersonPayment(dsPersonID, daPersonID, TP, TM, TY)
            ' No payments for the period leaves both person combos on their previous data source.
            If dsPersonID.Tables("PersonPayment").Rows.Count = 0 Then Exit Sub
            cmbPerson1.DataSource = dsPersonID.Tables("PersonPayment")
            cmbPerson2.DataSource = dsPersonID.Tables("PersonPayment")
        End If
    End Sub

    ''' <summary>
    ''' Computes the same TM, TP and TY as the person lookup and copies them into the shared
    ''' globals, together with ChkForm "NewBAY", before the dialog opens, so anything reading them
    ''' during the dialog sees this selection.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        TM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)
        PFMM = TM : PFYY = TY : PFPP = TP
        ChkForm = "NewBAY"
        Dim frm As New frmNewEmp
        frm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' the dialog returns.
        frm.Dispose()
    End Sub

    Private Sub frmDiskPFBay_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' When this form closes, the main window caption is set back to ModuleNameCompany.
        FMain.Text = ModuleNameCompany
    End Sub

    Private Sub cmbPeriod_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPeriod.LostFocus
        ' Years below 2500 have 543 added, for example 2023 becomes 2566, while 2566 is kept as
        ' typed; Option Strict Off lets the numeric sum become the string TY.
        If Val(cmbYear.Text) < 2500 Then
            TY = Val(cmbYear.Text) + 543
        Else
            TY = cmbYear.Text
        End If
        ' The name is "C", the two-digit month, the year and ".Txt", for example month index 2
        ' with year 2023 gives "C032566.Txt"; this replaces the name set by GetFormatBank1.
        txtFileName.Text = "C" & Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & TY & ".Txt"
    End Sub

    ''' <summary>
    ''' Same rule as cmbPeriod_LostFocus, so leaving either the month or the period combo rebuilds
    ''' the file name from the current month and year.
    ''' </summary>
    Private Sub cmbMonth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMonth.LostFocus
        If Val(cmbYear.Text) < 2500 Then
            TY = Val(cmbYear.Text) + 543
        Else
            TY = cmbYear.Text
        End If
        txtFileName.Text = "C" & Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & TY & ".Txt"
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' ChkBtn is assigned before GetBay runs, so any read of it inside GetBay sees "New".
        ChkBtn = "New"
        Call GetBay()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub
End Class
