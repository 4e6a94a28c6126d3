' Sets up a provident fund diskette form and the selection controls around it. On load it picks
' the thread culture and the English or Thai captions and bindings, then fills the branch combo,
' the period and year lists and the label-group combo. Choosing a group rebinds cmbLimit1 and
' cmbLimit2 to one shared master table, so both ends of a range come from the same list. BankID
' drives GetFormatBank1, which fills the file name, drive and code-field limits, and
' GetFormatBankGridEX, which loads detail rows that Button1 writes back. The ds/da pair and sqlStr
' are shared by several loaders, and nowformat lets Cancel restore the culture Load changed.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Imports Microsoft.Office.Interop
Imports System.String
Imports Microsoft.Office.Interop.Excel


Partial Public Class frmDiskPFBKK
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form opens. It sets culture and language first, then does the three data
    ''' loads, so the English column bindings are in place before any data is bound.
    ''' </summary>
    Private Sub frmDiskPF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Because of Option Compare Text this match ignores case. Switching to th-TH changes date
        ' and number formatting for the whole UI thread, and th-TH uses the Thai Buddhist calendar
        ' by default. btnCancel_Click undoes this from nowformat.
        If nowformat = "en-US" Then
            Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
        End If

        ' The form is also docked to fill its parent a few lines below, so this position matters
        ' only until Dock takes effect.
        Me.Left = 0
        Me.Top = 0

        ' Only an exact "E" (in any case) selects English. Any other value keeps the Thai caption
        ' and the column bindings set in the designer.
        If Lang = "E" Then

            FMain.Text = ModulClass.ModuleNameCompany & " [ Provident fund (Diskette) (BAY) ] "

            App.SetCtrl(Me, GroupBox1, GroupBox2, TabControl1, GroupBox3, GroupBox4, GroupBox1, XpGradientPanel2, XpGradientPanel2)

            ' Switches the dropdown display columns to the English field names. The Thai branch
            ' sets none of these, so the designer's own column bindings must already point at the
            ' Thai fields.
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

            FMain.Text = ModulClass.ModuleNameCompany & " [ แผ่นดิสก์ส่งกองทุน (BAY) ] "

        End If
        Me.Dock = DockStyle.Fill
        ' Option Compare Text makes these string comparisons case-insensitive, so a ChkCust of
        ' "BRALEBEX" also matches. Any listed customer, or Eco program type 1, shows the two extra
        ' buttons and chkOvrPF. Otherwise they keep the visibility set in the designer.
        If ChkCust = "brirenia" Or ChkCust = "melvotec" Or ChkCust = "valnoro" Or ChkCust = "braleBex" Or ChkCust = "ci" _
            Or ChkCust = "ptt" Or ChkCust = "pr" Or ChkCust = "POS" Or ChkCust = "Pelteno" Or ChkCust = "outsource" Or Ck_TypeProgram_Eco = 1 Then
            Button5.Visible = True
            Button4.Visible = True
            chkOvrPF.Visible = True
        End If


        ' The order matters less than it looks. GetPeriod and GetFormatBank1 share ds, and
        ' GetFormatBank1 later calls ds.Clear(), which empties every table in it, including
        ' Period.
        GetComboBankName()
        GetPeriod()
        LoadCombo()

    End Sub
