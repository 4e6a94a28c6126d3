' Lets the user pick one of eleven groupings in cmbGroup and then loads that group's master table
' into two matching range combos, cmbLimit1 and cmbLimit2. Each change of cmbGroup clears the
' shared "Limit" table in ds, maps both combos to the chosen table's code and name fields, queries
' the table through da, and rebinds both combos to the new rows. The form-level da and ds carry
' state between selections, so they must be assigned before cmbGroup first raises ValueChanged.
' Option Compare Text makes string comparisons in this file, such as the empty-text check,
' case-insensitive.
Option Compare Text

Partial Public Class frmSettingPeriodRenvenex
    Inherits System.Windows.Forms.Form

    Dim da As Mydata
    ''' <summary>
    ''' Holds the "Limit" table that both range combos bind to; the same table is cleared and
    ''' refilled on every group change rather than replaced.
    ''' </summary>
    Dim ds As DataSet

    ''' <summary>
    ''' Both limit combos always get identical column mappings and the same source table.
    ''' </summary>
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' Checked automatically whenever cmbGroup's value changes, even when its text is then empty.
    ''' </summary>
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Rebuilds both limit combos for the group just chosen. With empty text it stops after
    ''' checking rdiGroup, leaving the old "Limit" rows and bindings untouched.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        rdiGroup.Checked = True
        If cmbGroup.Text = "" Then
            Exit Sub
        End If

        ' Before the first successful load there is no "Limit" table, so Tables("Limit") returns
        ' Nothing and Clear throws; the empty Catch lets that first call continue. Clearing keeps
        ' rows of the previous group from mixing with the new ones.
        Try
            ds.Tables("Limit").Clear()
        Catch ex As Exception
        End Try


        Dim MasterTable As String
        Dim KeyField As String
        ' Values 1 to 6 select the numbered PNM_Cmb tables, each with its own code and name
        ' fields. For example, value 3 maps both combos to Cmb3Code as value and Cmb3NameT as
        ' display text.
        If cmbGroup.Value = 1 Then
            MasterTable = "PNM_Cmb1"
            KeyField = "Cmb1Code"
            cmbLimit1.DisplayMember = "Cmb1NameT"
            cmbLimit1.ValueMember = "Cmb1Code"
            ' Expects each drop-down list to have at least two columns. Index 0 shows the code and
            ' index 1 shows the name.
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"
            cmbLimit2.DisplayMember = "Cmb1NameT"
            cmbLimit2.ValueMember = "Cmb1Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"

        ElseIf cmbGroup.Value = 2 Then
            MasterTable = "PNM_Cmb2"
            KeyField = "Cmb2Code"
            cmbLimit1.DisplayMember = "Cmb2NameT"
            cmbLimit1.ValueMember = "Cmb2Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"
            cmbLimit2.DisplayMember = "Cmb2NameT"
            cmbLimit2.ValueMember = "Cmb2Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"

        ElseIf cmbGroup.Value = 3 Then
            MasterTable = "PNM_Cmb3"
            KeyField = "Cmb3Code"
            cmbLimit1.DisplayMember = "Cmb3NameT"
            cmbLimit1.ValueMember = "Cmb3Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"
            cmbLimit2.DisplayMember = "Cmb3NameT"
            cmbLimit2.ValueMember = "Cmb3Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"

        ElseIf cmbGroup.Value = 4 Then
            MasterTable = "PNM_Cmb4"
            KeyField = "Cmb4Code"
            cmbLimit1.DisplayMember = "Cmb4NameT"
            cmbLimit1.ValueMember = "Cmb4Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"
            cmbLimit2.DisplayMember = "Cmb4NameT"
            cmbLimit2.ValueMember = "Cmb4Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"

        ElseIf cmbGroup.Value = 5 Then
            MasterTable = "PNM_Cmb5"
            KeyField = "Cmb5Code"
            cmbLimit1.DisplayMember = "Cmb5NameT"
            cmbLimit1.ValueMember = "Cmb5Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"
            cmbLimit2.DisplayMember = "Cmb5NameT"
            cmbLimit2.ValueMember = "Cmb5Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"

        ElseIf cmbGroup.Value = 6 Then
            MasterTable = "PNM_Cmb6"
            KeyField = "Cmb6Code"
            cmbLimit1.DisplayMember = "Cmb6NameT"
            cmbLimit1.ValueMember = "Cmb6Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"
            cmbLimit2.DisplayMember = "Cmb6NameT"
            cmbLimit2.ValueMember = "Cmb6Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"

        ElseIf cmbGroup.Value = 7 Then
            ' Values 7 to 11 select individually named tables whose field names follow no common
            ' pattern. For example, value 8 shows LevelT but stores LevelCode, and value 9 keys on
            ' ContractID.
            MasterTable = "PNM_Position"
            KeyField = "PositionCode"
            cmbLimit1.DisplayMember = "PositionNameT"
            cmbLimit1.ValueMember = "PositionCode"
            cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
            cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"
            cmbLimit2.DisplayMember = "PositionNameT"
            cmbLimit2.ValueMember = "PositionCode"
            cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
            cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"

        ElseIf cmbGroup.Value = 8 Then
            MasterTable = "PNM_Level"
            KeyField = "LevelCode"
            cmbLimit1.DisplayMember = "LevelT"
            cmbLimit1.ValueMember = "LevelCode"
            cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
            cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"
            cmbLimit2.DisplayMember = "LevelT"
            cmbLimit2.ValueMember = "LevelCode"
            cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
            cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"

        ElseIf cmbGroup.Value = 9 Then
            MasterTable = "PNM_Contract"
            KeyField = "ContractID"
            cmbLimit1.DisplayMember = "ContractT"
            cmbLimit1.ValueMember = "ContractID"
            cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
            cmbLimit1.DropDownList.Columns(1).DataMember = "ContractT"
            cmbLimit2.DisplayMember = "ContractT"
            cmbLimit2.ValueMember = "ContractID"
            cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
            cmbLimit2.DropDownList.Columns(1).DataMember = "ContractT"

        ElseIf cmbGroup.Value = 10 Then
            MasterTable = "PNM_Emptype"
            KeyField = "EmptypeCode"
            cmbLimit1.DisplayMember = "EmpTypeNameT"
            cmbLimit1.ValueMember = "EmptypeCode"
            cmbLimit1.DropDownList.Columns(0).DataMember = "EmptypeCode"
            cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
            cmbLimit2.DisplayMember = "EmpTypeNameT"
            cmbLimit2.ValueMember = "EmptypeCode"
            cmbLimit2.DropDownList.Columns(0).DataMember = "EmptypeCode"
            cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameT"

        ElseIf cmbGroup.Value = 11 Then
            MasterTable = "PNM_TypeProcessSalary"
            KeyField = "TypeProcessSalaryCode"
            cmbLimit1.DisplayMember = "TypeProcessSalaryName"
            cmbLimit1.ValueMember = "TypeProcessSalaryCode"
            cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
            cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"
            cmbLimit2.DisplayMember = "TypeProcessSalaryName"
            cmbLimit2.ValueMember = "TypeProcessSalaryCode"
            cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
            cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"
        End If

        ' Table and key names come only from the literals in the branches above. For value 7 the
        ' query is "Select * From PNM_Position order by PositionCode", so both combos list
        ' positions in code order.
        sqlStr = "Select * From " & MasterTable & " order by " & KeyField & " "
        da.GetDataset(ds, sqlStr, "Limit")
        ' When the chosen table has no rows, rebinding is skipped, so the combos stay bound to the
        ' now-emptied "Limit" table.
        If ds.Tables("Limit").Rows.Count = 0 Then Exit Sub

        ' Binding both combos to the same table lets the user choose a lower and an upper code
        ' from one list.
        cmbLimit1.SetDataBinding(ds, "Limit")
        cmbLimit2.SetDataBinding(ds, "Limit")
    End Sub
    ''' <summary>
    ''' Closes the form without using the chosen group or limits.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
