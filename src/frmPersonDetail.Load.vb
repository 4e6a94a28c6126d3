' Prepares the employee record form when it opens. It picks the starting tabs, sets captions and
' display columns for the active language, and reads company settings from the database. It then
' loads combos, navigation data and bindings, and finally sets up the toolbar and field
' visibility. The order matters: bindings come after the combos and navigation, and the toolbar,
' the default radio choices, CallShow and ShowOther all depend on whether the Load table has rows.
' Much of the rest shows, hides, moves or relabels controls according to ChkCust and
' Ck_TypeProgram_Eco, and GetReduceFestival fills four deduction captions from company settings.
Option Compare Text
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Janus.Windows.GridEX
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class frmPersonDetail
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Read only in the load handler, where it decides whether the account number box stays enabled
    ''' for one ChkCust value.
    ''' </summary>
    Dim EACC As Boolean

#Region "Private Method"
    ''' <summary>
    ''' Runs once when the form loads and sets up the whole screen. Later steps depend on earlier
    ''' ones: SetDataBindings needs the combo and navigation data loaded first, and the tab cycling
    ''' near the end happens before a tab page may be removed for Ck_TypeProgram_Eco 3.
    ''' </summary>
    Private Sub frmPersonDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starting tabs are chosen here, but the tab cycling further down finally leaves
        ' TabControl1 on index 0 and TabControl2 on index 0.
        TabControl1.SelectedTab = TabPage3
        TabControl2.SelectedIndex = 1
        If ChkCust = "phillip" Then
            chkppt.Visible = True
        End If
        ' Option Compare Text makes this test case-insensitive, so "e" also selects the English
        ' captions. In English mode each combo shows its E-suffixed name column instead of the
        ' default one.
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & " [ Employee data record ]"
            Me.mccCmb1.DisplayMember = "Cmb1NameE"
            Me.mccCmb2.DisplayMember = "Cmb2NameE"
            Me.mccCmb3.DisplayMember = "Cmb3NameE"
            Me.mccCmb4.DisplayMember = "Cmb4NameE"
            Me.mccCmb5.DisplayMember = "Cmb5NameE"
            Me.mccCmb6.DisplayMember = "Cmb6NameE"
            Me.mccPosition.DisplayMember = "PositionNameE"
            Me.mccCostCenter.DisplayMember = "CostCenterNameE"

        Else
            FMain.Text = ModuleNameCompany & " [ ประวัติพนักงาน ]"

        End If
        ' Reads the company's provident fund date mode. Only the first returned row is used.
        sqlStr = "select ProvidentFDate from PR_ConfigProvidentFund Where ID_Company = " & CompanyID & " "
        ' Empties the table before refilling it so rows from an earlier load are not kept
        ' alongside the new ones. Any error from the clear is ignored so the query still runs.
        Try
            ds.Tables("ConfigPF").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "ConfigPF")
        If ds.Tables("ConfigPF").Rows.Count <> 0 Then
            ' With Option Compare Text, a stored value of "a" matches as well as "A". In that mode
            ' both the employee and company calculation options get the same alternative caption.
            If ds.Tables("ConfigPF").Rows(0)("ProvidentFDate") = "A" Then
                rbPF_ECalYr.Text = "คำนวณจากอายุพนักงาน"
                rbPF_CCalYr.Text = "คำนวณจากอายุพนักงาน"
            End If
        End If
        If ChkCust = "vandapac" Then
            Me.GroupBox13.Size = New System.Drawing.Size(163, 92)
            Me.GroupBox12.Size = New System.Drawing.Size(154, 92)
            Me.RadioButton1.Visible = True
            Me.TextBox1.Visible = True
            Me.Label62.Visible = True
            Me.RadioButton2.Visible = True
            Me.TextBox2.Visible = True
            Me.Label63.Visible = True
        End If

        ' Without view rights the salary group is hidden. Without edit rights it stays visible but
        ' disabled. The two flags are checked independently, so both can apply at once.
        If CkVSalary = False Then
            Me.gbSalary.Visible = False
            Me.OpenMenu2(GroupBox24, 0)
            Me.OpenMenu2(GroupBox25, 0)
        End If
        If CkESalary = False Then
            Me.gbSalary.Enabled = False
        End If
        If CkMenu = True Then
            Me.OpenMenu()
        End If

        Me.Dock = DockStyle.Fill
        ' Moves the grid and the picture box into the first group of their button bars and fills
        ' those groups, so they resize with the bar.
        Me.ButtonBar1.Groups(0).ContainerControl.Controls.Add(Me.GridEX1)
        Me.GridEX1.Dock = DockStyle.Fill
        Me.ButtonBar2.Groups(0).ContainerControl.Controls.Add(Me.PictureBox1)
        PictureBox1.Dock = DockStyle.Fill

        ' Sets the loading marker before the combo, navigation and binding routines run.
        ckLoad = "Load"
        LoadCombo()
        LoadNavigation()

        SetDataBindings()


        ' Ck_TypeProgram_Eco 2 or 3 uses the toolbar variant that takes no permission flags. Other
        ' values pass the add, edit and delete rights at index 2.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ' With no employee row loaded, only Exit is offered and the tax and provident fund
            ' radio buttons get default selections. When rows exist, the toolbar opens in edit
            ' mode and the bound values stay as loaded.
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
                ToolsBarADE(tlbMenubar, mDBType.ExitOnly, CkAdd(2), CkEdit(2), CkDel(2))
                rdiTaxModeC.Select()
                rbPF_ECalEach.Select()
                rbPF_CCalEach.Select()
            Else
                ToolsBarADE(tlbMenubar, mDBType.EditOnly, CkAdd(2), CkEdit(2), CkDel(2))

            End If
        End If


        ' Runs after the toolbar is chosen and before the detail navigation and bindings are
        ' built.
        UpdatesetDefault()

        LoadNavigationDetail()

        SetDataBindingsDetail()

        ' Two ChkCust values get an extra navigation source and its bindings, layered on the
        ' standard detail bindings.
        If ChkCust = "casino" Or ChkCust = "kpmg" Then
            LoadNavigationCasino()
            SetDataBindingsCasino()
        End If


        ' CallShow and ShowOther are skipped when the Load table is empty, because there is no
        ' record to display. Marital data and labels are loaded in between either way.
        If dsLoad.Tables("Load").Rows.Count <> 0 Then
            CallShow()
        End If


        LoadMarital()
        SetLabel()


        If dsLoad.Tables("Load").Rows.Count <> 0 Then
            ShowOther()
        End If

        ' Both panels and TabPage3 start disabled, so the form opens read-only whichever toolbar
        ' mode was chosen.
        XpGradientPanel1.Enabled = False
        XpGradientPanel2.Enabled = False
        TabPage3.Enabled = False

        ' Grouping defaults to the first combo field. For Ck_TypeProgram_Eco 3 grouping is skipped
        ' here, and later the grid's groups are cleared as well.
        GroupBy = "Cmb1ID"
        If Ck_TypeProgram_Eco <> 3 Then
            SetGroup()
        End If

        If Lang = "E" Then
            Me.MenuItem2.Text = "Position"
            ' Menu items 3 to 8 take their captions from LabelE entries 0 to 5, one to one.
            Me.MenuItem3.Text = LabelE(0)
            Me.MenuItem4.Text = LabelE(1)
            Me.MenuItem5.Text = LabelE(2)
            Me.MenuItem6.Text = LabelE(3)
            Me.MenuItem7.Text = LabelE(4)
            Me.MenuItem8.Text = LabelE(5)

            ' Grid dropdowns 7 to 13 are pointed at the English position and combo name columns,
            ' both for data and for display.
            Me.GridEX1.DropDowns(7).DataMember = "PositionNameE"

            Me.GridEX1.DropDowns(8).DataMember = "Cmb1NameE"
            Me.GridEX1.DropDowns(9).DataMember = "Cmb2NameE"
            Me.GridEX1.DropDowns(10).DataMember = "Cmb3NameE"
            Me.GridEX1.DropDowns(11).DataMember = "Cmb4NameE"
            Me.GridEX1.DropDowns(12).DataMember = "Cmb5NameE"
            Me.GridEX1.DropDowns(13).DataMember = "Cmb6NameE"


            Me.GridEX1.DropDowns(7).DisplayMember = "PositionNameE"

            Me.GridEX1.DropDowns(8).DisplayMember = "Cmb1NameE"
            Me.GridEX1.DropDowns(9).DisplayMember = "Cmb2NameE"
            Me.GridEX1.DropDowns(10).DisplayMember = "Cmb3NameE"
            Me.GridEX1.DropDowns(11).DisplayMember = "Cmb4NameE"
            Me.GridEX1.DropDowns(12).DisplayMember = "Cmb5NameE"
            Me.GridEX1.DropDowns(13).DisplayMember = "Cmb6NameE"


            Call SetCtrl(Me, ButtonBar1, ButtonBar2, ButtonBarContainerControl1, XpGradientPanel1, Panel1, _
            XpGradientPanel2, GroupBox11, GroupBox12, GroupBox13, GroupBox14, GroupBox15, GroupBox16, GroupBox17, GroupBox18, GroupBox19, _
            GroupBox2, GroupBox20, GroupBox21, TabControl1, GroupBox5, GroupBox22, GroupBox23, GroupBox24, GroupBox25, GroupBox3, GroupBox4, GroupBox6, GroupBox7, GroupBox8, _
            GroupBox9, gbSalary, ButtonBar2, GroupBox10, GroupBox29, GroupBox30, TabPage7, GroupBox34, gbfes)


            ' Grid columns 3 and 4 switch to the English first and last name fields. In GridFix,
            ' column 3 is hidden and column 4 is shown instead.
            Me.GridEX1.RootTable.Columns(3).DataMember = "FnameE"
            Me.GridEX1.RootTable.Columns(4).DataMember = "lnameE"
            Me.GridFix.RootTable.Columns(3).Visible = False
            Me.GridFix.RootTable.Columns(4).Visible = True


            Me.mccEmpType.DropDownList.DisplayMember = "EmpTypeNameE"

            Me.cmbPayType.DropDownList.DisplayMember = "PayTypeNameE"
            Me.cmbBankName.DropDownList.DisplayMember = "BankNameE"
            Me.cmbBranchBank.DropDownList.DisplayMember = "BranchBankNameE"
            Me.cmbTaxType.DropDownList.DisplayMember = "TaxTypeNameE"
            Me.mccMaritalID.DropDownList.DisplayMember = "MaritalE"
            Me.cmbSpouseWS.DropDownList.DisplayMember = "WorkSpouseNameE"
            Me.cmbTaxTypeSP.DropDownList.DisplayMember = "SpouseTaxTypeNameE"
        End If

        ' Button5 and chkOvrPF appear for a listed set of ChkCust values, or whenever
        ' Ck_TypeProgram_Eco is 1, regardless of customer.
        If ChkCust = "atos" Or ChkCust = "aisin" Or ChkCust = "hatari" _
          Or ChkCust = "pwcIAS" Or ChkCust = "ci" Or ChkCust = "ptt" Or ChkCust = "pr" _
          Or ChkCust = "POS" Or ChkCust = "Workplaze" Or ChkCust = "outsource" Or Ck_TypeProgram_Eco = 1 Then
            Button5.Visible = True
            Me.chkOvrPF.Visible = True
        End If
        If ChkCust = "snc" Then
            Button12.Visible = True
        End If


        SelectcmbPayType()

        SelectchkPF()

        ' These four visibility settings apply to every customer: the add-tax button and
        ' MultiColumnCombo1 replace btnTax and cmbBranchTax.
        Me.btnTaxAdd.Visible = True
        Me.btnTax.Visible = False
        Me.MultiColumnCombo1.Visible = True
        cmbBranchTax.Visible = False
        If ChkCust = "daicel" Or ChkCust = "compart" Then
            Btnpfdate.Visible = True
        End If
        If ChkCust = "essilor" Then
            Btnpfdate.Visible = True
            Btnpfdate.Text = "<<>>"
        End If
        ' Selecting each tab page in turn makes every page display once, then the form returns to
        ' the first page. Index 3 is visited before TabPage4 may be removed for Ck_TypeProgram_Eco
        ' 3, so that removal must stay after this sequence.
        TabControl1.SelectedIndex = 1
        TabControl1.SelectedIndex = 2
        TabControl1.SelectedIndex = 3
        TabControl1.SelectedIndex = 0

        ' TabControl2 is cycled the same way through index 1 before settling on index 0.
        TabControl2.SelectedIndex = 1
        TabControl2.SelectedIndex = 0

        TabControl1.SelectedIndex = 0

        If ChkCust = "prilato" Then
            cmbBankName.Size = New System.Drawing.Size(96, 20)
            Button13.Visible = True
        End If

        If ChkCust = "pwcIAS" Then
            chkTaxPWCIAS.Visible = True
        End If

        ' For this ChkCust value, currency data is loaded first and the salary box is narrowed.
        ' This makes room for the currency combo and its third dropdown column, while the plain
        ' currency label is hidden.
        If ChkCust = "kpmg" Then
            GetCurrency()
            chkTaxPWCIAS.Visible = True
            chkTaxPWCIAS.Text = "สัญญาจ้าง"

            txtMT.Visible = True
            Label87.Visible = True
            MMCurrancy.Visible = True
            Label26.Visible = False
            Me.MMCurrancy.DropDownList.Columns(2).Visible = True

            Button15.Visible = True
            txtSalary.Size = New System.Drawing.Size(80, 20)
            Me.MMCurrancy.Size = New System.Drawing.Size(68, 20)
            Me.MMCurrancy.Location = New System.Drawing.Point(152, 13)
        End If

        If ChkCust = "breaktax" Or ChkCust = "sapura" Or ChkCust = "arccrop" Or ChkCust = "outsource" Then
            chkTaxPWCIAS.Visible = True
            chkTaxPWCIAS.Text = "สัญญาจ้าง"
            Me.txtMT.Visible = True
            Me.Label87.Visible = True

        End If
        If Lang = "E" Then
            Label78.Text = "ID no.(in case supporting parents)"
            chkFather.Text = "Father"
            chkMather.Text = "Mother"
            chkInsF.Text = "Insurance of  father"
            chkInsM.Text = "Insurance of  mather"
            Label147.Text = "People"
            Label148.Text = "People"
            Label59.Text = "People"
            TabPage5.Text = "Personal allowance"
            TabPage6.Text = "Spouse allowance"
            chkMarried.Text = "Husband and wife Not Available throughout the tax year"


        End If

        If ChkCust = "casino" Then
            MMCurrancy.Visible = True
            Label26.Visible = False
        End If

        If ChkCust = "pithak" Then
            If EACC = False Then
                txtAccountNO.Enabled = False
            End If
        End If
        If ChkCust = "vannachai" Or ChkCust = "kvInter" Or ChkCust = "siamfurukawa" Then
            Button14.Visible = True
        End If
        ' Appending "" turns a null BankNameID into an empty string, so Val gives 0 and the test
        ' fails instead of raising an error. The button and checkbox appear only when the ID is
        ' exactly 33.
        If ChkCust = "laemthongoil" AndAlso Val(dsLoadDetail.Tables("LoadDetail").Rows(0).Item("BankNameID") & "") = 33 Then '' กสิกรไทย
            Button14.Visible = True
            chkDup.Visible = True
        End If
        If ChkCust = "bangchan" Then
            GroupBox27.Visible = True
        End If

        If ChkCust = "kvInter" Then
            GroupBox27.Visible = True
            GroupBox27.Location = New System.Drawing.Point(262, 88)
            ' Same placement and sizing as used for the other ChkCust value further down, so both
            ' show the commission rate fields in the same spot.
            GroupBox27.Size = New System.Drawing.Point(314, 64)
            Label74.Visible = True
            Label81.Visible = True
            txtratecomB.Visible = True
        End If


        If ChkCust = "transition" Then
            GroupBox18.Visible = True
        End If

        If ChkCust = "siamlaser" Then
            GroupBox27.Visible = True
            GroupBox27.Location = New System.Drawing.Point(262, 88)
            GroupBox27.Size = New System.Drawing.Point(314, 64)
            Label74.Visible = True
            Label81.Visible = True
            txtratecomB.Visible = True
            Label71.Text = "บาท"
            Label81.Text = "บาท"
        End If

        ' Has to run before the English check below, which compares the captions this call may
        ' have loaded.
        Call GetReduceFestival()
        If Lang = "E" Then
            ' Only the two known default Thai captions are replaced. Any other caption loaded from
            ' the company settings is left as stored.
            If LblFes1.Text = "สินค้าการศึกษา//อุปกรณ์กีฬา" Then
                LblFes1.Text = "Educational product//Sports equipment"
            End If
            If LblShopping.Text = "ค่าใช้จ่ายที่เกิดขึ้นจริงบ้านหลังแรก" Then
                LblShopping.Text = "The cost to the actual first home"
            End If
        End If
        ' Ck_TypeProgram_Eco 3 drops TabPage4 entirely and hides the fields and button tied to the
        ' cost center. It also clears grid grouping, matching the skipped SetGroup call above.
        If Ck_TypeProgram_Eco = 3 Then
            Me.TabControl1.TabPages.Remove(Me.TabPage4)
            Chk95.Visible = False
            Label19.Visible = False
            Me.mccCostCenter.Visible = False
            Me.Button3.Visible = False
            Me.GridEX1.RootTable.Groups.Clear()
        End If

        If ChkCust = "bfcoffee" Then
            btnSalarycode.Visible = True
            mccSalarycode.Visible = True
            Label65.Visible = True
            Label65.Text = "รหัสเงินเดือน"
            mccSalarycode.Location = New Point(321, 260)
        End If
        If ChkCust = "kobe" Then
            btnSalarycode.Visible = True
            btnSalarycode.Location = New Point(88, 99)
            btnSalarycode.Size = New Size(85, 21)
            Label65.Visible = True
            Label65.Text = "เลขที่บัญชีเงินกู้"
        End If
        If ChkCust = "nikon" Then
            Label26.Text = "LAK"
        End If
        ' For this ChkCust value, GroupBox18 is rearranged into rate-only rows. The baht amount
        ' boxes and the second radio options are hidden, and a second date picker is added beside
        ' the company rate.
        If ChkCust = "agcauto" Then
            Me.GroupBox18.Visible = True
            GroupBox18.Text = "กองทุนสงเคราะห์พนักงาน"
            RadioButton3.Visible = False

            txtShare_EBaht.Visible = False
            Label83.Visible = False


            txtShare_CBaht.Visible = False
            Label84.Visible = False


            Label115.Visible = True
            CalendarCombo3.Visible = True


            RadioButton4.Visible = False

            chksaving_a.Visible = True
            chksaving_a.Location = New Point(15, 28)

            Label166.Location = New Point(42, 18)
            txtShare_ERate.Location = New Point(87, 15)
            Label167.Location = New Point(129, 18)
            Label169.BringToFront()
            txtShare_ERate.BringToFront()

            Label168.Location = New Point(129, 47)
            Label169.Location = New Point(42, 47)
            txtShare_CRate.Location = New Point(87, 44)


            Label85.Location = New Point(145, 18)
            CalendarCombo2.Size = New Size(108, 23)
            CalendarCombo2.Location = New Point(215, 15)
            txtShare_CRate.BringToFront()


            Label115.Location = New Point(145, 47)
            CalendarCombo3.Size = New Size(108, 23)
            CalendarCombo3.Location = New Point(215, 44)
            Label115.Text = "วันที่ออกกองทุน"



        End If
        ' The SSF label and textbox are placed and sized here for every customer, after all the
        ' customer-specific moves above.
        Label113.Location = New Point(9, 121)
        Label113.Size = New Point(143, 13)
        txtSSF.Location = New Point(193, 117)
        txtSSF.Size = New Point(80, 20)
        If ChkCust = "henglising" Then
            ' The bank name, branch, account number and Button4 are enabled or disabled together
            ' according to EditBank. The state is set both ways, so nothing from earlier code
            ' carries over.
            If EditBank = False Then
                Me.cmbBankName.Enabled = False
                Me.txtAccountNO.Enabled = False
                Me.cmbBranchBank.Enabled = False
                Me.Button4.Enabled = False
            Else
                Me.cmbBankName.Enabled = True
                Me.txtAccountNO.Enabled = True
                Me.cmbBranchBank.Enabled = True
                Me.Button4.Enabled = True
            End If
        End If
        If ChkCust = "nippon" Then


            Label65.Visible = True
            txtPrepaidNo.Visible = True
            btnSalarycode.Visible = True
            Label65.Text = "Email Slip"
        End If


        If ChkCust = "iclean" Then
            txtPrepaidNo.Visible = True

            Label65.Visible = True
            Label65.Text = "บัตรเงินสด"
            chktopup.Visible = True
            txtPrepaidNo.Size = New Size(84, 20)
            txtPrepaidNo.Location = New Point(336, 260)
        End If

        ' This layout keeps only the baht amount inputs in a shrunken GroupBox18. All rate boxes,
        ' radio options and the date field are hidden, and the remaining labels are moved to the
        ' left.
        If ChkCust = "sm" Then
            Me.GroupBox18.Visible = True


            GroupBox18.Size = New System.Drawing.Size(150, 69)
            RadioButton3.Visible = False
            RadioButton4.Visible = False
            txtShare_ERate.Visible = False
            Label167.Visible = False
            txtShare_CRate.Visible = False
            Label168.Visible = False
            Label85.Visible = False
            CalendarCombo2.Visible = False
            Label166.Location = New Point(6, 22)
            Label169.Location = New Point(6, 46)
            txtShare_CBaht.Location = New Point(83, 44)
            Label84.Location = New Point(124, 49)
            Me.GroupBox18.Text = "จำนวนเงินกองทุนสูงสุด"
        End If

    End Sub
    ''' <summary>
    ''' Loads the company's festival and shopping captions into four labels, then shows or hides
    ''' each label and its input box together. With no settings row, the labels keep their existing
    ''' text, and visibility follows that text.
    ''' </summary>
    Public Sub GetReduceFestival()
        Try
            ds.Tables("ReduceFestival").Clear()
        Catch ex As Exception

        End Try
        sqlStr = " Select * from PR_ConfigReduceFestival where ID_Company = " & CompanyID
        da.GetDataset(ds, sqlStr, "ReduceFestival")
        If ds.Tables("ReduceFestival").Rows.Count <> 0 Then
            LblFes1.Text = ds.Tables("ReduceFestival").Rows(0)("Festival_Label")
            Lblfes2.Text = ds.Tables("ReduceFestival").Rows(0)("Festival_1_Label")
            Lblfes3.Text = ds.Tables("ReduceFestival").Rows(0)("Festival_2_Label")
            LblShopping.Text = ds.Tables("ReduceFestival").Rows(0)("Shopping_Label")
        End If
        ' An empty caption means the deduction is not in use, so both the label and its textbox
        ' are hidden. For example, an empty Festival_1_Label hides Lblfes2 and txtfes_1, while the
        ' other pairs stay shown if they have text.
        If LblFes1.Text = "" Then
            LblFes1.Visible = False
            txtfes.Visible = False
        Else
            LblFes1.Visible = True
            txtfes.Visible = True
        End If
        If Lblfes2.Text = "" Then
            Lblfes2.Visible = False
            txtfes_1.Visible = False
        Else
            Lblfes2.Visible = True
            txtfes_1.Visible = True
        End If
        If Lblfes3.Text = "" Then
            Lblfes3.Visible = False
            txtfes_2.Visible = False
        Else
            Lblfes3.Visible = True
            txtfes_2.Visible = True
        End If
        If LblShopping.Text = "" Then
            LblShopping.Visible = False
            txtShopping.Visible = False
        Else
            LblShopping.Visible = True
            txtShopping.Visible = True
        End If
    End Sub
#End Region
End Class
