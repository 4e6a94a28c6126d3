' Prepares the main MDI window when it loads. It opens a full-size background child form, then
' shows or hides each PR menu and report item using per-user lookups through Menu_ByUser/Menu_View
' and Report_ByUser/Report_View. It builds the caption from module and company fields and, when
' Lang is "E", replaces every item's text through Menu_NameMenu and Report_NameMenu. It then
' applies customer cases from ChkCust, then either ChkMenuE_TelbeLio or Chk_ZVSA depending on
' Ck_TypeProgram_Eco. These passes run in a fixed order, so each later pass overrides what the
' permission lookups set earlier.
Option Compare Text
Imports Tiger.Eco

Partial Public Class frmMainEco
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order of steps matters. The background form opens first, then come the menu and report
    ''' visibility passes, the caption and language texts, the ChkCust cases, the program-type pass
    ''' and finally the CkENCP and PR3_13_3 overrides. Moving a later block above an earlier one
    ''' would let the permission lookups undo its Visible or Text settings.
    ''' </summary>
    Private Sub frmMainEco_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The value 3 picks the background image here. The same test is repeated after the ChkCust
        ' block to choose between ChkMenuE_TelbeLio and Chk_ZVSA, so both branches must stay keyed
        ' to the same value.
        If Ck_TypeProgram_Eco = 3 Then
            Dim ShowFrmTelbeLio As New frmBackgroung()
            ' Setting MdiParent before Show opens the form inside this window's client area rather
            ' than as a separate top-level window. Dock Fill then stretches it over the whole
            ' client area.
            ShowFrmTelbeLio.MdiParent = Me
            ShowFrmTelbeLio.PictureBox1.Image = My.Resources.Tiger_e_Telbelio_plus_Payroll
            ShowFrmTelbeLio.Show()
            ShowFrmTelbeLio.Dock = DockStyle.Fill
        Else
            ' Every value of Ck_TypeProgram_Eco other than 3, including 0, lands here and gets the
            ' second resource image. The setup steps are otherwise identical to the first branch.
            Dim showFrmEHP As New frmBackgroung()
            showFrmEHP.MdiParent = Me
            showFrmEHP.PictureBox1.Image = My.Resources.Tiger_e_HR_Payroll
            showFrmEHP.Show()
            showFrmEHP.Dock = DockStyle.Fill
        End If


        ' These three calls run before any Menu_ByUser or Report_ByUser call. addmenu receives
        ' "PR4_9", which is the same key whose visibility is read by Menu_View further down.
        getdatamenu()
        getdatareport()
        addmenu("PR4_9")

        ' Menu_ByUser is called once with the prefix "PR" and the current UserID before any
        ' Menu_View lookup. Each item's Visible is then set directly from the Boolean that
        ' Menu_View returns for the key matching the control's name. Adding a menu item means
        ' adding its line here, with the key spelled exactly like the control.
        Menu_ByUser("PR", UserID)
        PR1.Visible = Menu_View("PR1")
        PR1_1.Visible = Menu_View("PR1_1")
        PR1_2.Visible = Menu_View("PR1_2")
        PR1_3.Visible = Menu_View("PR1_3")
        PR1_4.Visible = Menu_View("PR1_4")
        PR1_4_1.Visible = Menu_View("PR1_4_1")
        PR1_4_2.Visible = Menu_View("PR1_4_2")
        PR1_4_3.Visible = Menu_View("PR1_4_3")
        PR1_4_4.Visible = Menu_View("PR1_4_4")
        PR1_4_5.Visible = Menu_View("PR1_4_5")
        PR1_4_6.Visible = Menu_View("PR1_4_6")
        PR1_4_7.Visible = Menu_View("PR1_4_7")
        PR1_4_8.Visible = Menu_View("PR1_4_8")
        PR1_5.Visible = Menu_View("PR1_5")
        PR1_5_1.Visible = Menu_View("PR1_5_1")
        PR1_5_2.Visible = Menu_View("PR1_5_2")
        PR1_5_3.Visible = Menu_View("PR1_5_3")
        PR1_5_4.Visible = Menu_View("PR1_5_4")
        PR1_6.Visible = Menu_View("PR1_6")
        PR1_7.Visible = Menu_View("PR1_7")
        PR1_8.Visible = Menu_View("PR1_8")
        PR1_9.Visible = Menu_View("PR1_9")
        PR1_10.Visible = Menu_View("PR1_10")
        PR1_10_1.Visible = Menu_View("PR1_10_1")
        PR1_10_2.Visible = Menu_View("PR1_10_2")
        PR1_10_3.Visible = Menu_View("PR1_10_3")
        PR1_10_4.Visible = Menu_View("PR1_10_4")
        PR1_10_5.Visible = Menu_View("PR1_10_5")
        PR2.Visible = Menu_View("PR2")
        PR2_1.Visible = Menu_View("PR2_1")
        PR2_2.Visible = Menu_View("PR2_2")
        PR2_3.Visible = Menu_View("PR2_3")
        PR2_4.Visible = Menu_View("PR2_4")
        PR2_5.Visible = Menu_View("PR2_5")
        PR2_6.Visible = Menu_View("PR2_6")
        PR2_7.Visible = Menu_View("PR2_7")
        ' No PR3 item appears in this block. PR3 items belong to the report tree and take their
        ' visibility from Report_View in the next block.
        PR4.Visible = Menu_View("PR4")
        PR4_1.Visible = Menu_View("PR4_1")
        PR4_2.Visible = Menu_View("PR4_2")
        PR4_3.Visible = Menu_View("PR4_3")
        PR4_4.Visible = Menu_View("PR4_4")
        PR4_5.Visible = Menu_View("PR4_5")
        PR4_6.Visible = Menu_View("PR4_6")
        PR4_7.Visible = Menu_View("PR4_7")
        PR4_8.Visible = Menu_View("PR4_8")
        PR4_9.Visible = Menu_View("PR4_9")
        PR5.Visible = Menu_View("PR5")
        PR5_1.Visible = Menu_View("PR5_1")
        PR5_2.Visible = Menu_View("PR5_2")
        PR5_3.Visible = Menu_View("PR5_3")
        PR5_4.Visible = Menu_View("PR5_4")
        PR5_5.Visible = Menu_View("PR5_5")
        PR5_6.Visible = Menu_View("PR5_6")
        PR5_7.Visible = Menu_View("PR5_7")
        PR5_8.Visible = Menu_View("PR5_8")
        PR5_9.Visible = Menu_View("PR5_9")

        ' This is the same pattern as the menu block, but for the report tree. Report_ByUser runs
        ' once for "PR" and UserID, then each PR3 item, down to third-level keys such as
        ' PR3_14_3_18, takes the result of Report_View for its own name.
        Report_ByUser("PR", UserID)
        PR3.Visible = Report_View("PR3")
        PR3_1.Visible = Report_View("PR3_1")
        PR3_1_1.Visible = Report_View("PR3_1_1")
        PR3_1_2.Visible = Report_View("PR3_1_2")
        PR3_1_3.Visible = Report_View("PR3_1_3")
        PR3_2.Visible = Report_View("PR3_2")
        PR3_2_1.Visible = Report_View("PR3_2_1")
        PR3_2_2.Visible = Report_View("PR3_2_2")
        PR3_2_3.Visible = Report_View("PR3_2_3")
        PR3_3.Visible = Report_View("PR3_3")
        PR3_4.Visible = Report_View("PR3_4")
        PR3_5.Visible = Report_View("PR3_5")
        PR3_6.Visible = Report_View("PR3_6")
        PR3_7.Visible = Report_View("PR3_7")
        PR3_8.Visible = Report_View("PR3_8")
        PR3_9.Visible = Report_View("PR3_9")
        PR3_10.Visible = Report_View("PR3_10")
        PR3_11.Visible = Report_View("PR3_11")
        PR3_11_1.Visible = Report_View("PR3_11_1")
        PR3_11_2.Visible = Report_View("PR3_11_2")
        PR3_11_3.Visible = Report_View("PR3_11_3")
        PR3_11_4.Visible = Report_View("PR3_11_4")
        PR3_11_5.Visible = Report_View("PR3_11_5")
        PR3_11_6.Visible = Report_View("PR3_11_6")
        PR3_11_7.Visible = Report_View("PR3_11_7")
        PR3_11_8.Visible = Report_View("PR3_11_8")
        PR3_11_9.Visible = Report_View("PR3_11_9")
        PR3_11_10.Visible = Report_View("PR3_11_10")
        PR3_11_11.Visible = Report_View("PR3_11_11")
        PR3_11_12.Visible = Report_View("PR3_11_12")
        PR3_11_13.Visible = Report_View("PR3_11_13")
        PR3_12.Visible = Report_View("PR3_12")
        PR3_12_1.Visible = Report_View("PR3_12_1")
        PR3_12_2.Visible = Report_View("PR3_12_2")
        PR3_13.Visible = Report_View("PR3_13")
        PR3_13_1.Visible = Report_View("PR3_13_1")
        PR3_13_2.Visible = Report_View("PR3_13_2")
        PR3_13_3.Visible = Report_View("PR3_13_3")
        PR3_14.Visible = Report_View("PR3_14")
        PR3_14_1.Visible = Report_View("PR3_14_1")
        PR3_14_2.Visible = Report_View("PR3_14_2")
        PR3_14_3.Visible = Report_View("PR3_14_3")
        ' The PR3_14_3 group goes one level deeper than most of the report tree, with eighteen
        ' entries numbered 1 to 18. The names tab below lists the same eighteen keys.
        PR3_14_3_1.Visible = Report_View("PR3_14_3_1")
        PR3_14_3_2.Visible = Report_View("PR3_14_3_2")
        PR3_14_3_3.Visible = Report_View("PR3_14_3_3")
        PR3_14_3_4.Visible = Report_View("PR3_14_3_4")
        PR3_14_3_5.Visible = Report_View("PR3_14_3_5")
        PR3_14_3_6.Visible = Report_View("PR3_14_3_6")
        PR3_14_3_7.Visible = Report_View("PR3_14_3_7")
        PR3_14_3_8.Visible = Report_View("PR3_14_3_8")
        PR3_14_3_9.Visible = Report_View("PR3_14_3_9")
        PR3_14_3_10.Visible = Report_View("PR3_14_3_10")
        PR3_14_3_11.Visible = Report_View("PR3_14_3_11")
        PR3_14_3_12.Visible = Report_View("PR3_14_3_12")
        PR3_14_3_13.Visible = Report_View("PR3_14_3_13")
        PR3_14_3_14.Visible = Report_View("PR3_14_3_14")
        PR3_14_3_15.Visible = Report_View("PR3_14_3_15")
        PR3_14_3_16.Visible = Report_View("PR3_14_3_16")
        PR3_14_3_17.Visible = Report_View("PR3_14_3_17")
        PR3_14_3_18.Visible = Report_View("PR3_14_3_18")
        PR3_14_4.Visible = Report_View("PR3_14_4")
        PR3_14_5.Visible = Report_View("PR3_14_5")
        PR3_15.Visible = Report_View("PR3_15")
        PR3_16.Visible = Report_View("PR3_16")
        PR3_17.Visible = Report_View("PR3_17")
        PR3_18.Visible = Report_View("PR3_18")
        PR3_19.Visible = Report_View("PR3_19")
        PR3_20.Visible = Report_View("PR3_20")
        PR3_21.Visible = Report_View("PR3_21")
        PR3_21_1.Visible = Report_View("PR3_21_1")
        PR3_21_2.Visible = Report_View("PR3_21_2")
        PR3_21_3.Visible = Report_View("PR3_21_3")
        PR3_21_4.Visible = Report_View("PR3_21_4")
        PR3_21_4_1.Visible = Report_View("PR3_21_4_1")
        PR3_21_4_2.Visible = Report_View("PR3_21_4_2")
        PR3_21_4_3.Visible = Report_View("PR3_21_4_3")
        PR3_21_4_4.Visible = Report_View("PR3_21_4_4")
        PR3_21_5.Visible = Report_View("PR3_21_5")
        PR3_21_6.Visible = Report_View("PR3_21_6")
        PR3_22.Visible = Report_View("PR3_22")
        PR3_22_1.Visible = Report_View("PR3_22_1")
        PR3_22_2.Visible = Report_View("PR3_22_2")
        PR3_22_3.Visible = Report_View("PR3_22_3")
        PR3_23.Visible = Report_View("PR3_23")
        PR3_23_1.Visible = Report_View("PR3_23_1")
        PR3_23_2.Visible = Report_View("PR3_23_2")
        PR3_23_3.Visible = Report_View("PR3_23_3")
        PR3_23_4.Visible = Report_View("PR3_23_4")
        PR3_23_5.Visible = Report_View("PR3_23_5")
        PR3_23_6.Visible = Report_View("PR3_23_6")
        PR3_23_7.Visible = Report_View("PR3_23_7")
        PR3_24.Visible = Report_View("PR3_24")

        ' The caption and ModuleNameCompany are kept identical. For example, ModuleName "Payroll",
        ' CompanyCode "001" and CompanyNameT "ABC" give "Payroll  [001]  ABC", with two spaces on
        ' each side of the bracketed code.
        Text = ModuleName & "  [" & CompanyCode & "]  " & CompanyNameT
        ModuleNameCompany = ModuleName & "  [" & CompanyCode & "]  " & CompanyNameT

        ' Option Compare Text makes this test case-insensitive, so "e" also matches. For any other
        ' Lang, the CompanyNameT caption set just above stays, and no item text is changed by this
        ' block.
        If Lang = "E" Then
            Text = ModuleName & "  [" & CompanyCode & "]  " & CompanyNameE
            ModuleNameCompany = ModuleName & "  [" & CompanyCode & "]  " & CompanyNameE

            'Add Menu

            PR1.Text = Menu_NameMenu("PR1")
            ' Each menu item's text is replaced by the string Menu_NameMenu returns for its own
            ' key. PR1_11 gets a name here even though the visibility pass above does not set it.
            PR1_1.Text = Menu_NameMenu("PR1_1")
            PR1_2.Text = Menu_NameMenu("PR1_2")
            PR1_3.Text = Menu_NameMenu("PR1_3")
            PR1_4.Text = Menu_NameMenu("PR1_4")
            PR1_4_1.Text = Menu_NameMenu("PR1_4_1")
            PR1_4_2.Text = Menu_NameMenu("PR1_4_2")
            PR1_4_3.Text = Menu_NameMenu("PR1_4_3")
            PR1_4_4.Text = Menu_NameMenu("PR1_4_4")
            PR1_4_5.Text = Menu_NameMenu("PR1_4_5")
            PR1_4_6.Text = Menu_NameMenu("PR1_4_6")
            PR1_4_7.Text = Menu_NameMenu("PR1_4_7")
            PR1_4_8.Text = Menu_NameMenu("PR1_4_8")
            PR1_5.Text = Menu_NameMenu("PR1_5")
            PR1_5_1.Text = Menu_NameMenu("PR1_5_1")
            PR1_5_2.Text = Menu_NameMenu("PR1_5_2")
            PR1_5_3.Text = Menu_NameMenu("PR1_5_3")
            PR1_5_4.Text = Menu_NameMenu("PR1_5_4")
            PR1_6.Text = Menu_NameMenu("PR1_6")
            PR1_7.Text = Menu_NameMenu("PR1_7")
            PR1_8.Text = Menu_NameMenu("PR1_8")
            PR1_9.Text = Menu_NameMenu("PR1_9")
            PR1_10.Text = Menu_NameMenu("PR1_10")
            PR1_10_1.Text = Menu_NameMenu("PR1_10_1")
            PR1_10_2.Text = Menu_NameMenu("PR1_10_2")
            PR1_10_3.Text = Menu_NameMenu("PR1_10_3")
            PR1_10_4.Text = Menu_NameMenu("PR1_10_4")
            PR1_10_5.Text = Menu_NameMenu("PR1_10_5")
            PR1_11.Text = Menu_NameMenu("PR1_11")
            PR2.Text = Menu_NameMenu("PR2")
            PR2_1.Text = Menu_NameMenu("PR2_1")
            PR2_2.Text = Menu_NameMenu("PR2_2")
            PR2_3.Text = Menu_NameMenu("PR2_3")
            PR2_4.Text = Menu_NameMenu("PR2_4")
            PR2_5.Text = Menu_NameMenu("PR2_5")
            PR2_6.Text = Menu_NameMenu("PR2_6")
            PR2_7.Text = Menu_NameMenu("PR2_7")
            PR4.Text = Menu_NameMenu("PR4")
            PR4_1.Text = Menu_NameMenu("PR4_1")
            PR4_2.Text = Menu_NameMenu("PR4_2")
            PR4_3.Text = Menu_NameMenu("PR4_3")
            PR4_4.Text = Menu_NameMenu("PR4_4")
            PR4_5.Text = Menu_NameMenu("PR4_5")
            PR4_6.Text = Menu_NameMenu("PR4_6")
            PR4_7.Text = Menu_NameMenu("PR4_7")
            PR4_8.Text = Menu_NameMenu("PR4_8")
            PR4_9.Text = Menu_NameMenu("PR4_9")
            PR5.Text = Menu_NameMenu("PR5")
            PR5_1.Text = Menu_NameMenu("PR5_1")
            PR5_2.Text = Menu_NameMenu("PR5_2")
            PR5_3.Text = Menu_NameMenu("PR5_3")
            PR5_4.Text = Menu_NameMenu("PR5_4")
            PR5_5.Text = Menu_NameMenu("PR5_5")
            PR5_6.Text = Menu_NameMenu("PR5_6")
            PR5_7.Text = Menu_NameMenu("PR5_7")
            PR5_8.Text = Menu_NameMenu("PR5_8")
            PR5_9.Text = Menu_NameMenu("PR5_9")

            ' Report_ByUser is run a second time with the same "PR" and UserID arguments before
            ' the Report_NameMenu lookups. Only after that are the report texts filled in.
            Report_ByUser("PR", UserID)
            PR3.Text = Report_NameMenu("PR3")
            PR3_1.Text = Report_NameMenu("PR3_1")
            PR3_1_1.Text = Report_NameMenu("PR3_1_1")
            PR3_1_2.Text = Report_NameMenu("PR3_1_2")
            PR3_1_3.Text = Report_NameMenu("PR3_1_3")
            PR3_2.Text = Report_NameMenu("PR3_2")
            PR3_2_1.Text = Report_NameMenu("PR3_2_1")
            PR3_2_2.Text = Report_NameMenu("PR3_2_2")
            PR3_2_3.Text = Report_NameMenu("PR3_2_3")
            PR3_3.Text = Report_NameMenu("PR3_3")
            PR3_4.Text = Report_NameMenu("PR3_4")
            PR3_5.Text = Report_NameMenu("PR3_5")
            PR3_6.Text = Report_NameMenu("PR3_6")
            PR3_7.Text = Report_NameMenu("PR3_7")
            PR3_8.Text = Report_NameMenu("PR3_8")
            PR3_9.Text = Report_NameMenu("PR3_9")
            PR3_10.Text = Report_NameMenu("PR3_10")
            PR3_11.Text = Report_NameMenu("PR3_11")
            PR3_11_1.Text = Report_NameMenu("PR3_11_1")
            PR3_11_2.Text = Report_NameMenu("PR3_11_2")
            PR3_11_3.Text = Report_NameMenu("PR3_11_3")
            PR3_11_4.Text = Report_NameMenu("PR3_11_4")
            PR3_11_5.Text = Report_NameMenu("PR3_11_5")
            PR3_11_6.Text = Report_NameMenu("PR3_11_6")
            PR3_11_7.Text = Report_NameMenu("PR3_11_7")
            PR3_11_8.Text = Report_NameMenu("PR3_11_8")
            PR3_11_9.Text = Report_NameMenu("PR3_11_9")
            PR3_11_10.Text = Report_NameMenu("PR3_11_10")
            PR3_11_11.Text = Report_NameMenu("PR3_11_11")
            PR3_11_12.Text = Report_NameMenu("PR3_11_12")
            PR3_11_13.Text = Report_NameMenu("PR3_11_13")
            PR3_12.Text = Report_NameMenu("PR3_12")
            PR3_12_1.Text = Report_NameMenu("PR3_12_1")
            PR3_12_2.Text = Report_NameMenu("PR3_12_2")
            PR3_13.Text = Report_NameMenu("PR3_13")
            PR3_13_1.Text = Report_NameMenu("PR3_13_1")
            PR3_13_2.Text = Report_NameMenu("PR3_13_2")
            PR3_13_3.Text = Report_NameMenu("PR3_13_3")
            PR3_14.Text = Report_NameMenu("PR3_14")
            PR3_14_1.Text = Report_NameMenu("PR3_14_1")
            PR3_14_2.Text = Report_NameMenu("PR3_14_2")
            PR3_14_3.Text = Report_NameMenu("PR3_14_3")
            PR3_14_3_1.Text = Report_NameMenu("PR3_14_3_1")
            PR3_14_3_2.Text = Report_NameMenu("PR3_14_3_2")
            PR3_14_3_3.Text = Report_NameMenu("PR3_14_3_3")
            PR3_14_3_4.Text = Report_NameMenu("PR3_14_3_4")
            PR3_14_3_5.Text = Report_NameMenu("PR3_14_3_5")
            PR3_14_3_6.Text = Report_NameMenu("PR3_14_3_6")
            PR3_14_3_7.Text = Report_NameMenu("PR3_14_3_7")
            PR3_14_3_8.Text = Report_NameMenu("PR3_14_3_8")
            PR3_14_3_9.Text = Report_NameMenu("PR3_14_3_9")
            PR3_14_3_10.Text = Report_NameMenu("PR3_14_3_10")
            PR3_14_3_11.Text = Report_NameMenu("PR3_14_3_11")
            PR3_14_3_12.Text = Report_NameMenu("PR3_14_3_12")
            PR3_14_3_13.Text = Report_NameMenu("PR3_14_3_13")
            PR3_14_3_14.Text = Report_NameMenu("PR3_14_3_14")
            PR3_14_3_15.Text = Report_NameMenu("PR3_14_3_15")
            PR3_14_3_16.Text = Report_NameMenu("PR3_14_3_16")
            PR3_14_3_17.Text = Report_NameMenu("PR3_14_3_17")
            PR3_14_3_18.Text = Report_NameMenu("PR3_14_3_18")
            PR3_14_4.Text = Report_NameMenu("PR3_14_4")
            PR3_14_5.Text = Report_NameMenu("PR3_14_5")
            PR3_15.Text = Report_NameMenu("PR3_15")
            PR3_16.Text = Report_NameMenu("PR3_16")
            PR3_17.Text = Report_NameMenu("PR3_17")
            PR3_18.Text = Report_NameMenu("PR3_18")
            PR3_19.Text = Report_NameMenu("PR3_19")
            PR3_20.Text = Report_NameMenu("PR3_20")
            PR3_21.Text = Report_NameMenu("PR3_21")
            PR3_21_1.Text = Report_NameMenu("PR3_21_1")
            PR3_21_2.Text = Report_NameMenu("PR3_21_2")
            PR3_21_3.Text = Report_NameMenu("PR3_21_3")
            PR3_21_4.Text = Report_NameMenu("PR3_21_4")
            PR3_21_4_1.Text = Report_NameMenu("PR3_21_4_1")
            PR3_21_4_2.Text = Report_NameMenu("PR3_21_4_2")
            PR3_21_4_3.Text = Report_NameMenu("PR3_21_4_3")
            PR3_21_4_4.Text = Report_NameMenu("PR3_21_4_4")
            PR3_21_5.Text = Report_NameMenu("PR3_21_5")
            PR3_21_6.Text = Report_NameMenu("PR3_21_6")
            PR3_22.Text = Report_NameMenu("PR3_22")
            PR3_22_1.Text = Report_NameMenu("PR3_22_1")
            PR3_22_2.Text = Report_NameMenu("PR3_22_2")
            PR3_22_3.Text = Report_NameMenu("PR3_22_3")
            PR3_23.Text = Report_NameMenu("PR3_23")
            PR3_23_1.Text = Report_NameMenu("PR3_23_1")
            PR3_23_2.Text = Report_NameMenu("PR3_23_2")
            PR3_23_3.Text = Report_NameMenu("PR3_23_3")
            PR3_23_4.Text = Report_NameMenu("PR3_23_4")
            PR3_23_5.Text = Report_NameMenu("PR3_23_5")
            PR3_23_6.Text = Report_NameMenu("PR3_23_6")
            PR3_23_7.Text = Report_NameMenu("PR3_23_7")
            PR3_24.Text = Report_NameMenu("PR3_24")
            'End Menu
        End If

        ' ChkCust is compared case-insensitively because of Option Compare Text, so "MAC" matches
        ' "mac". There is no Case Else, so any other value changes nothing here. Every case except
        ' "van" sets its item visible without any Menu_View or Report_View check.
        Select Case ChkCust
            Case "mac"
                PR3_RptMo1.Visible = True
            Case "van"
                PR3_RptSecurity1.Visible = True
                ' In this case the order matters. addReport registers the key, and Report_ByUser
                ' is run again. The Report_View result then replaces the True set on the line
                ' before, so the item ends up visible only if that lookup allows it.
                addReport("PR3_RptSecurity1")
                Report_ByUser("PR", UserID)
                PR3_RptSecurity1.Visible = Report_View("PR3_RptSecurity1")
            Case "south"
                PR3_RptMo2.Visible = True
                ' This fixed English text is assigned after the Lang block, so it applies whatever
                ' Lang is.
                PR3_RptMo2.Text = "Slip Report (Other language)"
            Case "zalvefen"
                PR3_RptMo2.Visible = True
            Case "ttp"
                PR2_8.Visible = True
            Case "quadatia"
                PR4_14.Visible = True
        End Select

        ' This runs after the permission and customer passes, so anything hidden or disabled here
        ' wins. For example, PR1_6 stays hidden under type 3 even when Menu_View returned True for
        ' it.
        If Ck_TypeProgram_Eco = 3 Then
            ChkMenuE_TelbeLio()
        Else
            Chk_ZVSA()
        End If

        ' This check comes after ChkMenuE_TelbeLio and Chk_ZVSA, so PR4_6 is hidden whenever
        ' CkENCP is False, whatever any earlier line set.
        If CkENCP = False Then
            PR4_6.Visible = False
        End If
        ' This is the last assignment, so PR3_13_3 is hidden whatever Report_View returned for it
        ' above.
        PR3_13_3.Visible = False
    End Sub

    ''' <summary>
    ''' This acts only when CkVSalary is False. It sets Enabled rather than Visible, so the affected
    ''' items stay on screen, greyed, and the visibility decided by the permission passes is left as
    ''' it was. When CkVSalary is True, nothing here runs and the items keep their current Enabled
    ''' state. No line in this file sets Enabled back to True.
    ''' </summary>
    Sub Chk_ZVSA()
        If CkVSalary = False Then
            PR1_5.Enabled = False
            PR1_7.Enabled = False
            ' PR2 is disabled as a whole top-level item. Under PR3_21, only PR3_21_1 and PR3_21_3
            ' are disabled, while the PR3_21 parent itself is left enabled.
            PR2.Enabled = False
            PR5_2.Enabled = False
            PR3_3.Enabled = False
            PR3_9.Enabled = False
            PR3_4.Enabled = False
            PR3_5.Enabled = False
            PR3_6.Enabled = False
            PR3_7.Enabled = False
            PR3_8.Enabled = False
            PR3_10.Enabled = False
            PR3_24.Enabled = False
            PR3_11.Enabled = False
            PR3_12.Enabled = False
            PR3_13.Enabled = False
            PR3_14.Enabled = False
            PR3_15.Enabled = False
            PR3_17.Enabled = False
            PR3_18.Enabled = False
            PR3_19.Enabled = False
            PR3_20.Enabled = False
            PR3_21_1.Enabled = False
            PR3_21_3.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This is called only when Ck_TypeProgram_Eco is 3, and it makes no lookups of its own.
    ''' Because it runs after the Lang block, its fixed texts for PR3_8 and PR4_3 replace any names
    ''' set from Report_NameMenu or Menu_NameMenu.
    ''' </summary>
    Sub ChkMenuE_TelbeLio()
        PR3_8.Text = "รายงานสลิปเงินเดือนสร้างเอง"

        PR1_4_2.Visible = False '- รายการประมวลผลงวดก่อน
        PR1_4_6.Visible = False '- ใบปิดประกาศค่าตอบแทนพิเศษ
        PR1_4_7.Visible = False '- ประกาศใบกำไรประจำเดือน
        PR1_4_8.Visible = False '- ข้อมูลค่าคอมมิชชั่น
        PR1_5_3.Visible = False '- ส่งข้อมูลเบี้ยประกันสังคม
        PR1_6.Visible = False ' ส่งคอมพิวเตอร์เสียภาษี ภอ. เพื่อลงใน CD-Rom
        PR1_7.Visible = False ' ส่งข้อมูลภาษี ภอ. ไปยัง กทม.
        PR1_10.Visible = False '- ประกาศค่าตอบแทนพิเศษ ( Grade )
        PR2_4.Visible = False '- ยกเลิกพนักงาน
        PR4_1.Visible = False '- ยืมเงินทดรองจ่าย
        PR4_2.Visible = False ' คืนเงินทดรองจ่าย
        PR4_6.Visible = False ' รายการยืม -  เงินกู้สวัสดิการ
        PR4_8.Visible = False '- ยกเว้น ฌาปนกิจ กรณียกเลิก/ลาออก
        PR4_9.Visible = False '- ฏิบัญรายรับ-รายจ่ายอื่นๆ
        PR5_5.Visible = False '- ประโยชน์ทดแทนชดเชย
        PR5_6.Visible = False ' ภาษีหัก ณ ที่จ่าย ( ภงด.1ก )
        ' The report items from here down have no trailing notes. Each is simply forced hidden,
        ' overriding its Report_View result, in the same way as the menu items above.
        PR3_1_2.Visible = False
        PR3_1_3.Visible = False
        PR3_2_2.Visible = False
        PR3_2_3.Visible = False
        PR3_4.Visible = False
        PR3_6.Visible = False
        PR3_9.Visible = False
        PR3_11_4.Visible = False
        PR3_18.Visible = False
        PR3_19.Visible = False
        PR3_23.Visible = False
        PR3_21_3.Visible = False
        PR3_21_5.Visible = False
        PR3_21_6.Visible = False
        PR3_22_3.Visible = False
        ' The permission passes never touch these separators, so this method is the only place in
        ' the file that changes their visibility. They are hidden in the same pass as the items
        ' they sit among.
        ToolStripSeparator6.Visible = False
        ToolStripSeparator14.Visible = False
        ToolStripSeparator17.Visible = False
        PR3_21_4_3.Visible = False
        PR3_21_4_4.Visible = False

        ' PR4_10 is made visible without a Menu_View check, and it is the only item this method
        ' shows rather than hides.
        PR4_10.Visible = True

        ' This replaces PR4_3's text in either language, including the English name set earlier
        ' when Lang is "E".
        PR4_3.Text = "ส่งออก Excel(XML)"

    End Sub

End Class