#Region "Load Data"

    ''' <summary>
    ''' Delegates to GetPersonMaster, which fills the shared ds through the shared da. Nothing on
    ''' the load path calls it.
    ''' </summary>
    Private Sub GetBranchPF()

        Call GetPersonMaster.GetBranchPF(ds, da)


    End Sub

    ''' <summary>
    ''' Fills dsLabel through daLabel and binds cmbGroup to its LabelGroup table.
    ''' cmbGroup_ValueChanged reads the selected value as a group number.
    ''' </summary>
    Private Sub LoadCombo()

        Call ComboPayroll.GetLabelGroup(dsLabel, daLabel)

        cmbGroup.SetDataBinding(dsLabel, "LabelGroup")

    End Sub

    ''' <summary>
    ''' Fills cmbPeriod and cmbYear as plain item lists, not data-bound. The values are copied into
    ''' the combo items, so the backing table can be emptied and reused afterwards.
    ''' </summary>
    Private Sub GetPeriod()
        Dim i, j As Integer

        Call ComboPayroll.GetPeriod(ds, da)

        ' Inserting at index i while i counts up from 0 keeps the combo in row order. This assumes
        ' the combo starts empty.
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
        Next
        ' Empties the Period table so the year query can reuse the same table name without the
        ' period rows mixing in. Any error here is ignored, so a missing table does not stop the
        ' load.
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try


        ' Writes to the shared sqlStr field. Any code that builds a query from sqlStr must set it
        ' again first.
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")

        For j = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(j, ds.Tables("Period").Rows(j)("SetPeriodYear"))
        Next

    End Sub

    ''' <summary>
    ''' Loads every PRM_BranchPF row, sorted by the Thai branch name even in English mode. The rows
    ''' go into their own dsBankName, so the shared ds is not touched.
    ''' </summary>
    Private Sub GetComboBankName()

        sqlStr = "SELECT PRM_BranchPF.*    " & _
                "FROM  PRM_BranchPF   " & _
                       "order by BranchPFNameT"

        daBankName.GetDataset(dsBankName, sqlStr, "TBankName")

        ' With no rows the method returns before rebinding, so mccBankName keeps whatever binding
        ' it already had.
        If dsBankName.Tables("TBankName").Rows.Count = 0 Then
            Exit Sub
        End If
        ' Clearing the existing bindings before SetDataBinding stops a second call from stacking a
        ' duplicate binding on the control.
        mccBankName.DataBindings.Clear()
        mccBankName.SetDataBinding(dsBankName, "TBankName")


    End Sub

    ''' <summary>
    ''' The order of these three steps matters. UpdateData pushes pending grid edits into dsGridEX,
    ''' and EndCurrentEdit commits the row still being edited. Without them the last change would
    ''' not reach daGridEX.Update, which writes TGridEX back through the same daGridEX that loaded
    ''' it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        GridEX1.UpdateData()
        Me.BindingContext(dsGridEX, "TGridEX").EndCurrentEdit()
        daGridEX.Update(dsGridEX, "TGridEX")
        MsgBox("บันทึกเรียบร้อย")

    End Sub

    ''' <summary>
    ''' The handler is empty, so choosing a branch in mccBankName triggers nothing here.
    ''' </summary>
    Private Sub mccBankName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccBankName.ValueChanged


    End Sub

    ''' <summary>
    ''' Reads the format's settings, joined to its bank row, and fills the file and code fields.
    ''' BankID is an Integer inserted straight into the SQL text, so it always yields a numeric
    ''' literal.
    ''' </summary>
    Private Sub GetFormatBank1()

        sqlStr = "select PRM_BankName.* ,PRM_FormatBank.* " & _
              "from  PRM_BankName  ,PRM_FormatBank" & _
                     " where  PRM_BankName.BankNameID =  PRM_FormatBank.BankNameID " & _
                     " and PRM_FormatBank.FormatBankID  = " & BankID & "   "

        ' ds.Clear() empties every table in the shared ds, not only TFormatBank1. Data another
        ' loader left in ds is gone after this call.
        ds.Clear()
        da.GetDataset(ds, sqlStr, "TFormatBank1")

        ' Builds the name from two columns. For example, FFileName "PF01" and FTypeName "txt" give
        ' "PF01.txt".
        txtFileName.Text = da.DS_GetColum(Me, ds, "FFileName", "TFormatBank1") & "." & da.DS_GetColum(Me, ds, "FTypeName", "TFormatBank1")

        txtDrive.Text = da.DS_GetColum(Me, ds, "FDrive", "TFormatBank1")

        Dim intListDataID As Integer
        ' The ComCode column holds a length, not a code. Zero means the format has no company
        ' code, so the box is emptied and disabled. A value such as 10 enables the box and limits
        ' it to 10 characters.
        intListDataID = da.DS_GetColum(Me, ds, "ComCode", "TFormatBank1")
        If intListDataID = 0 Then
            txtComCode.Text = ""
            txtComCode.Enabled = False
        Else
            txtComCode.Text = ""
            txtComCode.MaxLength = intListDataID
            txtComCode.Enabled = True
        End If

        ' Follows the same rule as ComCode: zero disables txtBranchCode, and any other value
        ' becomes its maximum length. The box is always emptied, so an earlier entry never carries
        ' over to another format.
        intListDataID = da.DS_GetColum(Me, ds, "BranchCode", "TFormatBank1")
        If intListDataID = 0 Then
            txtBranchCode.Text = ""
            txtBranchCode.Enabled = False
        Else
            txtBranchCode.Text = ""
            txtBranchCode.MaxLength = intListDataID
            txtBranchCode.Enabled = True
        End If

        ' BankCode takes the bank's code only when BankOnly is "F" (or "f", because comparisons
        ' ignore case). Any other value, including an empty one, leaves BankCode empty.
        If da.DS_GetColum(Me, ds, "BankOnly", "TFormatBank1") = "F" Then
            BankCode = da.DS_GetColum(Me, ds, "BankNameCode", "TFormatBank1")
        Else
            BankCode = ""
        End If

    End Sub

    ''' <summary>
    ''' Loads the detail rows for BankID in Ord order into dsGridEX and binds GridEX1 to them.
    ''' Button1_Click saves edits to these rows.
    ''' </summary>
    Private Sub GetFormatBankGridEX()

        sqlStr = "select PRM_FormatBankDetail.* " & _
              "from  PRM_FormatBankDetail" & _
                     " where   PRM_FormatBankDetail.FormatBankID  = " & BankID & "   order by PRM_FormatBankDetail.Ord"

        ' Clearing before the fill keeps rows from an earlier BankID from staying in the grid.
        dsGridEX.Clear()
        daGridEX.GetDataset(dsGridEX, sqlStr, "TGridEX")

        GridEX1.SetDataBinding(dsGridEX, "TGridEX")
        GridEX1.Refresh()
    End Sub


#End Region


    ''' <summary>
    ''' Rebinds both range combos whenever the group changes. The group value (1 to 11) chooses the
    ''' master table and key column, and Lang chooses the English or Thai name column for display.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        ' An empty group text means nothing is selected yet, so no query runs.
        If cmbGroup.Text = "" Then Exit Sub

        Dim strMaster_Table As String
        Dim strMaster_Key_Field As String

        ' Empties the shared Limit table before it is refilled. On the first call the table may
        ' not exist yet, and that error is ignored.
        Try
            dsCmbGroup.Tables("Limit").Clear()
        Catch ex As Exception
        End Try

        If Lang = "E" Then


            ' Groups 1 to 6 use the generic PNM_Cmb tables. Groups 7 to 11 use position, level,
            ' contract, employee type and salary-process type.
            If cmbGroup.Value = 1 Then
                strMaster_Table = "PNM_Cmb1"
                strMaster_Key_Field = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameE"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameE"

                cmbLimit2.DisplayMember = "Cmb1NameE"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameE"
            ElseIf cmbGroup.Value = 2 Then
                strMaster_Table = "PNM_Cmb2"
                strMaster_Key_Field = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameE"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameE"
                cmbLimit2.DisplayMember = "Cmb2NameE"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameE"
            ElseIf cmbGroup.Value = 3 Then
                strMaster_Table = "PNM_Cmb3"
                strMaster_Key_Field = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameE"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameE"
                cmbLimit2.DisplayMember = "Cmb3NameE"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameE"
            ElseIf cmbGroup.Value = 4 Then
                strMaster_Table = "PNM_Cmb4"
                strMaster_Key_Field = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameE"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameE"
                cmbLimit2.DisplayMember = "Cmb4NameE"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameE"
            ElseIf cmbGroup.Value = 5 Then
                strMaster_Table = "PNM_Cmb5"
                strMaster_Key_Field = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameE"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameE"
                cmbLimit2.DisplayMember = "Cmb5NameE"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameE"
            ElseIf cmbGroup.Value = 6 Then
                strMaster_Table = "PNM_Cmb6"
                strMaster_Key_Field = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameE"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameE"
                cmbLimit2.DisplayMember = "Cmb6NameE"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameE"
            ElseIf cmbGroup.Value = 7 Then
                strMaster_Table = "PNM_Position"
                strMaster_Key_Field = "PositionCode"
                cmbLimit1.DisplayMember = "PositionNameE"
                cmbLimit1.ValueMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameE"
                cmbLimit2.DisplayMember = "PositionNameE"
                cmbLimit2.ValueMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameE"
            ElseIf cmbGroup.Value = 8 Then
                strMaster_Table = "PNM_Level"
                strMaster_Key_Field = "LevelCode"
                cmbLimit1.DisplayMember = "LevelE"
                cmbLimit1.ValueMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelE"
                cmbLimit2.DisplayMember = "LevelE"
                cmbLimit2.ValueMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelE"
            ElseIf cmbGroup.Value = 9 Then
                strMaster_Table = "PNM_Contract"
                strMaster_Key_Field = "ContractID"
                cmbLimit1.DisplayMember = "ContractE"
                cmbLimit1.ValueMember = "ContractID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractE"
                cmbLimit2.DisplayMember = "ContractE"
                cmbLimit2.ValueMember = "ContractID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractE"
            ElseIf cmbGroup.Value = 10 Then
                strMaster_Table = "PNM_EmpType"
                strMaster_Key_Field = "EmpTypeCode"
                cmbLimit1.DisplayMember = "EmpTypeNameE"
                cmbLimit1.ValueMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameE"
                cmbLimit2.DisplayMember = "EmpTypeNameE"
                cmbLimit2.ValueMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameE"
            ElseIf cmbGroup.Value = 11 Then
                ' Group 11 has a single name column, so it displays TypeProcessSalaryName in both
                ' languages.
                strMaster_Table = "PNM_TypeProcessSalary"
                strMaster_Key_Field = "TypeProcessSalaryCode"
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

            ' The Thai branch mirrors the English one, using the T-suffixed name columns.
            If cmbGroup.Value = 1 Then
                strMaster_Table = "PNM_Cmb1"
                strMaster_Key_Field = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameT"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"

                cmbLimit2.DisplayMember = "Cmb1NameT"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"
            ElseIf cmbGroup.Value = 2 Then
                strMaster_Table = "PNM_Cmb2"
                strMaster_Key_Field = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameT"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"
                cmbLimit2.DisplayMember = "Cmb2NameT"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
            ElseIf cmbGroup.Value = 3 Then
                strMaster_Table = "PNM_Cmb3"
                strMaster_Key_Field = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameT"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"
                cmbLimit2.DisplayMember = "Cmb3NameT"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
            ElseIf cmbGroup.Value = 4 Then
                strMaster_Table = "PNM_Cmb4"
                strMaster_Key_Field = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameT"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"
                cmbLimit2.DisplayMember = "Cmb4NameT"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
            ElseIf cmbGroup.Value = 5 Then
                strMaster_Table = "PNM_Cmb5"
                strMaster_Key_Field = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameT"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"
                cmbLimit2.DisplayMember = "Cmb5NameT"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
            ElseIf cmbGroup.Value = 6 Then
                strMaster_Table = "PNM_Cmb6"
                strMaster_Key_Field = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameT"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"
                cmbLimit2.DisplayMember = "Cmb6NameT"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"
            ElseIf cmbGroup.Value = 7 Then
                strMaster_Table = "PNM_Position"
                strMaster_Key_Field = "PositionCode"
                cmbLimit1.DisplayMember = "PositionNameT"
                cmbLimit1.ValueMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"
                cmbLimit2.DisplayMember = "PositionNameT"
                cmbLimit2.ValueMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"
            ElseIf cmbGroup.Value = 8 Then
                strMaster_Table = "PNM_Level"
                strMaster_Key_Field = "LevelCode"
                cmbLimit1.DisplayMember = "LevelT"
                cmbLimit1.ValueMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"
                cmbLimit2.DisplayMember = "LevelT"
                cmbLimit2.ValueMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"
            ElseIf cmbGroup.Value = 9 Then
                strMaster_Table = "PNM_Contract"
                strMaster_Key_Field = "ContractID"
                cmbLimit1.DisplayMember = "ContractT"
                cmbLimit1.ValueMember = "ContractID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractT"
                cmbLimit2.DisplayMember = "ContractT"
                cmbLimit2.ValueMember = "ContractID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractT"
            ElseIf cmbGroup.Value = 10 Then
                strMaster_Table = "PNM_EmpType"
                strMaster_Key_Field = "EmpTypeCode"
                cmbLimit1.DisplayMember = "EmpTypeNameT"
                cmbLimit1.ValueMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
                cmbLimit2.DisplayMember = "EmpTypeNameT"
                cmbLimit2.ValueMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
            ElseIf cmbGroup.Value = 11 Then
                strMaster_Table = "PNM_TypeProcessSalary"
                strMaster_Key_Field = "TypeProcessSalaryCode"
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
        ' Builds the query from the chosen table and key. For example, group 7 gives "Select *
        ' From PNM_Position order by PositionCode ", so both combos list positions sorted by code.
        sqlStr = "Select * From " & strMaster_Table & _
                 " order by " & strMaster_Key_Field & " "

        daCmbGroup.GetDataset(dsCmbGroup, sqlStr, "Limit")

        ' With no rows the combos are not rebound. They stay bound to the Limit table that was
        ' just emptied.
        If dsCmbGroup.Tables("Limit").Rows.Count = 0 Then Exit Sub

        ' Both combos share one table, so the start and end of the range are picked from the same
        ' list.
        cmbLimit1.SetDataBinding(dsCmbGroup, "Limit")
        cmbLimit2.SetDataBinding(dsCmbGroup, "Limit")

    End Sub
    ''' <summary>
    ''' Clicking the group combo switches the filter mode to group, so the radio buttons always
    ''' follow the control the user last touched.
    ''' </summary>
    Private Sub cmbGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.Click
        rdiGroup.Checked = True
    End Sub

    ''' <summary>
    ''' Clicking either person combo switches the filter mode to person-code range.
    ''' </summary>
    Private Sub cmbPerson1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson1.Click
        rdiPersonCode.Checked = True
    End Sub

    Private Sub cmbPerson2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson2.Click
        rdiPersonCode.Checked = True
    End Sub

    ''' <summary>
    ''' Restores the culture from nowformat before closing, undoing the th-TH switch made in Load.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Thread.CurrentThread.CurrentCulture = New CultureInfo(nowformat)
        Me.Close()

    End Sub


    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFAIA, frmDiskPFBay.
    Dim BankCode As String
    ''' <summary>
    ''' The format ID that GetFormatBank1 and GetFormatBankGridEX place directly into their SQL. The
    ''' same value selects both the format settings and its detail rows.
    ''' </summary>
    Dim BankID As Integer
    ''' <summary>
    ''' Each of these Mydata objects runs queries on adoConn and is paired with the DataSet of the
    ''' same suffix below. daGridEX also writes back the rows it loaded.
    ''' </summary>
    Dim daBankName As New Mydata(adoConn)
    Dim daCmbGroup As New Mydata(adoConn)
    Dim daGridEX As New Mydata(adoConn)
    Dim daLabel As New Mydata(adoConn)
    Dim dsBankName As New DataSet
    Dim dsCmbGroup As New DataSet
    Dim dsGridEX As New DataSet
    Dim dsLabel As New DataSet
    ''' <summary>
    ''' A culture name. Load compares it with "en-US", and btnCancel_Click passes it to CultureInfo
    ''' to restore the thread culture.
    ''' </summary>
    Dim nowformat As String
End Class
