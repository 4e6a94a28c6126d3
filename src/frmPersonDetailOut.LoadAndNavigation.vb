' Shows the record of a resigned employee and sets up which parts of the form can be used. The
' form's Load handler applies the language and the salary, menu and customer settings, then loads
' the employee list into dsLoad and binds the edit controls to its "Load" table. It then loads the
' pay, marital and fixed-amount data for whichever person the bindings put in txtPersonID.
' SetDataBindings must run after LoadNavigation, and the detail loaders must run after
' SetDataBindings, because they read txtPersonID. Option Compare Text makes every string "=" in
' this file ignore case, including the Lang and ChkCust tests.
Option Compare Text

Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls
Imports Janus.Windows.CalendarCombo.Dictionary
Imports Janus.Windows.EditControls
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing


Partial Public Class frmPersonDetailOut
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enables or disables group boxes from the current user's 'PR' menu rights. Each of the codes
    ''' 065, 066 and 067 is handled only when exactly one row matches it. The blocks run in that
    ''' order and touch overlapping boxes, so a later matching block overrides an earlier one. For
    ''' example, a user with only 066 ends with GroupBox20, 11, 22, 3, 4 and 6 enabled and
    ''' GroupBox24, 25, 19, 21, 16, 17, 23 and 8 disabled.
    ''' </summary>
    Sub OpenMenu()
        Dim Sqladp As Mydata
        Dim DsAt As New DataSet
        Sqladp = New Mydata(adoConn)

        ' UserID is joined straight into the SQL text, and the rows land in the "ADM_CkMenu" table
        ' of a local DataSet that is used only inside this method.
        sqlStr = " SELECT     ADM_Menu.Menu_Prog, ADM_Menu.Menu_Code, ADM_Menu.Menu_NameT, ADM_Menu.Menu_NameE, ADM_Menu.FormName, " & _
                "        ADM_ckMenu.ID_User  , FormName,CkView " & _
                " FROM         ADM_Menu INNER JOIN ADM_ckMenu ON ADM_Menu.ID_Menu = ADM_ckMenu.ID_Menu" & _
                " WHERE     (ADM_ckMenu.ID_User = " & UserID & " ) AND (ADM_Menu.Menu_Prog = 'PR') "
        Sqladp.GetDataset(DsAt, sqlStr, "ADM_CkMenu")

        ' Two or more rows with code 065 make Length 2, which skips this block completely rather
        ' than enabling anything.
        Dim result() As DataRow = DsAt.Tables("ADM_CkMenu").Select("Menu_Code = '065' ")
        If result.Length = 1 Then
            OpenMenu3(GroupBox19, result.Length)
            OpenMenu3(GroupBox23, result.Length)
            OpenMenu3(GroupBox16, result.Length)
            OpenMenu3(GroupBox17, result.Length)
            OpenMenu3(GroupBox8, result.Length)

            If result.Length = 1 Then
                OpenMenu3(GroupBox24, 1)
                OpenMenu3(GroupBox25, 1)
            Else
                OpenMenu3(GroupBox24, 0)
                OpenMenu3(GroupBox25, 0)
            End If
            OpenMenu3(GroupBox11, 0)
            OpenMenu3(GroupBox22, 0)
            OpenMenu3(GroupBox3, 0)
            OpenMenu3(GroupBox4, 0)
            OpenMenu3(GroupBox6, 0)
            OpenMenu3(GroupBox20, 0)
            OpenMenu3(GroupBox21, 0)
            OpenMenu3(GroupBox11, 0)
            OpenMenu3(GroupBox22, 0)
        End If

        ' GroupBox24 and 25 are first enabled in this block and then disabled again further down,
        ' so 066 alone leaves them disabled.
        Dim result1() As DataRow = DsAt.Tables("ADM_CkMenu").Select("Menu_Code = '066' ")
        If result1.Length = 1 Then
            OpenMenu3(GroupBox20, result1.Length)
            If result1.Length = 1 Then
                OpenMenu3(GroupBox24, 1)
                OpenMenu3(GroupBox25, 1)
            Else
                OpenMenu3(GroupBox24, 0)
                OpenMenu3(GroupBox25, 0)
            End If
            OpenMenu3(GroupBox11, result1.Length)
            OpenMenu3(GroupBox22, result1.Length)
            OpenMenu3(GroupBox3, result1.Length)
            OpenMenu3(GroupBox4, result1.Length)
            OpenMenu3(GroupBox6, result1.Length)

            OpenMenu3(GroupBox24, 0)
            OpenMenu3(GroupBox25, 0)
            OpenMenu3(GroupBox19, 0)
            OpenMenu3(GroupBox21, 0)
            OpenMenu3(GroupBox11, result1.Length)
            OpenMenu3(GroupBox22, result1.Length)
            OpenMenu3(GroupBox6, result1.Length)
            OpenMenu3(GroupBox3, result1.Length)
            OpenMenu3(GroupBox4, result1.Length)
            OpenMenu3(GroupBox16, 0)
            OpenMenu3(GroupBox17, 0)
            OpenMenu3(GroupBox23, 0)
            OpenMenu3(GroupBox8, 0)
            OpenMenu3(GroupBox22, result1.Length)
            OpenMenu3(GroupBox4, result1.Length)
            OpenMenu3(GroupBox6, result1.Length)
            OpenMenu3(GroupBox3, result1.Length)
        End If

        ' Code 067 disables every other box it names and leaves only GroupBox21 enabled. The
        ' salary boxes 24 and 25 come back only when CkVSalary is True.
        Dim result2() As DataRow = DsAt.Tables("ADM_CkMenu").Select("Menu_Code = '067' ")
        If result2.Length = 1 Then
            OpenMenu3(GroupBox21, result2.Length)
            OpenMenu3(GroupBox24, 0)
            OpenMenu3(GroupBox25, 0)
            OpenMenu3(GroupBox19, 0)
            OpenMenu3(GroupBox20, 0)
            OpenMenu3(GroupBox11, 0)
            OpenMenu3(GroupBox22, 0)
            OpenMenu3(GroupBox6, 0)
            OpenMenu3(GroupBox3, 0)
            OpenMenu3(GroupBox4, 0)
            OpenMenu3(GroupBox16, 0)
            OpenMenu3(GroupBox17, 0)
            OpenMenu3(GroupBox23, 0)
            OpenMenu3(GroupBox8, 0)
            If CkVSalary = True Then
                OpenMenu3(GroupBox24, 1)
                OpenMenu3(GroupBox25, 1)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sets Visible through late binding, because TmpMenu is typed Object. Any value other than 1
    ''' hides the control, and an object without a Visible property fails at run time.
    ''' </summary>
    Private Sub OpenMenu2(ByVal TmpMenu As Object, ByVal TmpValue As Integer)

        If TmpValue = 1 Then
            TmpMenu.Visible = True
        Else
            TmpMenu.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same as OpenMenu2 but for Enabled: 1 enables and any other value, such as 0 or 2, disables.
    ''' </summary>
    Private Sub OpenMenu3(ByVal TmpMenu As Object, ByVal TmpValue As Integer)

        If TmpValue = 1 Then
            TmpMenu.Enabled = True
        Else
            TmpMenu.Enabled = False
        End If


    End Sub
    ''' <summary>
    ''' Runs once when the form loads and fixes the form's layout, captions, rights and first
    ''' displayed person.
    ''' </summary>
    Private Sub frmPersonDetailOut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

        ' Reads the provident-fund setting for CompanyID into the shared ds DataSet under
        ' "ConfigPF".
        sqlStr = "select ProvidentFDate from PR_ConfigProvidentFund Where ID_Company = " & CompanyID & " "
        Try
            ' The first time, ds has no "ConfigPF" table, so Tables returns Nothing and the
            ' exception is swallowed. On later loads, the old rows are cleared before the refill.
            ds.Tables("ConfigPF").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "ConfigPF")

        ' With no PR_ConfigProvidentFund row for the company the labels keep their defaults.
        ' Under Option Compare Text the "A" test ignores case.
        If ds.Tables("ConfigPF").Rows.Count > 0 AndAlso ds.Tables("ConfigPF").Rows(0).Item("ProvidentFDate") = "A" Then
            rbPF_ECalYr.Text = "คำนวณจากอายุพนักงาน"
            rbPF_CCalYr.Text = "คำนวณจากอายุพนักงาน"
        End If

        ' Without view rights the salary box is hidden. Without edit rights, in the next check, it
        ' stays visible but disabled. Both checks also hide GroupBox24 and 25.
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

        ' OpenMenu only changes Enabled, so boxes hidden above stay hidden whatever the menu
        ' rights say.
        If CkMenu = True Then
            OpenMenu()
        End If
        Me.Dock = DockStyle.Fill

        ' Moves the person grid and the photo into the first group of each button bar and fills
        ' that group.
        ButtonBar1.Groups(0).ContainerControl.Controls.Add(GridEX1)
        GridEX1.Dock = DockStyle.Fill
        ButtonBar2.Groups(0).ContainerControl.Controls.Add(PictureBox1)
        PictureBox1.Dock = DockStyle.Fill

        ckLoad = "Load"

        Call LoadCombo()

        '------------Load Data -------------------------------------------
        Call LoadNavigation()
        ' Binds the controls to the rows LoadNavigation just fetched. This gives txtPersonID the
        ' first person's ID, which the calls from LoadNavigationDetail onward depend on.
        Call SetDataBindings()
        ' Program types 2 and 3 use the Eco toolbar. Other types pass the add, edit and delete
        ' rights stored at index 132. An empty list gets an exit-only toolbar and default tax and
        ' provident-fund choices, because no row exists to supply them.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            If dsLoad.Tables("Load").Rows.Count = 0 Then
                Call ToolsBarADEEco(Me.tlbMenubar, mDBType.ExitOnly)
                rdiTaxModeC.Select()
                rbPF_ECalEach.Select()
                rbPF_CCalEach.Select()
            Else
                Call ToolsBarADEEco(Me.tlbMenubar, mDBType.EditOnly)
            End If
        Else
            If dsLoad.Tables("Load").Rows.Count = 0 Then
                Call ToolsBarADE(Me.tlbMenubar, mDBType.ExitOnly, CkAdd(132), CkEdit(132), CkDel(132))
                rdiTaxModeC.Select()
                rbPF_ECalEach.Select()
                rbPF_CCalEach.Select()
            Else
                Call ToolsBarADE(Me.tlbMenubar, mDBType.EditOnly, CkAdd(132), CkEdit(132), CkDel(132))
            End If
        End If

        ' Each of these reads txtPersonID or the current binding position, so they must stay after
        ' SetDataBindings.
        Call LoadNavigationDetail()
        Call SetDataBindingsDetail()
        Call CallShow()
        Call LoadMarital()
        Call SetLabel()
        Call ShowOther()
        '----------------------------------------------------------------

        XpGradientPanel1.Enabled = False
        ' Both panels and the third tab page are disabled on load, so their controls can't be
        ' changed directly.
        XpGradientPanel2.Enabled = False
        TabPage3.Enabled = False

        ' Selecting tabs 1 and 2 before returning to 0 shows each page once. WinForms only fills
        ' the bound controls on a tab page after that page has been shown.
        Me.TabControl1.SelectedIndex = 1
        Me.TabControl1.SelectedIndex = 2
        Me.TabControl1.SelectedIndex = 0
        ' Grouping starts on Cmb1ID. Program type 3 skips SetGroup, so no grouping is applied
        ' there.
        GroupBy = "Cmb1ID"

        If Ck_TypeProgram_Eco = 3 Then

        Else
            Call SetGroup()
        End If

        If Lang = "E" Then
            MenuItem2.Text = "Position"
            MenuItem3.Text = LabelE(0)
            MenuItem4.Text = LabelE(1)
            MenuItem5.Text = LabelE(2)
            MenuItem6.Text = LabelE(3)
            MenuItem7.Text = LabelE(4)
            MenuItem8.Text = LabelE(5)
            ' App.SetCtrl is handed the form and its containers when the language is English.
            Call App.SetCtrl(Me, ButtonBar1, ButtonBar2, GroupBox23, Panel1, GroupBox17, GroupBox11, GroupBox12, GroupBox13, GroupBox14, GroupBox15, GroupBox16, GroupBox17, GroupBox18, GroupBox19, GroupBox2, GroupBox20, GroupBox21, TabControl1, GroupBox5, GroupBox22, GroupBox23, GroupBox24, GroupBox25, GroupBox3, GroupBox4, GroupBox6, GroupBox7, GroupBox8, GroupBox9, gbSalary, ButtonBar2, GroupBox26, GroupBox1, GroupBox10, XpGradientPanel3, Me.TabPage5, Me.TabPage6)

            ' The grid's name columns 3 and 4 are pointed at the English name fields.
            ' LoadNavigation does the same with "LnameE".
            GridEX1.RootTable.Columns(3).DataMember = "FnameE"
            GridEX1.RootTable.Columns(4).DataMember = "lnameE"

            GridFix.RootTable.Columns(3).Visible = False
            GridFix.RootTable.Columns(4).Visible = True

            chkNation.Text = "Foreigner"

            Label147.Text = "People"
            Label148.Text = "People"

            ' Drop-downs 7 to 13 switch both their data and display members to the English name
            ' columns for position and Cmb1 to Cmb6.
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

        ' Under Option Compare Text these matches ignore case, so a ChkCust of "ATOS" or "HATARI"
        ' also shows Button5 and chkOvrPF. Program type 1 shows them for any customer.
        If ChkCust = "atos" Or ChkCust = "aisin" Or ChkCust = "snc" Or ChkCust = "hatari" Or ChkCust = "pwcIAS" Or ChkCust = "ci" Or ChkCust = "ptt" Or ChkCust = "pr" Or ChkCust = "POS" Or ChkCust = "Workplaze" Or ChkCust = "outsource" Or Ck_TypeProgram_Eco = 1 Then
            Button5.Visible = True
            chkOvrPF.Visible = True
        End If

        ' These visibility settings apply whatever the language or customer.
        btnTaxAdd.Visible = True
        btnTax.Visible = False

        MultiColumnCombo1.Visible = True
        cmbBranchTax.Visible = False

        chkTax3.Enabled = True

    End Sub

    ''' <summary>
    ''' Fills the spouse fields and the fixed-income grid for the person at the current binding
    ''' position, and totals income with salary. It does nothing when the list is empty.
    ''' </summary>
    Sub ShowOther()

        If dsLoad.Tables("Load").Rows.Count = 0 Then
        Else
            ' The currency manager's Position is used as the index into Rows. Appending "" turns a
            ' DBNull field into an empty string.
            txtFNameSW.Text = dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position).Item("MateFname") & ""
            txtLNameSW.Text = dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position).Item("MateLname") & ""
            txtIdentitySW.Text = dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position).Item("MateIdentity") & ""
            ' Val turns the salary text into a number, and the format keeps at least two integer
            ' digits. For example, 25000 gives "25,000.00", 5 gives "05.00" and an empty text
            ' gives "00.00".
            txtSalary2.Text = Format(Val(txtSalary.Text), "##,#00.00")

            ' Each fixed amount is multiplied by its IncomeTypeNum before it reaches the grid. A
            ' blank txtPersonID gives Val 0, so the query filters on PersonID 0.
            sqlStr = "  SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeCode, PR_ConfigIncome.IncomeNameT," & _
                            "PR_ConfigIncome.IncomeNameT, (PRT_AmountFix.AmountMoney * IncomeTypeNum ) as AmountMoney , Period1 , Period2 , Period3 , Period4 ,Period5 " & _
                            " FROM PR_ConfigIncome INNER JOIN " & _
                            "                      PRT_AmountFix ON PR_ConfigIncome.IncomeAuto = PRT_AmountFix.IncomeAuto " & _
                            " where id_company = " & CompanyID & " and PersonID = " & Val(txtPersonID.Text) & " "

            Try
                ds.Tables("AmountFix").Clear()
            Catch ex As Exception
            End Try

            da.GetDataset(ds, sqlStr, "AmountFix")
            GridFix.SetDataBinding(ds, "AmountFix")
            ' The sum of GridFix's sixth column is added to the salary. For example, fixed amounts
            ' of 1,500 and a salary of 20,000 show "21,500.00".
            txtTotalSalary.Text = Format(GridFix.GetTotal(GridFix.RootTable.Columns(5), AggregateFunction.Sum) + Val(txtSalary.Text), "##,#00.00")
        End If
    End Sub

    ''' <summary>
    ''' Loads the employee list for the navigation grid and the bindings, ordered by PersonCode so
    ''' the first row bound is the lowest code. Both language branches select the same columns, and
    ''' only the English branch remaps the grid's name columns.
    ''' </summary>
    Sub LoadNavigation()
        If Lang = "E" Then
            ' The personpic column is returned as null, and the photo is loaded separately by
            ' ShowPic. WhereUser, WhereCompany, WherePersonStatus0 and WhereChkDelete1 are
            ' concatenated directly after "where".
            sqlStr = "select PNT_Person.ChkNation,PNT_Person.PositionID,PNT_Person.SexID ,PNT_Person.PersonID, null as personpic , " & _
              "PNT_Person.PersonCode,PNT_Person.PersonCardID, PNT_Person.InitialID,PNT_Person.FnameT, " & _
              "PNT_Person.LnameT, PNT_Person.FnameE,PNT_Person.LnameE,PNT_Person.Salary, PNT_Person.Cmb1ID, " & _
              "PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.Cmb6ID, " & _
              "PNT_Person.IdentityID, PNT_Person.StartDate, PNT_Person.PassDate, " & _
              "PNT_Person.TaxID, PNT_Person.SSFID, PNT_Person.PFID,PNT_Person.TypeProcessSalary,PNT_Person.EmpTypeID , MateFname, MateLname , MateInitial , " & _
              "MateIdentity ,FatherIden , MotherIden ,EndDate " & _
              "FROM PNT_Person  where " & _
                   WhereUser & _
                   WhereCompany & _
                   WherePersonStatus0 & _
                   WhereChkDelete1 & _
              " order by Pnt_Person.Personcode"

            GridEX1.RootTable.Columns(3).DataMember = "FnameE"
            GridEX1.RootTable.Columns(4).DataMember = "LnameE"
        Else

            sqlStr = "select PNT_Person.ChkNation,PNT_Person.PositionID,PNT_Person.SexID ,PNT_Person.PersonID, null as personpic , " & _
             "PNT_Person.PersonCode,PNT_Person.PersonCardID, PNT_Person.InitialID,PNT_Person.FnameT, " & _
             "PNT_Person.LnameT, PNT_Person.FnameE,PNT_Person.LnameE,PNT_Person.Salary, PNT_Person.Cmb1ID, " & _
             "PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.Cmb6ID, " & _
             "PNT_Person.IdentityID, PNT_Person.StartDate, PNT_Person.PassDate, " & _
             "PNT_Person.TaxID, PNT_Person.SSFID, PNT_Person.PFID,PNT_Person.TypeProcessSalary,PNT_Person.EmpTypeID , MateFname, MateLname , MateInitial , " & _
             "MateIdentity ,FatherIden , MotherIden ,EndDate " & _
             " FROM PNT_Person  where " & _
                WhereUser & _
                WhereCompany & _
                WherePersonStatus0 & _
                WhereChkDelete1 & _
             " order by Pnt_Person.Personcode"
        End If

        ' The grid and the controls bound in SetDataBindings share dsLoad's "Load" table. Moving
        ' in the grid therefore moves the same binding position that ShowOther reads.
        daLoad.GetDataset(dsLoad, sqlStr, "Load")
        GridEX1.SetDataBinding(dsLoad, "Load")
    End Sub

    ''' <summary>
    ''' Loads the PRT_DataPay rows and the photo for the person currently in txtPersonID.
    ''' </summary>
    Sub LoadNavigationDetail()
        Try
            ' As with ConfigPF, clearing fails harmlessly on the first call, when the table does
            ' not exist yet.
            dsLoadDetail.Tables("LoadDetail").Clear()
        Catch ex As Exception
        End Try
        ' The comparison is evaluated inside Trim, so the test is whether the text is non-empty.
        ' With no person, the same query runs with PersonID 0.
        If Trim(txtPersonID.Text <> "") Then
            sqlStr = "select * from PRT_DataPay where PersonID= " & Val(txtPersonID.Text) & "  "
        Else
            sqlStr = "select * from PRT_DataPay where PersonID= 0  "
        End If
        daLoadDetail.GetDataset(dsLoadDetail, sqlStr, "LoadDetail")

        ' Val of an empty text passes 0 to ShowPic.
        Call ShowPic(Val(txtPersonID.Text))

    End Sub

    ''' <summary>
    ''' Loads the person's marital record from PNT_PersonDetail and binds the marital combo to it.
    ''' </summary>
    Sub LoadMarital()
        Try
            dsMarital.Tables("Marital").Clear()
        Catch ex As Exception
        End Try
        If Trim(txtPersonID.Text <> "") Then
            sqlStr = "select PNM_Marital.*  from PNM_Marital INNER JOIN PNT_PersonDetail ON PNM_Marital.MaritalID =PNT_PersonDetail.MaritalID where PersonID= " & Val(txtPersonID.Text) & " "
        Else
            sqlStr = "select PNM_Marital.*  from PNM_Marital INNER JOIN PNT_PersonDetail ON PNM_Marital.MaritalID =PNT_PersonDetail.MaritalID where PersonID= 0 "
        End If
        daMarital.GetDataset(dsMarital, sqlStr, "Marital")

        ' The old binding is cleared first, because adding a second binding to the same "Value"
        ' property throws.
        mccMaritalID.DataBindings.Clear()
        mccMaritalID.DataBindings.Add("Value", dsMarital, "Marital.MaritalID")
    End Sub

    ''' <summary>
    ''' Binds every person field to the current row of dsLoad "Load", so all these controls follow
    ''' one shared position. ClearBinding runs first, so that repeated calls do not add duplicate
    ''' bindings.
    ''' </summary>
    Private Sub SetDataBindings()

        Call ClearBinding()

        mccEmpType.DataBindings.Add("Value", dsLoad, "Load.EmpTypeID")

        txtPersonID.DataBindings.Add("Text", dsLoad, "Load.PersonID")
        txtPersonCode.DataBindings.Add("Text", dsLoad, "Load.PersonCode")
        txtPersonCardID.DataBindings.Add("Text", dsLoad, "Load.PersonCardID")

        mccInitial.DataBindings.Add("Value", dsLoad, "Load.InitialID")
        txtFNameT.DataBindings.Add("Text", dsLoad, "Load.FNameT")
        txtLNameT.DataBindings.Add("Text", dsLoad, "Load.LNameT")

        txtFNameE.DataBindings.Add("Text", dsLoad, "Load.FNameE")
        txtLNameE.DataBindings.Add("Text", dsLoad, "Load.LNameE")

        mccCmb1.DataBindings.Add("Value", dsLoad, "Load.Cmb1ID")
        mccCmb2.DataBindings.Add("Value", dsLoad, "Load.Cmb2ID")
        mccCmb3.DataBindings.Add("Value", dsLoad, "Load.Cmb3ID")
        mccCmb4.DataBindings.Add("Value", dsLoad, "Load.Cmb4ID")
        mccCmb5.DataBindings.Add("Value", dsLoad, "Load.Cmb5ID")
        mccCmb6.DataBindings.Add("Value", dsLoad, "Load.Cmb6ID")

        mccPosition.DataBindings.Add("Value", dsLoad, "Load.PositionID")
        chkNation.DataBindings.Add("Checked", dsLoad, "Load.chkNation")

        ' The date pickers bind through "bindablevalue" rather than Text.
        dtpStartDate.DataBindings.Add("bindablevalue", dsLoad, "Load.StartDate")
        dtpPassDate.DataBindings.Add("bindablevalue", dsLoad, "Load.PassDate")
        dtpOut.DataBindings.Add("bindablevalue", dsLoad, "Load.EndDate")

        txtIdentityID.DataBindings.Add("Text", dsLoad, "Load.IdentityID")
        txtTaxID.DataBindings.Add("Text", dsLoad, "Load.TaxID")
        txtSSFID.DataBindings.Add("Text", dsLoad, "Load.SSFID")
        txtPFID.DataBindings.Add("Text", dsLoad, "Load.PFID")

        txtSalary.DataBindings.Add("Text", dsLoad, "Load.Salary")


        ' The spouse fields are bound here and also set directly by ShowOther from the same row.
        txtFNameSW.DataBindings.Add("Text", dsLoad, "Load.MateFname")
        txtLNameSW.DataBindings.Add("Text", dsLoad, "Load.MateLname")
        txtIdentitySW.DataBindings.Add("Text", dsLoad, "Load.MateIdentity")


    End Sub

End Class
