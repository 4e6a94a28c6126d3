' Prepares and runs the income tax form 91 disk processing. On load it fills the period list,
' label groups, company tax identifiers and employee types. The user then picks a bank format, a
' selection range (by group codes or by person codes) and a year before pressing the process
' button. The shared ds/da pair holds several named tables (CompanyDetail, EmpType, Period,
' TFormatBank1, maxid); each table is cleared by name before it is refilled, so the others stay
' intact. Option Compare Text makes string tests such as BankOnly = "F" case-insensitive.
Option Compare Text
Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    Private GetMasterData As GetMasterData

    ''' <summary>
    ''' Each Mydata adapter is paired with its own DataSet; this pair holds only the "Limit" table
    ''' that feeds both range combos cmbLimit1 and cmbLimit2.
    ''' </summary>
    Dim daCmbGroup As New Mydata(adoConn)
    Dim dsCmbGroup As New DataSet

    ''' <summary>
    ''' Holds the "PersonPayment" table shared as the data source of both person combos.
    ''' </summary>
    Dim daPersonID As New Mydata(adoConn)
    Dim dsPersonID As New DataSet

    Dim daLabel As New Mydata(adoConn)
    Dim dsLabel As New DataSet

    ''' <summary>
    ''' Shared by the load routine, GetPeriod, GetFormatBank1 and InsertTmpPayment, each working on
    ''' its own table name inside ds.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet


    ''' <summary>
    ''' Taken from mccBankName's value and used as the FormatBankID in GetFormatBank1; 0 means
    ''' nothing is selected.
    ''' </summary>
    Dim BankID As Integer
    ''' <summary>
    ''' Holds the bank's BankNameCode only when the format's BankOnly flag is "F", otherwise an
    ''' empty string.
    ''' </summary>
    Dim BankCode As String
    ''' <summary>
    ''' Year captured from ccmYear when processing starts, so later changes to the picker do not
    ''' affect a run already started.
    ''' </summary>
    Dim TYY As String
    Dim daReduce_year As New Mydata(adoConn)
    Dim dsReduce_year As New DataSet

    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFtype As System.Windows.Forms.Label
    Friend WithEvents txtComCode As System.Windows.Forms.TextBox
    Friend WithEvents txtBranchCode As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents chkExcel As System.Windows.Forms.CheckBox

    Private Sub frmDiskTax91_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Left = 0
        Me.Top = 0
        ' Sets the Excel output defaults: chkExcel2564 starts checked and three other options are
        ' hidden. chkExcel2563 is moved to take the freed position.
        chkExcel2553.Checked = False
        chkExcel2564.Checked = True
        chkExcel.Visible = False
        chkExcel2553.Visible = False
        chkExcel2561.Visible = False
        chkExcel2563.Location = New Point(191, 25)

        ' In English mode the caption, control texts and grid column 1 (bound to EmpTypeNameE)
        ' switch to English; otherwise the Thai caption is used and the column keeps its designer
        ' binding.
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & " [ income tax form no.91 ] "
            App.SetCtrl(Me, XpGradientPanel1, GroupBox1, GroupBox2, GroupBox3, _
            GroupBox4, GroupBox5, GroupBox6, GroupBox7, TabPage1)

            Me.GridEX1.RootTable.Columns(1).DataMember = "EmpTypeNameE"
        Else
            FMain.Text = ModuleNameCompany & " [ แผ่นดิสก์ภงด. 91 ] "

        End If
        Me.Dock = DockStyle.Fill
        ' Defaults the year picker to the current date before any year-dependent lookup reads it.
        ccmYear.Value = Now
        GetPeriod()
        LoadCombo()

        sqlStr = " SELECT     SSFCom, TaxCom, AccountCom " & _
        " FROM         PR_ConfigCompany where id_company = " & CompanyID & " "

        ' On first load the CompanyDetail table does not exist, so Tables returns Nothing and
        ' Clear throws; the empty Catch ignores exactly that case.
        Try
            ds.Tables("CompanyDetail").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "CompanyDetail")
        ' Assumes PR_ConfigCompany has a row for CompanyID; with no row, Rows(0) throws. Appending
        ' "" turns a DBNull column into an empty string.
        CompanyTaxID = ds.Tables("CompanyDetail").Rows(0).Item("TaxCom") & ""
        CompanySSFID = ds.Tables("CompanyDetail").Rows(0).Item("SSFCom") & ""
        CompanyAccID = ds.Tables("CompanyDetail").Rows(0).Item("AccountCom") & ""
        txtTaxIDCom.Text = CompanyTaxID

        Try
            ds.Tables("EmpType").Clear()
        Catch ex As Exception

        End Try
        ' EmpType is cleared first so a reload does not append duplicate employee types to the
        ' grid source.
        GetMasterData.GetEmpType(ds, da)
        GridEX1.DataSource = ds.Tables("EmpType")


    End Sub
    Private Sub LoadCombo()
        ComboPayroll.GetLabelGroup(dsLabel, daLabel)
        cmbGroup.SetDataBinding(dsLabel, "LabelGroup")
    End Sub


    ''' <summary>
    ''' Items are inserted in row order, with index Cnt equal to the row position. Each call adds
    ''' items again, so this routine is meant to run once per form load.
    ''' </summary>
    Private Sub GetPeriod()
        Dim Cnt As Integer = 0
        ComboPayroll.GetPeriod(ds, da)
        For Cnt = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(Cnt, ds.Tables("Period").Rows(Cnt).Item("SetPeriodPeriod"))
        Next
    End Sub

    Private Sub mccBankName_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mccBankName.ValueChanged
        ' Val turns an empty or non-numeric value into 0, which the check below treats as "no
        ' format chosen".
        BankID = Val(Me.mccBankName.Value)
        If BankID <> 0 Then
            GetFormatBankGridEX()
            GetFormatBank1()
            ' The label shows a fixed prefix followed by the selected drop-down row's Column4
            ' text.
            Me.lblFtype.Text = "รูปแบบ : " & Me.mccBankName.DropDownList.GetValue("Column4") & ""
        End If

    End Sub


    ''' <summary>
    ''' Joins the bank name with its file format on BankNameID, then fills the output file, drive
    ''' and code fields from the TFormatBank1 table.
    ''' </summary>
    Private Sub GetFormatBank1()

        sqlStr = "select PRM_BankName.* ,PRM_FormatBank.* " & _
                 "from  PRM_BankName  ,PRM_FormatBank " & _
                 "where  PRM_BankName.BankNameID =  PRM_FormatBank.BankNameID  " & _
                 "and PRM_FormatBank.FormatBankID  = " & BankID & "   "

        ' Clears only TFormatBank1 in the shared ds; CompanyDetail and the EmpType table bound to
        ' GridEX1 are kept.
        Try
            ds.Tables("TFormatBank1").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "TFormatBank1")
        ' The file name is built from two columns, e.g. FFileName "TAX91" and FTypeName "TXT" give
        ' "TAX91.TXT".
        txtFileName.Text = da.DS_GetColum(Me, ds, "FFileName", "TFormatBank1") & "." & da.DS_GetColum(Me, ds, "FTypeName", "TFormatBank1")
        txtDrive.Text = da.DS_GetColum(Me, ds, "FDrive", "TFormatBank1")
        ' ComCode holds the allowed length of the company code: 0 disables the box, while e.g. 10
        ' limits input to 10 characters. The text is cleared in both branches so a code typed for
        ' the previous format does not carry over.
        Dim TX As Integer = da.DS_GetColum(Me, ds, "ComCode", "TFormatBank1")
        If TX = 0 Then
            txtComCode.Text = ""
            txtComCode.Enabled = False
        Else
            txtComCode.Text = ""
            txtComCode.MaxLength = TX
            txtComCode.Enabled = True
        End If

        ' BranchCode follows the same rule as ComCode: 0 disables the box, and any other value
        ' becomes its MaxLength.
        TX = da.DS_GetColum(Me, ds, "BranchCode", "TFormatBank1")
        If TX = 0 Then
            txtBranchCode.Text = ""
            txtBranchCode.Enabled = False
        Else
            txtBranchCode.Text = ""
            txtBranchCode.MaxLength = TX
            txtBranchCode.Enabled = True

        End If
        If da.DS_GetColum(Me, ds, "BankOnly", "TFormatBank1") = "F" Then
            BankCode = da.DS_GetColum(Me, ds, "BankNameCode", "TFormatBank1")
        Else
            BankCode = ""

        End If

    End Sub

    Private Sub GetFormatBankGridEX()

    End Sub

    ''' <summary>
    ''' Maps the group value (1 to 11) to a master table and its code field, then reconfigures both
    ''' range combos identically. It loads that table into "Limit" and binds both combos to it. For
    ''' example, value 7 yields "Select * From PNM_Position order by PositionCode".
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        Dim sql As String
        Dim fld As String
        ' With no group text there is nothing to look up, so the Limit table and bindings stay as
        ' they were.
        If cmbGroup.Text = "" Then Exit Sub

        Try
            ' Clears the old group's rows so codes from two different tables never mix in the same
            ' Limit table.
            dsCmbGroup.Tables("Limit").Clear()
        Catch ex As Exception

        End Try

        If cmbGroup.Value = 1 Then
            sql = "PNM_Cmb1"
            fld = "Cmb1Code"
            Me.cmbLimit1.DisplayMember = "Cmb1NameT"
            Me.cmbLimit1.ValueMember = "Cmb1Code"

            Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
            Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"

            Me.cmbLimit2.DisplayMember = "Cmb1NameT"
            Me.cmbLimit2.ValueMember = "Cmb1Code"

            Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
            Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"

        ElseIf cmbGroup.Value = 2 Then
            sql = "PNM_Cmb2"
            fld = "Cmb2Code"
            Me.cmbLimit1.DisplayMember = "Cmb2NameT"
            Me.cmbLimit1.ValueMember = "Cmb2Code"

            Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
            Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"

            Me.cmbLimit2.DisplayMember = "Cmb2NameT"
            Me.cmbLimit2.ValueMember = "Cmb2Code"

            Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
            Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
        ElseIf cmbGroup.Value = 3 Then
            sql = "PNM_Cmb3"
            fld = "Cmb3Code"
            Me.cmbLimit1.DisplayMember = "Cmb3NameT"
            Me.cmbLimit1.ValueMember = "Cmb3Code"

            Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
            Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"

            Me.cmbLimit2.DisplayMember = "Cmb3NameT"
            Me.cmbLimit2.ValueMember = "Cmb3Code"

            Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
            Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
        ElseIf cmbGroup.Value = 4 Then
            sql = "PNM_Cmb4"
            fld = "Cmb4Code"
            Me.cmbLimit1.DisplayMember = "Cmb4NameT"
            Me.cmbLimit1.ValueMember = "Cmb4Code"

            Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
            Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"

            Me.cmbLimit2.DisplayMember = "Cmb4NameT"
            Me.cmbLimit2.ValueMember = "Cmb4Code"

            Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
            Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
        ElseIf cmbGroup.Value = 5 Then
            sql = "PNM_Cmb5"
            fld = "Cmb5Code"
            Me.cmbLimit1.DisplayMember = "Cmb5NameT"
            Me.cmbLimit1.ValueMember = "Cmb5Code"

            Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
            Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"

            Me.cmbLimit2.DisplayMember = "Cmb5NameT"
            Me.cmbLimit2.ValueMember = "Cmb5Code"

            Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
            Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
        ElseIf cmbGroup.Value = 6 Then
            sql = "PNM_Cmb6"
            fld = "Cmb6Code"
            Me.cmbLimit1.DisplayMember = "Cmb6NameT"
            Me.cmbLimit1.ValueMember = "Cmb6Code"

            Me.cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
            Me.cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"

            Me.cmbLimit2.DisplayMember = "Cmb6NameT"
            Me.cmbLimit2.ValueMember = "Cmb6Code"

            Me.cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
            Me.cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"


        ElseIf cmbGroup.Value = 7 Then
            sql = "PNM_Position"
            fld = "PositionCode"
            Me.cmbLimit1.DisplayMember = "PositionNameT"
            Me.cmbLimit1.ValueMember = "PositionCode"

            Me.cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
            Me.cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"

            Me.cmbLimit2.DisplayMember = "PositionNameT"
            Me.cmbLimit2.ValueMember = "PositionCode"

            Me.cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
            Me.cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"


        ElseIf cmbGroup.Value = 8 Then
            sql = "PNM_Level"
            fld = "LevelCode"
            Me.cmbLimit1.DisplayMember = "LevelT"
            Me.cmbLimit1.ValueMember = "LevelCode"

            Me.cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
            Me.cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"

            Me.cmbLimit2.DisplayMember = "LevelT"
            Me.cmbLimit2.ValueMember = "LevelCode"

            Me.cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
            Me.cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"

        ElseIf cmbGroup.Value = 9 Then
            sql = "PNM_Contract"
            fld = "ContractID"
            Me.cmbLimit1.DisplayMember = "ContractT"
            Me.cmbLimit1.ValueMember = "ContractID"

            ' For contracts the drop-down columns show the Thai and English names rather than the
            ' code and name.
            Me.cmbLimit1.DropDownList.Columns(0).DataMember = "ContractT"
            Me.cmbLimit1.DropDownList.Columns(1).DataMember = "ContractE"

            Me.cmbLimit2.DisplayMember = "ContractT"
            Me.cmbLimit2.ValueMember = "ContractID"

            Me.cmbLimit2.DropDownList.Columns(0).DataMember = "ContractT"
            Me.cmbLimit2.DropDownList.Columns(1).DataMember = "ContractE"
        ElseIf cmbGroup.Value = 10 Then
            sql = "PNM_EmpType"
            fld = "EmpTypeCode"
            Me.cmbLimit1.DisplayMember = "EmpTypeNameT"
            Me.cmbLimit1.ValueMember = "EmpTypeCode"

            Me.cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
            Me.cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
            Me.cmbLimit2.DisplayMember = "EmpTypeNameT"
            Me.cmbLimit2.ValueMember = "EmpTypeCode"

            Me.cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
            Me.cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameT"

        ElseIf cmbGroup.Value = 11 Then
            sql = "PNM_TypeProcessSalary"
            fld = "TypeProcessSalaryCode"
            Me.cmbLimit1.DisplayMember = "TypeProcessSalaryNameT"
            Me.cmbLimit1.ValueMember = "TypeProcessSalaryCode"

            ' For salary process types the first drop-down column shows TypeProcessSalaryName
            ' rather than the code.
            Me.cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryName"
            Me.cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryNameT"
            Me.cmbLimit2.DisplayMember = "TypeProcessSalaryNameT"
            Me.cmbLimit2.ValueMember = "TypeProcessSalaryCode"

            Me.cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryName"
            Me.cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryNameT"
        End If
        sqlStr = "Select * From " & sql & " order by " & fld & " "
        daCmbGroup.GetDataset(dsCmbGroup, sqlStr, "Limit")
        ' When the chosen table has no rows, the combos are not rebound.
        If dsCmbGroup.Tables("Limit").Rows.Count = 0 Then Exit Sub
        Me.cmbLimit1.SetDataBinding(dsCmbGroup, "Limit")
        Me.cmbLimit2.SetDataBinding(dsCmbGroup, "Limit")
    End Sub

    ''' <summary>
    ''' Clicking a combo selects the matching radio button, so the range mode follows the control
    ''' the user touched.
    ''' </summary>
    Private Sub cmbGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.Click
        Me.rdiGroup.Checked = True
    End Sub

    Private Sub cmbPerson1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson1.Click
        Me.rdiPersonCode.Checked = True
    End Sub

    Private Sub cmbPerson2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson2.Click
        Me.rdiPersonCode.Checked = True
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub mccBankName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccBankName.Click

    End Sub

    ''' <summary>
    ''' Loads the person list only when person-code mode becomes checked. TP and TM are not set
    ''' here; in this file they are assigned only in Button2_Click, while TY comes from the year
    ''' picker.
    ''' </summary>
    Private Sub rdiPersonCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiPersonCode.CheckedChanged
        If rdiPersonCode.Checked = True Then

            TY = Me.ccmYear.Value.Year
            ComboPayroll.GetPersonPayment_New(dsPersonID, daPersonID, TP, TM, TY)
            ' With no payment rows the combos keep their previous data source.
            If dsPersonID.Tables("PersonPayment").Rows.Count = 0 Then Exit Sub
            Me.cmbPerson1.DataSource = dsPersonID.Tables("PersonPayment")
            Me.cmbPerson2.DataSource = dsPersonID.Tables("PersonPayment")

        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Converts the zero-based month index into a two-digit month, e.g. index 2 gives "3" and
        ' then "03"; the period text is padded the same way, so "1" becomes "01".
        TM = Trim((cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Me.ccmYear.Value.Year

        ' The PF values are copied so the dialog opened below can read the current month, year and
        ' period.
        PFMM = TM
        PFYY = TY
        PFPP = TP

        Dim f1 As New Frmpersontest
        ' Shown modally, so the form is disposed only after the user closes it.
        f1.ShowDialog()
        f1.Dispose()

    End Sub



    ''' <summary>
    ''' Restores the main window caption that the load routine extended with the form name.
    ''' </summary>
    Private Sub frmDiskTax91_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        FMain.Text = ModuleNameCompany
    End Sub


    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The year is captured before processing so every step of the run uses the same year.
        TYY = Me.ccmYear.Value.Year
        GetTax91()
        MsgBox("ประมวลผลเรียบร้อย")
        SaveLogFile("-", 0, "ประมวลผล Disk91", "-", "-", "ประมวลผล Disk91")
    End Sub


    ''' <summary>
    ''' Runs the configuration loaders first, then the insert step, then the calculation; the insert
    ''' and calculation steps come after the configuration they may read.
    ''' </summary>
    Private Sub GetTax91()
        GetConfigReduce()
        GetConfigIncomeTax()

        GetConfigReduceFestival()
        InsertReportTax91()
        CalTax91()
    End Sub





    ''' <summary>
    ''' Loads the festival reduction settings for the current company into dsReduce_year, clearing
    ''' any earlier copy first.
    ''' </summary>
    Private Sub GetConfigReduceFestival()

        sqlStr = "select * from PR_ConfigReduceFestival where ID_Company=" & CompanyID
        Try
            dsReduce_year.Tables("ReduceFestival").Clear()
        Catch ex As Exception

        End Try
        daReduce_year.GetDataset(dsReduce_year, sqlStr, "ReduceFestival")

    End Sub
    ''' <summary>
    ''' Tmpsql is appended straight after "FROM PRT_Payment" and later followed by " and Personid
    ''' &gt;= ...". It must therefore be a WHERE clause, including the keyword. Matching person IDs
    ''' are copied into PRT_TmpPayment in blocks of PersonID values.
    ''' </summary>
    Sub InsertTmpPayment(ByVal Tmpsql As String, ByVal TmpP As String)
        Dim daTmp As New Mydata(adoConn)
        Dim dsTmp As New DataSet
        Dim FirstId As Integer
        Dim CurId As Long
        Dim maxid As Long
        ' Finds the highest PersonID that matches the filter; it sets how many blocks the loop
        ' below needs.
        sqlStr = " SELECT     TOP 1  PersonID         FROM PRT_Payment  " & Tmpsql & "   ORDER BY PersonID DESC"
        Try
            ds.Tables("maxid").Clear()

        Catch
        End Try
        da.GetDataset(ds, sqlStr, "maxid")
        If ds.Tables("maxid").Rows.Count = 0 Then
            Exit Sub
        End If
        maxid = Val(ds.Tables("maxid").Rows(0).Item("Personid") & "")
        ' No rows or a zero ID means there is nothing to insert, and the progress bar is never
        ' shown.
        If maxid = 0 Then Exit Sub
        Dim cntId As Integer
        Dim cntMax As Integer
        Dim tValue(2) As Long
        Dim vMaxP As Integer
        Dim sMaxP As Integer
        Dim eMaxP As Integer
        Dim i As Integer
        tValue(0) = 0
        tValue(1) = 0
        tValue(2) = 0
        ' For IDs above 500 the block count is Int(maxid / 500), and the loop runs one extra time
        ' to cover the remainder. For example, maxid 1234 gives vMaxP 2 and three passes: 1-501,
        ' 502-1002 and 1003-1503.
        If maxid > 500 Then
            vMaxP = Int(maxid / 500)
        Else
            vMaxP = Int(maxid)
        End If
        tValue(0) = vMaxP

        sMaxP = 1
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For cntId = 1 To vMaxP + 1
            ' Lets the window repaint and respond between the database inserts of a long loop.
            Application.DoEvents()
            tValue(1) = tValue(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Progress is the pass count divided by the block count, e.g. with vMaxP 2 it
                ' shows 50 and then 100; updates stop once BarValue reaches BarMax.
                XtraProgressBar1.BarValue = Int((tValue(1) / tValue(0)) * 100)
                XtraProgressBar1.TextBegin = sMaxP & "    "
                XtraProgressBar1.BarPerformStep(False)
            End If

            eMaxP = sMaxP + 500
            ' Both bounds are inclusive, so each pass covers 501 IDs; distinct ensures each person
            ' is inserted only once within a block.
            sqlStr = " Insert into PRT_TmpPayment (PersonID) select distinct personid from   PRT_Payment " & Tmpsql & " and Personid >= " & sMaxP & "  and Personid <= " & eMaxP & " "
            cmdExecute(sqlStr)

            ' The next block starts one past the previous end, so blocks never overlap and no
            ' person is inserted twice across blocks.
            sMaxP = eMaxP + 1
        Next
        XtraProgressBar1.Visible = False


    End Sub

    ''' <summary>
    ''' Filled from PR_ConfigCompany during load; only the tax ID is shown on the form, in
    ''' txtTaxIDCom.
    ''' </summary>
    Dim CompanyTaxID, CompanySSFID, CompanyAccID As String
End Class
