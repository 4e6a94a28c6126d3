' Sets up the screen that writes the tax form disk file, then keeps its filter choices in step as
' the user changes them. On load it sets titles and enabled fields by language and form kind,
' fills the period list and label groups, shows the company tax ID, and binds the employee-type
' grid. Choosing a bank format fills the file name, drive and code boxes and sets BankCode.
' Choosing a label group rebinds both limit combos to that group's lookup table, and a month or
' person-code choice reloads the person list. The shared ds holds several tables under separate
' names, so each refresh clears only its own table.
Option Compare Text
Imports System.Globalization
Imports System.Threading
Partial Public Class frmDiskTax3
    Inherits System.Windows.Forms.Form

    Dim GetMasterData As GetMasterData
    ''' <summary>
    ''' da and ds serve company detail, EmpType, Period, TFormatBank1 and PersonPayment. Each other
    ''' adapter and dataset pair feeds one combo, so clearing one combo's table never empties
    ''' another combo's list.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    Dim daCmbGroup As New Mydata(adoConn)
    Dim dsCmbGroup As New DataSet
    Dim daPersonID As New Mydata(adoConn)
    Dim dsPersonID As New DataSet
    Dim daLabel As New Mydata(adoConn)
    Dim dsLabel As New DataSet
    ''' <summary>
    ''' TM, TP and TY are the month, period and year strings, rebuilt from the combos before each
    ''' use. For example, month index 2 gives TM "03" and period "1" gives TP "01".
    ''' </summary>
    Dim TM As String
    Dim TP As String
    Dim TY As String
    ''' <summary>
    ''' BankID is the value of mccBankName and is used as a FormatBankID in GetFormatBank1. BankCode
    ''' is set only there.
    ''' </summary>
    Dim BankID As Integer
    Dim BankCode As String

    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents mccBankName As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents lblFtype As System.Windows.Forms.Label
    Friend WithEvents txtComCode As System.Windows.Forms.TextBox
    Friend WithEvents txtBranchCode As System.Windows.Forms.TextBox
    Friend WithEvents txtDrive As System.Windows.Forms.TextBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ccmYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTaxIDCom As System.Windows.Forms.TextBox
    Friend WithEvents dtpPayDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents ccmPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents clcSend As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel

    Private Sub frmDiskTax3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The culture name is saved so the last line of Load can restore it. The switch to th-TH
        ' happens only when the current culture is en-US, so date values set during loading follow
        ' th-TH, whose default calendar is the Thai Buddhist one.
        Dim TmpCulture As String = CultureInfo.CurrentCulture.Name
        If TmpCulture = "en-US" Then
            Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
        End If

        Me.Left = 0
        Me.Top = 0
        If Lang = "E" Then

            ' The "tax3" form kind enables month, period and pay date. Any other kind disables
            ' them and sets the send date to now instead. The Thai branch below keeps the same
            ' rule with Thai titles.
            If ChkForm = "tax3" Then
                FMain.Text = ModuleNameCompany & " [ income tax form no.3 ] "
                cmbMonth.Enabled = True
                ccmPeriod.Enabled = True
                dtpPayDate.Enabled = True
            Else
                FMain.Text = ModuleNameCompany & " [ income tax form no.1 kor] "
                cmbMonth.Enabled = False
                ccmPeriod.Enabled = False
                dtpPayDate.Enabled = False
                clcSend.Value = Now
            End If

            ' Control styling through App.SetCtrl is applied only in the English branch.
            App.SetCtrl(Me, _
                        Me.XpGradientPanel1, _
                        Me.GroupBox1, _
                        Me.GroupBox2, _
                        Me.GroupBox3, _
                        Me.GroupBox4, _
                        Me.GroupBox5, _
                        Me.GroupBox6, _
                        Me.TabPage1)

            ' In English mode the grid's second column shows the English employee-type name. In
            ' Thai mode the column keeps its designer binding.
            GridEX1.RootTable.Columns(1).DataMember = "EmpTypeNameE"

        Else

            If ChkForm = "tax3" Then
                FMain.Text = ModuleNameCompany & " [ แผ่นดิสก์ภงด. 3 ] "
                cmbMonth.Enabled = True
                ccmPeriod.Enabled = True
                dtpPayDate.Enabled = True
            Else
                FMain.Text = ModuleNameCompany & " [ แผ่นดิสก์ภงด. 3 ก] "
                cmbMonth.Enabled = False
                ccmPeriod.Enabled = False
                dtpPayDate.Enabled = False
                clcSend.Value = Now
            End If

        End If

        Me.Dock = DockStyle.Fill

        ' ccmYear must hold a value before the month combo can change, because
        ' cmbMonth_SelectedIndexChanged and GetPersonAll read ccmYear.Value.Year.
        ccmYear.Value = Now
        GetPeriod()

        LoadCombo()

        ' Reads the tax, social security and account numbers of the current company, with
        ' CompanyID placed into the query text.
        sqlStr = " SELECT     SSFCom, TaxCom, AccountCom " & _
                    " FROM         PR_ConfigCompany where id_company = " & CompanyID & " "
        ' Clearing an existing CompanyDetail table stops a reload from adding its rows a second
        ' time. On the first load the table is missing, and the empty Catch lets loading go on.
        Try
            ds.Tables("CompanyDetail").Clear()
        Catch ex As Exception
        End Try

        da.GetDataset(ds, sqlStr, "CompanyDetail")

        ' Appending "" turns a DBNull column into an empty string. Rows(0) needs at least one
        ' config row for CompanyID; with none, this line throws.
        CompanyTaxID = ds.Tables("CompanyDetail").Rows(0).Item("TaxCom") & ""
        CompanySSFID = ds.Tables("CompanyDetail").Rows(0).Item("SSFCom") & ""
        CompanyAccID = ds.Tables("CompanyDetail").Rows(0).Item("AccountCom") & ""

        txtTaxIDCom.Text = CompanyTaxID

        Try
            ds.Tables("EmpType").Clear()
        Catch ex As Exception
        End Try

        ' GetMasterData fills EmpType in the shared ds, and the grid is then bound to that table.
        GetMasterData.GetEmpType(ds, da)
        GridEX1.DataSource = ds.Tables("EmpType")

        Thread.CurrentThread.CurrentCulture = New CultureInfo(TmpCulture)
    End Sub

    ''' <summary>
    ''' Label groups go into dsLabel's LabelGroup table. The value chosen in cmbGroup then picks the
    ''' branch in cmbGroup_ValueChanged.
    ''' </summary>
    Private Sub LoadCombo()
        ComboPayroll.GetLabelGroup(dsLabel, daLabel)
        cmbGroup.SetDataBinding(dsLabel, "LabelGroup")
    End Sub

    ''' <summary>
    ''' Each SetPeriodPeriod value is inserted at index i, so the list keeps the row order of
    ''' Period. Items are not cleared first, and here only Load calls this method.
    ''' </summary>
    Private Sub GetPeriod()
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)

        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next

    End Sub

    ''' <summary>
    ''' Val returns 0 for an empty or non-numeric value, so clearing the combo reloads nothing. For
    ''' example, a value of "3" loads format 3. The label then shows Column4 of the selected
    ''' dropdown row.
    ''' </summary>
    Private Sub mccBankName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccBankName.ValueChanged
        BankID = Val(mccBankName.Value)
        If BankID <> 0 Then
            GetFormatBankGridEX()
            GetFormatBank1()
            lblFtype.Text = "รูปแบบ : " & mccBankName.DropDownList.GetValue("Column4") & ""
        End If
    End Sub

    Private Sub GetFormatBank1()

        ' Joins the format to its bank by BankNameID and filters on FormatBankID, so BankID must
        ' be a format id, not a bank id.
        sqlStr = "select PRM_BankName.* ,PRM_FormatBank.* " & _
                 "from  PRM_BankName  ,PRM_FormatBank " & _
                 "where  PRM_BankName.BankNameID =  PRM_FormatBank.BankNameID  " & _
                 "and PRM_FormatBank.FormatBankID  = " & BankID & "   "

        ' Only TFormatBank1 is cleared. The EmpType rows bound to GridEX1 and the CompanyDetail
        ' and Period rows loaded at startup are kept. The first time, the table does not exist yet.
        Try
            ds.Tables("TFormatBank1").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "TFormatBank1")
        ' The file name is FFileName, a dot, then FTypeName. For example, "TAX" and "TXT" give
        ' "TAX.TXT".
        txtFileName.Text = da.DS_GetColum(Me, ds, "FFileName", "TFormatBank1") & "." & da.DS_GetColum(Me, ds, "FTypeName", "TFormatBank1")
        txtDrive.Text = da.DS_GetColum(Me, ds, "FDrive", "TFormatBank1")
        ' ComCode holds the maximum length of the company code. A length of 0 disables the box;
        ' any other length, for example 10, sets MaxLength to 10 and enables it. The box is
        ' emptied in both cases.
        Dim Num As Integer = da.DS_GetColum(Me, ds, "ComCode", "TFormatBank1")

        If Num = 0 Then
            txtComCode.Text = ""
            txtComCode.Enabled = False
        Else
            txtComCode.Text = ""
            txtComCode.MaxLength = Num
            txtComCode.Enabled = True
        End If

        ' BranchCode follows the same rule for the branch box: 0 disables it, and any other number
        ' becomes its MaxLength.
        Num = da.DS_GetColum(Me, ds, "BranchCode", "TFormatBank1")
        If Num = 0 Then
            txtBranchCode.Text = ""
            txtBranchCode.Enabled = False
        Else
            txtBranchCode.Text = ""
            txtBranchCode.MaxLength = Num
            txtBranchCode.Enabled = True
        End If

        ' Option Compare Text makes this comparison case-insensitive, so "f" also keeps the bank's
        ' code. Any other value leaves BankCode empty.
        If da.DS_GetColum(Me, ds, "BankOnly", "TFormatBank1") = "F" Then
            BankCode = da.DS_GetColum(Me, ds, "BankNameCode", "TFormatBank1")
        Else
            BankCode = ""
        End If

    End Sub

    Private Sub GetFormatBankGridEX()

    End Sub

    ''' <summary>
    ''' Maps group values 1 to 11 to a lookup table and its key column, and gives both limit combos
    ''' the same display and value members. Group 9 shows the Thai and English names in the dropdown
    ''' instead of the code. Group 11 shows two name columns. A blank group text changes nothing.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        Dim sql As String
        Dim sqlID As String

        If cmbGroup.Text = "" Then
            Exit Sub
        End If

        Try
            ' Limit is cleared before the branch is chosen. Even a refused group 12 therefore
            ' leaves the combos, if already bound, showing an empty list.
            dsCmbGroup.Tables("Limit").Clear()
        Catch ex As Exception
        End Try

        If cmbGroup.Value = 1 Then

            sql = "PNM_Cmb1"
            sqlID = "Cmb1Code"

            cmbLimit1.DisplayMember = "Cmb1NameT"
            cmbLimit1.ValueMember = "Cmb1Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"

            cmbLimit2.DisplayMember = "Cmb1NameT"
            cmbLimit2.ValueMember = "Cmb1Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"

        ElseIf cmbGroup.Value = 2 Then

            sql = "PNM_Cmb2"
            sqlID = "Cmb2Code"

            cmbLimit1.DisplayMember = "Cmb2NameT"
            cmbLimit1.ValueMember = "Cmb2Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"

            cmbLimit2.DisplayMember = "Cmb2NameT"
            cmbLimit2.ValueMember = "Cmb2Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"

        ElseIf cmbGroup.Value = 3 Then

            sql = "PNM_Cmb3"
            sqlID = "Cmb3Code"

            cmbLimit1.DisplayMember = "Cmb3NameT"
            cmbLimit1.ValueMember = "Cmb3Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"

            cmbLimit2.DisplayMember = "Cmb3NameT"
            cmbLimit2.ValueMember = "Cmb3Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"

        ElseIf cmbGroup.Value = 4 Then

            sql = "PNM_Cmb4"
            sqlID = "Cmb4Code"

            cmbLimit1.DisplayMember = "Cmb4NameT"
            cmbLimit1.ValueMember = "Cmb4Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"

            cmbLimit2.DisplayMember = "Cmb4NameT"
            cmbLimit2.ValueMember = "Cmb4Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"

        ElseIf cmbGroup.Value = 5 Then

            sql = "PNM_Cmb5"
            sqlID = "Cmb5Code"

            cmbLimit1.DisplayMember = "Cmb5NameT"
            cmbLimit1.ValueMember = "Cmb5Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"

            cmbLimit2.DisplayMember = "Cmb5NameT"
            cmbLimit2.ValueMember = "Cmb5Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"

        ElseIf cmbGroup.Value = 6 Then

            sql = "PNM_Cmb6"
            sqlID = "Cmb6Code"

            cmbLimit1.DisplayMember = "Cmb6NameT"
            cmbLimit1.ValueMember = "Cmb6Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"

            cmbLimit2.DisplayMember = "Cmb6NameT"
            cmbLimit2.ValueMember = "Cmb6Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"

        ElseIf cmbGroup.Value = 7 Then

            sql = "PNM_Position"
            sqlID = "PositionCode"

            cmbLimit1.DisplayMember = "PositionNameT"
            cmbLimit1.ValueMember = "PositionCode"
            cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
            cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"

            cmbLimit2.DisplayMember = "PositionNameT"
            cmbLimit2.ValueMember = "PositionCode"
            cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
            cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"

        ElseIf cmbGroup.Value = 8 Then

            sql = "PNM_Level"
            sqlID = "LevelCode"

            cmbLimit1.DisplayMember = "LevelT"
            cmbLimit1.ValueMember = "LevelCode"
            cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
            cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"

            cmbLimit2.DisplayMember = "LevelT"
            cmbLimit2.ValueMember = "LevelCode"
            cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
            cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"

        ElseIf cmbGroup.Value = 9 Then

            sql = "PNM_Contract"
            sqlID = "ContractID"

            cmbLimit1.DisplayMember = "ContractT"
            cmbLimit1.ValueMember = "ContractID"
            cmbLimit1.DropDownList.Columns(0).DataMember = "ContractT"
            cmbLimit1.DropDownList.Columns(1).DataMember = "ContractE"

            cmbLimit2.DisplayMember = "ContractT"
            cmbLimit2.ValueMember = "ContractID"
            cmbLimit2.DropDownList.Columns(0).DataMember = "ContractT"
            cmbLimit2.DropDownList.Columns(1).DataMember = "ContractE"

        ElseIf cmbGroup.Value = 10 Then

            sql = "PNM_EmpType"
            sqlID = "EmpTypeCode"

            cmbLimit1.DisplayMember = "EmpTypeNameT"
            cmbLimit1.ValueMember = "EmpTypeCode"
            cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
            cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameT"

            cmbLimit2.DisplayMember = "EmpTypeNameT"
            cmbLimit2.ValueMember = "EmpTypeCode"
            cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
            cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameT"

        ElseIf cmbGroup.Value = 11 Then

            sql = "PNM_TypeProcessSalary"
            sqlID = "TypeProcessSalaryCode"

            cmbLimit1.DisplayMember = "TypeProcessSalaryNameT"
            cmbLimit1.ValueMember = "TypeProcessSalaryCode"
            cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryName"
            cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryNameT"

            cmbLimit2.DisplayMember = "TypeProcessSalaryNameT"
            cmbLimit2.ValueMember = "TypeProcessSalaryCode"
            cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryName"
            cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryNameT"

        ElseIf cmbGroup.Value = 12 Then
            ' Group 12 has no lookup table, so it is refused before the query, as frmProcess does.
            MsgBox("ไม่สามารถเลือกเงื่อนไขนี้ได้")
            Exit Sub
        End If
        ' Every row of the chosen table is read, ordered by its key column. For example, group 7
        ' gives "Select * From PNM_Position order by PositionCode".
        sqlStr = "Select * From " & sql & " order by " & sqlID & " "

        daCmbGroup.GetDataset(dsCmbGroup, sqlStr, "Limit")

        ' With no rows the combos are not rebound. If bound earlier, they stay on the now empty
        ' Limit table.
        If dsCmbGroup.Tables("Limit").Rows.Count = 0 Then
            Exit Sub
        End If
        ' Both combos share one table, so the lower and upper limits offer the same range of
        ' values.
        cmbLimit1.SetDataBinding(dsCmbGroup, "Limit")
        cmbLimit2.SetDataBinding(dsCmbGroup, "Limit")

    End Sub

    ''' <summary>
    ''' Clicking a filter combo checks its radio button. Checking rdiPersonCode also fires its
    ''' CheckedChanged, which loads the person list.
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
        Me.Close()
    End Sub

    Private Sub rdiPersonCode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdiPersonCode.CheckedChanged
        ' The list loads only when the radio button becomes checked, not when it is unchecked.
        If rdiPersonCode.Checked = True Then

            ' No selected month gives index -1, which yields "00".
            TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
            TY = Trim(cmbYear.Text)

            ' Fills PersonPayment in dsPersonID. GetPersonAll uses a different table of the same
            ' name in ds, so whichever of the two ran last decides what the person combos list.
            ComboPayroll.GetPersonPayment(dsPersonID, daPersonID, TP, TM, TY)

            ' An empty result leaves the person combos on their previous source.
            If dsPersonID.Tables("PersonPayment").Rows.Count = 0 Then
                Exit Sub
            End If

            cmbPerson1.DataSource = dsPersonID.Tables("PersonPayment")
            cmbPerson2.DataSource = dsPersonID.Tables("PersonPayment")

        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)

        ' The chosen month, year and period pass to frmNewEmp through PFMM, PFYY and PFPP. They
        ' must be set before the modal dialog opens, and the dialog is disposed once it closes.
        PFMM = TM
        PFYY = TY
        PFPP = TP
        Dim f As New frmNewEmp
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Restores the main window title without the bracketed form name added in Load.
    ''' </summary>
    Private Sub frmDiskTax3_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        FMain.Text = ModuleNameCompany
    End Sub

    Private Sub cmbMonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMonth.SelectedIndexChanged
        ' The culture is switched from th-TH to en-US only while the send date is built, and
        ' restored before the person list reloads.
        Dim TmpCulture As String = CultureInfo.CurrentCulture.Name
        If TmpCulture = "th-TH" Then
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        End If

        ' The send date is the first day of the chosen month in ccmYear's year. For example, month
        ' index 4 gives day 1 of month 5.
        clcSend.Value = DateSerial(ccmYear.Value.Year, cmbMonth.SelectedIndex + 1, 1)
        Thread.CurrentThread.CurrentCulture = New CultureInfo(TmpCulture)

        GetPersonAll()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFAIA.
    Private Sub GetPersonAll()
        ' PersonPayment in ds is cleared first so repeated month changes do not add rows twice.
        ' The empty Catch covers the first call, when the table is missing.
        Try
            ds.Tables("PersonPayment").Clear()
        Catch ex As Exception
        End Try
        ' Selects each person with pay data and a payment in the chosen month and year, limited by
        ' WhereUser and WhereCompany. The month comes from Str, which puts a space before a
        ' positive number. For example, index 0 gives " 1", then "1" after Trim, then "01" after
        ' padding.
        ModulClass.sqlStr = " select Distinct PRT_Payment.PersonID , PersonCode,FNameT,LNameT ,PNT_Person.Cmb1ID,PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID,PNT_Person.Cmb5ID,PNT_Person.Cmb6ID " & _
                  " from ( PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID ) INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID" & _
                  " where " & ModulClass.WhereUser & ModulClass.WhereCompany & _
            "  and    PayMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0"c) & "' " & _
           " and PayYear = '" & ccmYear.Value.Year & "'  "
        da.GetDataset(ds, ModulClass.sqlStr, "PersonPayment")
        ' Both person combos bind to the same ds table, so the from and to person lists match.
        cmbPerson1.SetDataBinding(ds, "PersonPayment")
        cmbPerson2.SetDataBinding(ds, "PersonPayment")
    End Sub

    ''' <summary>
    ''' Filled in Load from PR_ConfigCompany. Only the tax ID is shown on this screen.
    ''' </summary>
    Dim CompanyTaxID, CompanySSFID, CompanyAccID As String
End Class
