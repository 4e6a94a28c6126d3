' Sets up the drive, file name and code fields for a chosen bank format, edits that format's
' detail rows in a grid and saves them back. It also picks a pay month, period and year, and
' narrows the run either by a range of group codes or by a range of people. Each lookup has its
' own Mydata adapter and DataSet field, so reloading one list leaves the others alone. BankID is
' the key both format queries read, so it must be set before GetFormatBank1 or GetFormatBankGridEX
' runs. Month, period and year become zero-padded strings in the shared TM, TP and TY. Option
' Compare Text makes every string comparison in this file case-insensitive, including the Lang and
' BankOnly checks.
Option Compare Text

Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Imports System.Globalization

Partial Public Class frmDiskPFING
    Inherits System.Windows.Forms.Form

    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents txtDrive As System.Windows.Forms.TextBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Adapter and dataset for the format detail rows in GridEX1. Button1 writes changes back
    ''' through this same adapter, so the grid must stay bound to dsGridEX's "TGridEX" table for
    ''' edits to be saved.
    ''' </summary>
    Dim daGridEX As New Mydata(adoConn)
    Dim dsGridEX As New DataSet

    ''' <summary>
    ''' The bank list, the group-limit list and the person list each get their own adapter and
    ''' dataset pair, so refilling one never clears rows another combo is bound to.
    ''' </summary>
    Dim daBankName As New Mydata(adoConn)
    Dim dsBankName As New DataSet

    Dim daCmbGroup As New Mydata(adoConn)
    Dim dsCmbGroup As New DataSet

    Dim daPersonID As New Mydata(adoConn)
    Dim dsPersonID As New DataSet

    ''' <summary>
    ''' General-purpose pair used for the single format header read in GetFormatBank1.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet

    ''' <summary>
    ''' Format key read by both GetFormatBank1 and GetFormatBankGridEX. It must hold the chosen
    ''' format before either runs, or they query the wrong format.
    ''' </summary>
    Dim BankID As Integer
    ''' <summary>
    ''' Bank code kept from the format header. It is filled only when the format's BankOnly flag is
    ''' "F", and is an empty string otherwise.
    ''' </summary>
    Dim BankCode As String
    Dim ComCode As String
    ''' <summary>
    ''' Culture name that btnCancel puts back on the current thread before the form closes.
    ''' </summary>
    Dim nowformat As String

    ''' <summary>
    ''' Loads every PRM_BranchPF row, sorted by BranchPFNameT, into the bank combo. If the table is
    ''' empty it returns before touching the combo, so any earlier binding stays as it was.
    ''' </summary>
    Private Sub GetComboBankName()
        sqlStr = "SELECT PRM_BranchPF.*    " _
            & "FROM  PRM_BranchPF   order by BranchPFNameT"
        daBankName.GetDataset(dsBankName, sqlStr, "TBankName")
        If dsBankName.Tables("TBankName").Rows.Count = 0 Then Exit Sub
        ' Simple bindings are removed before the combo is rebound to the refreshed table.
        mccBankName.DataBindings.Clear()
        mccBankName.SetDataBinding(dsBankName, "TBankName")


    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' UpdateData pushes pending grid cell edits into the data source. EndCurrentEdit then
        ' commits the row still in edit mode. Both must finish before Update runs, or the last
        ' edited row is not yet a change Update can send.
        GridEX1.UpdateData()    ' with out this it has an error
        Me.BindingContext(dsGridEX, "TGridEX").EndCurrentEdit() ' with out this it has an error
        ' Sends added, changed and deleted rows of "TGridEX" to the database through the adapter
        ' that loaded them. The message box after it is shown only if Update returns without
        ' throwing.
        daGridEX.Update(dsGridEX, "TGridEX")
        MsgBox("บันทึกเรียบร้อย")
    End Sub


    Private Sub mccBankName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccBankName.ValueChanged
    End Sub

    ''' <summary>
    ''' Reads the header of format BankID, joined to its bank row on BankNameID. From that header it
    ''' sets the file name, the drive, the two code boxes and BankCode.
    ''' </summary>
    Private Sub GetFormatBank1()
        Dim CodeLen As Integer
        sqlStr = "select PRM_BankName.* ,PRM_FormatBank.* from  PRM_BankName  " _
            & " ,PRM_FormatBank where  PRM_BankName.BankNameID =  PRM_FormatBank.BankNameID  " _
            & " and PRM_FormatBank.FormatBankID  = " & BankID _
            & "   "
        ' Clear empties every table in the shared ds, so only this format's header is in
        ' "TFormatBank1" when the columns are read.
        ds.Clear()
        da.GetDataset(ds, sqlStr, "TFormatBank1")
        ' File name is FFileName and FTypeName joined with a dot. For example, "PAY" and "TXT"
        ' give "PAY.TXT".
        txtFileName.Text = da.DS_GetColum(Me, ds, "FFileName", "TFormatBank1") & "." & da.DS_GetColum(Me, ds, "FTypeName", "TFormatBank1")
        txtDrive.Text = da.DS_GetColum(Me, ds, "FDrive", "TFormatBank1")
        ' The ComCode column holds a length, not a code. It must convert with CInt, and that
        ' length decides whether the company code box is used.
        CodeLen = CInt(da.DS_GetColum(Me, ds, "ComCode", "TFormatBank1"))
        ' A length of 0 empties and disables the box. Any other length empties it, enables it and
        ' caps the input; for example, 5 allows at most five characters. The box is emptied in
        ' both cases, so a code typed for the previous format never carries over.
        Select Case CodeLen
            Case 0
                txtComCode.Text = ""
                txtComCode.Enabled = False
            Case Else
                txtComCode.Text = ""
                txtComCode.MaxLength = CodeLen
                txtComCode.Enabled = True
        End Select

        ' BranchCode works the same way as ComCode: it is a length that enables and limits the
        ' branch code box, or disables it when 0.
        CodeLen = CInt(da.DS_GetColum(Me, ds, "BranchCode", "TFormatBank1"))
        Select Case CodeLen
            Case 0
                txtBranchCode.Text = ""
                txtBranchCode.Enabled = False
            Case Else
                txtBranchCode.Text = ""
                txtBranchCode.MaxLength = CodeLen
                txtBranchCode.Enabled = True
        End Select


        ' Under Option Compare Text, a BankOnly of "f" also matches here.
        If da.DS_GetColum(Me, ds, "BankOnly", "TFormatBank1") = "F" Then
            BankCode = da.DS_GetColum(Me, ds, "BankNameCode", "TFormatBank1")
        Else
            BankCode = ""
        End If
    End Sub

    ''' <summary>
    ''' Loads format BankID's detail rows, sorted by Ord, and binds them to GridEX1. The grid
    ''' therefore lists them in Ord order, and Button1 later saves them through daGridEX.
    ''' </summary>
    Private Sub GetFormatBankGridEX()
        sqlStr = "select PRM_FormatBankDetail.* from  PRM_FormatBankDetail where   PRM_FormatBankDetail.FormatBankID  = " & BankID _
            & "   order by PRM_FormatBankDetail.Ord"
        ' Empties every table in dsGridEX before reloading, so rows of a previously shown format
        ' are not left in the grid.
        dsGridEX.Clear()
        daGridEX.GetDataset(dsGridEX, sqlStr, "TGridEX")
        GridEX1.SetDataBinding(dsGridEX, "TGridEX")
        GridEX1.Refresh()
    End Sub


    ''' <summary>
    ''' Rebinds both limit combos to the lookup table of the group picked in cmbGroup. Values 1 to 6
    ''' map to PNM_Cmb1 to PNM_Cmb6; 7 to 11 map to position, level, contract, employee type and
    ''' salary process type. Lang "E" picks the E-suffixed name column, and any other Lang picks the
    ''' T-suffixed one; group 11 uses TypeProcessSalaryName either way. For example, value 8 with
    ''' Lang "T" loads PNM_Level ordered by LevelCode and shows LevelT.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        Dim TText, TID As String

        ' An empty selection leaves the combos and their data as they are.
        If cmbGroup.Text = "" Then Exit Sub

        ' Empties the previous group's rows before the new table is read into "Limit". On the
        ' first call that table does not exist yet: Tables("Limit") returns Nothing and Clear
        ' throws, so the exception is swallowed here.
        Try
            dsCmbGroup.Tables("Limit").Clear()
        Catch ex As Exception
            'do nothing
        End Try

        ' Display, value and drop-down column members are set before SetDataBinding, so the combos
        ' bind straight to the new table's columns. Each branch sets cmbLimit1 and cmbLimit2 to
        ' the same members, because they act as the low and high ends of one range.
        If Lang = "E" Then
            If cmbGroup.Value = 1 Then
                TText = "PNM_Cmb1"
                TID = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameE"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameE"
                cmbLimit2.DisplayMember = "Cmb1NameE"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameE"
            ElseIf cmbGroup.Value = 2 Then
                TText = "PNM_Cmb2"
                TID = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameE"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameE"
                cmbLimit2.DisplayMember = "Cmb2NameE"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameE"
            ElseIf cmbGroup.Value = 3 Then
                TText = "PNM_Cmb3"
                TID = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameE"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameE"
                cmbLimit2.DisplayMember = "Cmb3NameE"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameE"
            ElseIf cmbGroup.Value = 4 Then
                TText = "PNM_Cmb4"
                TID = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameE"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameE"
                cmbLimit2.DisplayMember = "Cmb4NameE"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameE"
            ElseIf cmbGroup.Value = 5 Then
                TText = "PNM_Cmb5"
                TID = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameE"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameE"
                cmbLimit2.DisplayMember = "Cmb5NameE"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameE"
            ElseIf cmbGroup.Value = 6 Then
                TText = "PNM_Cmb6"
                TID = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameE"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameE"
                cmbLimit2.DisplayMember = "Cmb6NameE"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameE"
            ElseIf cmbGroup.Value = 7 Then
                TText = "PNM_Position"
                TID = "PositionCode"
                cmbLimit1.DisplayMember = "PositionNameE"
                cmbLimit1.ValueMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameE"
                cmbLimit2.DisplayMember = "PositionNameE"
                cmbLimit2.ValueMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameE"
            ElseIf cmbGroup.Value = 8 Then
                TText = "PNM_Level"
                TID = "LevelCode"
                cmbLimit1.DisplayMember = "LevelE"
                cmbLimit1.ValueMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelE"
                cmbLimit2.DisplayMember = "LevelE"
                cmbLimit2.ValueMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelE"
            ElseIf cmbGroup.Value = 9 Then
                TText = "PNM_Contract"
                TID = "ContractID"
                cmbLimit1.DisplayMember = "ContractE"
                cmbLimit1.ValueMember = "ContractID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractE"
                cmbLimit2.DisplayMember = "ContractE"
                cmbLimit2.ValueMember = "ContractID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractE"
            ElseIf cmbGroup.Value = 10 Then
                TText = "PNM_EmpType"
                TID = "EmpTypeCode"
                cmbLimit1.DisplayMember = "EmpTypeNameE"
                cmbLimit1.ValueMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameE"
                cmbLimit2.DisplayMember = "EmpTypeNameE"
                cmbLimit2.ValueMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameE"
            ElseIf cmbGroup.Value = 11 Then
                TText = "PNM_TypeProcessSalary"
                TID = "TypeProcessSalaryCode"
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
                TText = "PNM_Cmb1"
                TID = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameT"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"
                cmbLimit2.DisplayMember = "Cmb1NameT"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"
            ElseIf cmbGroup.Value = 2 Then
                TText = "PNM_Cmb2"
                TID = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameT"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"
                cmbLimit2.DisplayMember = "Cmb2NameT"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
            ElseIf cmbGroup.Value = 3 Then
                TText = "PNM_Cmb3"
                TID = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameT"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"
                cmbLimit2.DisplayMember = "Cmb3NameT"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
            ElseIf cmbGroup.Value = 4 Then
                TText = "PNM_Cmb4"
                TID = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameT"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"
                cmbLimit2.DisplayMember = "Cmb4NameT"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
            ElseIf cmbGroup.Value = 5 Then
                TText = "PNM_Cmb5"
                TID = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameT"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"
                cmbLimit2.DisplayMember = "Cmb5NameT"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
            ElseIf cmbGroup.Value = 6 Then
                TText = "PNM_Cmb6"
                TID = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameT"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"
                cmbLimit2.DisplayMember = "Cmb6NameT"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"
            ElseIf cmbGroup.Value = 7 Then
                TText = "PNM_Position"
                TID = "PositionCode"
                cmbLimit1.DisplayMember = "PositionNameT"
                cmbLimit1.ValueMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"
                cmbLimit2.DisplayMember = "PositionNameT"
                cmbLimit2.ValueMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"
            ElseIf cmbGroup.Value = 8 Then
                TText = "PNM_Level"
                TID = "LevelCode"
                cmbLimit1.DisplayMember = "LevelT"
                cmbLimit1.ValueMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"
                cmbLimit2.DisplayMember = "LevelT"
                cmbLimit2.ValueMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"
            ElseIf cmbGroup.Value = 9 Then
                TText = "PNM_Contract"
                TID = "ContractID"
                cmbLimit1.DisplayMember = "ContractT"
                cmbLimit1.ValueMember = "ContractID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractT"
                cmbLimit2.DisplayMember = "ContractT"
                cmbLimit2.ValueMember = "ContractID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractT"
            ElseIf cmbGroup.Value = 10 Then
                TText = "PNM_EmpType"
                TID = "EmpTypeCode"
                cmbLimit1.DisplayMember = "EmpTypeNameT"
                cmbLimit1.ValueMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
                cmbLimit2.DisplayMember = "EmpTypeNameT"
                cmbLimit2.ValueMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
            ElseIf cmbGroup.Value = 11 Then
                TText = "PNM_TypeProcessSalary"
                TID = "TypeProcessSalaryCode"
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

        ' TText names the table and TID its code column, for example "Select * From PNM_Cmb3 order
        ' by Cmb3Code".
        sqlStr = "Select * From " & TText & " order by " & TID & " "
        daCmbGroup.GetDataset(dsCmbGroup, sqlStr, "Limit")
        ' When the chosen table has no rows, the combos are not rebound.
        If dsCmbGroup.Tables("Limit").Rows.Count = 0 Then Exit Sub
        ' Both combos take the same "Limit" table, so the range ends choose from identical lists.
        cmbLimit1.SetDataBinding(dsCmbGroup, "Limit")
        cmbLimit2.SetDataBinding(dsCmbGroup, "Limit")
    End Sub

    ''' <summary>
    ''' Clicking a filter combo checks the radio button of its filter mode, so the selected mode
    ''' always matches the control the user last touched.
    ''' </summary>
    Private Sub cmbGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.Click
        rdiGroup.Checked = True
    End Sub

    ''' <summary>
    ''' Checking rdiPersonCode also fires rdiPersonCode_CheckedChanged, which loads the person list
    ''' for the chosen period.
    ''' </summary>
    Private Sub cmbPerson1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson1.Click
        rdiPersonCode.Checked = True
    End Sub

    Private Sub cmbPerson2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson2.Click
        rdiPersonCode.Checked = True
    End Sub

    ''' <summary>
    ''' Restores the thread culture from nowformat before closing, so a culture set for this form is
    ''' not left in place afterwards.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(nowformat)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs only when the person mode becomes checked. It fills both person combos with the people
    ''' paid in the chosen period.
    ''' </summary>
    Private Sub rdiPersonCode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdiPersonCode.CheckedChanged
        If rdiPersonCode.Checked = True Then
            ' Month is the list position plus one, padded to two digits. For example,
            ' SelectedIndex 0 gives "01" and 11 gives "12"; with nothing selected, -1 gives "00".
            TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"c)
            ' Period text is padded the same way, so "3" becomes "03".
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0"c)
            TY = Trim(cmbYear.Text)
            ComboPayroll.GetPersonPayment(dsPersonID, daPersonID, TP, TM, TY)
            ' If no one is paid in that period, the person combos keep whatever list they had.
            If dsPersonID.Tables("PersonPayment").Rows.Count = 0 Then Exit Sub
            ' Both combos share one DataTable, so they offer the same people as the two ends of a
            ' range.
            cmbPerson1.DataSource = dsPersonID.Tables("PersonPayment")
            cmbPerson2.DataSource = dsPersonID.Tables("PersonPayment")
        End If
    End Sub

    ''' <summary>
    ''' Copies the period strings into PFMM, PFYY and PFPP and sets ChkForm to "NewBAY". All four
    ''' are set before frmNewEmp is shown. ShowDialog blocks until that form closes, and the form is
    ''' disposed once it returns.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"c)
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0"c)
        TY = Trim(cmbYear.Text)
        PFMM = TM
        PFYY = TY
        PFPP = TP
        ChkForm = "NewBAY"
        Dim frm As New frmNewEmp      '----เรียกใช้งาน  form
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' When this form closes, the main window title goes back to ModuleNameCompany.
    ''' </summary>
    Private Sub frmDiskPFING_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        FMain.Text = ModuleNameCompany
    End Sub

    Private Sub GroupBox3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.Enter

    End Sub

    ''' <summary>
    ''' A year below 2500 gets 543 added, so 2024 becomes 2567, while 2567 is kept as typed. TY is
    ''' left as text either way.
    ''' </summary>
    Private Sub cmbPeriod_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPeriod.LostFocus
        If Val(cmbYear.Text) < 2500 Then
            TY = Val(cmbYear.Text) + 543
        Else
            TY = cmbYear.Text
        End If
        ' The file name is reset to a fixed value whenever the period loses focus. This overwrites
        ' any name GetFormatBank1 built from the format.
        txtFileName.Text = "Contribute.txt"
    End Sub

    ''' <summary>
    ''' Same year adjustment and file name reset as cmbPeriod_LostFocus, triggered by leaving the
    ''' month combo.
    ''' </summary>
    Private Sub cmbMonth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMonth.LostFocus
        If Val(cmbYear.Text) < 2500 Then
            TY = Val(cmbYear.Text) + 543
        Else
            TY = cmbYear.Text
        End If
        txtFileName.Text = "Contribute.txt"
    End Sub

    ''' <summary>
    ''' ChkBtn is assigned before GetBay runs, so GetBay sees "New". Button4 differs only in passing
    ''' "Out".
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ChkBtn = "New"
        GetBay()

    End Sub


    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
    End Sub


    Private Sub mccBankName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccBankName.Click
    End Sub


    ''' <summary>
    ''' Same call as Button3, but with ChkBtn set to "Out" before GetBay runs.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ChkBtn = "Out"

        GetBay()
    End Sub

    ''' <summary>
    ''' Sets the same shared period values and ChkForm as Button2, then opens frmOutEmp modally
    ''' instead of frmNewEmp.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"c)
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0"c)
        TY = Trim(cmbYear.Text)
        PFMM = TM
        PFYY = TY
        PFPP = TP
        ChkForm = "NewBAY"
        Dim frm As New frmOutEmp      '----เรียกใช้งาน  form
        frm.ShowDialog()


    End Sub

End Class
