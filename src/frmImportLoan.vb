' Fills the period list and the label-group combo for a loan import screen, then rebinds two range
' combos whenever a group is picked. The class-level DataSet ds collects the "LabelGroup",
' "Period" and "Limit" tables, and da fills them. GetPeriod reads ds.Tables("Period") right after
' filling it, so ds must already refer to a DataSet when LoadCombo runs. Choosing a group value
' from 1 to 6 picks one PNM_CmbN table, loads it as "Limit" and binds both cmbLimit1 and cmbLimit2
' to it. The toolbar handler switches between an editing state and an idle state by enabling the
' three buttons and resetting the toolbar.
Option Compare Text
Imports System.Windows.Forms.Application
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Public Class frmImportLoan
    Inherits System.Windows.Forms.Form
    ' 1-based positions of the tlbMenubar buttons. Print and DeleteOther have no button of their
    ' own (11 and 12 are separators).
    Private Const mBtnAdd As Integer = 1
    Private Const mBtnEdit As Integer = 2
    Private Const mBtnDelete As Integer = 3
    Private Const mBtnSave As Integer = 4
    Private Const mBtnCancel As Integer = 5
    ''' <summary>
    ''' Positions 6 to 9 have no constant, so a click on them matches no Case below and does
    ''' nothing.
    ''' </summary>
    Private Const mBtnFind As Integer = 10
    Private Const mBtnPrint As Integer = 11
    Private Const mBtnDeleteOther As Integer = 12
    Private Const mBtnExit As Integer = 13

    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

    ''' <summary>
    ''' Both the ComboPayroll helpers and the Limit query take this same da, together with the
    ''' shared ds.
    ''' </summary>
    Dim da As Mydata
    ''' <summary>
    ''' Each table lands here under a fixed name ("LabelGroup", "Period", "Limit"), and the bindings
    ''' below look tables up by those names.
    ''' </summary>
    Dim ds As DataSet

    ''' <summary>
    ''' Runs GetLabelGroup before GetPeriod; both add their tables to the same ds.
    ''' </summary>
    Private Sub LoadCombo()
        GetLabelGroup()
        GetPeriod()
    End Sub
    Private Sub GetLabelGroup()
        ' Under Option Compare Text this test ignores case, so a Lang of "e" also takes the
        ' English column setup; other languages keep the combo's current members.
        If Lang = "E" Then
            cmbGroup.DropDownList.Columns(0).DataMember = "tblLabelE"
            cmbGroup.DropDownList.DisplayMember = "tblLabele"
        End If
        ComboPayroll.GetLabelGroup(ds, da)
        ' The binding needs ComboPayroll.GetLabelGroup to have left a table named "LabelGroup" in
        ' ds.
        cmbGroup.SetDataBinding(ds, "LabelGroup")
    End Sub
    Private Sub GetPeriod()
        ' Clearing first keeps repeated calls from stacking duplicate periods in the list.
        cmbPeriod.Items.Clear()
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)

        ' Insert at index i appends in row order, so three rows end up at positions 0, 1 and 2;
        ' with no rows the loop is skipped and the list stays empty.
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            ' The raw SetPeriodPeriod value is stored as the item, so the list shows its string
            ' form.
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next

    End Sub
    ''' <summary>
    ''' Maps the chosen group to a source table and its columns, e.g. Lang "E" with Value 3 gives
    ''' table PNM_Cmb3 ordered by Cmb3Code, with Cmb3Code as value and Cmb3NameE as display text in
    ''' both limit combos.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        Dim StrField As String
        Dim StrTable As String
        If Lang = "E" Then
            ' Only the English branch leaves early on an empty group text; the other branch goes
            ' on and relies on the check before the query.
            If cmbGroup.Text = "" Then Exit Sub
            ' On the first pick no "Limit" table exists yet, and the empty Catch swallows that
            ' case; the other branch tests Contains instead.
            Try
                ds.Tables("Limit").Clear()
            Catch ex As Exception

            End Try
            cmbGroup.DropDownList.DisplayMember = "tblLabele"
            ' Each branch gives both combos the same setup: code column as value and in column 0,
            ' name column as display and in column 1.
            If cmbGroup.Value = 1 Then
                StrField = "PNM_Cmb1"
                StrTable = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameE"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameE"
                cmbLimit2.DisplayMember = "Cmb1NameE"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameE"
            ElseIf cmbGroup.Value = 2 Then
                StrField = "PNM_Cmb2"
                StrTable = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameE"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameE"
                cmbLimit2.DisplayMember = "Cmb2NameE"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameE"
            ElseIf cmbGroup.Value = 3 Then
                StrField = "PNM_Cmb3"
                StrTable = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameE"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameE"
                cmbLimit2.DisplayMember = "Cmb3NameE"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameE"
            ElseIf cmbGroup.Value = 4 Then
                StrField = "PNM_Cmb4"
                StrTable = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameE"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameE"
                cmbLimit2.DisplayMember = "Cmb4NameE"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameE"
            ElseIf cmbGroup.Value = 5 Then
                StrField = "PNM_Cmb5"
                StrTable = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameE"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameE"
                cmbLimit2.DisplayMember = "Cmb5NameE"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameE"
            ElseIf cmbGroup.Value = 6 Then
                StrField = "PNM_Cmb6"
                StrTable = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameE"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameE"
                cmbLimit2.DisplayMember = "Cmb6NameE"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameE"
            End If
        Else
            ' Empties an existing "Limit" table before the new query; skipped when the table has
            ' not been created yet.
            If ds.Tables.Contains("Limit") Then ds.Tables("Limit").Clear()
            ' Same mapping as the English branch, but with the NameT columns for display.
            If cmbGroup.Value = 1 Then
                StrField = "PNM_Cmb1"
                StrTable = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameT"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"
                cmbLimit2.DisplayMember = "Cmb1NameT"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"
            ElseIf cmbGroup.Value = 2 Then
                StrField = "PNM_Cmb2"
                StrTable = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameT"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"
                cmbLimit2.DisplayMember = "Cmb2NameT"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
            ElseIf cmbGroup.Value = 3 Then
                StrField = "PNM_Cmb3"
                StrTable = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameT"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"
                cmbLimit2.DisplayMember = "Cmb3NameT"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
            ElseIf cmbGroup.Value = 4 Then
                StrField = "PNM_Cmb4"
                StrTable = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameT"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"
                cmbLimit2.DisplayMember = "Cmb4NameT"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
            ElseIf cmbGroup.Value = 5 Then
                StrField = "PNM_Cmb5"
                StrTable = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameT"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"
                cmbLimit2.DisplayMember = "Cmb5NameT"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
            ElseIf cmbGroup.Value = 6 Then
                StrField = "PNM_Cmb6"
                StrTable = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameT"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"
                cmbLimit2.DisplayMember = "Cmb6NameT"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"
            End If
        End If

        ' A group value outside 1 to 6 leaves StrField unset, so the method returns without
        ' querying or rebinding.
        If String.IsNullOrEmpty(StrField) Then Exit Sub
        ' The table and sort column come only from the literals chosen above, so the result must
        ' hold the CmbNCode and CmbNName columns that the combos were pointed at.
        sqlStr = "Select * From " & StrField & _
                 " order by " & StrTable & " "
        da.GetDataset(ds, sqlStr, "Limit")
        ' With zero rows both SetDataBinding calls are skipped, so the combos keep whatever
        ' binding they already had.
        If ds.Tables("Limit").Rows.Count = 0 Then
        Else
            ' Both combos bind to the one "Limit" table in ds, so the low and high limit lists
            ' always offer the same codes.
            cmbLimit1.SetDataBinding(ds, "Limit")
            cmbLimit2.SetDataBinding(ds, "Limit")
        End If

    End Sub
    ''' <summary>
    ''' The Buttons collection counts separators too, so IndexOf plus one matches the position
    ''' constants, e.g. Exit at index 12 becomes 13.
    ''' </summary>
    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            ' Edit (the only button the Load leaves on besides Exit) turns the three buttons on and
            ' leaves only Cancel on the toolbar.
            Case mBtnEdit
                ' Enabling the three buttons is what makes the insert actions usable; only this
                ' case and Cancel change them.
                btnInsert.Enabled = True
                Button1.Enabled = True
                Button2.Enabled = True
                ' The same argument 125 goes to CkAdd, CkEdit and CkDel here and under mBtnCancel.
                ' Change it in both places together.
                ToolsBarADE(tlbMenubar, mDBType.Cancel, CkAdd(125), CkEdit(125), CkDel(125))
            Case mBtnSave

            ' Cancel turns the three buttons off and switches the toolbar back to the Edit_Exit state.
            Case mBtnCancel
                ' Turns the three buttons back off so nothing can be inserted once editing is
                ' cancelled.
                btnInsert.Enabled = False
                Button1.Enabled = False
                Button2.Enabled = False
                ' Restores the Edit_Exit toolbar state that Edit replaced, so Edit can be pressed
                ' again.
                ToolsBarADE(tlbMenubar, mDBType.Edit_Exit, CkAdd(125), CkEdit(125), CkDel(125))

            Case mBtnDelete

            Case mBtnAdd


            Case mBtnPrint

            Case mBtnFind


            Case mBtnExit
                ' Closing goes through the form's normal close path; nothing else is saved or
                ' cleared here first.
                Me.Close()
            Case mBtnDeleteOther
        End Select


    End Sub

End Class
