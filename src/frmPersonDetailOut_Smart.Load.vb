' Sets up the resigned-employee record form when it loads. The Load handler sets captions and
' display members for the chosen language, reads the company's provident-fund setting, and applies
' the salary flags through OpenMenu2, which sets Visible. When CkMenu is on, it then applies
' per-user menu rights through OpenMenu and OpenMenu3, which set Enabled. Next it moves the grids
' into place, loads combos, navigation and bindings, and picks the toolbar mode from whether any
' record came back. Before the detail load it fills NULL pay columns in PRT_DataPay with defaults,
' then applies English captions and customer- or program-type-specific visibility and colouring.
' It reads and overwrites shared globals such as sqlStr, ds and da.
Option Compare Text
Option Explicit On
Imports Janus.Windows.GridEX
Imports System.Data.OleDb
Imports System.String
Imports System.Math
Imports Janus.Windows.GridEX.EditControls
Imports System.Data.SqlClient
Imports ClosedXML.Excel
Imports Janus.Windows.UI.Tab

Partial Public Class frmPersonDetailOut_Smart
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sets the Enabled state of the form's group boxes from the current user's 'PR' menu rights.
    ''' Menu codes 065, 066 and 067 are checked in that order, and each block sets boxes directly,
    ''' so the last block that runs decides a box's final state. A box no block touches keeps its
    ''' designer state.
    ''' </summary>
    Public Sub OpenMenu()
        Dim dscmd As New DataSet

        Dim Cmd As Mydata
        Dim dr As DataRow()
        ' Runs the query on the shared adoConn connection and fills the ADM_CkMenu table of a
        ' local dataset, so the table starts empty on each call.
        Cmd = New Mydata(adoConn)
        sqlStr = " SELECT     ADM_Menu.Menu_Prog, ADM_Menu.Menu_Code, ADM_Menu.Menu_NameT, ADM_Menu.Menu_NameE, ADM_Menu.FormName, " & _
        "        ADM_ckMenu.ID_User  , FormName,CkView  " & _
        "FROM         ADM_Menu INNER JOIN ADM_ckMenu ON ADM_Menu.ID_Menu = ADM_ckMenu.ID_Menu " & _
        "WHERE     (ADM_ckMenu.ID_User = " & UserID & " ) AND (ADM_Menu.Menu_Prog = 'PR') "
        Cmd.GetDataset(dscmd, sqlStr, "ADM_CkMenu")


        ' Personal Detail
        dr = dscmd.Tables("ADM_CkMenu").Select("Menu_Code = '065' ")
        ' A block runs only when exactly one row has the code. If none is found, or the same code
        ' appears twice (Length 2), the block is skipped entirely.
        If dr.Length = 1 Then
            ' Inside this block dr.Length is always 1, so passing it enables the box, exactly as a
            ' literal 1 would.
            OpenMenu3(GBTax, dr.Length)
            OpenMenu3(GBSW, dr.Length)
            OpenMenu3(GBP, dr.Length)
            OpenMenu3(GroupBox17, dr.Length)

            OpenMenu3(GBSP, dr.Length)
            If dr.Length = 1 Then
                OpenMenu3(GroupBox24, 1)
                OpenMenu3(GroupBox25, 1)
            Else
                OpenMenu3(GroupBox24, 0)
                OpenMenu3(GroupBox25, 0)
            End If
            ' The pay-calculation boxes are disabled here. A user with only menu 065 ends with the
            ' tax, spouse, personal-deduction and GroupBox24/25 boxes enabled, and the date, OT,
            ' pay-type, period, SSF and PF boxes disabled.
            OpenMenu3(GBDate, 0)
            OpenMenu3(GBDateMOT, 0)

            OpenMenu3(GBOT6, 0)
            OpenMenu3(GBPayType, 0)


            OpenMenu3(GBPeriod, 0)

            OpenMenu3(GBSSF, 0)
            OpenMenu3(GBPF, 0)

            OpenMenu3(GBDate, 0)
            OpenMenu3(GBDateMOT, 0)

        End If
        ' All Salary
        dr = dscmd.Tables("ADM_CkMenu").Select("Menu_Code = '066' ")
        ' After this block GBSSF, GBDate, GBDateMOT, GBOT6, GBPayType and GBPeriod are enabled;
        ' GroupBox24, GroupBox25, GBTax, GBPF, GBP, GroupBox17, GBSW and GBSP end disabled.
        If dr.Length = 1 Then
            OpenMenu3(GBSSF, dr.Length)
            If dr.Length = 1 Then
                OpenMenu3(GroupBox24, 1)
                OpenMenu3(GroupBox25, 1)
            Else
                OpenMenu3(GroupBox24, 0)
                OpenMenu3(GroupBox25, 0)
            End If
            OpenMenu3(GBDate, dr.Length)
            OpenMenu3(GBDateMOT, dr.Length)
            OpenMenu3(GBOT6, dr.Length)
            OpenMenu3(GBPayType, dr.Length)
            OpenMenu3(GBPeriod, dr.Length)

            ' GroupBox24 and GroupBox25 were enabled a few lines up and are switched off again
            ' here; only the last call for each box counts.
            OpenMenu3(GroupBox24, 0)
            OpenMenu3(GroupBox25, 0)
            OpenMenu3(GBTax, 0)
            OpenMenu3(GBPF, 0)

            OpenMenu3(GBDate, dr.Length)
            OpenMenu3(GBDateMOT, dr.Length)

            OpenMenu3(GBPeriod, dr.Length)
            OpenMenu3(GBOT6, dr.Length)
            OpenMenu3(GBPayType, dr.Length)


            OpenMenu3(GBP, 0)
            OpenMenu3(GroupBox17, 0)
            OpenMenu3(GBSW, 0)
            OpenMenu3(GBSP, 0)

            OpenMenu3(GBDateMOT, dr.Length)
            OpenMenu3(GBPayType, dr.Length)
            OpenMenu3(GBPeriod, dr.Length)
            OpenMenu3(GBOT6, dr.Length)

        End If
        ' Close Salary
        dr = dscmd.Tables("ADM_CkMenu").Select("Menu_Code = '067' ")
        ' This block runs last, so it overrides 065 and 066. For example, a user holding all three
        ' codes ends with only GBPF enabled, plus GroupBox24/25 when CkVSalary is True.
        If dr.Length = 1 Then
            OpenMenu3(GBPF, dr.Length)
            OpenMenu3(GroupBox24, 0)
            OpenMenu3(GroupBox25, 0)
            OpenMenu3(GBTax, 0)
            OpenMenu3(GBSSF, 0)
            OpenMenu3(GBDate, 0)
            OpenMenu3(GBDateMOT, 0)
            OpenMenu3(GBPeriod, 0)
            OpenMenu3(GBOT6, 0)
            OpenMenu3(GBPayType, 0)
            OpenMenu3(GBP, 0)
            OpenMenu3(GroupBox17, 0)
            OpenMenu3(GBSW, 0)
            OpenMenu3(GBSP, 0)
            ' Re-enables the two boxes that the lines above just disabled, but only for users
            ' allowed to view salary.
            If CkVSalary = True Then
                OpenMenu3(GroupBox24, 1)
                OpenMenu3(GroupBox25, 1)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Shows the control when TmpValue is 1 and hides it for any other value, including counts
    ''' above 1. The Object parameter makes the Visible access late-bound, so the control must
    ''' expose a Visible property at run time.
    ''' </summary>
    Private Sub OpenMenu2(ByVal TmpMenu As Object, ByVal TmpValue As Integer)
        If TmpValue = 1 Then
            TmpMenu.Visible = True
        Else
            TmpMenu.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same rule as OpenMenu2 but for Enabled: only a value of exactly 1 enables the control.
    ''' </summary>
    Private Sub OpenMenu3(ByVal TmpMenu As Object, ByVal TmpValue As Integer)
        If TmpValue = 1 Then
            TmpMenu.Enabled = True
        Else
            TmpMenu.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' The order matters: visibility and rights are applied before the data loads, the toolbar mode
    ''' depends on the loaded rows, and PRT_DataPay defaults are written before the detail data is
    ''' read.
    ''' </summary>
    Private Sub frmPersonDetailOut_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Switches the combo and drop-down lists to the English name columns. The other branch
        ' keeps the designer's members and only sets a Thai title.
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & " [ Resigned employees data record ]"
            mccCmb1.DisplayMember = "Cmb1NameE"
            mccCmb2.DisplayMember = "Cmb2NameE"
            mccCmb3.DisplayMember = "Cmb3NameE"
            mccCmb4.DisplayMember = "Cmb4NameE"
            mccCmb5.DisplayMember = "Cmb5NameE"
            mccCmb6.DisplayMember = "Cmb6NameE"
            mccPosition.DisplayMember = "PositionNameE"
            mccCostCenter.DisplayMember = "CostCenterNameE"
            mccEmpType.DropDownList.DisplayMember = "EmpTypeNameE"
            cmbPayType.DropDownList.DisplayMember = "PayTypeNameE"
            cmbBankName.DropDownList.DisplayMember = "BankNameE"
            cmbBranchBank.DropDownList.DisplayMember = "BranchBankNameE"
            cmbTaxType.DropDownList.DisplayMember = "TaxTypeNameE"
            mccMaritalID.DropDownList.DisplayMember = "MaritalE"
            cmbSpouseWS.DropDownList.DisplayMember = "WorkSpouseNameE"
            cmbTaxTypeSP.DropDownList.DisplayMember = "SpouseTaxTypeNameE"


        Else
            FMain.Text = ModuleNameCompany & " [ ประวัติพนักงานลาออก ]"
        End If

        '--------Check ProvidentFDate -------------
        sqlStr = "select ProvidentFDate from PR_ConfigProvidentFund Where ID_Company = " & CompanyID & " "
        ' The ConfigPF table may not exist yet on the first load, so a failing Clear is ignored
        ' and the fill below creates or refills it.
        Try
            ds.Tables("ConfigPF").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "ConfigPF")
        ' With no PR_ConfigProvidentFund row for CompanyID the labels keep their defaults.
        ' Option Compare Text makes the test case-insensitive, so "a" also matches.
        If ds.Tables("ConfigPF").Rows.Count > 0 AndAlso ds.Tables("ConfigPF").Rows(0).Item("ProvidentFDate") = "A" Then
            rbPF_ECalYr.Text = "คำนวณจากอายุพนักงาน"
            rbPF_CCalYr.Text = "คำนวณจากอายุพนักงาน"
        End If
        ' Without view rights the salary box and GroupBox24/25 are hidden. Without edit rights the
        ' salary box stays visible but disabled.
        If CkVSalary = False Then
            gbSalary.Visible = False
            OpenMenu2(GroupBox24, 0)
            OpenMenu2(GroupBox25, 0)
        End If
        If CkESalary = False Then
            gbSalary.Enabled = False
            OpenMenu2(GroupBox24, 0)
            OpenMenu2(GroupBox25, 0)
        End If


        ' OpenMenu only changes Enabled, so boxes hidden just above stay hidden even if a menu
        ' right enables them.
        If CkMenu = True Then
            OpenMenu()
        End If
        Me.Dock = DockStyle.Fill
        ' Moves GridEX1 and PictureBox1 into the first group of each button bar and fills that
        ' area.
        ButtonBar1.Groups(0).ContainerControl.Controls.Add(GridEX1)
        GridEX1.Dock = DockStyle.Fill
        ButtonBar2.Groups(0).ContainerControl.Controls.Add(PictureBox1)
        PictureBox1.Dock = DockStyle.Fill
        'Personal Detail
        ckLoad = "Load"
        ' The toolbar choice below reads dsLoad.Tables("Load") after these three calls have run.
        LoadCombo()
        LoadNavigation()
        SetDataBindings()
        ' Program types 2 and 3 use the Eco toolbar without permission flags. Every other type
        ' passes add, edit and delete rights read at the same index.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ' With no rows only Exit is offered, and the tax-mode and both PF-calculation radio
            ' buttons are preselected as defaults. With rows the toolbar opens in edit mode.
            If dsLoad.Tables("Load").Rows.Count = 0 Then
                ToolsBarADEEco(tlbMenubar, mDBType.ExitOnly)
                rdiTaxModeC.Select()
                rbPF_ECalEach.Select()
                rbPF_CCalEach.Select()
            Else
                ToolsBarADEEco(tlbMenubar, mDBType.EditOnly)
            End If
        Else
            If dsLoad.Tables("Load").Rows.Count = 0 Then
                ToolsBarADE(tlbMenubar, mDBType.ExitOnly, CkAdd(132), CkEdit(132), CkDel(132))
                rdiTaxModeC.Select()
                rbPF_ECalEach.Select()
                rbPF_CCalEach.Select()
            Else
                ToolsBarADE(tlbMenubar, mDBType.EditOnly, CkAdd(132), CkEdit(132), CkDel(132))
            End If
        End If

        ' Runs before LoadNavigationDetail, so any PRT_DataPay data read after this sees zeros or
        ' defaults instead of NULL in the columns it patches.
        UpdatesetDefault()
        ' Personal Salary 
        LoadNavigationDetail()
        SetDataBindingsDetail()
        CallShow()
        LoadMarital()
        SetLabel()
        ShowOther()
        XpGradientPanel1.Enabled = False
        XpGradientPanel2.Enabled = False
        TabPage3.Enabled = False
        ' Shows tabs 1 and 2 once each during load, then returns to tab 0 so the form opens on the
        ' first page.
        TabControl1.SelectedIndex = 1
        TabControl1.SelectedIndex = 2
        TabControl1.SelectedIndex = 0
        GroupBy = "Cmb1ID"
        ' Program type 3 shows the grid ungrouped. Every other type groups by the Cmb1ID column
        ' set in GroupBy.
        If Not (Ck_TypeProgram_Eco = 3) Then
            SetGroup()
        Else
            GridEX1.RootTable.Groups.Clear()
        End If
        If Lang = "E" Then
            MenuItem2.Text = "Position"
            MenuItem3.Text = LabelE(0)
            MenuItem4.Text = LabelE(1)
            MenuItem5.Text = LabelE(2)
            MenuItem6.Text = LabelE(3)
            MenuItem7.Text = LabelE(4)
            MenuItem8.Text = LabelE(5)
            ' Passes the form's main containers to App.SetCtrl in the English branch only.
            App.SetCtrl(Me, ButtonBar1, ButtonBar2, GBSW, Panel1, GroupBox17, GBDate, GBPF_CCal, GBPF_ECal, GroupBox14, GroupBox15, GBP, GroupBox17, GBPF_C, GBTax, GroupBox2, GBSSF, GBPF, TabControl1, GroupBox5, GBDateMOT, GBSW, _
                        GroupBox24, GroupBox25, GBOT6, GBPayType, GBPeriod, GBEmpType, GBSP, GBID, gbSalary, ButtonBar2, GBFirstHome, GroupBox1, XpGradientPanel3, TabPage5, TabPage6)
            ' Binds grid columns 3 and 4 to the English first and last name fields. In GridFix,
            ' column 3 is hidden and column 4 is shown instead.
            GridEX1.RootTable.Columns(3).DataMember = "FnameE"
            GridEX1.RootTable.Columns(4).DataMember = "lnameE"
            GridFix.RootTable.Columns(3).Visible = False
            GridFix.RootTable.Columns(4).Visible = True
            chkNation.Text = "Foreigner"
            Label147.Text = "People"
            Label148.Text = "People"
            ' Drop-downs 7 to 13 get the same English name column for both DataMember and
            ' DisplayMember, matching the combos set at the top of the handler.
            GridEX1.DropDowns(7).DataMember = "PositionNameE"
            GridEX1.DropDowns(8).DataMember = "Cmb1NameE"
            GridEX1.DropDowns(9).DataMember = "Cmb2NameE"
            GridEX1.DropDowns(10).DataMember = "Cmb3NameE"
            GridEX1.DropDowns(11).DataMember = "Cmb4NameE"
            GridEX1.DropDowns(12).DataMember = "Cmb5NameE"
            GridEX1.DropDowns(13).DataMember = "Cmb6NameE"
            GridEX1.DropDowns(7).DisplayMember = "PositionNameE"
            GridEX1.DropDowns(8).DisplayMember = "Cmb1NameE"
            GridEX1.DropDowns(9).DisplayMember = "Cmb2NameE"
            GridEX1.DropDowns(10).DisplayMember = "Cmb3NameE"
            GridEX1.DropDowns(11).DisplayMember = "Cmb4NameE"
            GridEX1.DropDowns(12).DisplayMember = "Cmb5NameE"
            GridEX1.DropDowns(13).DisplayMember = "Cmb6NameE"
            chkMarried.Text = "Husband and wife Not Available throughout the tax year"
        End If

        ' Option Compare Text makes these comparisons case-insensitive, so "pos" matches "POS".
        ' For other customers Button5 and chkOvrPF keep their designer visibility.
        If ChkCust = "atos" Or ChkCust = "aisin" Or ChkCust = "snc" Or ChkCust = "hatari" Or ChkCust = "pwcIAS" Or ChkCust = "ci" Or ChkCust = "ptt" Or ChkCust = "pr" Or ChkCust = "POS" Or ChkCust = "Workplaze" Or ChkCust = "outsource" Or Ck_TypeProgram_Eco = 1 Then
            Button5.Visible = True
            chkOvrPF.Visible = True
        End If

        '-------- TaxRuleBes ---------
        btnTaxAdd.Visible = True
        ' Runs for every customer: btnTaxAdd and MultiColumnCombo1 always replace btnTax and
        ' cmbBranchTax.
        btnTax.Visible = False

        MultiColumnCombo1.Visible = True
        cmbBranchTax.Visible = False
        ' For program type 3 the labels are coloured red, and the 95 checkbox, cost-center fields
        ' and Button3 are hidden.
        If Ck_TypeProgram_Eco = 3 Then
            lbl_forColor_red()
            Chk95.Visible = False
            lblCostCenter.Visible = False
            mccCostCenter.Visible = False
            Button3.Visible = False

        End If
        chkTax3.Enabled = True
        ' Fixed pixel layout: Label1 spans x 9–152 and y 121–134, and txtSSF spans x 193–266 and y
        ' 117–137. That leaves a 41-pixel gap, with both controls centred near y 127.
        Label1.Location = New Point(9, 121)
        Label1.Size = New Point(143, 13)
        txtSSF.Location = New Point(193, 117)
        txtSSF.Size = New Point(73, 20)
    End Sub

    ''' <summary>
    ''' Each statement changes only rows where the column is NULL and has no company filter, so it
    ''' affects every PRT_DataPay row. Running it again on each load changes nothing already filled.
    ''' </summary>
    Sub UpdatesetDefault()
        sqlStr = "   update  PRT_DataPay set ChkTax95 = 0  where ChkTax95 is null"
        cmdExecute(sqlStr)
        sqlStr = "  update  PRT_DataPay set chkSaving = 0 where chkSaving is null "
        cmdExecute(sqlStr)
        sqlStr = "  update  PRT_DataPay set AccumulatesavingEmp = 0 where AccumulatesavingEmp is null "
        cmdExecute(sqlStr)
        sqlStr = "  update  PRT_DataPay set AccumulatesavingCom = 0 where AccumulatesavingCom is null "
        cmdExecute(sqlStr)
        sqlStr = "   update  PRT_DataPay set Festival = 0  where Festival is null"
        cmdExecute(sqlStr)
        sqlStr = "   update  PRT_DataPay set Festival_1 = 0  where Festival_1 is null"
        cmdExecute(sqlStr)
        sqlStr = "   update  PRT_DataPay set Festival_2 = 0  where Festival_2 is null"
        cmdExecute(sqlStr)
        ' Smart 
        sqlStr = "   update  PRT_DataPay set Shopping = 0  where Shopping is null"
        cmdExecute(sqlStr)
        sqlStr = "   update  PRT_DataPay set ANC = 0  where ANC is null"
        cmdExecute(sqlStr)
        sqlStr = "   update  PRT_DataPay set Confined = 0  where Confined is null"
        cmdExecute(sqlStr)
        sqlStr = "   update  PRT_DataPay set Health = 0  where Health is null"
        cmdExecute(sqlStr)
        sqlStr = "   update  PRT_DataPay set SSFPay  = 0  where SSFPay  is null"
        cmdExecute(sqlStr)
        sqlStr = "   update  PRT_DataPay set PFSavingnation   = 0  where PFSavingnation   is null"
        cmdExecute(sqlStr)
        '-------- TaxRuleBes ---------
        If ChkCust = "POS" Or ChkCust = "outsource" Or ChkCust = "Workplaze" Then
            ' For these three customers the tax, spouse and processing fields get fixed defaults:
            ' TaxTypeID 'X', mode 'P', 30 days and 8 hours. Person records with no marital status
            ' get MaritalID 1.
            sqlStr = "   update  PRT_DataPay set TaxTypeID   ='X'  where TaxTypeID   is null"
            cmdExecute(sqlStr)

            sqlStr = "   update  PRT_DataPay set WorkSpouseID   ='-'  where WorkSpouseID   is null"
            cmdExecute(sqlStr)

            sqlStr = "   update  PRT_DataPay set SpouseTaxTypeID   ='-'  where SpouseTaxTypeID   is null"
            cmdExecute(sqlStr)

            sqlStr = "   update  PRT_DataPay set Taxmode   ='P'  where Taxmode   is null"
            cmdExecute(sqlStr)

            sqlStr = "   update  PRT_DataPay set MonthProcess   = 30  where MonthProcess   is null"
            cmdExecute(sqlStr)

            sqlStr = "   update  PRT_DataPay set HourMProcess   = 8  where HourMProcess   is null"
            cmdExecute(sqlStr)

            sqlStr = "   update  PNT_PersonDetail set MaritalID   = 1  where MaritalID   is null"
            cmdExecute(sqlStr)

        End If
    End Sub

    ''' <summary>
    ''' Colours a fixed set of labels, checkboxes, radio buttons and group boxes red. In the shown
    ''' code it is called only for program type 3. ForeColor is ambient in Windows Forms, so a red
    ''' group box also reddens any child control that has not set its own colour.
    ''' </summary>
    Public Sub lbl_forColor_red()
        lblPersonCode.ForeColor = Color.Red
        lblPersonCardID.ForeColor = Color.Red
        lblName.ForeColor = Color.Red
        lblNameE.ForeColor = Color.Red
        tblLabel1.ForeColor = Color.Red
        tblLabel2.ForeColor = Color.Red
        tblLabel3.ForeColor = Color.Red
        tblLabel4.ForeColor = Color.Red
        tblLabel5.ForeColor = Color.Red
        tblLabel6.ForeColor = Color.Red
        tblLabel7.ForeColor = Color.Red

        lblCostCenter.ForeColor = Color.Red
        GBEmpType.ForeColor = Color.Red
        lblEmpType.ForeColor = Color.Red
        lblcmbSalary.ForeColor = Color.Red
        lblSalary.ForeColor = Color.Red
        lblBath.ForeColor = Color.Red
        lblMaritalID.ForeColor = Color.Red
        lbldtpStartDate.ForeColor = Color.Red
        lbldtpPassDate.ForeColor = Color.Red
        lbldtpOut.ForeColor = Color.Red
        lblIdentityID.ForeColor = Color.Red
        lblTaxID.ForeColor = Color.Red
        lblSSFID.ForeColor = Color.Red
        lblPFID.ForeColor = Color.Red
        lblPrepaidNo.ForeColor = Color.Red
        GBID.ForeColor = Color.Red
        GBPayType.ForeColor = Color.Red
        lblPayType.ForeColor = Color.Red
        lblAccountNO.ForeColor = Color.Red
        lblBankName.ForeColor = Color.Red
        lblBranchBank.ForeColor = Color.Red
        chkNation.ForeColor = Color.Red
        GBPeriod.ForeColor = Color.Red
        chkPeriod1.ForeColor = Color.Red
        chkPeriod2.ForeColor = Color.Red
        chkPeriod3.ForeColor = Color.Red
        chkPeriod4.ForeColor = Color.Red
        ChkPeriod5.ForeColor = Color.Red
        chkPeriodSP.ForeColor = Color.Red
        GBOT6.ForeColor = Color.Red
        lblOT6.ForeColor = Color.Red
        lblOT6Bath.ForeColor = Color.Red
        GBTax.ForeColor = Color.Red
        chkTax.ForeColor = Color.Red
        chkTax3.ForeColor = Color.Red
        Chk95.ForeColor = Color.Red
        lblBranchTax.ForeColor = Color.Red
        lblTaxType.ForeColor = Color.Red
        lblTaxFix.ForeColor = Color.Red
        lblTaxPer.ForeColor = Color.Red
        lblBath2.ForeColor = Color.Red
        rdiTaxModeP.ForeColor = Color.Red
        rdiTaxModeC.ForeColor = Color.Red
        GBSSF.ForeColor = Color.Red
        chkSSF.ForeColor = Color.Red
        chk20.ForeColor = Color.Red
        lblBranchSSF.ForeColor = Color.Red
        txtBranchSSF2.ForeColor = Color.Red
        lblDateM.ForeColor = Color.Red
        lblDateM2.ForeColor = Color.Red
        GBDate.ForeColor = Color.Red
        txtHourM.ForeColor = Color.Red
        txtHourM2.ForeColor = Color.Red
        GBDateMOT.ForeColor = Color.Red
        lblDateMOT.ForeColor = Color.Red
        lblDateMOT2.ForeColor = Color.Red
        lblHourMOT.ForeColor = Color.Red
        lblHourMOT2.ForeColor = Color.Red
        GBDateMOT.ForeColor = Color.Red
        GBPF.ForeColor = Color.Red
        chkPF.ForeColor = Color.Red
        lblBranchProvident.ForeColor = Color.Red
        lbldtpStart.ForeColor = Color.Red
        lbldptExit.ForeColor = Color.Red
        GBPF_ECal.ForeColor = Color.Red
        rbPF_ECalYr.ForeColor = Color.Red
        rbPF_ECalEach.ForeColor = Color.Red
        GBPF_CCal.ForeColor = Color.Red
        rbPF_CCalYr.ForeColor = Color.Red
        rbPF_CCalEach.ForeColor = Color.Red
        lblPF_ERate.ForeColor = Color.Red
        GBPF_C.ForeColor = Color.Red
        lblPF_ERate.ForeColor = Color.Red
        lblPF_CRate.ForeColor = Color.Red
        Label147.ForeColor = Color.Red
        Label148.ForeColor = Color.Red
        GBP.ForeColor = Color.Red
        lblCollect.ForeColor = Color.Red
        lblInsurePerson.ForeColor = Color.Red
        lblPensionIns.ForeColor = Color.Red
        lblInterest.ForeColor = Color.Red
        Label105.ForeColor = Color.Red
        lblRMF.ForeColor = Color.Red
        lblLTF.ForeColor = Color.Red
        lblStudy.ForeColor = Color.Red
        lblHandicap.ForeColor = Color.Red
        lblHandicap2.ForeColor = Color.Red
        GBFirstHome.ForeColor = Color.Red
        GroupBox34.ForeColor = Color.Red
        GroupBox10.ForeColor = Color.Red
        GroupBox1.ForeColor = Color.Red
        lblSpouseWS.ForeColor = Color.Red
        lblTaxTypeSP.ForeColor = Color.Red
        lblComfort.ForeColor = Color.Red
        lblDonate.ForeColor = Color.Red
        lblTour.ForeColor = Color.Red
        chkMarried.ForeColor = Color.Red
        chkDisabled.ForeColor = Color.Red
        chkOVR65.ForeColor = Color.Red
        chkFather.ForeColor = Color.Red
        chkMather.ForeColor = Color.Red
        chkInsF.ForeColor = Color.Red
        chkInsM.ForeColor = Color.Red
        Label78.ForeColor = Color.Red
        gbfes.ForeColor = Color.Red
        GroupBox17.ForeColor = Color.Red
        lblSPCollect.ForeColor = Color.Red
        lblSPComfort.ForeColor = Color.Red
        lblSPDonate.ForeColor = Color.Red
        lblSPInsure.ForeColor = Color.Red
        lblSPInterest.ForeColor = Color.Red
        lblHomeSp.ForeColor = Color.Red

        lblSPRMF.ForeColor = Color.Red
        lblSPLTF.ForeColor = Color.Red
        lblSPStudy.ForeColor = Color.Red
        lblSPSport.ForeColor = Color.Red
        Label79.ForeColor = Color.Red
        chkSPFather.ForeColor = Color.Red
        chkInsFSW.ForeColor = Color.Red
        chkOVR65SW.ForeColor = Color.Red
        chkSPMather.ForeColor = Color.Red
        chkInsMSW.ForeColor = Color.Red
        GBSW.ForeColor = Color.Red
        lblFNameSW.ForeColor = Color.Red
        lblLNameSW.ForeColor = Color.Red
        lblIdentitySW.ForeColor = Color.Red
        GBSP.ForeColor = Color.Red
        lblSPTotalIncome.ForeColor = Color.Red
        lblSPSSF.ForeColor = Color.Red
        lblSPTax.ForeColor = Color.Red
        lblSPPF.ForeColor = Color.Red
        Label47.ForeColor = Color.Red
        Label46.ForeColor = Color.Red
        Label49.ForeColor = Color.Red
        Label48.ForeColor = Color.Red
        ' The GridFix header row gets red text through its header format style, since grid headers
        ' are not separate controls.
        GridFix.RootTable.HeaderFormatStyle.ForeColor = Color.Red
    End Sub
End Class
