' Reacts to a change of the group combo by pointing two limit combos at the lookup table that
' matches the chosen group. The handler uses the group value and the Lang setting to pick a table
' name, a sort field, and the code and name columns. It then empties the shared Limit table,
' reloads it with a query built from those names, and binds both limit combos to it. The
' form-level DataSet ds and its Limit table are reused by every selection, and da is the helper
' that loads them. Option Compare Text makes the string tests here ignore letter case, such as
' Lang = "E" and the empty-text check, so a Lang of "e" also takes the English branch.
Option Compare Text
Imports Janus.Windows.GridEX
Imports System.Data
Imports System.Math
Partial Public Class frmProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Second limit combo. It gets exactly the same display, value and column settings as cmbLimit1
    ''' and is bound to the same table, so after each load both combos list the same rows.
    ''' </summary>
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' First limit combo. In its drop-down, column index 0 is set to the code column and index 1 to
    ''' the name column, and both are reassigned on every accepted group change.
    ''' </summary>
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' Radio button that this handler checks whenever the group combo value changes, before any
    ''' other test runs.
    ''' </summary>
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Group selector whose Value picks the lookup table. Values 1 to 6 map to PNM_Cmb1 through
    ''' PNM_Cmb6, and 7 to 11 map to PNM_Position, PNM_Level, PNM_Contract, PNM_Emptype and
    ''' PNM_Typeprocesssalary. Value 12 is refused with a message.
    ''' </summary>
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Data helper created from adoConn when the form is built. Its GetDataset call is how this
    ''' handler loads the lookup rows into ds.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    ''' <summary>
    ''' DataSet kept for the form's lifetime. The Limit table inside it is loaded by the first
    ''' selection, then cleared and refilled on each later one, and both limit combos are bound to
    ''' it by name.
    ''' </summary>
    Dim ds As New DataSet

    ''' <summary>
    ''' Runs on every value change of cmbGroup. For each accepted option it rebinds both limit
    ''' combos, in display, value and drop-down columns, to the lookup table for the chosen group,
    ''' then refreshes the shared Limit table.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        ' Set before the empty-text test, so even clearing the group combo to empty text still
        ' selects the radio button.
        rdiGroup.Checked = True
        ' With no text there is no group to load, so the limit combos keep whatever list and
        ' settings they had.
        If cmbGroup.Text = "" Then Exit Sub
        Try
            ' On the first selection ds has no Limit table yet, so the lookup returns Nothing and
            ' Clear throws; the empty Catch swallows that. On later selections this drops the
            ' previous group's rows, so they are not mixed with rows from a table whose columns
            ' differ.
            ds.Tables("Limit").Clear()
        Catch ex As Exception
        End Try

        ' tbName names the lookup table and fldName the column used to sort it. Both feed the
        ' SELECT statement built after the branches.
        Dim tbName As String
        Dim fldName As String
        ' The English branch binds the English display columns; any other Lang value falls to the
        ' Thai branch below.
        If Lang = "E" Then
            ' Each option sets the same four properties on both combos. DisplayMember and
            ' drop-down column 1 get the name column, while ValueMember and column 0 get the code
            ' column, so the shown text and the stored value come from the same row of the new
            ' table.
            If cmbGroup.Value = 1 Then
                tbName = "PNM_Cmb1"
                fldName = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameE"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameE"

                cmbLimit2.DisplayMember = "Cmb1NameE"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameE"
            ElseIf cmbGroup.Value = 2 Then
                tbName = "PNM_Cmb2"
                fldName = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameE"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameE"

                cmbLimit2.DisplayMember = "Cmb2NameE"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameE"
            ElseIf cmbGroup.Value = 3 Then
                tbName = "PNM_Cmb3"
                fldName = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameE"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameE"

                cmbLimit2.DisplayMember = "Cmb3NameE"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameE"
            ElseIf cmbGroup.Value = 4 Then
                tbName = "PNM_Cmb4"
                fldName = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameE"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameE"

                cmbLimit2.DisplayMember = "Cmb4NameE"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameE"
            ElseIf cmbGroup.Value = 5 Then
                tbName = "PNM_Cmb5"
                fldName = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameE"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameE"

                cmbLimit2.DisplayMember = "Cmb5NameE"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameE"
            ElseIf cmbGroup.Value = 6 Then
                tbName = "PNM_Cmb6"
                fldName = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameE"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameE"

                cmbLimit2.DisplayMember = "Cmb6NameE"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameE"
            ElseIf cmbGroup.Value = 7 Then
                ' Example: Lang "E" and Value 7 build the query Select * From PNM_Position order
                ' by PositionCode. Both combos then show PositionNameE while returning
                ' PositionCode as their value.
                tbName = "PNM_Position"
                fldName = "PositionCode"
                cmbLimit1.DisplayMember = "PositionNameE"
                cmbLimit1.ValueMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameE"

                cmbLimit2.DisplayMember = "PositionNameE"
                cmbLimit2.ValueMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameE"
            ElseIf cmbGroup.Value = 8 Then
                ' Level and contract break the NameE pattern. Their display columns are LevelE and
                ' ContractE, and the contract key is ContractID rather than a column ending in
                ' Code.
                tbName = "PNM_Level"
                fldName = "LevelCode"
                cmbLimit1.DisplayMember = "LevelE"
                cmbLimit1.ValueMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelE"

                cmbLimit2.DisplayMember = "LevelE"
                cmbLimit2.ValueMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelE"
            ElseIf cmbGroup.Value = 9 Then
                tbName = "PNM_Contract"
                fldName = "ContractID"
                cmbLimit1.DisplayMember = "ContractE"
                cmbLimit1.ValueMember = "ContractID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractE"

                cmbLimit2.DisplayMember = "ContractE"
                cmbLimit2.ValueMember = "ContractID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractE"
            ElseIf cmbGroup.Value = 10 Then
                tbName = "PNM_Emptype"
                fldName = "EmptypeCode"
                cmbLimit1.DisplayMember = "EmptypeNameE"
                cmbLimit1.ValueMember = "EmptypeCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "EmptypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmptypeNameE"

                cmbLimit2.DisplayMember = "EmptypeNameE"
                cmbLimit2.ValueMember = "EmptypeCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "EmptypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmptypeNameE"
            ElseIf cmbGroup.Value = 11 Then
                ' Option 11 sorts and keys on TypeprocesssalaryName and displays
                ' TypeprocesssalaryNameT. These are the same columns the Thai branch uses, so this
                ' choice looks the same in both languages.
                tbName = "PNM_Typeprocesssalary"
                fldName = "TypeprocesssalaryName"
                cmbLimit1.DisplayMember = "TypeprocesssalaryNameT"
                cmbLimit1.ValueMember = "TypeprocesssalaryName"
                cmbLimit1.DropDownList.Columns(0).DataMember = "TypeprocesssalaryName"
                cmbLimit1.DropDownList.Columns(1).DataMember = "TypeprocesssalaryNameT"

                cmbLimit2.DisplayMember = "TypeprocesssalaryNameT"
                cmbLimit2.ValueMember = "TypeprocesssalaryName"
                cmbLimit2.DropDownList.Columns(0).DataMember = "TypeprocesssalaryName"
                cmbLimit2.DropDownList.Columns(1).DataMember = "TypeprocesssalaryNameT"
            ElseIf cmbGroup.Value = 12 Then
                ' Option 12 shows a message box and returns before any reload. Because of the
                ' Clear above, the limit combos are left bound to a Limit table that now has no
                ' rows.
                MsgBox("ไม่สามารถเลือกเงื่อนไขนี้ได้")
                Exit Sub
            End If
            '----------------------------------------------------
        Else
            ' The Thai branch uses the same tables, sort fields and value columns as the English
            ' branch. Only the display columns change, to the NameT variants and to LevelT and
            ' ContractT.
            If cmbGroup.Value = 1 Then
                tbName = "PNM_Cmb1"
                fldName = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameT"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"

                cmbLimit2.DisplayMember = "Cmb1NameT"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"
            ElseIf cmbGroup.Value = 2 Then
                tbName = "PNM_Cmb2"
                fldName = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameT"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"

                cmbLimit2.DisplayMember = "Cmb2NameT"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
            ElseIf cmbGroup.Value = 3 Then
                tbName = "PNM_Cmb3"
                fldName = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameT"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"

                cmbLimit2.DisplayMember = "Cmb3NameT"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
            ElseIf cmbGroup.Value = 4 Then
                tbName = "PNM_Cmb4"
                fldName = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameT"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"

                cmbLimit2.DisplayMember = "Cmb4NameT"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
            ElseIf cmbGroup.Value = 5 Then
                tbName = "PNM_Cmb5"
                fldName = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameT"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"

                cmbLimit2.DisplayMember = "Cmb5NameT"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
            ElseIf cmbGroup.Value = 6 Then
                tbName = "PNM_Cmb6"
                fldName = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameT"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"

                cmbLimit2.DisplayMember = "Cmb6NameT"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"
            ElseIf cmbGroup.Value = 7 Then
                tbName = "PNM_Position"
                fldName = "PositionCode"
                cmbLimit1.DisplayMember = "PositionNameT"
                cmbLimit1.ValueMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"

                cmbLimit2.DisplayMember = "PositionNameT"
                cmbLimit2.ValueMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"
            ElseIf cmbGroup.Value = 8 Then
                tbName = "PNM_Level"
                fldName = "LevelCode"
                cmbLimit1.DisplayMember = "LevelT"
                cmbLimit1.ValueMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"

                cmbLimit2.DisplayMember = "LevelT"
                cmbLimit2.ValueMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"
            ElseIf cmbGroup.Value = 9 Then
                tbName = "PNM_Contract"
                fldName = "ContractID"
                cmbLimit1.DisplayMember = "ContractT"
                cmbLimit1.ValueMember = "ContractID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractT"

                cmbLimit2.DisplayMember = "ContractT"
                cmbLimit2.ValueMember = "ContractID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractT"
            ElseIf cmbGroup.Value = 10 Then
                tbName = "PNM_Emptype"
                fldName = "EmptypeCode"
                cmbLimit1.DisplayMember = "EmptypeNameT"
                cmbLimit1.ValueMember = "EmptypeCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "EmptypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmptypeNameT"

                cmbLimit2.DisplayMember = "EmptypeNameT"
                cmbLimit2.ValueMember = "EmptypeCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "EmptypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmptypeNameT"
            ElseIf cmbGroup.Value = 11 Then
                ' Same tables and columns as English option 11, so switching Lang does not change
                ' what this option shows.
                tbName = "PNM_Typeprocesssalary"
                fldName = "TypeprocesssalaryName"
                cmbLimit1.DisplayMember = "TypeprocesssalaryNameT"
                cmbLimit1.ValueMember = "TypeprocesssalaryName"
                cmbLimit1.DropDownList.Columns(0).DataMember = "TypeprocesssalaryName"
                cmbLimit1.DropDownList.Columns(1).DataMember = "TypeprocesssalaryNameT"

                cmbLimit2.DisplayMember = "TypeprocesssalaryNameT"
                cmbLimit2.ValueMember = "TypeprocesssalaryName"
                cmbLimit2.DropDownList.Columns(0).DataMember = "TypeprocesssalaryName"
                cmbLimit2.DropDownList.Columns(1).DataMember = "TypeprocesssalaryNameT"
            ElseIf cmbGroup.Value = 12 Then
                ' Same refusal as in the English branch: a message is shown and the combos are
                ' left with the cleared table.
                MsgBox("ไม่สามารถเลือกเงื่อนไขนี้ได้")
                Exit Sub
            End If
        End If
        ' Example: Value 3 in either language builds Select * From PNM_Cmb3 order by Cmb3Code, so
        ' the limit drop-downs list rows in code order.
        sqlStr = "Select * From " & tbName & " order by " & fldName & " "
        ' The result goes into the table named Limit of ds. That name must match the one used by
        ' Clear above and by SetDataBinding below.
        da.GetDataset(ds, sqlStr, "Limit")
        ' An empty result skips the rebinding below, so the limit combos are not re-pointed at the
        ' freshly loaded table.
        If ds.Tables("Limit").Rows.Count = 0 Then Exit Sub

        ' Both combos bind to ds with the member name Limit only after their display, value and
        ' column members were changed above, so the binding picks up the new table's columns.
        ' Binding both to the same table keeps their lists identical.
        cmbLimit1.SetDataBinding(ds, "Limit")
        cmbLimit2.SetDataBinding(ds, "Limit")
    End Sub
End Class
