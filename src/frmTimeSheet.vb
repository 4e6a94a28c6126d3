' Loads time-system data into a Janus GridEX grid and sets up the filters around it: period, month
' and year lists, a label group, and two limit combos that bound a from/to range inside that
' group. On load the form sets a title in the chosen language and fills the combos through
' LoadCombo. It then sets up the toolbar from the program type and permission index 68, reads the
' company's CWork setting, and shows or hides grid columns. Choosing a group rebinds both limit
' combos to one lookup table that is loaded into the shared ds under the name "Limit". Toolbar
' clicks are mapped by button position to edit, save, cancel, record navigation or exit. Option
' Compare Text makes string comparisons such as Lang = "E" and the ChkCust checks
' case-insensitive.
Option Compare Text
Imports Janus.Windows.GridEX

Partial Public Class frmTimeSheet
    Inherits System.Windows.Forms.Form
    ' 1-based positions of the tlbMenubar buttons.
    Private Const mBtnEdit As Integer = 2
    ''' <summary>
    ''' Positions 1, 3 and 10 to 12 have no constant, so clicks on those buttons fall through the
    ''' Select Case in tlbMenubar_ButtonClick without action.
    ''' </summary>
    Private Const mBtnSave As Integer = 4
    Private Const mBtnCancle As Integer = 5
    Private Const mBtnMoveFirst As Integer = 6
    Private Const mBtnMovePrevious As Integer = 7
    Private Const mBtnMoveNext As Integer = 8
    Private Const mBtnMoveLast As Integer = 9
    Private Const mBtnExit As Integer = 13

    ''' <summary>
    ''' daLoad and dsLoad are touched only by the four navigation buttons, which pass the table name
    ''' "Load" and assign the returned DataSet back to dsLoad.
    ''' </summary>
    Private daLoad As New Mydata(adoConn)
    Private dsLoad As New DataSet
    ''' <summary>
    ''' This pair is read once in Load to fetch the current company's PR_ConfigPayroll row.
    ''' </summary>
    Private daPRConfigPayroll As New Mydata(adoConn)
    Private dsPRConfigPayroll As New System.Data.DataSet
    ''' <summary>
    ''' One adapter and DataSet serve the LabelGroup, Period and Limit tables. Each method clears or
    ''' reloads its own table name so the lists do not mix.
    ''' </summary>
    Private da As New Mydata(adoConn)
    Private ds As New DataSet
    Private ckSetFormat As Boolean

    ''' <summary>
    ''' Holds the CWork column of PR_ConfigPayroll. The value is turned into a String with &amp; ""
    ''' so the field is not Nothing when the column gives no value.
    ''' </summary>
    Private CkCWork As String

    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents rdiAll As System.Windows.Forms.RadioButton
    Friend WithEvents XpGradientPanel2 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button

    ''' <summary>
    ''' The order matters: the combos are filled before the toolbar and permissions are applied, and
    ''' the payroll config is read before the language and customer-specific grid changes.
    ''' </summary>
    Private Sub frmAfterProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Dock = DockStyle.Fill
        ' Any value other than "E" (or "e", under Option Compare Text) gets the Thai title.
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & "[ Data from time system ]"
        Else
            FMain.Text = ModuleNameCompany & "[ ข้อมูลจากระบบเวลา ]"
        End If
        LoadCombo()
        ckSetFormat = False

        ' Program types 2 and 3 use the Eco toolbar, which takes no permission flags. In that
        ' branch btnInsert and Button1 keep their designer Enabled state.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ToolsBarADEEco(tlbMenubar, mDBType.ExitOnly)
        Else
            ToolsBarADE(tlbMenubar, mDBType.ExitOnly, CkAdd(68), CkEdit(68), CkDel(68))
            ' In the full program, btnInsert follows the add right for permission index 68 and
            ' Button1 follows the delete right for the same index.
            If CkAdd(68) = True Then
                btnInsert.Enabled = True
            Else
                btnInsert.Enabled = False
            End If
            If CkDel(68) = True Then
                Button1.Enabled = True
            Else
                Button1.Enabled = False
            End If
        End If

        ' Selects the rdiAll radio button, so the form opens with that option chosen.
        rdiAll.Select()

        ' CompanyID is joined into the SQL text as a number without quotes. sqlStr is a variable
        ' shared with other methods, so it is overwritten here.
        sqlStr = " Select * from PR_ConfigPayroll  Where  Id_Company = " & CompanyID & " "
        daPRConfigPayroll.GetDataset(dsPRConfigPayroll, sqlStr, "PRConfigPayroll")
        ' DS_GetColum reads the CWork column of the "PRConfigPayroll" table that was just filled.
        CkCWork = daPRConfigPayroll.DS_GetColum(Me, dsPRConfigPayroll, "CWork", "PRConfigPayroll") & ""

        ' The twelve month items are replaced by index 0 to 11, so cmbMonth must already hold at
        ' least twelve items from the designer, or the assignment throws.
        If Lang = "E" Then
            SetCtrl(Me, XpGradientPanel2, GroupBox2, GroupBox3, GroupBox4)
            cmbMonth.Items(0) = "January"
            cmbMonth.Items(1) = "February"
            cmbMonth.Items(2) = "March"
            cmbMonth.Items(3) = "April"
            cmbMonth.Items(4) = "May"
            cmbMonth.Items(5) = "June"
            cmbMonth.Items(6) = "July"
            cmbMonth.Items(7) = "August"
            cmbMonth.Items(8) = "September"
            cmbMonth.Items(9) = "October"
            cmbMonth.Items(10) = "November"
            cmbMonth.Items(11) = "December"
        End If

        ' These two customers also see grid columns 74 and 75. The match ignores case because of
        ' Option Compare Text.
        If ChkCust = "dorvovel" Or ChkCust = "valdaro" Then
            GridEX1.RootTable.Columns(74).Visible = True
            GridEX1.RootTable.Columns(75).Visible = True
        End If

        ' Program type 3 hides columns 38, 40, 41 and 68 to 71 and gives column 39 a Thai caption,
        ' whatever the value of Lang.
        If Ck_TypeProgram_Eco = 3 Then
            GridEX1.RootTable.Columns(38).Visible = False
            GridEX1.RootTable.Columns(40).Visible = False
            GridEX1.RootTable.Columns(41).Visible = False
            GridEX1.RootTable.Columns(68).Visible = False
            GridEX1.RootTable.Columns(69).Visible = False
            GridEX1.RootTable.Columns(70).Visible = False
            GridEX1.RootTable.Columns(71).Visible = False

            GridEX1.RootTable.Columns(39).Caption = "รายการได้พิเศษ"
        End If
    End Sub

    ''' <summary>
    ''' GetLabelGroup runs first and GetPeriod second. Both write into the same ds, under different
    ''' table names.
    ''' </summary>
    Private Sub LoadCombo()
        GetLabelGroup()
        GetPeriod()
    End Sub

    ''' <summary>
    ''' ComboPayroll fills the "LabelGroup" table of ds. In English the display member and first
    ''' dropdown column are switched to tblLabelE before binding, so the list opens with English
    ''' labels.
    ''' </summary>
    Private Sub GetLabelGroup()
        ComboPayroll.GetLabelGroup(ds, da)
        If Lang = "E" Then
            cmbGroup.DropDownList.DisplayMember = "tblLabelE"
            cmbGroup.DropDownList.Columns(0).DataMember = "tblLabelE"
        End If
        ' Binding can set a value on cmbGroup. cmbGroup_ValueChanged returns early while the combo
        ' text is empty.
        cmbGroup.SetDataBinding(ds, "LabelGroup")
    End Sub
    ''' <summary>
    ''' The "Period" table name is reused twice: first for the period list, then, after a clear, for
    ''' the distinct years. Only cmbPeriod is cleared at the start, so cmbYear keeps any items it
    ''' already had.
    ''' </summary>
    Private Sub GetPeriod()
        cmbPeriod.Items.Clear()
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)
        ' Insert(i) with i running from 0 upward adds the items in row order, which is the same as
        ' appending them.
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next
        ' The exception is swallowed so that a missing "Period" table does not stop the load.
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        ' The year query has no company filter, so cmbYear lists every year in PR_ConfigSetPeriod,
        ' in ascending order.
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
        Next
    End Sub

    ''' <summary>
    ''' Maps the group value 1 to 11 to a lookup table, its key column and a display column with an
    ''' E or T suffix, then loads that table as "Limit" and binds both limit combos to it. For
    ''' example, value 7 in Thai gives "Select * From PNM_Position order by PositionCode" with
    ''' PositionNameT shown. Both combos share the same rows, so they list the same choices for the
    ''' range ends.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        Dim TbName, ClName As String
        ' An empty group text means nothing is selected, so the limit combos are left as they are.
        If cmbGroup.Text = "" Then Exit Sub
        ' Clearing "Limit" drops the previous group's rows before the new table is loaded into the
        ' same name. The Try covers the first call, before that table exists.
        Try
            ds.Tables("Limit").Clear()
        Catch ex As Exception
        End Try
        ' The English branch repeats the empty check and the clear, then points the group
        ' dropdown's display at tblLabele.
        If Lang = "E" Then
            If cmbGroup.Text = "" Then Exit Sub
            Try
                ds.Tables("Limit").Clear()
            Catch ex As Exception
            End Try
            cmbGroup.DropDownList.DisplayMember = "tblLabele"
            ' cmbGroup.Value is an Object and is compared with whole numbers, which relies on late
            ' binding. A value outside 1 to 11 matches no branch.
            If cmbGroup.Value = 1 Then
                TbName = "PNM_Cmb1" : ClName = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameE"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameE"
                cmbLimit2.DisplayMember = "Cmb1NameE"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameE"
            ElseIf cmbGroup.Value = 2 Then
                TbName = "PNM_Cmb2" : ClName = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameE"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameE"
                cmbLimit2.DisplayMember = "Cmb2NameE"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameE"
            ElseIf cmbGroup.Value = 3 Then
                TbName = "PNM_Cmb3" : ClName = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameE"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameE"
                cmbLimit2.DisplayMember = "Cmb3NameE"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameE"
            ElseIf cmbGroup.Value = 4 Then
                TbName = "PNM_Cmb4" : ClName = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameE"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameE"
                cmbLimit2.DisplayMember = "Cmb4NameE"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameE"
            ElseIf cmbGroup.Value = 5 Then
                TbName = "PNM_Cmb5" : ClName = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameE"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameE"
                cmbLimit2.DisplayMember = "Cmb5NameE"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameE"
            ElseIf cmbGroup.Value = 6 Then
                TbName = "PNM_Cmb6" : ClName = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameE"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameE"
                cmbLimit2.DisplayMember = "Cmb6NameE"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameE"
            ElseIf cmbGroup.Value = 7 Then
                TbName = "PNM_Position" : ClName = "PositionCode"
                cmbLimit1.DisplayMember = "PositionNameE"
                cmbLimit1.ValueMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameE"
                cmbLimit2.DisplayMember = "PositionNameE"
                cmbLimit2.ValueMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameE"
            ElseIf cmbGroup.Value = 8 Then
                TbName = "PNM_Level" : ClName = "LevelCode"
                cmbLimit1.DisplayMember = "LevelE"
                cmbLimit1.ValueMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelE"
                cmbLimit2.DisplayMember = "LevelE"
                cmbLimit2.ValueMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelE"
            ElseIf cmbGroup.Value = 9 Then
                TbName = "PNM_Contract" : ClName = "ContractID"
                cmbLimit1.DisplayMember = "ContractE"
                cmbLimit1.ValueMember = "ContractID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractE"
                cmbLimit2.DisplayMember = "ContractE"
                cmbLimit2.ValueMember = "ContractID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractE"
            ElseIf cmbGroup.Value = 10 Then
                TbName = "PNM_Emptype" : ClName = "EmptypeCode"
                cmbLimit1.DisplayMember = "EmptypeNameE"
                cmbLimit1.ValueMember = "EmptypeCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "EmptypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmptypeNameE"
                cmbLimit2.DisplayMember = "EmptypeNameE"
                cmbLimit2.ValueMember = "EmptypeCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "EmptypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmptypeNameE"
            ElseIf cmbGroup.Value = 11 Then
                ' In English this group shows TypeProcesssalaryName, a column without the E suffix
                ' that the other English branches use.
                TbName = "PNM_TypeProcesssalary" : ClName = "TypeProcesssalaryCode"
                cmbLimit1.DisplayMember = "TypeProcesssalaryName"
                cmbLimit1.ValueMember = "TypeProcesssalaryCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcesssalaryCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcesssalaryName"
                cmbLimit2.DisplayMember = "TypeProcesssalaryName"
                cmbLimit2.ValueMember = "TypeProcesssalaryCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcesssalaryCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcesssalaryName"
            End If
        Else
            ' The Thai branch uses the same table and key mapping as the English one, but with
            ' T-suffixed display columns.
            If cmbGroup.Value = 1 Then
                TbName = "PNM_Cmb1" : ClName = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameT"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"
                cmbLimit2.DisplayMember = "Cmb1NameT"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"
            ElseIf cmbGroup.Value = 2 Then
                TbName = "PNM_Cmb2" : ClName = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameT"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"
                cmbLimit2.DisplayMember = "Cmb2NameT"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
            ElseIf cmbGroup.Value = 3 Then
                TbName = "PNM_Cmb3" : ClName = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameT"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"
                cmbLimit2.DisplayMember = "Cmb3NameT"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
            ElseIf cmbGroup.Value = 4 Then
                TbName = "PNM_Cmb4" : ClName = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameT"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"
                cmbLimit2.DisplayMember = "Cmb4NameT"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
            ElseIf cmbGroup.Value = 5 Then
                TbName = "PNM_Cmb5" : ClName = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameT"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"
                cmbLimit2.DisplayMember = "Cmb5NameT"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
            ElseIf cmbGroup.Value = 6 Then
                TbName = "PNM_Cmb6" : ClName = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameT"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"
                cmbLimit2.DisplayMember = "Cmb6NameT"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"
            ElseIf cmbGroup.Value = 7 Then
                TbName = "PNM_Position" : ClName = "PositionCode"
                cmbLimit1.DisplayMember = "PositionNameT"
                cmbLimit1.ValueMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"
                cmbLimit2.DisplayMember = "PositionNameT"
                cmbLimit2.ValueMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"
            ElseIf cmbGroup.Value = 8 Then
                TbName = "PNM_Level" : ClName = "LevelCode"
                cmbLimit1.DisplayMember = "LevelT"
                cmbLimit1.ValueMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"
                cmbLimit2.DisplayMember = "LevelT"
                cmbLimit2.ValueMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"
            ElseIf cmbGroup.Value = 9 Then
                TbName = "PNM_Contract" : ClName = "ContractID"
                cmbLimit1.DisplayMember = "ContractT"
                cmbLimit1.ValueMember = "ContractID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractT"
                cmbLimit2.DisplayMember = "ContractT"
                cmbLimit2.ValueMember = "ContractID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractT"
            ElseIf cmbGroup.Value = 10 Then
                TbName = "PNM_Emptype" : ClName = "EmptypeCode"
                cmbLimit1.DisplayMember = "EmptypeNameT"
                cmbLimit1.ValueMember = "EmptypeCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "EmptypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmptypeNameT"
                cmbLimit2.DisplayMember = "EmptypeNameT"
                cmbLimit2.ValueMember = "EmptypeCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "EmptypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmptypeNameT"
            ElseIf cmbGroup.Value = 11 Then
                ' This branch shows TypeProcesssalaryNameT, while the English branch shows
                ' TypeProcesssalaryName.
                TbName = "PNM_TypeProcesssalary" : ClName = "TypeProcesssalaryCode"
                cmbLimit1.DisplayMember = "TypeProcesssalaryNameT"
                cmbLimit1.ValueMember = "TypeProcesssalaryCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcesssalaryCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcesssalaryNameT"
                cmbLimit2.DisplayMember = "TypeProcesssalaryNameT"
                cmbLimit2.ValueMember = "TypeProcesssalaryCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcesssalaryCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcesssalaryNameT"
            End If
        End If
        ' The table and column names come only from the fixed strings assigned in the branches
        ' above, with the rows ordered by the key column.
        sqlStr = "Select * From " & TbName & " order by " & ClName & " "
        da.GetDataset(ds, sqlStr, "Limit")
        ' When the lookup table has no rows, the limit combos are not rebound, although their
        ' display and value members have already been changed above.
        If ds.Tables("Limit").Rows.Count = 0 Then Exit Sub
        ' Both limit combos are bound to the same "Limit" table, so the start and end of the range
        ' are picked from one list.
        cmbLimit1.SetDataBinding(ds, "Limit")
        cmbLimit2.SetDataBinding(ds, "Limit")
    End Sub

    ''' <summary>
    ''' IndexOf is 0-based, so 1 is added to match the 1-based constants. For example, the fourth
    ''' button has index 3, which becomes 4 and maps to mBtnSave.
    ''' </summary>
    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        Dim btnIndex As Integer = tlbMenubar.Buttons.IndexOf(e.Button) + 1
        Select Case btnIndex
            Case mBtnEdit
                ' Editing is turned on for both the root table and the grid, and then the toolbar
                ' is switched to Edit mode.
                GridEX1.RootTable.AllowEdit = InheritableBoolean.True
                GridEX1.AllowEdit = InheritableBoolean.True

                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.Edit)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.Edit, CkAdd(68), CkEdit(68), CkDel(68))
                End If
            Case mBtnSave
                ' UpdateData first commits the cell or row being edited to the grid's data source,
                ' so UpdateEdit also receives that pending change. The grid stays editable after
                ' saving.
                GridEX1.UpdateData()
                Call UpdateEdit()
            Case mBtnCancle
                ' Cancel puts the toolbar into EditOnly_NoData mode and turns off grid editing. It
                ' does not reload the grid data.
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.EditOnly_NoData)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.EditOnly_NoData, CkAdd(68), CkEdit(68), CkDel(68))
                End If

                GridEX1.RootTable.AllowEdit = InheritableBoolean.False
                GridEX1.AllowEdit = InheritableBoolean.False
            Case mBtnMoveFirst
                ' Each navigation call works on the "Load" table and returns a DataSet, which
                ' replaces dsLoad.
                dsLoad = daLoad.DS_MoveFirst(Me, dsLoad, "Load")
            Case mBtnMovePrevious
                dsLoad = daLoad.DS_MovePervious(Me, dsLoad, "Load")
            Case mBtnMoveNext
                dsLoad = daLoad.DS_MoveNext(Me, dsLoad, "Load")
            Case mBtnMoveLast
                dsLoad = daLoad.DS_MoveLast(Me, dsLoad, "Load")
            Case mBtnExit
                ' Closing the form ends this screen. Since the form fills its parent (Dock set to
                ' Fill on load), its area becomes empty.
                Me.Close()
        End Select
    End Sub

End Class
