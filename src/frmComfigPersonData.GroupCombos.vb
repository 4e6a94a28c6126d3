' Lets the user pick a lookup category and a From/To pair of entries, and turns a chosen filter
' type plus its value into SQL conditions for selecting pay records. Picking an entry in
' mcctblLabel runs SelectCombo, which calls one of the Show methods to bind mccFrom and mccTo to
' the same lookup table in ds, with Thai or English display text chosen by Lang, and records the
' matching ID column in FieldName. Clicking Button3 runs WhereSelect to build TmpWhere from
' ComboBox1 and the value controls, wraps it into "in" and "not in" subqueries, then calls
' ShowData. Option Compare Text makes every string comparison in this file case-insensitive, so
' checks such as Lang = "E" or ChkCust = "dorbenor" also match other letter cases.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class frmComfigPersonData
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Column name of the ID that matches the category picked in mcctblLabel, written by
    ''' SelectCombo for indexes 1 to 8; index 0 leaves whatever value an earlier pick stored.
    ''' </summary>
    Dim FieldName As String
    ''' <summary>
    ''' Single SQL condition built by WhereSelect, such as a column compared with a number or a
    ''' quoted letter; Button3_Click splices it into both subqueries, so it must be a complete
    ''' boolean expression on its own.
    ''' </summary>
    Dim TmpWhere As String
    ''' <summary>
    ''' Holds the "in" form of the filter built by Button3_Click; it differs from TmpWhereNotIN only
    ''' by the word "not", so both always select against the same TmpWhere.
    ''' </summary>
    Dim TmpWhereIN As String

#Region "Method Combo"
    ''' <summary>
    ''' Binds both range combos to the Cmb3 table; the ShowCmb4, ShowCmb5, ShowCmb6, ShowPosition
    ''' and ShowEmpType methods follow the same pattern with their own table and column prefix.
    ''' </summary>
    Private Sub ShowCmb3()
        ' With Option Compare Text this branch runs for "E" or "e"; any other Lang value,
        ' including an empty one, falls to the Thai captions and Thai display text.
        If Lang = "E" Then
            With mccFrom
                .DisplayMember = "cmb3NameE"
                .ValueMember = "cmb3Code"
                ' Dropdown columns are laid out as code, Thai name, English name in both language
                ' branches; only the captions and DisplayMember change, so the code stays the
                ' ValueMember either way.
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(Code)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "cmb3Code" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(Thai)"
                .DropDownList.Columns(1).DataMember = "cmb3NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(Eng)"
                .DropDownList.Columns(2).DataMember = "cmb3NameE"
                ' DataSource is set last, after the members and column mappings, so the table is
                ' bound with its display and value columns already chosen.
                .DataSource = ds.Tables("Cmb3")
            End With

            ' mccTo gets the same table as mccFrom, so both ends of the From/To pair offer exactly
            ' the same entries and codes.
            With mccTo
                .DisplayMember = "cmb3NameE"
                .ValueMember = "cmb3Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(Code)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "cmb3Code" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(Thai)"
                .DropDownList.Columns(1).DataMember = "cmb3NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(Eng)"
                .DropDownList.Columns(2).DataMember = "cmb3NameE"
                .DataSource = ds.Tables("Cmb3")
            End With
        Else
            ' Thai branch: the same three columns and table, but the captions use Thai labels and
            ' the closed combo shows cmb3NameT.
            With mccFrom
                .DisplayMember = "cmb3NameT"
                .ValueMember = "cmb3Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(รหัส)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "cmb3Code" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(ไทย)"
                .DropDownList.Columns(1).DataMember = "cmb3NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(อังกฤษ)"
                .DropDownList.Columns(2).DataMember = "cmb3NameE"
                .DataSource = ds.Tables("Cmb3")
            End With

            With mccTo
                .DisplayMember = "cmb3NameT"
                .ValueMember = "cmb3Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(รหัส)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "cmb3Code" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(ไทย)"
                .DropDownList.Columns(1).DataMember = "cmb3NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(อังกฤษ)"
                .DropDownList.Columns(2).DataMember = "cmb3NameE"
                .DataSource = ds.Tables("Cmb3")
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same binding as ShowCmb3, driven by the Cmb4 table and its cmb4 columns; called from
    ''' SelectCombo when index 4 is picked.
    ''' </summary>
    Private Sub ShowCmb4()
        If Lang = "E" Then
            With mccFrom
                .DisplayMember = "cmb4NameE"
                .ValueMember = "cmb4Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(Code)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "cmb4Code" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(Thai)"
                .DropDownList.Columns(1).DataMember = "cmb4NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(Eng)"
                .DropDownList.Columns(2).DataMember = "cmb4NameE"
                .DataSource = ds.Tables("Cmb4")
            End With

            With mccTo
                .DisplayMember = "cmb4NameE"
                .ValueMember = "cmb4Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(Code)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "cmb4Code" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(Thai)"
                .DropDownList.Columns(1).DataMember = "cmb4NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(Eng)"
                .DropDownList.Columns(2).DataMember = "cmb4NameE"
                .DataSource = ds.Tables("Cmb4")
            End With
        Else
            With mccFrom
                .DisplayMember = "cmb4NameT"
                .ValueMember = "cmb4Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(รหัส)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "cmb4Code" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(ไทย)"
                .DropDownList.Columns(1).DataMember = "cmb4NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(อังกฤษ)"
                .DropDownList.Columns(2).DataMember = "cmb4NameE"
                ' Every caption prefixes the current text of mcctblLabel, so the headers repeat
                ' the category the user just picked.
                .DataSource = ds.Tables("Cmb4")
            End With

            With mccTo
                .DisplayMember = "cmb4NameT"
                .ValueMember = "cmb4Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(รหัส)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "cmb4Code" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(ไทย)"
                .DropDownList.Columns(1).DataMember = "cmb4NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(อังกฤษ)"
                .DropDownList.Columns(2).DataMember = "cmb4NameE"
                .DataSource = ds.Tables("Cmb4")
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same binding as ShowCmb3 for the Cmb5 table; SelectCombo pairs it with FieldName "Cmb5ID".
    ''' </summary>
    Private Sub ShowCmb5()
        If Lang = "E" Then
            With mccFrom
                .DisplayMember = "cmb5NameE"
                .ValueMember = "cmb5Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(Code)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "cmb5Code" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(Thai)"
                .DropDownList.Columns(1).DataMember = "cmb5NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(Eng)"
                .DropDownList.Columns(2).DataMember = "cmb5NameE"
                .DataSource = ds.Tables("Cmb5")
            End With

            With mccTo
                .DisplayMember = "cmb5NameE"
                .ValueMember = "cmb5Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(Code)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "cmb5Code" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(Thai)"
                .DropDownList.Columns(1).DataMember = "cmb5NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(Eng)"
                .DropDownList.Columns(2).DataMember = "cmb5NameE"
                .DataSource = ds.Tables("Cmb5")
            End With
        Else
            With mccFrom
                .DisplayMember = "cmb5NameT"
                .ValueMember = "cmb5Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(รหัส)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "cmb5Code" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(ไทย)"
                .DropDownList.Columns(1).DataMember = "cmb5NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(อังกฤษ)"
                .DropDownList.Columns(2).DataMember = "cmb5NameE"
                .DataSource = ds.Tables("Cmb5")
            End With

            With mccTo
                .DisplayMember = "cmb5NameT"
                .ValueMember = "cmb5Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(รหัส)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "cmb5Code" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(ไทย)"
                .DropDownList.Columns(1).DataMember = "cmb5NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(อังกฤษ)"
                .DropDownList.Columns(2).DataMember = "cmb5NameE"
                .DataSource = ds.Tables("Cmb5")
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same binding as ShowCmb3 for the Cmb6 table; SelectCombo pairs it with FieldName "Cmb6ID".
    ''' </summary>
    Private Sub ShowCmb6()
        If Lang = "E" Then
            With mccFrom
                .DisplayMember = "cmb6NameE"
                .ValueMember = "cmb6Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(Code)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "cmb6Code" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(Thai)"
                .DropDownList.Columns(1).DataMember = "cmb6NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(Eng)"
                .DropDownList.Columns(2).DataMember = "cmb6NameE"
                .DataSource = ds.Tables("Cmb6")
            End With

            With mccTo
                .DisplayMember = "cmb6NameE"
                .ValueMember = "cmb6Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(Code)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "cmb6Code" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(Thai)"
                .DropDownList.Columns(1).DataMember = "cmb6NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(Eng)"
                .DropDownList.Columns(2).DataMember = "cmb6NameE"
                .DataSource = ds.Tables("Cmb6")
            End With
        Else
            With mccFrom
                .DisplayMember = "cmb6NameT"
                .ValueMember = "cmb6Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(รหัส)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "cmb6Code" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(ไทย)"
                .DropDownList.Columns(1).DataMember = "cmb6NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(อังกฤษ)"
                .DropDownList.Columns(2).DataMember = "cmb6NameE"
                .DataSource = ds.Tables("Cmb6")
            End With

            With mccTo
                .DisplayMember = "cmb6NameT"
                .ValueMember = "cmb6Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(รหัส)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "cmb6Code" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(ไทย)"
                .DropDownList.Columns(1).DataMember = "cmb6NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(อังกฤษ)"
                .DropDownList.Columns(2).DataMember = "cmb6NameE"
                .DataSource = ds.Tables("Cmb6")
            End With
        End If
    End Sub

    ''' <summary>
    ''' Binds the range combos to the Position table using PositionCode as the value; SelectCombo
    ''' pairs it with FieldName "PositionID".
    ''' </summary>
    Private Sub ShowPosition()
        If Lang = "E" Then
            With mccFrom
                .DisplayMember = "PositionNameE"
                .ValueMember = "PositionCode"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(Code)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "PositionCode" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(Thai)"
                .DropDownList.Columns(1).DataMember = "PositionNameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(Eng)"
                .DropDownList.Columns(2).DataMember = "PositionNameE"
                .DataSource = ds.Tables("Position")
            End With

            With mccTo
                .DisplayMember = "PositionNameE"
                .ValueMember = "PositionCode"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(Code)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "PositionCode" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(Thai)"
                .DropDownList.Columns(1).DataMember = "PositionNameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(Eng)"
                .DropDownList.Columns(2).DataMember = "PositionNameE"
                .DataSource = ds.Tables("Position")
            End With
        Else
            With mccFrom
                .DisplayMember = "PositionNameT"
                .ValueMember = "PositionCode"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(รหัส)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "PositionCode" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(ไทย)"
                .DropDownList.Columns(1).DataMember = "PositionNameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(อังกฤษ)"
                .DropDownList.Columns(2).DataMember = "PositionNameE"
                .DataSource = ds.Tables("Position")
            End With

            With mccTo
                .DisplayMember = "PositionNameT"
                .ValueMember = "PositionCode"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(รหัส)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "PositionCode" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(ไทย)"
                .DropDownList.Columns(1).DataMember = "PositionNameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(อังกฤษ)"
                .DropDownList.Columns(2).DataMember = "PositionNameE"
                .DataSource = ds.Tables("Position")
            End With
        End If
    End Sub
    ''' <summary>
    ''' Binds the range combos to the EmpType table using EmpTypeCode as the value; SelectCombo
    ''' pairs it with FieldName "EmptypeID".
    ''' </summary>
    Private Sub ShowEmpType()
        If Lang = "E" Then
            With mccFrom
                .DisplayMember = "EmpTypeNameE"
                .ValueMember = "EmpTypeCode"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(Code)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "EmpTypeCode" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(Thai)"
                .DropDownList.Columns(1).DataMember = "EmpTypeNameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(Eng)"
                .DropDownList.Columns(2).DataMember = "EmpTypeNameE"
                .DataSource = ds.Tables("EmpType")
            End With

            With mccTo
                .DisplayMember = "EmpTypeNameE"
                .ValueMember = "EmpTypeCode"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(Code)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "EmpTypeCode" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(Thai)"
                .DropDownList.Columns(1).DataMember = "EmpTypeNameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(Eng)"
                .DropDownList.Columns(2).DataMember = "EmpTypeNameE"
                .DataSource = ds.Tables("EmpType")
            End With
        Else
            With mccFrom
                .DisplayMember = "EmpTypeNameT"
                .ValueMember = "EmpTypeCode"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(รหัส)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "EmpTypeCode" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(ไทย)"
                .DropDownList.Columns(1).DataMember = "EmpTypeNameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(อังกฤษ)"
                .DropDownList.Columns(2).DataMember = "EmpTypeNameE"
                .DataSource = ds.Tables("EmpType")
            End With

            With mccTo
                .DisplayMember = "EmpTypeNameT"
                .ValueMember = "EmpTypeCode"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(รหัส)" 'ชื่อหัวตาราง
                .DropDownList.Columns(0).DataMember = "EmpTypeCode" 'ชื่อฟิลล์
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(ไทย)"
                .DropDownList.Columns(1).DataMember = "EmpTypeNameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(อังกฤษ)"
                .DropDownList.Columns(2).DataMember = "EmpTypeNameE"
                .DataSource = ds.Tables("EmpType")
            End With
        End If
    End Sub

#End Region

#Region "Method Fill combo"

    ''' <summary>
    ''' Each new category pick rebinds the range combos through SelectCombo before anything else
    ''' runs.
    ''' </summary>
    Private Sub mcctblLabel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mcctblLabel.SelectedIndexChanged
        Call SelectCombo()
        If Lang = "E" Then
            ' App.SetCtrl is called only for English, and only after SelectCombo, so it sees the
            ' combos with their new tables and captions.
            App.SetCtrl(Me, GroupBox1, GroupBox2, GroupBox3, Panel1)
        End If
    End Sub

    ''' <summary>
    ''' Maps the mcctblLabel index to a Show method and an ID column, and enables the range combos
    ''' only when a real category is chosen.
    ''' </summary>
    Private Sub SelectCombo()
        ' Empty label text means nothing is picked, so the combos keep their current binding and
        ' enabled state.
        If mcctblLabel.Text = "" Then Exit Sub
        Select Case mcctblLabel.SelectedIndex
            ' Index 0 disables both combos without rebinding them or touching FieldName, so their
            ' old table and FieldName stay in place while greyed out.
            Case 0
                mccFrom.Enabled = False
                mccTo.Enabled = False
            ' Indexes 1 to 8 each bind a table first and then set FieldName, e.g. index 7 binds
            ' Position and sets "PositionID"; an index above 8 matches no case and changes
            ' nothing.
            Case 1
                ShowCmb1()
                FieldName = "Cmb1ID"
                mccFrom.Enabled = True
                mccTo.Enabled = True
            Case 2
                ShowCmb2()
                FieldName = "Cmb2ID"
                mccFrom.Enabled = True
                mccTo.Enabled = True
            Case 3
                ShowCmb3()
                FieldName = "Cmb3ID"
                mccFrom.Enabled = True
                mccTo.Enabled = True
            Case 4
                ShowCmb4()
                FieldName = "Cmb4ID"
                mccFrom.Enabled = True
                mccTo.Enabled = True
            Case 5
                ShowCmb5()
                FieldName = "Cmb5ID"
                mccFrom.Enabled = True
                mccTo.Enabled = True
            Case 6
                ShowCmb6()
                FieldName = "Cmb6ID"
                mccFrom.Enabled = True
                mccTo.Enabled = True
            Case 7
                ShowPosition()
                FieldName = "PositionID"
                mccFrom.Enabled = True
                mccTo.Enabled = True
            Case 8
                ShowEmpType()
                FieldName = "EmptypeID"
                mccFrom.Enabled = True
                mccTo.Enabled = True
        End Select
    End Sub
#End Region

#Region "ShowData"

    ''' <summary>
    ''' Builds TmpWhere from the filter type in ComboBox1 and the value in cbbTypeSelect, TextBox1
    ''' or one of the lookup combos; if ComboBox1 has no selection (-1) or an index above 22, or an
    ''' inner index matches no case, TmpWhere keeps its previous value.
    ''' </summary>
    Private Sub WhereSelect()
        Select Case ComboBox1.SelectedIndex
            Case 0 'ประกันสังคม
                ' The selected position itself is the stored value, e.g. index 2 in cbbTypeSelect
                ' yields TmpType followed by " = 2".
                TmpWhere = TmpType & " = " & cbbTypeSelect.SelectedIndex
            Case 1 'ประกันสังคม
                ' Here positions map to letter codes in list order: 0 X, 1 A, 2 C, 3 V, 4 P, so
                ' index 3 yields TmpType & " = 'V'".
                Select Case cbbTypeSelect.SelectedIndex
                    Case 0 'X
                        TmpWhere = TmpType & " = 'X'"
                    Case 1 'A
                        TmpWhere = TmpType & " = 'A'"
                    Case 2 'C
                        TmpWhere = TmpType & " = 'C'"
                    Case 3 'V
                        TmpWhere = TmpType & " = 'V'"
                    Case 4 'P
                        TmpWhere = TmpType & " = 'P'"
                End Select
            Case 2 'เหตุผล
                TmpWhere = TmpType & " = " & cbbTypeSelect.SelectedIndex
            Case 3 'AVL
                TmpWhere = TmpType & " = " & cbbTypeSelect.SelectedIndex
            Case 4 'ผู้นำค่าลดหย่อน Y/N
                ' Yes/No flags: position 0 becomes 'Y', position 1 becomes 'N'.
                Select Case cbbTypeSelect.SelectedIndex
                    Case 0 'Y
                        TmpWhere = TmpType & " = 'Y'"
                    Case 1 'N
                        TmpWhere = TmpType & " = 'N'"
                End Select
            Case 5 ' ประกาศนียบัตรก๊าซ
                Select Case cbbTypeSelect.SelectedIndex
                    Case 0 'Y
                        TmpWhere = TmpType & " = 'Y'"
                    Case 1 'N
                        TmpWhere = TmpType & " = 'N'"
                End Select
            Case 6 ' ค่าตอบแทนวิชาการ
                ' Val reads the leading number of the text and stops at the first character it
                ' cannot parse, so "12.5abc" gives 12.5 and an empty box gives 0.
                TmpWhere = TmpType & " = " & Val(TextBox1.Text)
            Case 7 ' ชั่วโมงสอน
                TmpWhere = TmpType & " = " & Val(TextBox1.Text)
            Case 8 ' ประเภทคำนวณผล
                Select Case cbbTypeSelect.SelectedIndex
                    Case 0 'M
                        TmpWhere = TmpType & " = 'M'"
                    Case 1 'B
                        TmpWhere = TmpType & " = 'B'"
                    Case 2 'C
                        TmpWhere = TmpType & " = 'C'"
                    Case 3 'X
                        TmpWhere = TmpType & " = 'X'"
                End Select
            Case 9 ' ธนาคาร
                ' mccBank.Value goes into the SQL unquoted, so the condition compares the column
                ' with the bank value as a bare literal.
                TmpWhere = TmpType & " = " & mccBank.Value
            Case 10 ' รายได้
                ' Incometype and no are local to this case; they record the period of the last
                ' checked box and how many of chk1 to chk5 were checked.
                Dim Incometype As Integer
                Dim no As Integer = 0
                ' The period conditions do not use TmpType, and each checked box overwrites
                ' TmpWhere, so the last checked box wins: with chk2 and chk4 checked the result is
                ' "PRT_DataPay.Period4 = 1 ".
                If chk1.Checked = True Then
                    TmpWhere = "PRT_DataPay.Period1 = 1 "
                    no += 1
                    Incometype = 1
                End If
                If chk2.Checked = True Then
                    TmpWhere = "PRT_DataPay.Period2 = 1 "
                    no += 1
                    Incometype = 2
                End If
                If chk3.Checked = True Then
                    TmpWhere = "PRT_DataPay.Period3 = 1 "
                    no += 1
                    Incometype = 3
                End If
                If chk4.Checked = True Then
                    TmpWhere = "PRT_DataPay.Period4 = 1 "
                    no += 1
                    Incometype = 4
                End If
                If chk5.Checked = True Then
                    TmpWhere = "PRT_DataPay.Period5 = 1 "
                    no += 1
                    Incometype = 5
                End If
                If chk6.Checked = True Then
                    ' chk6 also overrides any earlier period condition but leaves no and
                    ' Incometype unchanged; if no box is checked TmpWhere keeps its old value.
                    TmpWhere = "PRT_DataPay.PeriodSP = 1 "
                End If
            Case 11 ' ภาค
                TmpWhere = TmpType & " = " & Val(TextBox1.Text)
            Case 12 ' ภาค
                TmpWhere = TmpType & " = " & Val(TextBox1.Text)
            Case 13 ' รายการ
                ' Text is trimmed and each single quote doubled before quoting, so O'Neil becomes
                ' 'O''Neil' inside the condition.
                TmpWhere = TmpType & " = '" & Replace(Trim(TextBox1.Text & ""), "'", "''") & "'"
            Case 14 ' บริษัท
                TmpWhere = TmpType & " = " & Val(mccCompany.Value)
            Case 15 ' สาขา ปกส.
                ' The branch code from mccPFBranch is wrapped in single quotes as is, with a
                ' trailing space after the closing quote.
                TmpWhere = TmpType & " = '" & mccPFBranch.Value & "' "
            Case 16 ' เลขบัตร
                TmpWhere = TmpType & " = '" & Replace(Trim(TextBox1.Text & ""), "'", "''") & "'"
            Case 17 ' Costcenter
                ' Cost center value is concatenated without quotes, like the bank case.
                TmpWhere = TmpType & " = " & mccCostcenter.Value
            Case 18 ' ประจำ/C
                ' Both the dorbenor branch and the fallback map position 0 to 'P' and position 1
                ' to 'C'; only Transition reads free text.
                If ChkCust = "dorbenor" Then
                    Select Case cbbTypeSelect.SelectedIndex
                        Case 0 '1=ประจำ
                            TmpWhere = TmpType & " = 'P'"
                        Case 1 '1=C
                            TmpWhere = TmpType & " = 'C'"
                    End Select
                ElseIf ChkCust = "Transition" Then
                    ' Transition text is quote-doubled but not trimmed, so leading or trailing
                    ' spaces stay part of the compared value.
                    TmpWhere = TmpType & " = '" & Replace(TextBox1.Text, "'", "''") & "'"
                Else
                    Select Case cbbTypeSelect.SelectedIndex
                        Case 0 '1=ประจำ
                            TmpWhere = TmpType & " = 'P'"
                        Case 1 '1=C
                            TmpWhere = TmpType & " = 'C'"
                    End Select
                End If
            Case 19 ' รูปแบบพนักงาน
                If ChkCust = "dorbenor" Then
                    ' dorbenor always filters on 'P' here, whatever is in cbbTypeSelect or
                    ' TextBox1.
                    TmpWhere = TmpType & " = 'P'"
                ElseIf ChkCust = "Transition" Then
                    TmpWhere = TmpType & " = " & Val(TextBox1.Text) & ""
                Else
                    ' For other customers TmpType alone becomes the whole condition, so it has to
                    ' be a complete expression by itself.
                    TmpWhere = TmpType
                End If
            Case 20 ' ประเภท
                ' zalnorex and the fallback both use the cbbTypeSelect position; Transition reads
                ' a number from TextBox1 instead.
                If ChkCust = "zalnorex" Then
                    TmpWhere = TmpType & " = " & cbbTypeSelect.SelectedIndex
                ElseIf ChkCust = "Transition" Then
                    TmpWhere = TmpType & " = " & Val(TextBox1.Text) & ""
                Else
                    TmpWhere = TmpType & " = " & cbbTypeSelect.SelectedIndex
                End If
            Case 21 'หักภาษี %
                ' Both branches produce the same numeric comparison from TextBox1.
                If ChkCust = "Transition" Then
                    TmpWhere = TmpType & " = " & Val(TextBox1.Text) & ""
                Else
                    TmpWhere = TmpType & " = " & Val(TextBox1.Text) & ""
                End If
            Case 22 ' อื่นๆ
                ' Any value that Val cannot read, including an empty box, becomes 0.
                TmpWhere = TmpType & " = " & Val(TextBox1.Text) & ""
        End Select
    End Sub

    ''' <summary>
    ''' Builds the filter, checks the percent input for one customer, shows the data, then empties
    ''' the Write table and enables Button1.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' WhereSelect has to run first because both subquery strings below embed TmpWhere.
        Call WhereSelect()
        ' Filter type 14 looks up people in PNT_Person, while every other type looks in
        ' PRT_DataPay; either way the outer condition matches on PRT_DataPay.PersonID.
        If ComboBox1.SelectedIndex = 14 Then
            ' Each string starts with " And " so it can be appended after an existing condition,
            ' e.g. " And PRT_DataPay.PersonID not in (Select PersonID From PNT_Person Where
            ' <TmpWhere>)".
            TmpWhereNotIN = " And PRT_DataPay.PersonID not in (Select PersonID From PNT_Person Where " & TmpWhere & ")"
            TmpWhereIN = " And PRT_DataPay.PersonID  in (Select PersonID From PNT_Person Where " & TmpWhere & ")"
        Else
            TmpWhereNotIN = " And PRT_DataPay.PersonID not in (Select PersonID From PRT_DataPay Where " & TmpWhere & ")"
            TmpWhereIN = " And PRT_DataPay.PersonID  in (Select PersonID From PRT_DataPay Where " & TmpWhere & ")"
        End If
        ' The percent check runs after both subquery strings are already built, so returning here
        ' leaves them holding the new filter while ShowData is skipped.
        If ChkCust = "zalnorex" And (ComboBox1.SelectedIndex = 21 Or ComboBox1.SelectedIndex = 22) Then
            ' An empty box stops the click with a message; any non-empty text passes, even text
            ' that Val turns into 0.
            If TextBox1.Text = "" Then
                MsgBox("กรุณาระบุ % ")
                Exit Sub
            End If
        End If
        ' ShowData runs only after TmpWhere, TmpWhereIN and TmpWhereNotIN are all up to date.
        Call ShowData()

        Try
            ' If ds has no table named Write, the lookup yields Nothing and the exception from
            ' Clear is caught and ignored, so the click still goes on.
            ds.Tables("Write").Clear()
        Catch ex As Exception

        End Try
        ' Button1 is enabled only at the end of a click that got past the percent check.
        Button1.Enabled = True
    End Sub

#End Region

End Class
