' Shows and sets up the company's payroll calculation settings. On load it adds the SSFYKK column
' to PR_ConfigPayroll and reads the company's joined PR_ConfigCompany/PR_ConfigPayroll row into
' the "Load" table of dsLoad. If no row exists, BootData inserts a row of defaults and the row is
' read again. Text boxes are then bound directly to columns of that table, while ShowCheck sets
' the radio buttons and check boxes once from single-letter codes. Option Compare Text makes every
' string = and <> here case-insensitive, so "p" in SSFCal also selects the period button.
Option Compare Text

Partial Public Class frmConfigCal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Data access object built on the shared adoConn; LoadNavigation fills dsLoad through it and
    ''' ShowCheck reads column values through its DS_GetColum.
    ''' </summary>
    Dim daLoad As New Mydata(adoConn)
    ''' <summary>
    ''' Holds the "Load" table that LoadNavigation fills, SetDataBindings binds to and ShowCheck
    ''' reads; all three name the table by that string, so it must match in each.
    ''' </summary>
    Dim dsLoad As New DataSet

    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbTax_CalMonth As System.Windows.Forms.RadioButton
    Friend WithEvents rbTax_CalPeriod As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSSFMin As System.Windows.Forms.TextBox
    Friend WithEvents txtSSFMax As System.Windows.Forms.TextBox
    Friend WithEvents ChkOTSpacial As System.Windows.Forms.CheckBox
    Friend WithEvents GBIncomeRegular As System.Windows.Forms.GroupBox
    Friend WithEvents ChkIncomeRegular As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPROT As System.Windows.Forms.CheckBox
    Friend WithEvents GBOTR As System.Windows.Forms.GroupBox
    Friend WithEvents chkOTR As System.Windows.Forms.CheckBox
    Friend WithEvents GbPeramountfix As System.Windows.Forms.GroupBox
    Friend WithEvents ChkPeramountfix As System.Windows.Forms.CheckBox
    Friend WithEvents txtSSFMin_C As System.Windows.Forms.TextBox
    Friend WithEvents txtSSFMax_C As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkTaxResign As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkChayoloan As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkTaxRD_New As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPRAB_L As System.Windows.Forms.CheckBox
    Friend WithEvents chk30 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Order matters here: the SSFYKK column is added before the first read, and a payroll row is
    ''' ensured before bindings and check states are set from it.
    ''' </summary>
    Private Sub frmConfigCal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Program types 2 and 3 hide GroupBox10 and get the Eco toolbar further down; type 3 also
        ' hides more groups at the end.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            GroupBox10.Visible = False
        End If
        Me.Left = 0
        Me.Top = 0


        ' The caption goes on FMain, not on this form, in English or Thai depending on Lang.
        If Lang = "E" Then
            FMain.Text = ModulClass.ModuleNameCompany & "[ Calculate Setting ]"

        Else
            FMain.Text = ModulClass.ModuleNameCompany & "[ ตั้งค่าการคำนวณ ]"
        End If
        ' Only these two ChkCust codes see chk30, but ShowCheck still sets its state from Chk30
        ' whether it is shown or not.
        If ChkCust = "welvelia" Or ChkCust = "dorbenor" Then
            chk30.Visible = True
        End If

        Me.Dock = System.Windows.Forms.DockStyle.Fill


        ' These captions are assigned after App.SetCtrl, so they are the ones that end up
        ' displayed in English.
        If Lang = "E" Then

            App.SetCtrl(Me, GroupBox1, GroupBox10, GroupBox11, GroupBox12, _
                         GroupBox2, GroupBox3, GroupBox4, GroupBox5, GroupBox6, _
                         GroupBox7, GroupBox8, GroupBox9, GroupBox13, gbConfigPayroll, GroupBox14, GBIncomeRegular, GroupBox15, GbPeramountfix)
            chkWorkPeriod.Text = "Shifting wage from payroll system(if calculated from time)"
            chk30.Text = "One during the period calculated from the base of 30 days"
            chkRealWD.Text = "Base wage calculation based on the number of days each period"
            GroupBox13.Text = "Calculating wages"

            Label2.Text = "Savings from emp."
            Label1.Text = "Comp. contribution"
        End If

        ' Runs on every load and adds the SSFYKK column that txtykk binds to. It must come before
        ' LoadNavigation: the query selects PR_ConfigPayroll.*, so a column added later would be
        ' missing from the Load table, and binding to Load.SSFYKK would then throw.
        sqlStr = " ALTER TABLE PR_ConfigPayroll ADD SSFYKK float(53) NULL "
        Call cmdExecute(sqlStr)

        LoadNavigation()
        ' No payroll row for CompanyID yet: defaults are inserted and the row is read again, so
        ' the bindings and ShowCheck have a row to use.
        If dsLoad.Tables("Load").Rows.Count <= 0 Then
            BootData()
            LoadNavigation()
        End If
        ' Eco programs get the edit-only toolbar without permission flags; other programs pass the
        ' CkAdd, CkEdit and CkDel entries at index 8.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            Call ToolsBarADEEco(tlbMenubar, mDBType.EditOnly_NoData)

        Else
            Call ToolsBarADE(tlbMenubar, mDBType.EditOnly_NoData, CkAdd(8), CkEdit(8), CkDel(8))

        End If

        ' SetDataBindings adds new bindings on each call, and a second Add for the same Text
        ' property throws, so it may run only once per form instance. ShowCheck only reads and
        ' sets check states.
        Call SetDataBindings()
        Call ShowCheck()
        ' The blocks below turn optional controls on or off for individual ChkCust codes: one code
        ' swaps GBOTR for GBnisin, and another shows txtykk with its two labels.
        If ChkCust = "welvelia" Then
            GroupBox11.Visible = True
        End If
        If ChkCust = "melvotec" Or ChkCust = "melrelia" Then
            chkMonthAmountFix.Visible = True
        End If
        If ChkCust = "sybemex" Then
            GBOTR.Visible = False
            GBnisin.Visible = True
        End If
        If ChkCust = "zenvavio" Then
            Label24.Visible = True
            Label23.Visible = True
            txtykk.Visible = True
        End If


        ' For these two codes, and only in English, the group gets LAK labels, and both the plain
        ' and _C limit boxes are hidden; their bindings from SetDataBindings stay in place.
        If (ChkCust = "lao alviro" Or ChkCust = "bellerio") And Lang = "E" Then
            GroupBox12.Text = "Social Conditions Lao"
            Label9.Text = "LAK"
            Label10.Text = "LAK"
            Label7.Visible = False
            Label8.Visible = False
            Label11.Visible = False
            Label12.Visible = False
            txtSSFMax.Visible = False
            txtSSFMin.Visible = False
            txtSSFMax_C.Visible = False
            txtSSFMin_C.Visible = False
        End If
        ' Type 3 hides these groups and check boxes after ShowCheck has already set their values.
        If Ck_TypeProgram_Eco = 3 Then
            GBIncomeRegular.Visible = False
            GroupBox15.Visible = False
            GbPeramountfix.Visible = False
            GroupBox16.Visible = False
            GroupBox17.Visible = False
            GroupBox18.Visible = False
            ChkTaxResign.Visible = False
            ChkChayoloan.Visible = False
            ChkTaxRD_New.Visible = False
        End If
    End Sub



    ''' <summary>
    ''' Reads the joined company/payroll row for CompanyID into dsLoad's "Load" table. Because of
    ''' the INNER JOIN, a company without a PR_ConfigPayroll row yields zero rows, which is the case
    ''' Load tests to decide on BootData.
    ''' </summary>
    Private Sub LoadNavigation()
        '------------------------load insert program------------------
        sqlStr = "select PR_ConfigCompany.*  , PR_ConfigPayroll.*    " & _
                " FROM PR_ConfigCompany INNER JOIN PR_ConfigPayroll ON PR_ConfigPayroll.ID_Company = PR_ConfigCompany.ID_Company where PR_ConfigPayroll.ID_Company='" & CompanyID & "' "
        daLoad.GetDataset(dsLoad, sqlStr, "Load")

    End Sub
    Private Sub BootData()

        Try
            cExecute = New connExecute("")
            cExecute.BeginTransaction()

            cmdsqlStr = "Insert Into PR_ConfigPayroll (ID_Company,SSFCal,SSFEmpPay,SSFComPay , SSF_SalaryMax,SSF_SalaryMin , SSF_SocialMax , SSF_SocialMin ,TaxCal ,PFCal,SalaryCal,CSalaryPeriod,CWork,CWorkPeriod,ProAmountFix,RateSalary,ChkRealWD,MonthAmountFix,Chk30,baseotday,baseothour,ChkOTSpacial,ChkIncomeReg,ChkOTFixProrate,ChkOTR,ChkPeramountfix, SSF_SocialMax_C , SSF_SocialMin_C, ChkTaxResign, ChkChayoloan,ChkTaxRD_New,ChkPRAB_L ) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            cExecute.sqlStr = cmdsqlStr
            Call cExecute.cmdConnection()

            ' One code per placeholder; Chk30, the nineteenth, is the only B entry, which matches
            ' the CBool test in ShowCheck.
            cExecute.sqlParameter("NM;NV;DO;DO;F;F;F;F;NV;NV;NV;NV;NV;NV;NV;F;NV;NV;B;F;F;NV;NV;NV;NV;NV;F;F;NV;NV;NV;NV")
            cExecute.parameter("@p1", Trim(CompanyID & ""))
            ' SSFCal "M" makes ShowCheck check rbSSF_CalMonth, since any value other than "P"
            ' selects the month button; TaxCal and PFCal below get "P" and start on period.
            cExecute.parameter("@p2", "M")
            cExecute.parameter("@p3", Val(5))
            cExecute.parameter("@p4", Val(5))
            cExecute.parameter("@p5", Val(15000))
            cExecute.parameter("@p6", Val(1650))
            cExecute.parameter("@p7", Val(750))
            cExecute.parameter("@p8", Val(83))
            cExecute.parameter("@p9", "P")
            cExecute.parameter("@p10", "P")
            ' SalaryCal "T" selects rdiTime and CSalaryPeriod "D" selects rdiDeduc. CWork "N" and
            ' CWorkPeriod "T" leave chkWork and chkWorkPeriod unchecked, because those test for
            ' "W" and "P".
            cExecute.parameter("@p11", "T")
            cExecute.parameter("@p12", "D")
            cExecute.parameter("@p13", "N")
            cExecute.parameter("@p14", "T")
            cExecute.parameter("@p15", "N")
            cExecute.parameter("@p16", 0)
            cExecute.parameter("@p17", "N")
            cExecute.parameter("@p18", "N")
            ' Chk30 is stored as 0 through the B type, so ShowCheck's CBool yields False and chk30
            ' starts unchecked.
            cExecute.parameter("@p19", 0)
            ' baseotday 25 and baseothour 8 become the starting values shown in txtbaseotday and
            ' txtbaseothour.
            cExecute.parameter("@p20", 25)
            cExecute.parameter("@p21", 8)
            cExecute.parameter("@p22", "N")
            cExecute.parameter("@p23", "N")
            cExecute.parameter("@p24", "N")
            cExecute.parameter("@p25", "N")
            cExecute.parameter("@p26", "N")
            ' SSF_SocialMax_C and SSF_SocialMin_C start with the same 750 and 83 given to
            ' SSF_SocialMax and SSF_SocialMin.
            cExecute.parameter("@p27", Val(750))
            cExecute.parameter("@p28", Val(83))
            cExecute.parameter("@p29", "N")
            cExecute.parameter("@p30", "N")
            cExecute.parameter("@p31", "N")
            cExecute.parameter("@p32", "N")

            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            ' Commit is reached only when ExecuteNonQuery returns without throwing.
            cExecute.Commit()

            Call LoadNavigation()

        Catch ex As Exception
            ' Any failure rolls back and shows an error message. The exception is not rethrown, so
            ' Load carries on with whatever LoadNavigation returns next.
            cExecute.Rollback()
            MessageBox.Show(Msg(6), Msg(2), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub
    ''' <summary>
    ''' Binds each text box's Text to a column of the Load table, so edits go straight into dsLoad.
    ''' The radio buttons and check boxes are not bound; ShowCheck sets them instead. Every column
    ''' named here must exist in Load or Add throws.
    ''' </summary>
    Public Sub SetDataBindings()
        '--------------------------------------------------------------
        txtEPay.DataBindings.Add("text", dsLoad, "Load.SSFEmpPay")
        txtCPay.DataBindings.Add("text", dsLoad, "Load.SSFComPay")
        txtSalaryMax.DataBindings.Add("text", dsLoad, "Load.SSF_SalaryMax")
        txtSalaryMin.DataBindings.Add("text", dsLoad, "Load.SSF_SalaryMin")
        txtSSFMax.DataBindings.Add("text", dsLoad, "Load.SSF_SocialMax")
        txtSSFMin.DataBindings.Add("text", dsLoad, "Load.SSF_SocialMin")

        txtOT1.DataBindings.Add("text", dsLoad, "Load.OT1")
        txtOT2.DataBindings.Add("text", dsLoad, "Load.OT2")
        txtOT3.DataBindings.Add("text", dsLoad, "Load.OT3")
        txtOT4.DataBindings.Add("text", dsLoad, "Load.OT4")
        txtOT5.DataBindings.Add("text", dsLoad, "Load.OT5")

        txtRateAbsentD.DataBindings.Add("text", dsLoad, "Load.AbsentD")
        txtRateLeaveD.DataBindings.Add("text", dsLoad, "Load.LeaveD")
        txtRateAbsentM.DataBindings.Add("text", dsLoad, "Load.AbsentM")
        txtRateLeaveM.DataBindings.Add("text", dsLoad, "Load.LeaveM")
        txtRateSalary.DataBindings.Add("text", dsLoad, "Load.RateSalary")

        txtykk.DataBindings.Add("text", dsLoad, "Load.SSFYKK")

        txtbaseotday.DataBindings.Add("text", dsLoad, "Load.baseotday")
        txtbaseothour.DataBindings.Add("text", dsLoad, "Load.baseothour")


        txtSSFMax_C.DataBindings.Add("text", dsLoad, "Load.SSF_SocialMax_C")
        txtSSFMin_C.DataBindings.Add("text", dsLoad, "Load.SSF_SocialMin_C")


    End Sub

    ''' <summary>
    ''' Sets each radio pair and check box once from the Load row. Where &amp; "" is appended, a
    ''' null value becomes "" and falls to the Else branch; for example, an empty ChkTaxResign
    ''' leaves its box unchecked.
    ''' </summary>
    Public Sub ShowCheck()

        ' SSFCal, TaxCal and PFCal use "P" for period; any other value, including "M", selects the
        ' month button.
        Dim ValueCked As String = daLoad.DS_GetColum(Me, dsLoad, "SSFCal", "Load")
        If ValueCked = "P" Then
            rbSSF_CalPeriod.Checked = True
        Else
            rbSSF_CalMonth.Checked = True
        End If
        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "TaxCal", "Load")
        If ValueCked = "P" Then
            rbTax_CalPeriod.Checked = True
        Else
            rbTax_CalMonth.Checked = True
        End If
        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "PFCal", "Load")
        If ValueCked = "P" Then
            rbPF_CalPeriod.Checked = True
        Else
            rbPF_CalMonth.Checked = True
        End If

        ' "T" selects rdiTime; every other value, including empty, selects rdiPayroll.
        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "SalaryCal", "Load")
        If ValueCked = "T" Then
            rdiTime.Checked = True
        Else
            rdiPayroll.Checked = True
        End If

        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "CWork", "Load") & ""
        If ValueCked = "W" Then
            chkWork.Checked = True
        Else
            chkWork.Checked = False
        End If

        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "CWorkPeriod", "Load") & ""
        If ValueCked = "P" Then
            chkWorkPeriod.Checked = True
        Else
            chkWorkPeriod.Checked = False
        End If
        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "ProAmountFix", "Load") & ""
        If ValueCked = "Y" Then
            chkProAmountFix.Checked = True
        Else
            chkProAmountFix.Checked = False
        End If
        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "ChkRealWD", "Load") & ""
        If ValueCked = "Y" Then
            chkRealWD.Checked = True
        Else
            chkRealWD.Checked = False
        End If
        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "Chk30", "Load") & ""
        ' Chk30 holds a boolean rather than Y/N. AndAlso keeps CBool from running on an empty
        ' string, which would throw InvalidCastException.
        If ValueCked <> "" AndAlso CBool(ValueCked) Then
            chk30.Checked = True
        Else
            chk30.Checked = False
        End If
        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "MonthAmountFix", "Load") & ""
        If ValueCked = "Y" Then
            chkMonthAmountFix.Checked = True
        Else
            chkMonthAmountFix.Checked = False
        End If
        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "CSalaryPeriod", "Load") & ""
        ' Both buttons are set explicitly: "D" selects rdiDeduc, and anything else selects
        ' rdiWorkday.
        If ValueCked = "D" Then
            rdiDeduc.Checked = True
            rdiWorkday.Checked = False
        Else
            rdiDeduc.Checked = False
            rdiWorkday.Checked = True
        End If

        ' From here on each flag means checked when it is "Y". BootData stores "N" in every one of
        ' them, so a new company starts with all of these boxes cleared.
        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "ChkOTSpacial", "Load") & ""
        If ValueCked = "Y" Then
            ChkOTSpacial.Checked = True
        Else
            ChkOTSpacial.Checked = False
        End If

        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "ChkIncomeReg", "Load") & ""
        If ValueCked = "Y" Then
            ChkIncomeRegular.Checked = True
        Else
            ChkIncomeRegular.Checked = False
        End If

        ' The column ChkOTFixProrate drives the ChkPROT box; the names differ, so the pairing is
        ' set here only.
        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "ChkOTFixProrate", "Load") & ""
        If ValueCked = "Y" Then
            ChkPROT.Checked = True
        Else
            ChkPROT.Checked = False
        End If

        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "ChkOTR", "Load") & ""
        If ValueCked = "Y" Then
            chkOTR.Checked = True
        Else
            chkOTR.Checked = False
        End If

        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "ChkPeramountfix", "Load") & ""
        If ValueCked = "Y" Then
            ChkPeramountfix.Checked = True
        Else
            ChkPeramountfix.Checked = False
        End If

        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "ChkTaxResign", "Load") & ""
        If ValueCked = "Y" Then
            ChkTaxResign.Checked = True
        Else
            ChkTaxResign.Checked = False
        End If

        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "ChkChayoloan", "Load") & ""
        If ValueCked = "Y" Then
            ChkChayoloan.Checked = True
        Else
            ChkChayoloan.Checked = False
        End If

        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "ChkTaxRD_New", "Load") & ""
        If ValueCked = "Y" Then
            ChkTaxRD_New.Checked = True
        Else
            ChkTaxRD_New.Checked = False
        End If

        ' ChkPRAB_L is shown for every program type, since type 3 hides only the other check boxes
        ' listed in Load.
        ValueCked = daLoad.DS_GetColum(Me, dsLoad, "ChkPRAB_L", "Load") & ""
        If ValueCked = "Y" Then
            ChkPRAB_L.Checked = True
        Else
            ChkPRAB_L.Checked = False
        End If

    End Sub


End Class
