' Runs a provident-fund export form: setup at load, combo filters for choosing employees, and the
' bank file format with its field layout grid. On load the form fills the period and year combos
' through the shared ds/da pair, then the group and branch lookups. Choosing a group rebinds both
' limit combos to the lookup table for that group. GetFormatBank1 and GetFormatBankGridEX both
' read the format whose ID is in BankID, into text boxes and into GridEX1. Button1 writes grid
' edits back through the adapter that filled the grid. Option Compare Text makes every string "="
' here case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Office.Interop
Imports CrystalDecisions.Windows.Forms
Imports Janus.Windows.GridEX
Imports Janus.Windows.CalendarCombo
Imports Janus.Windows.GridEX.EditControls
Imports System.IO.StringWriter
Imports System.Data.OleDb
Partial Public Class frmDiskPFCIMB
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Builds the form's startup state. Language-specific column names are set before the lookups
    ''' are loaded, so the combos come up bound to English or to Thai name columns.
    ''' </summary>
    Private Sub frmDiskPF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form is pinned to the parent's top-left corner and later docked to fill it, so it
        ' opens as a full panel and not as a floating window.
        Me.Left = 0
        Me.Top = 0

        ' The second tab page is taken out of the control at every load, so the user only ever
        ' sees the first tab.
        TabControl1.TabPages.Remove(TabPage2)

        ' Because of Option Compare Text, these customer checks ignore case, so "pos" and "POS"
        ' match alike. The extra buttons and chkOvrPF also appear whenever Ck_TypeProgram_Eco is
        ' 1, whatever ChkCust holds.
        If ChkCust = "brirenia" Or ChkCust = "melvotec" Or ChkCust = "valnoro" Or ChkCust = "braleBex" Or ChkCust = "ci" Or ChkCust = "telromex" Or ChkCust = "pr" Or ChkCust = "POS" Or _
            ChkCust = "Pelteno" Or ChkCust = "outsource" _
        Or Ck_TypeProgram_Eco = 1 Then
            Button5.Visible = True
            Button3.Visible = True
            chkOvrPF.Visible = True
        End If


        ' Only the English branch rewires the combo columns, to the *E name fields. Any other Lang
        ' value keeps the columns set in the designer and changes only the window title.
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & " [ Provident fund (Diskette) (CIMB) ] "
            SetCtrl(Me, GroupBox1, GroupBox2, TabControl1, GroupBox3, GroupBox4, GroupBox1, XpGradientPanel2, XpGradientPanel2)
            Me.cmbGroup.DropDownList.Columns(0).DataMember = "tblLabelE"
            Me.cmbGroup.DropDownList.DisplayMember = "tblLabelE"
            Me.cmbPerson1.DropDownList.Columns(1).DataMember = "FnameE"
            Me.cmbPerson1.DropDownList.Columns(2).DataMember = "LnameE"
            Me.cmbPerson1.DropDownList.DisplayMember = "FnameE"
            Me.cmbPerson2.DropDownList.Columns(1).DataMember = "FnameE"
            Me.cmbPerson2.DropDownList.Columns(2).DataMember = "LnameE"
            Me.cmbPerson2.DropDownList.DisplayMember = "FnameE"
            Me.mccBankName.DropDownList.Columns(0).DataMember = "BranchPFNameE"
            Me.mccBankName.DropDownList.DisplayMember = "BranchPFNameE"
        Else
            FMain.Text = ModuleNameCompany & " [ แผ่นดิสก์ส่งกองทุน (CIMB) ] "
        End If

        ' Docking is set after the captions and bindings so the form fills its container once its
        ' controls are set up.
        Me.Dock = DockStyle.Fill


        GetComboBankName()

        ' Periods and years are loaded before LoadCombo. GetPeriod reuses the shared ds and
        ' sqlStr, and LoadCombo then overwrites sqlStr with its own query.
        GetPeriod()

        LoadCombo()

    End Sub

    ''' <summary>
    ''' Fills the group and branch lookup combos. The branch list is sorted by the Thai name column
    ''' even when the English display member is in use.
    ''' </summary>
    Private Sub LoadCombo()
        'Group ------------------------------------------
        ComboPayroll.GetLabelGroup(dsLabel, daLabel)
        ' GetLabelGroup fills dsLabel through daLabel, and the table it fills must be named
        ' "LabelGroup" for this binding to find it.
        Me.cmbGroup.SetDataBinding(Me.dsLabel, "LabelGroup")

        sqlStr = "SELECT PRM_BranchPF.*    " & _
                 "FROM  PRM_BranchPF  " & _
                " order by BranchPFNameT"

        daBankName.GetDataset(dsBankName, sqlStr, "TBankName")

        ' When PRM_BranchPF has no rows, the method leaves before touching mccBankName, so its
        ' earlier bindings stay as they were.
        If dsBankName.Tables("TBankName").Rows.Count = 0 Then Exit Sub
        ' Existing simple bindings are removed first, so the data-source binding below does not
        ' stack on top of older ones when LoadCombo runs again.
        Me.mccBankName.DataBindings.Clear()
        Me.mccBankName.SetDataBinding(Me.dsBankName, "TBankName")
    End Sub

    'ฟอร์แมตงวด 
    Private Sub GetPeriod()
        Dim i As Integer = 0
        ' Fills cmbPeriod and cmbYear from the same "Period" table in the shared ds, one after the
        ' other. Each row's value is inserted at index i, so the combo order follows the row
        ' order. For example, three period rows end up at indexes 0, 1 and 2.
        Call ComboPayroll.GetPeriod(Me.ds, Me.da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next
        ' The table is emptied before it is refilled under the same name, which keeps period rows
        ' out of the year loop. The Try swallows any failure, for example when the table is
        ' missing.
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        ' DISTINCT with ORDER BY gives each year once, in ascending order. If the config holds
        ' five periods for one year and five for the next, cmbYear gets two items.
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
        Next
    End Sub

    'ดึงชื่อ Bank
    Private Sub GetComboBankName()
    End Sub

    ''' <summary>
    ''' Saves the layout grid back to the database. The order of steps matters: the grid's pending
    ''' cell edit and the current row's edit have to be committed before Update runs, or the last
    ''' change is missing from the table that is written.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' UpdateData pushes the value still in the cell editor into the bound TGridEX row.
        GridEX1.UpdateData()
        Me.BindingContext(dsGridEX, "TGridEX").EndCurrentEdit()
        ' The table is written through daGridEX, the same Mydata instance that GetFormatBankGridEX
        ' filled it with.
        daGridEX.Update(dsGridEX, "TGridEX")
        MsgBox("บันทึกเรียบร้อย")
    End Sub

    Private Sub mccBankName_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mccBankName.ValueChanged

    End Sub

    ''' <summary>
    ''' Loads the header of bank format BankID into the file-name, drive and code boxes, and sets
    ''' BankCode. Both code boxes are emptied each time, so values typed for a previous format never
    ''' carry over.
    ''' </summary>
    Private Sub GetFormatBank1()
        ' The comma join plus the BankNameID condition gives one bank row together with its format
        ' row. BankID is an Integer, so it enters the SQL as plain digits.
        sqlStr = "select PRM_BankName.* ,PRM_FormatBank.* from  PRM_BankName  ,PRM_FormatBank where " & _
                 " PRM_BankName.BankNameID =  PRM_FormatBank.BankNameID " & _
                 " and PRM_FormatBank.FormatBankID  = " & BankID & "   "

        ' This empties every table in the shared ds, including the "Period" table that GetPeriod
        ' filled. The period combos already hold their items by then.
        ds.Clear()
        da.GetDataset(ds, sqlStr, "TFormatBank1")
        ' The file name is the name and the extension joined by a dot. For example, "PF" and "txt"
        ' give "PF.txt".
        txtFileName.Text = da.DS_GetColum(Me, ds, "FFileName", "TFormatBank1") & "." & da.DS_GetColum(Me, ds, "FTypeName", "TFormatBank1")
        txtDrive.Text = da.DS_GetColum(Me, ds, "FDrive", "TFormatBank1")

        ' The ComCode column holds a length, not a code. It is converted to Integer here, so a
        ' value of 10 gives a 10-character limit on the box.
        Dim codeLength As Integer = da.DS_GetColum(Me, ds, "ComCode", "TFormatBank1")
        ' A length of 0 means this format has no company code, so the box is emptied and locked.
        ' Any other length enables the box and limits input to that many characters.
        If codeLength = 0 Then
            txtComCode.Text = ""
            txtComCode.Enabled = False
        Else
            txtComCode.Text = ""
            txtComCode.MaxLength = codeLength
            txtComCode.Enabled = True
        End If

        ' BranchCode follows the same rule as ComCode: 0 disables the branch box, and any other
        ' value becomes its MaxLength.
        codeLength = da.DS_GetColum(Me, ds, "BranchCode", "TFormatBank1")
        If codeLength = 0 Then
            txtBranchCode.Text = ""
            txtBranchCode.Enabled = False
        Else
            txtBranchCode.Text = ""
            txtBranchCode.MaxLength = codeLength
            txtBranchCode.Enabled = True
        End If

        ' BankCode is taken from the bank row only when BankOnly is "F" (also "f", since
        ' comparison ignores case). Any other flag leaves BankCode empty.
        If da.DS_GetColum(Me, ds, "BankOnly", "TFormatBank1") = "F" Then
            BankCode = da.DS_GetColum(Me, ds, "BankNameCode", "TFormatBank1")
        Else
            BankCode = ""
        End If


    End Sub


    ''' <summary>
    ''' Loads the field layout rows of format BankID, ordered by Ord, into GridEX1, which shows them
    ''' in file order for editing and saving by Button1.
    ''' </summary>
    Private Sub GetFormatBankGridEX()
        sqlStr = "select PRM_FormatBankDetail.* from  PRM_FormatBankDetail where  " & _
                 " PRM_FormatBankDetail.FormatBankID  = " & BankID & "   order by PRM_FormatBankDetail.Ord"

        ' The old rows are removed first, so switching format does not leave the previous format's
        ' fields in the grid.
        dsGridEX.Clear()
        daGridEX.GetDataset(dsGridEX, sqlStr, "TGridEX")
        ' The grid is rebound after each fill, so it always points at the current TGridEX table.
        GridEX1.SetDataBinding(dsGridEX, "TGridEX")
        GridEX1.Refresh()
    End Sub

    ''' <summary>
    ''' Rebinds cmbLimit1 and cmbLimit2 to the lookup table for the selected group, so both combos
    ''' pick codes from the same list, used as a from and to range. Values 1 to 6 map to PNM_Cmb1 to
    ''' PNM_Cmb6, 7 to positions, 8 to levels, 9 to contracts, 10 to employee types and 11 to salary
    ''' process types.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged

        ' An empty group text means nothing is selected, so no lookup is loaded.
        If cmbGroup.Text = "" Then Exit Sub

        ' The old limit rows are cleared so they do not mix with the rows of the new table. The
        ' Try hides the failure on the first selection, when the "Limit" table does not exist yet.
        Try
            dsCmbGroup.Tables("Limit").Clear()
        Catch ex As Exception

        End Try

        Dim Data1 As String
        Dim Data2 As String
        ' The English and Thai branches pick the same table and key column for each group value.
        ' They differ only in the name column shown (*E versus *T), except group 11, which uses
        ' TypeProcessSalaryName in both.
        If Lang = "E" Then
            ' Column 0 of each dropdown shows the code and column 1 the name. ValueMember is
            ' always the code column, so the combos' values are codes, not names.
            If cmbGroup.Value = 1 Then
                Data1 = "PNM_Cmb1"
                Data2 = "Cmb1Code"
                Me.cmbLimit1.DisplayMember = "Cmb1NameE"
                Me.cmbLimit1.ValueMember = "Cmb1Code"
                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameE"
                Me.cmbLimit2.DisplayMember = "Cmb1NameE"
                Me.cmbLimit2.ValueMember = "Cmb1Code"
                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameE"

            ElseIf cmbGroup.Value = 2 Then
                Data1 = "PNM_Cmb2"
                Data2 = "Cmb2Code"
                Me.cmbLimit1.DisplayMember = "Cmb2NameE"
                Me.cmbLimit1.ValueMember = "Cmb2Code"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameE"

                Me.cmbLimit2.DisplayMember = "Cmb2NameE"
                Me.cmbLimit2.ValueMember = "Cmb2Code"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameE"

            ElseIf cmbGroup.Value = 3 Then
                Data1 = "PNM_Cmb3"
                Data2 = "Cmb3Code"
                Me.cmbLimit1.DisplayMember = "Cmb3NameE"
                Me.cmbLimit1.ValueMember = "Cmb3Code"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameE"

                Me.cmbLimit2.DisplayMember = "Cmb3NameE"
                Me.cmbLimit2.ValueMember = "Cmb3Code"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameE"

            ElseIf cmbGroup.Value = 4 Then
                Data1 = "PNM_Cmb4"
                Data2 = "Cmb4Code"
                Me.cmbLimit1.DisplayMember = "Cmb4NameE"
                Me.cmbLimit1.ValueMember = "Cmb4Code"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameE"

                Me.cmbLimit2.DisplayMember = "Cmb4NameE"
                Me.cmbLimit2.ValueMember = "Cmb4Code"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameE"

            ElseIf cmbGroup.Value = 5 Then
                Data1 = "PNM_Cmb5"
                Data2 = "Cmb5Code"
                Me.cmbLimit1.DisplayMember = "Cmb5NameE"
                Me.cmbLimit1.ValueMember = "Cmb5Code"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameE"

                Me.cmbLimit2.DisplayMember = "Cmb5NameE"
                Me.cmbLimit2.ValueMember = "Cmb5Code"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameE"

            ElseIf cmbGroup.Value = 6 Then
                Data1 = "PNM_Cmb6"
                Data2 = "Cmb6Code"
                Me.cmbLimit1.DisplayMember = "Cmb6NameE"
                Me.cmbLimit1.ValueMember = "Cmb6Code"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameE"

                Me.cmbLimit2.DisplayMember = "Cmb6NameE"
                Me.cmbLimit2.ValueMember = "Cmb6Code"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameE"

            ElseIf cmbGroup.Value = 7 Then
                Data1 = "PNM_Position"
                Data2 = "PositionCode"
                Me.cmbLimit1.DisplayMember = "PositionNameE"
                Me.cmbLimit1.ValueMember = "PositionCode"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameE"

                Me.cmbLimit2.DisplayMember = "PositionNameE"
                Me.cmbLimit2.ValueMember = "PositionCode"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameE"

            ElseIf cmbGroup.Value = 8 Then
                Data1 = "PNM_Level"
                Data2 = "LevelCode"
                Me.cmbLimit1.DisplayMember = "LevelE"
                Me.cmbLimit1.ValueMember = "LevelCode"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "LevelE"

                Me.cmbLimit2.DisplayMember = "LevelE"
                Me.cmbLimit2.ValueMember = "LevelCode"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "LevelE"

            ElseIf cmbGroup.Value = 9 Then
                Data1 = "PNM_Contract"
                Data2 = "ContractID"
                Me.cmbLimit1.DisplayMember = "ContractE"
                Me.cmbLimit1.ValueMember = "ContractID"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "ContractE"

                Me.cmbLimit2.DisplayMember = "ContractE"
                Me.cmbLimit2.ValueMember = "ContractID"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "ContractE"

            ElseIf cmbGroup.Value = 10 Then
                Data1 = "PNM_EmpType"
                Data2 = "EmpTypeCode"
                Me.cmbLimit1.DisplayMember = "EmpTypeNameE"
                Me.cmbLimit1.ValueMember = "EmpTypeCode"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameE"

                Me.cmbLimit2.DisplayMember = "EmpTypeNameE"
                Me.cmbLimit2.ValueMember = "EmpTypeCode"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameE"

            ElseIf cmbGroup.Value = 11 Then
                Data1 = "PNM_TypeProcessSalary"
                Data2 = "TypeProcessSalaryCode"
                Me.cmbLimit1.DisplayMember = "TypeProcessSalaryName"
                Me.cmbLimit1.ValueMember = "TypeProcessSalaryCode"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"

                Me.cmbLimit2.DisplayMember = "TypeProcessSalaryName"
                Me.cmbLimit2.ValueMember = "TypeProcessSalaryCode"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"

            End If
        Else
            If cmbGroup.Value = 1 Then
                Data1 = "PNM_Cmb1"
                Data2 = "Cmb1Code"
                Me.cmbLimit1.DisplayMember = "Cmb1NameT"
                Me.cmbLimit1.ValueMember = "Cmb1Code"
                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"
                Me.cmbLimit2.DisplayMember = "Cmb1NameT"
                Me.cmbLimit2.ValueMember = "Cmb1Code"
                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"

            ElseIf cmbGroup.Value = 2 Then
                Data1 = "PNM_Cmb2"
                Data2 = "Cmb2Code"
                Me.cmbLimit1.DisplayMember = "Cmb2NameT"
                Me.cmbLimit1.ValueMember = "Cmb2Code"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"

                Me.cmbLimit2.DisplayMember = "Cmb2NameT"
                Me.cmbLimit2.ValueMember = "Cmb2Code"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"

            ElseIf cmbGroup.Value = 3 Then
                Data1 = "PNM_Cmb3"
                Data2 = "Cmb3Code"
                Me.cmbLimit1.DisplayMember = "Cmb3NameT"
                Me.cmbLimit1.ValueMember = "Cmb3Code"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"

                Me.cmbLimit2.DisplayMember = "Cmb3NameT"
                Me.cmbLimit2.ValueMember = "Cmb3Code"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"

            ElseIf cmbGroup.Value = 4 Then
                Data1 = "PNM_Cmb4"
                Data2 = "Cmb4Code"
                Me.cmbLimit1.DisplayMember = "Cmb4NameT"
                Me.cmbLimit1.ValueMember = "Cmb4Code"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"

                Me.cmbLimit2.DisplayMember = "Cmb4NameT"
                Me.cmbLimit2.ValueMember = "Cmb4Code"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"

            ElseIf cmbGroup.Value = 5 Then
                Data1 = "PNM_Cmb5"
                Data2 = "Cmb5Code"
                Me.cmbLimit1.DisplayMember = "Cmb5NameT"
                Me.cmbLimit1.ValueMember = "Cmb5Code"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"

                Me.cmbLimit2.DisplayMember = "Cmb5NameT"
                Me.cmbLimit2.ValueMember = "Cmb5Code"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"

            ElseIf cmbGroup.Value = 6 Then
                Data1 = "PNM_Cmb6"
                Data2 = "Cmb6Code"
                Me.cmbLimit1.DisplayMember = "Cmb6NameT"
                Me.cmbLimit1.ValueMember = "Cmb6Code"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"

                Me.cmbLimit2.DisplayMember = "Cmb6NameT"
                Me.cmbLimit2.ValueMember = "Cmb6Code"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"

            ElseIf cmbGroup.Value = 7 Then
                Data1 = "PNM_Position"
                Data2 = "PositionCode"
                Me.cmbLimit1.DisplayMember = "PositionNameT"
                Me.cmbLimit1.ValueMember = "PositionCode"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"

                Me.cmbLimit2.DisplayMember = "PositionNameT"
                Me.cmbLimit2.ValueMember = "PositionCode"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"

            ElseIf cmbGroup.Value = 8 Then
                Data1 = "PNM_Level"
                Data2 = "LevelCode"
                Me.cmbLimit1.DisplayMember = "LevelT"
                Me.cmbLimit1.ValueMember = "LevelCode"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"

                Me.cmbLimit2.DisplayMember = "LevelT"
                Me.cmbLimit2.ValueMember = "LevelCode"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"

            ElseIf cmbGroup.Value = 9 Then
                Data1 = "PNM_Contract"
                Data2 = "ContractID"
                Me.cmbLimit1.DisplayMember = "ContractT"
                Me.cmbLimit1.ValueMember = "ContractID"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "ContractT"

                Me.cmbLimit2.DisplayMember = "ContractT"
                Me.cmbLimit2.ValueMember = "ContractID"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "ContractT"

            ElseIf cmbGroup.Value = 10 Then
                Data1 = "PNM_EmpType"
                Data2 = "EmpTypeCode"
                Me.cmbLimit1.DisplayMember = "EmpTypeNameT"
                Me.cmbLimit1.ValueMember = "EmpTypeCode"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameT"

                Me.cmbLimit2.DisplayMember = "EmpTypeNameT"
                Me.cmbLimit2.ValueMember = "EmpTypeCode"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameT"

            ElseIf cmbGroup.Value = 11 Then
                Data1 = "PNM_TypeProcessSalary"
                Data2 = "TypeProcessSalaryCode"
                Me.cmbLimit1.DisplayMember = "TypeProcessSalaryName"
                Me.cmbLimit1.ValueMember = "TypeProcessSalaryCode"

                Me.cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                Me.cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"

                Me.cmbLimit2.DisplayMember = "TypeProcessSalaryName"
                Me.cmbLimit2.ValueMember = "TypeProcessSalaryCode"

                Me.cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                Me.cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"

            End If
        End If
        ' Data1 is the table and Data2 its key column, so the rows arrive sorted by code. For
        ' example, group 7 runs "Select * From PNM_Position order by PositionCode".
        sqlStr = "Select * From " & Data1 & " order by " & Data2 & " "
        daCmbGroup.GetDataset(dsCmbGroup, sqlStr, "Limit")

        ' With no rows, the method returns before rebinding. The combos keep their earlier binding
        ' to the "Limit" table, which has just been emptied.
        If dsCmbGroup.Tables("Limit").Rows.Count = 0 Then Exit Sub
        ' Both combos bind to the one table, so they share one list of codes and names.
        Me.cmbLimit1.SetDataBinding(dsCmbGroup, "Limit")
        Me.cmbLimit2.SetDataBinding(dsCmbGroup, "Limit")
    End Sub

    ''' <summary>
    ''' Clicking a filter combo selects its radio button, so the filter mode follows the control the
    ''' user touched last.
    ''' </summary>
    Private Sub cmbGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGroup.Click
        rdiGroup.Checked = True
    End Sub

    ''' <summary>
    ''' Both person combos select the same employee-code radio button, since together they give one
    ''' range of codes.
    ''' </summary>
    Private Sub cmbPerson1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPerson1.Click
        rdiPersonCode.Checked = True
    End Sub

    Private Sub cmbPerson2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPerson2.Click
        rdiPersonCode.Checked = True
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFAIA, frmDiskPFBay.
    Dim BankCode As String
    ''' <summary>
    ''' The format ID read by GetFormatBank1 and GetFormatBankGridEX. It is concatenated into their
    ''' SQL, so both methods see the same format.
    ''' </summary>
    Dim BankID As Integer
    ''' <summary>
    ''' Each Mydata adapter below is paired with the DataSet of the same suffix, and each pair
    ''' serves only one lookup or grid.
    ''' </summary>
    Dim daBankName As New Mydata(adoConn)
    Dim daCmbGroup As New Mydata(adoConn)
    ''' <summary>
    ''' It is kept for the form's lifetime so that Button1 can write back through the same adapter
    ''' that loaded TGridEX.
    ''' </summary>
    Dim daGridEX As New Mydata(adoConn)
    Dim daLabel As New Mydata(adoConn)
    Dim dsBankName As New DataSet
    Dim dsCmbGroup As New DataSet
    ''' <summary>
    ''' Holds the "TGridEX" table that is shared by GridEX1, its binding manager and
    ''' daGridEX.Update.
    ''' </summary>
    Dim dsGridEX As New DataSet
    Dim dsLabel As New DataSet
End Class
