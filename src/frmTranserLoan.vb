' Drives a form whose toolbar and combo boxes let a user pick a label group, a period and two
' codes from the chosen group's lookup table. GetLabelGroup and GetPeriod, called together by
' LoadCombo, fill the shared DataSet ds through da and the ComboPayroll helpers, then bind or copy
' those rows into cmbGroup and cmbPeriod. Choosing a group raises cmbGroup_ValueChanged, which
' reloads the Limit table in the same ds and rebinds both limit combos to it. The toolbar handler
' switches the three buttons and the toolbar state between two modes, and closes the form. Option
' Compare Text makes string comparisons here case-insensitive, so Lang = "E" also matches "e".
Option Compare Text

Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Net.Mail

Partial Public Class frmTranserLoan
    Inherits System.Windows.Forms.Form

    Dim da As New Mydata(adoConn)
    ''' <summary>
    ''' One DataSet shared by every loader in this form; it holds the LabelGroup, Period and Limit
    ''' tables side by side, so reloading one table leaves the others and their bindings in place.
    ''' </summary>
    Dim ds As New DataSet

    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

    ''' <summary>
    ''' Fills the group combo first, then the period list; the two loads share only ds and da.
    ''' </summary>
    Private Sub LoadCombo()
        Call GetLabelGroup()
        Call GetPeriod()
    End Sub

    ''' <summary>
    ''' Only the English setting repoints the first dropdown column and the display member to the
    ''' English label column; otherwise the designer's settings stay.
    ''' </summary>
    Private Sub GetLabelGroup()
        If Lang = "E" Then
            Me.cmbGroup.DropDownList.Columns(0).DataMember = "tblLabelE"
            Me.cmbGroup.DropDownList.DisplayMember = "tblLabele"
        End If
        ' The combo is bound by table name after the load, so it shows whatever rows ComboPayroll
        ' put into LabelGroup.
        Call ComboPayroll.GetLabelGroup(ds, da)
        Me.cmbGroup.SetDataBinding(ds, "LabelGroup")
    End Sub

    Private Sub GetPeriod()
        ' Clearing first keeps a repeated call from stacking duplicate periods in the list.
        Me.cmbPeriod.Items.Clear()
        Dim i As Integer = 0
        Call ComboPayroll.GetPeriod(ds, da)
        ' Copies each row's SetPeriodPeriod value in table order, item i matching row i; an empty
        ' Period table gives the range 0 To -1, so the body never runs and the list stays empty.
        For i = 0 To (ds.Tables("Period").Rows.Count - 1)
            Me.cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next
    End Sub

    ''' <summary>
    ''' Maps the selected group, values 1 to 6, to a lookup table PNM_CmbN and its key column
    ''' CmbNCode, points both limit combos at that table's code and name columns, then reloads the
    ''' Limit table. The English and other branches differ only in using the NameE or NameT name
    ''' column. For example, Value 3 with a non-English setting shows Cmb3NameT, stores Cmb3Code and
    ''' runs "Select * From PNM_Cmb3 order by Cmb3Code ".
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        Dim sqlTable As String
        Dim sqlField As String
        If Lang = "E" Then
            ' An empty group text means nothing is selected, so the Limit table and both limit
            ' combos are left as they were.
            If Me.cmbGroup.Text = "" Then Exit Sub
            Try
                ' Drops the previous group's rows; on the first change ds has no Limit table yet,
                ' Tables returns Nothing and the empty Catch absorbs the resulting exception.
                ds.Tables("Limit").Clear()
            Catch ex As Exception

            End Try
            ' Keeps the group combo showing the English label column, matching what GetLabelGroup
            ' set.
            Me.cmbGroup.DropDownList.DisplayMember = "tblLabele"
            ' Each branch sets both limit combos the same way: Columns(0) shows the code,
            ' Columns(1) the name, and the code is the value held after a selection.
            If Me.cmbGroup.Value = 1 Then
                sqlTable = "PNM_Cmb1"
                sqlField = "Cmb1Code"
                Me.cmbLimit1.DisplayMember = "Cmb1NameE"
                Me.cmbLimit1.ValueMember = "Cmb1Code"
                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameE"
                Me.cmbLimit2.DisplayMember = "Cmb1NameE"
                Me.cmbLimit2.ValueMember = "Cmb1Code"
                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameE"

            ElseIf Me.cmbGroup.Value = 2 Then
                sqlTable = "PNM_Cmb2"
                sqlField = "Cmb2Code"
                Me.cmbLimit1.DisplayMember = "Cmb2NameE"
                Me.cmbLimit1.ValueMember = "Cmb2Code"
                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameE"
                Me.cmbLimit2.DisplayMember = "Cmb2NameE"
                Me.cmbLimit2.ValueMember = "Cmb2Code"
                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameE"
            ElseIf Me.cmbGroup.Value = 3 Then
                sqlTable = "PNM_Cmb3"
                sqlField = "Cmb3Code"
                Me.cmbLimit1.DisplayMember = "Cmb3NameE"
                Me.cmbLimit1.ValueMember = "Cmb3Code"
                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameE"
                Me.cmbLimit2.DisplayMember = "Cmb3NameE"
                Me.cmbLimit2.ValueMember = "Cmb3Code"
                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameE"
            ElseIf Me.cmbGroup.Value = 4 Then
                sqlTable = "PNM_Cmb4"
                sqlField = "Cmb4Code"
                Me.cmbLimit1.DisplayMember = "Cmb4NameE"
                Me.cmbLimit1.ValueMember = "Cmb4Code"
                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameE"
                Me.cmbLimit2.DisplayMember = "Cmb4NameE"
                Me.cmbLimit2.ValueMember = "Cmb4Code"
                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameE"

            ElseIf Me.cmbGroup.Value = 5 Then
                sqlTable = "PNM_Cmb5"
                sqlField = "Cmb5Code"
                Me.cmbLimit1.DisplayMember = "Cmb5NameE"
                Me.cmbLimit1.ValueMember = "Cmb5Code"
                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameE"
                Me.cmbLimit2.DisplayMember = "Cmb5NameE"
                Me.cmbLimit2.ValueMember = "Cmb5Code"
                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameE"
            ElseIf Me.cmbGroup.Value = 6 Then
                sqlTable = "PNM_Cmb6"
                sqlField = "Cmb6Code"
                Me.cmbLimit1.DisplayMember = "Cmb6NameE"
                Me.cmbLimit1.ValueMember = "Cmb6Code"
                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameE"
                Me.cmbLimit2.DisplayMember = "Cmb6NameE"
                Me.cmbLimit2.ValueMember = "Cmb6Code"
                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameE"

            End If
        Else
            ' Same early exit as the English branch when no group is selected.
            If Me.cmbGroup.Text = "" Then Exit Sub
            Try
                ' Same clearing as above, including the swallowed exception when the Limit table
                ' does not exist yet.
                ds.Tables("Limit").Clear()
            Catch ex As Exception

            End Try
            ' Same table and key mapping as the English branch, but the displayed member and
            ' second dropdown column use the NameT column.
            If Me.cmbGroup.Value = 1 Then
                sqlTable = "PNM_Cmb1"
                sqlField = "Cmb1Code"
                Me.cmbLimit1.DisplayMember = "Cmb1NameT"
                Me.cmbLimit1.ValueMember = "Cmb1Code"
                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"
                Me.cmbLimit2.DisplayMember = "Cmb1NameT"
                Me.cmbLimit2.ValueMember = "Cmb1Code"
                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"

            ElseIf Me.cmbGroup.Value = 2 Then
                sqlTable = "PNM_Cmb2"
                sqlField = "Cmb2Code"
                Me.cmbLimit1.DisplayMember = "Cmb2NameT"
                Me.cmbLimit1.ValueMember = "Cmb2Code"
                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"
                Me.cmbLimit2.DisplayMember = "Cmb2NameT"
                Me.cmbLimit2.ValueMember = "Cmb2Code"
                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
            ElseIf Me.cmbGroup.Value = 3 Then
                sqlTable = "PNM_Cmb3"
                sqlField = "Cmb3Code"
                Me.cmbLimit1.DisplayMember = "Cmb3NameT"
                Me.cmbLimit1.ValueMember = "Cmb3Code"
                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"
                Me.cmbLimit2.DisplayMember = "Cmb3NameT"
                Me.cmbLimit2.ValueMember = "Cmb3Code"
                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
            ElseIf Me.cmbGroup.Value = 4 Then
                sqlTable = "PNM_Cmb4"
                sqlField = "Cmb4Code"
                Me.cmbLimit1.DisplayMember = "Cmb4NameT"
                Me.cmbLimit1.ValueMember = "Cmb4Code"
                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"
                Me.cmbLimit2.DisplayMember = "Cmb4NameT"
                Me.cmbLimit2.ValueMember = "Cmb4Code"
                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"

            ElseIf Me.cmbGroup.Value = 5 Then
                sqlTable = "PNM_Cmb5"
                sqlField = "Cmb5Code"
                Me.cmbLimit1.DisplayMember = "Cmb5NameT"
                Me.cmbLimit1.ValueMember = "Cmb5Code"
                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"
                Me.cmbLimit2.DisplayMember = "Cmb5NameT"
                Me.cmbLimit2.ValueMember = "Cmb5Code"
                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
            ElseIf Me.cmbGroup.Value = 6 Then
                sqlTable = "PNM_Cmb6"
                sqlField = "Cmb6Code"
                Me.cmbLimit1.DisplayMember = "Cmb6NameT"
                Me.cmbLimit1.ValueMember = "Cmb6Code"
                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"
                Me.cmbLimit2.DisplayMember = "Cmb6NameT"
                Me.cmbLimit2.ValueMember = "Cmb6Code"
                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"

            End If
        End If
        ' The query joins the table and key column chosen above; ordering by the code column lists
        ' both limit combos in ascending code order.
        sqlStr = "Select * From " & sqlTable & " order by " & sqlField & " "
        da.GetDataset(ds, sqlStr, "Limit")
        ' With no rows the combos are not rebound to the reloaded table, so they keep their
        ' earlier binding.
        If ds.Tables("Limit").Rows.Count = 0 Then Exit Sub
        ' Both combos bind to the same Limit table, so each offers every code of the chosen group.
        Me.cmbLimit1.SetDataBinding(ds, "Limit")
        Me.cmbLimit2.SetDataBinding(ds, "Limit")
    End Sub

    ''' <summary>
    ''' Buttons are numbered from 1 by adding 1 to the clicked button's index in the toolbar, so
    ''' Case 2 is the second button.
    ''' </summary>
    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            ' The second button enables the three action buttons and puts the toolbar into its
            ' Cancel state.
            Case 2
                Me.btnInsert.Enabled = True
                Me.Button1.Enabled = True
                Me.Button2.Enabled = True

                ' Program types 2 and 3 use the variant without permission arguments; any other
                ' type passes the CkAdd, CkEdit and CkDel results for entry 125.
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    Call ToolsBarADEEco(tlbMenubar, mDBType.Cancel)
                Else
                    Call ToolsBarADE(tlbMenubar, mDBType.Cancel, CkAdd(125), CkEdit(125), CkDel(125))
                End If
            ' Buttons 1, 3, 4 and 6 to 10 have empty cases, so clicking them does nothing here.
            Case 1
            Case 5
                ' The fifth button reverses case 2: it disables the three buttons and sets the
                ' toolbar to its Edit_Exit state.
                Me.btnInsert.Enabled = False
                Me.Button1.Enabled = False
                Me.Button2.Enabled = False

                ' Same program-type split as case 2, so the two modes always use the same toolbar
                ' helper.
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    Call ToolsBarADEEco(tlbMenubar, mDBType.Edit_Exit)
                Else
                    Call ToolsBarADE(tlbMenubar, mDBType.Edit_Exit, CkAdd(125), CkEdit(125), CkDel(125))
                End If
            Case 4
            Case 3
            Case 6
            Case 7
            Case 8
            Case 9
            Case 10
            Case 11
                ' Only the eleventh button closes the form; a position beyond 11 matches no case
                ' and is ignored.
                Call Me.Close()
        End Select
    End Sub

End Class
