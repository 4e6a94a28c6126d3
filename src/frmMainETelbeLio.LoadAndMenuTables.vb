' Builds the payroll main MDI window when it loads and routes its menu clicks. On load it shows a
' full-size background child, reloads the menu and report admin tables into the shared DataSet,
' and sets each item's visibility from per-user permission lookups keyed by the item's own code
' string. In English mode it also replaces the window title and item captions with names looked up
' by the same codes. Each Click handler opens its form in one of three ways: as an MDI child, as a
' separate top-level window, or as a modal dialog that is disposed afterwards. addmenu and
' addReport insert a few known codes when they are missing from the loaded tables. Option Compare
' Text makes every string comparison here ignore case, so a Lang value of "e" also selects
' English.
Option Compare Text

Partial Public Class frmMainETelbeLio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here. The background is shown first, then the menu and report tables are
    ''' loaded, then visibility, then English captions. ChkMenuE_TelbeLio runs last so its fixed
    ''' captions win.
    ''' </summary>
    Private Sub frmMainETelbeLio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The background form is a child of this form, not of FMain. Each load creates a new
        ' instance, so it only appears once per window opening.
        Dim s As New frmBackgroung
        s.MdiParent = Me
        s.PictureBox1.Image = My.Resources.Tiger_e_Telbelio_plus_Payroll
        s.Show()
        ' Docking to Fill stretches the picture over the whole MDI client area and keeps it sized
        ' to the window when the window is resized.
        s.Dock = DockStyle.Fill
        ' Each loader clears its table before refilling it, so a repeated load replaces the rows
        ' instead of appending duplicates.
        getdatamenu()
        getdatareport()



        ' Menu_ByUser is called once for module "PR" and the current user before any Menu_View
        ' lookup. Each lookup uses a code string that matches the control's name, so renaming a
        ' menu item also means changing its string here and in the admin table.
        Menu_ByUser("PR", ModulClass.UserID)
        Me.PR1.Visible = Menu_View("PR1")
        Me.PR1_1.Visible = Menu_View("PR1_1")
        Me.PR1_2.Visible = Menu_View("PR1_2")
        Me.PR1_3.Visible = Menu_View("PR1_3")
        Me.PR1_4.Visible = Menu_View("PR1_4")
        Me.PR1_4_1.Visible = Menu_View("PR1_4_1")
        Me.PR1_4_2.Visible = Menu_View("PR1_4_2")
        Me.PR1_4_3.Visible = Menu_View("PR1_4_3")
        Me.PR1_4_4.Visible = Menu_View("PR1_4_4")
        Me.PR1_4_5.Visible = Menu_View("PR1_4_5")
        Me.PR1_4_6.Visible = Menu_View("PR1_4_6")
        Me.PR1_4_7.Visible = Menu_View("PR1_4_7")
        Me.PR1_4_8.Visible = Menu_View("PR1_4_8")
        Me.PR1_5.Visible = Menu_View("PR1_5")
        Me.PR1_5_1.Visible = Menu_View("PR1_5_1")
        Me.PR1_5_2.Visible = Menu_View("PR1_5_2")
        Me.PR1_5_3.Visible = Menu_View("PR1_5_3")
        Me.PR1_5_4.Visible = Menu_View("PR1_5_4")
        Me.PR1_6.Visible = Menu_View("PR1_6")
        Me.PR1_7.Visible = Menu_View("PR1_7")
        Me.PR1_8.Visible = Menu_View("PR1_8")
        Me.PR1_9.Visible = Menu_View("PR1_9")
        Me.PR1_10.Visible = Menu_View("PR1_10")
        Me.PR1_10_1.Visible = Menu_View("PR1_10_1")
        Me.PR1_10_2.Visible = Menu_View("PR1_10_2")
        Me.PR1_10_3.Visible = Menu_View("PR1_10_3")
        Me.PR1_10_4.Visible = Menu_View("PR1_10_4")
        Me.PR1_10_5.Visible = Menu_View("PR1_10_5")


        ' The PR2 items follow the same pattern. The PR3 group is skipped here because its
        ' visibility comes from the report permissions further down.
        Me.PR2.Visible = Menu_View("PR2")
        Me.PR2_1.Visible = Menu_View("PR2_1")
        Me.PR2_2.Visible = Menu_View("PR2_2")
        Me.PR2_3.Visible = Menu_View("PR2_3")
        Me.PR2_4.Visible = Menu_View("PR2_4")
        Me.PR2_5.Visible = Menu_View("PR2_5")
        Me.PR2_6.Visible = Menu_View("PR2_6")
        Me.PR2_7.Visible = Menu_View("PR2_7")


        ' Only the PR4 items listed here have their visibility set from permissions. Any other PR4
        ' item keeps the visibility set in the designer.
        Me.PR4.Visible = Menu_View("PR4")
        Me.PR4_3.Visible = Menu_View("PR4_3")
        Me.PR4_4.Visible = Menu_View("PR4_4")
        Me.PR4_5.Visible = Menu_View("PR4_5")
        Me.PR4_6.Visible = Menu_View("PR4_6")
        Me.PR4_7.Visible = Menu_View("PR4_7")
        Me.PR4_8.Visible = Menu_View("PR4_8")
        Me.PR4_8_1.Visible = Menu_View("PR4_8_1")
        Me.PR4_8_2.Visible = Menu_View("PR4_8_2")

        ' The PR5 items are driven by Menu_View like the groups above.
        Me.PR5.Visible = Menu_View("PR5")
        Me.PR5_1.Visible = Menu_View("PR5_1")
        Me.PR5_2.Visible = Menu_View("PR5_2")
        Me.PR5_3.Visible = Menu_View("PR5_3")
        Me.PR5_4.Visible = Menu_View("PR5_4")
        Me.PR5_5.Visible = Menu_View("PR5_5")
        Me.PR5_6.Visible = Menu_View("PR5_6")
        Me.PR5_7.Visible = Menu_View("PR5_7")
        Me.PR5_8.Visible = Menu_View("PR5_8")
        Me.PR5_9.Visible = Menu_View("PR5_9")


        ' Menu รายงาน
        Report_ByUser("PR", ModulClass.UserID)
        ' The PR3 parent takes its visibility from Report_View, so a hidden PR3 makes all its
        ' sub-items unreachable, whatever their own flags say.
        Me.PR3.Visible = Report_View("PR3")
        Me.PR3_1.Visible = Report_View("PR3_1")
        Me.PR3_1_1.Visible = Report_View("PR3_1_1")
        Me.PR3_2.Visible = Report_View("PR3_2")
        Me.PR3_2_1.Visible = Report_View("PR3_2_1")
        Me.PR3_3.Visible = Report_View("PR3_3")
        Me.PR3_4.Visible = Report_View("PR3_4")
        Me.PR3_5.Visible = Report_View("PR3_5")
        Me.PR3_6.Visible = Report_View("PR3_6")
        Me.PR3_7.Visible = Report_View("PR3_7")
        Me.PR3_8.Visible = Report_View("PR3_8")
        Me.PR3_9.Visible = Report_View("PR3_9")
        Me.PR3_9_1.Visible = Report_View("PR3_9_1")
        Me.PR3_9_2.Visible = Report_View("PR3_9_2")
        Me.PR3_10.Visible = Report_View("PR3_10")
        Me.PR3_10_1.Visible = Report_View("PR3_10_1")
        Me.PR3_10_2.Visible = Report_View("PR3_10_2")
        Me.PR3_11.Visible = Report_View("PR3_11")
        Me.PR3_11_1.Visible = Report_View("PR3_11_1")
        Me.PR3_11_2.Visible = Report_View("PR3_11_2")
        Me.PR3_11_3.Visible = Report_View("PR3_11_3")
        Me.PR3_11_4.Visible = Report_View("PR3_11_4")
        Me.PR3_11_5.Visible = Report_View("PR3_11_5")
        Me.PR3_11_6.Visible = Report_View("PR3_11_6")
        Me.PR3_12.Visible = Report_View("PR3_12")
        Me.PR3_12_1.Visible = Report_View("PR3_12_1")
        Me.PR3_12_2.Visible = Report_View("PR3_12_2")
        Me.PR3_12_3.Visible = Report_View("PR3_12_3")
        Me.PR3_12_3_1.Visible = Report_View("PR3_12_3_1")
        Me.PR3_12_3_2.Visible = Report_View("PR3_12_3_2")
        Me.PR3_12_3_3.Visible = Report_View("PR3_12_3_3")
        Me.PR3_12_3_4.Visible = Report_View("PR3_12_3_4")
        Me.PR3_12_3_5.Visible = Report_View("PR3_12_3_5")
        Me.PR3_12_3_6.Visible = Report_View("PR3_12_3_6")
        Me.PR3_12_3_7.Visible = Report_View("PR3_12_3_7")
        Me.PR3_12_3_8.Visible = Report_View("PR3_12_3_8")
        Me.PR3_12_3_9.Visible = Report_View("PR3_12_3_9")
        Me.PR3_12_3_10.Visible = Report_View("PR3_12_3_10")

        ' The PR3_12_3 sub-items run from 1 to 18. Each one needs its own line, because nothing
        ' here loops over the items.
        Me.PR3_12_3_11.Visible = Report_View("PR3_12_3_11")
        Me.PR3_12_3_12.Visible = Report_View("PR3_12_3_12")
        Me.PR3_12_3_13.Visible = Report_View("PR3_12_3_13")
        Me.PR3_12_3_14.Visible = Report_View("PR3_12_3_14")

        Me.PR3_12_3_15.Visible = Report_View("PR3_12_3_15")
        Me.PR3_12_3_16.Visible = Report_View("PR3_12_3_16")
        Me.PR3_12_3_17.Visible = Report_View("PR3_12_3_17")
        Me.PR3_12_3_18.Visible = Report_View("PR3_12_3_18")

        ' The PR3_13 sub-items are checked one by one against the report permissions.
        Me.PR3_13.Visible = Report_View("PR3_13")
        Me.PR3_13_1.Visible = Report_View("PR3_13_1")
        Me.PR3_13_2.Visible = Report_View("PR3_13_2")
        Me.PR3_13_3.Visible = Report_View("PR3_13_3")
        Me.PR3_13_4.Visible = Report_View("PR3_13_4")
        Me.PR3_13_5.Visible = Report_View("PR3_13_5")
        Me.PR3_13_6.Visible = Report_View("PR3_13_6")
        Me.PR3_13_7.Visible = Report_View("PR3_13_7")

        Me.PR3_14.Visible = Report_View("PR3_14")
        Me.PR3_14_1.Visible = Report_View("PR3_14_1")
        Me.PR3_14_2.Visible = Report_View("PR3_14_2")
        Me.PR3_15.Visible = Report_View("PR3_15")
        Me.PR3_15_1.Visible = Report_View("PR3_15_1")
        Me.PR3_15_2.Visible = Report_View("PR3_15_2")
        Me.PR3_16.Visible = Report_View("PR3_16")
        Me.PR3_16_1.Visible = Report_View("PR3_16_1")
        Me.PR3_16_2.Visible = Report_View("PR3_16_2")
        Me.PR3_17.Visible = Report_View("PR3_17")
        Me.PR3_18.Visible = Report_View("PR3_18")
        Me.PR3_19.Visible = Report_View("PR3_19")
        Me.PR3_19_1.Visible = Report_View("PR3_19_1")
        Me.PR3_19_2.Visible = Report_View("PR3_19_2")
        Me.PR3_19_3.Visible = Report_View("PR3_19_3")
        Me.PR3_19_3.Visible = Report_View("PR3_19_4")
        Me.PR3_19_3_1.Visible = Report_View("PR3_19_4_1")
        Me.PR3_19_3_2.Visible = Report_View("PR3_19_4_2")
        ' The PR3_20 items end the report visibility list. PR3_21 is not set here and is handled
        ' by the customer check at the end of Load.
        Me.PR3_20.Visible = Report_View("PR3_20")
        Me.PR3_20_1.Visible = Report_View("PR3_20_1")
        Me.PR3_20_2.Visible = Report_View("PR3_20_2")

        ' The title is built as module name, company code in brackets, then the Thai company name,
        ' with two spaces on each side. For example, "Payroll", "001" and "ABC" give "Payroll
        ' [001]  ABC". The same string is kept in ModulClass.ModuleNameCompany, where code outside
        ' this form can read it.
        Me.Text = ModulClass.ModuleName + "  [" + ModulClass.CompanyCode + "]  " + ModulClass.CompanyNameT
        ModulClass.ModuleNameCompany = ModulClass.ModuleName + "  [" + ModulClass.CompanyCode + "]  " + ModulClass.CompanyNameT

        ' Under Option Compare Text, "E" and "e" both match. This branch overwrites the Thai-based
        ' title and stored caption with the English company name.
        If ModulClass.Lang = "E" Then
            Me.Text = ModulClass.ModuleName + "  [" + ModulClass.CompanyCode + "]  " + ModulClass.CompanyNameE
            ModulClass.ModuleNameCompany = ModulClass.ModuleName + "  [" + ModulClass.CompanyCode + "]  " + ModulClass.CompanyNameE


            ' Captions come from Menu_NameMenu using the same codes as the visibility checks.
            ' PR1_11 gets a caption here but has no Menu_View line, so it keeps its designer
            ' visibility.
            Me.PR1.Text = Menu_NameMenu("PR1")
            Me.PR1_1.Text = Menu_NameMenu("PR1_1")
            Me.PR1_2.Text = Menu_NameMenu("PR1_2")
            Me.PR1_3.Text = Menu_NameMenu("PR1_3")
            Me.PR1_4.Text = Menu_NameMenu("PR1_4")
            Me.PR1_4_1.Text = Menu_NameMenu("PR1_4_1")
            Me.PR1_4_2.Text = Menu_NameMenu("PR1_4_2")
            Me.PR1_4_3.Text = Menu_NameMenu("PR1_4_3")
            Me.PR1_4_4.Text = Menu_NameMenu("PR1_4_4")
            Me.PR1_4_5.Text = Menu_NameMenu("PR1_4_5")
            Me.PR1_4_6.Text = Menu_NameMenu("PR1_4_6")
            Me.PR1_4_7.Text = Menu_NameMenu("PR1_4_7")
            Me.PR1_4_8.Text = Menu_NameMenu("PR1_4_8")
            Me.PR1_5.Text = Menu_NameMenu("PR1_5")
            Me.PR1_5_1.Text = Menu_NameMenu("PR1_5_1")
            Me.PR1_5_2.Text = Menu_NameMenu("PR1_5_2")
            Me.PR1_5_3.Text = Menu_NameMenu("PR1_5_3")
            Me.PR1_5_4.Text = Menu_NameMenu("PR1_5_4")
            Me.PR1_6.Text = Menu_NameMenu("PR1_6")
            Me.PR1_7.Text = Menu_NameMenu("PR1_7")
            Me.PR1_8.Text = Menu_NameMenu("PR1_8")
            Me.PR1_9.Text = Menu_NameMenu("PR1_9")
            Me.PR1_10.Text = Menu_NameMenu("PR1_10")
            Me.PR1_10_1.Text = Menu_NameMenu("PR1_10_1")
            Me.PR1_10_2.Text = Menu_NameMenu("PR1_10_2")
            Me.PR1_10_3.Text = Menu_NameMenu("PR1_10_3")
            Me.PR1_10_4.Text = Menu_NameMenu("PR1_10_4")
            Me.PR1_10_5.Text = Menu_NameMenu("PR1_10_5")
            Me.PR1_11.Text = Menu_NameMenu("PR1_11")


            ' The PR2 captions are replaced from the menu table, item by item.
            Me.PR2.Text = Menu_NameMenu("PR2")
            Me.PR2_1.Text = Menu_NameMenu("PR2_1")
            Me.PR2_2.Text = Menu_NameMenu("PR2_2")
            Me.PR2_3.Text = Menu_NameMenu("PR2_3")
            Me.PR2_4.Text = Menu_NameMenu("PR2_4")
            Me.PR2_5.Text = Menu_NameMenu("PR2_5")
            Me.PR2_6.Text = Menu_NameMenu("PR2_6")
            Me.PR2_7.Text = Menu_NameMenu("PR2_7")


            ' The PR4 captions are looked up here, but ChkMenuE_TelbeLio later overwrites PR4_3
            ' with a fixed text.
            Me.PR4.Text = Menu_NameMenu("PR4")
            Me.PR4_3.Text = Menu_NameMenu("PR4_3")
            Me.PR4_4.Text = Menu_NameMenu("PR4_4")
            Me.PR4_5.Text = Menu_NameMenu("PR4_5")
            Me.PR4_6.Text = Menu_NameMenu("PR4_6")
            Me.PR4_7.Text = Menu_NameMenu("PR4_7")
            Me.PR4_8.Text = Menu_NameMenu("PR4_8")
            Me.PR4_8_1.Text = Menu_NameMenu("PR4_8_1")
            Me.PR4_8_2.Text = Menu_NameMenu("PR4_8_2")

            ' The PR5 captions come from the menu table just like the groups above.
            Me.PR5.Text = Menu_NameMenu("PR5")
            Me.PR5_1.Text = Menu_NameMenu("PR5_1")
            Me.PR5_2.Text = Menu_NameMenu("PR5_2")
            Me.PR5_3.Text = Menu_NameMenu("PR5_3")
            Me.PR5_4.Text = Menu_NameMenu("PR5_4")
            Me.PR5_5.Text = Menu_NameMenu("PR5_5")
            Me.PR5_6.Text = Menu_NameMenu("PR5_6")
            Me.PR5_7.Text = Menu_NameMenu("PR5_7")
            Me.PR5_8.Text = Menu_NameMenu("PR5_8")
            Me.PR5_9.Text = Menu_NameMenu("PR5_9")


            ' Menu รายงาน
            Report_ByUser("PR", ModulClass.UserID)
            ' The report captions come from Report_NameMenu. PR3_6 is set here but later replaced
            ' by ChkMenuE_TelbeLio.
            Me.PR3.Text = Report_NameMenu("PR3")
            Me.PR3_1.Text = Report_NameMenu("PR3_1")
            Me.PR3_1_1.Text = Report_NameMenu("PR3_1_1")
            Me.PR3_2.Text = Report_NameMenu("PR3_2")
            Me.PR3_2_1.Text = Report_NameMenu("PR3_2_1")
            Me.PR3_3.Text = Report_NameMenu("PR3_3")
            Me.PR3_4.Text = Report_NameMenu("PR3_4")
            Me.PR3_5.Text = Report_NameMenu("PR3_5")
            Me.PR3_6.Text = Report_NameMenu("PR3_6")
            Me.PR3_7.Text = Report_NameMenu("PR3_7")
            Me.PR3_8.Text = Report_NameMenu("PR3_8")
            Me.PR3_9.Text = Report_NameMenu("PR3_9")
            Me.PR3_9_1.Text = Report_NameMenu("PR3_9_1")
            Me.PR3_9_2.Text = Report_NameMenu("PR3_9_2")
            Me.PR3_10.Text = Report_NameMenu("PR3_10")
            Me.PR3_10_1.Text = Report_NameMenu("PR3_10_1")
            Me.PR3_10_2.Text = Report_NameMenu("PR3_10_2")
            Me.PR3_11.Text = Report_NameMenu("PR3_11")
            Me.PR3_11_1.Text = Report_NameMenu("PR3_11_1")
            Me.PR3_11_2.Text = Report_NameMenu("PR3_11_2")
            Me.PR3_11_3.Text = Report_NameMenu("PR3_11_3")
            Me.PR3_11_4.Text = Report_NameMenu("PR3_11_4")
            Me.PR3_11_5.Text = Report_NameMenu("PR3_11_5")

            Me.PR3_11_6.Text = Report_NameMenu("PR3_11_6")

            ' The PR3_12 branch and its PR3_12_3 sub-items each take a caption from the report
            ' table.
            Me.PR3_12.Text = Report_NameMenu("PR3_12")
            Me.PR3_12_1.Text = Report_NameMenu("PR3_12_1")
            Me.PR3_12_2.Text = Report_NameMenu("PR3_12_2")
            Me.PR3_12_3.Text = Report_NameMenu("PR3_12_3")
            Me.PR3_12_3_1.Text = Report_NameMenu("PR3_12_3_1")
            Me.PR3_12_3_2.Text = Report_NameMenu("PR3_12_3_2")
            Me.PR3_12_3_3.Text = Report_NameMenu("PR3_12_3_3")
            Me.PR3_12_3_4.Text = Report_NameMenu("PR3_12_3_4")
            Me.PR3_12_3_5.Text = Report_NameMenu("PR3_12_3_5")
            Me.PR3_12_3_6.Text = Report_NameMenu("PR3_12_3_6")
            Me.PR3_12_3_7.Text = Report_NameMenu("PR3_12_3_7")
            Me.PR3_12_3_8.Text = Report_NameMenu("PR3_12_3_8")
            Me.PR3_12_3_9.Text = Report_NameMenu("PR3_12_3_9")
            Me.PR3_12_3_10.Text = Report_NameMenu("PR3_12_3_10")
            Me.PR3_12_3_11.Text = Report_NameMenu("PR3_12_3_11")
            Me.PR3_12_3_12.Text = Report_NameMenu("PR3_12_3_12")
            Me.PR3_12_3_13.Text = Report_NameMenu("PR3_12_3_13")
            Me.PR3_12_3_14.Text = Report_NameMenu("PR3_12_3_14")
            Me.PR3_12_3_15.Text = Report_NameMenu("PR3_12_3_15")
            Me.PR3_12_3_16.Text = Report_NameMenu("PR3_12_3_16")
            Me.PR3_12_3_17.Text = Report_NameMenu("PR3_12_3_17")
            Me.PR3_12_3_18.Text = Report_NameMenu("PR3_12_3_18")
            Me.PR3_13.Text = Report_NameMenu("PR3_13")
            Me.PR3_13_1.Text = Report_NameMenu("PR3_13_1")
            Me.PR3_13_2.Text = Report_NameMenu("PR3_13_2")
            Me.PR3_13_3.Text = Report_NameMenu("PR3_13_3")
            Me.PR3_13_4.Text = Report_NameMenu("PR3_13_4")
            Me.PR3_13_5.Text = Report_NameMenu("PR3_13_5")
            Me.PR3_13_6.Text = Report_NameMenu("PR3_13_6")
            Me.PR3_13_6.Text = Report_NameMenu("PR3_13_7")
            Me.PR3_13_7.Text = Report_NameMenu("PR3_13_8")

            ' The remaining report groups PR3_14 to PR3_20 get their English names here.
            Me.PR3_14.Text = Report_NameMenu("PR3_14")
            Me.PR3_14_1.Text = Report_NameMenu("PR3_14_1")
            Me.PR3_14_2.Text = Report_NameMenu("PR3_14_2")
            Me.PR3_15.Text = Report_NameMenu("PR3_15")
            Me.PR3_15_1.Text = Report_NameMenu("PR3_15_1")
            Me.PR3_15_2.Text = Report_NameMenu("PR3_15_2")
            Me.PR3_16.Text = Report_NameMenu("PR3_16")
            Me.PR3_16_1.Text = Report_NameMenu("PR3_16_1")
            Me.PR3_16_2.Text = Report_NameMenu("PR3_16_2")
            Me.PR3_17.Text = Report_NameMenu("PR3_17")
            Me.PR3_18.Text = Report_NameMenu("PR3_18")
            Me.PR3_19.Text = Report_NameMenu("PR3_19")
            Me.PR3_19_1.Text = Report_NameMenu("PR3_19_1")
            Me.PR3_19_2.Text = Report_NameMenu("PR3_19_2")
            Me.PR3_19_3.Text = Report_NameMenu("PR3_19_3")
            Me.PR3_19_3.Text = Report_NameMenu("PR3_19_4")
            Me.PR3_19_3_1.Text = Report_NameMenu("PR3_19_4_1")
            Me.PR3_19_3_2.Text = Report_NameMenu("PR3_19_4_2")

            Me.PR3_20.Text = Report_NameMenu("PR3_20")
            Me.PR3_20_1.Text = Report_NameMenu("PR3_20_1")
            Me.PR3_20_2.Text = Report_NameMenu("PR3_20_2")


        End If

        ' This runs for both languages, so the PR3_6 and PR4_3 captions are always the fixed texts
        ' and never come from the tables.
        ChkMenuE_TelbeLio()

        ' The comparison ignores case. Only for this customer value is the separator shown and
        ' PR3_21 forced visible. Otherwise both keep their designer visibility, since no
        ' permission lookup covers them.
        If ChkCust = "Pelteno" Then
            ToolStripSeparator14.Visible = True
            PR3_21.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Sets fixed captions for two items, one pair for English and one for Thai. The choice depends
    ''' only on ModulClass.Lang, compared without regard to case.
    ''' </summary>
    Sub ChkMenuE_TelbeLio()
        If ModulClass.Lang = "E" Then
            PR3_6.Text = "Self-made slip report"
            PR4_3.Text = "Export Excel(XML)"
        Else
            PR3_6.Text = "รายงานสลิปเงินเดือนสร้างเอง"
            PR4_3.Text = "ส่งออก Excel(XML)"
        End If
    End Sub

    ''' <summary>
    ''' Sets the shared ModulClass.sql and reloads every row of the menu admin table into ds. That
    ''' replaces any earlier value held in ModulClass.sql.
    ''' </summary>
    Sub getdatamenu()
        ModulClass.sql = "SELECT * FROM  ADM_Menu_Eco "
        Try
            ' On the first load the table does not yet exist in ds, so the lookup returns Nothing
            ' and Clear throws. The empty Catch lets that first load go ahead.
            ds.Tables("ADM_Menu_Eco").Clear()
        Catch ex As Exception

        End Try
        ' The result goes into ds under the name ADM_Menu_Eco. The filter in addmenu reads that
        ' table, so this must have run before addmenu is called.
        da.GetDataset(ds, ModulClass.sql, "ADM_Menu_Eco")

    End Sub
    ''' <summary>
    ''' Works the same way as getdatamenu but for the report admin table, including the first-call
    ''' case handled by the Try.
    ''' </summary>
    Sub getdatareport()
        ModulClass.sql = "SELECT * FROM  ADM_Report_Eco "
        Try
            ds.Tables("ADM_Report_Eco").Clear()
        Catch ex As Exception

        End Try
        ' Loads into ds under ADM_Report_Eco, the table that addReport searches.
        da.GetDataset(ds, ModulClass.sql, "ADM_Report_Eco")

    End Sub
    ''' <summary>
    ''' Does nothing when any loaded row already has the code. Otherwise it inserts only codes it
    ''' knows. For example, a missing "PR4_9" is inserted with Thai and English names and the number
    ''' 309, while an unknown code such as "PR4_10" is ignored.
    ''' </summary>
    Sub addmenu(ByVal Menu_Code As String)
        Dim row() As DataRow
        ' The filter matches the Menu_Code column against the given code, and any match at all
        ' counts as present.
        row = ds.Tables("ADM_Menu_Eco").Select("Menu_Code='" & Menu_Code & "'")
        If row.Length > 0 Then
            Exit Sub
        End If

        '## ตรวจสอบเมนู 'ถ้าไม่มี Final And Select Insert
        Select Case Menu_Code
            ' This is the only code addmenu can create. Adding another code means adding a Case
            ' here with its names and number.
            Case "PR4_9"
                insertMenu("PR", "PR4_9", "โอนข้อมูล WebSlip", "Tranfer WebSlip", 309)
            Case Else
        End Select
        '----------------------------------------------------------------------------------

    End Sub


    ''' <summary>
    ''' Follows the same pattern as addmenu but for report codes: exit if the code is present,
    ''' otherwise insert known codes only.
    ''' </summary>
    Sub addReport(ByVal Report_Code As String)
        Dim row() As DataRow
        row = ds.Tables("ADM_Report_Eco").Select("Report_Code='" & Report_Code & "'")
        If row.Length > 0 Then
            Exit Sub
        End If

        '## ตรวจสอบเมนู 'ถ้าไม่มี Final And Select Insert
        Select Case Report_Code
            ' "PR3_RptSecurity1" is the only report code this method can insert.
            Case "PR3_RptSecurity1"
                insertReport("PR", "PR3_RptSecurity1", "รายงาน Job Cost", "Job Cost Report", 20001)
            Case Else
        End Select
        '----------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Each click creates a new instance, so repeated clicks open several windows. The form is
    ''' parented to FMain rather than to this form.
    ''' </summary>
    Private Sub PR1_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_1.Click
        Dim f As New frmPersonDetail
        f.MdiParent = FMain
        f.Show()
    End Sub

    Private Sub PR1_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_2.Click
        Dim f As New frmPersonDetailOut_Smart
        f.MdiParent = FMain
        f.Show()
    End Sub

    ''' <summary>
    ''' No MdiParent is set, so this form opens as its own top-level window outside the MDI client
    ''' area.
    ''' </summary>
    Private Sub PR1_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_3.Click
        Dim f As New frmChkAccountNo
        f.Show()
    End Sub

    Private Sub PR1_4_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_4_1.Click
        Dim f As New frmAllowExpFix
        f.MdiParent = FMain
        f.Show()
    End Sub

    Private Sub PR1_4_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_4_2.Click
        Dim f As New frmAllowExp
        f.MdiParent = FMain
        f.Show()
    End Sub

    Private Sub PR1_4_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_4_3.Click
        Dim f As New frmAllowExpAll
        f.MdiParent = FMain
        f.Show()
    End Sub

    Private Sub PR1_4_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_4_4.Click
        ' The two radio buttons and Button2 are hidden before Show, so they are never visible when
        ' this menu item opens the form.
        Dim f As New frmAllowExpEVSAVIO
        f.MdiParent = FMain
        f.RadioButton1.Visible = False
        f.RadioButton2.Visible = False
        f.Button2.Visible = False
        f.Show()
    End Sub

   
    ''' <summary>
    ''' The import forms open as MDI children of FMain, one new instance per click.
    ''' </summary>
    Private Sub PR1_4_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_4_5.Click
        Dim f As New frmImportAllowExp
        f.MdiParent = FMain
        f.Show()
    End Sub

    Private Sub PR1_4_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_4_6.Click
        Dim f As New frmImportAllowExpFix
        f.MdiParent = FMain
        f.Show()
    End Sub

    ''' <summary>
    ''' The export forms are also MDI children of FMain and are not reused between clicks.
    ''' </summary>
    Private Sub PR1_4_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_4_7.Click

        Dim f As New frmExportAllowExpEmp
        f.MdiParent = FMain
        f.Show()
    End Sub

    Private Sub PR1_4_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_4_8.Click
        Dim f As New frmExportAllowExpFix
        f.MdiParent = FMain
        f.Show()
    End Sub

    ''' <summary>
    ''' The time sheet and process forms below open as MDI children of FMain in the same way.
    ''' </summary>
    Private Sub PR2_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR2_1.Click
        Dim f As New frmTimeSheet
        f.MdiParent = FMain
        f.Show()
    End Sub

    Private Sub PR2_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR2_2.Click
        Dim f As New frmBeforeProcess
        f.MdiParent = FMain
        f.Show()
    End Sub

    Private Sub PR2_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR2_3.Click
        Dim f As New frmPersonBeforeProcess
        f.MdiParent = FMain
        f.Show()
    End Sub

    Private Sub PR2_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR2_4.Click
        ' Hides the same three controls before Show as the PR1_4_4 handler does.
        Dim f As New frmBeforeProcessEVSAVIO
        f.MdiParent = FMain
        f.RadioButton1.Visible = False
        f.Button2.Visible = False
        f.RadioButton2.Visible = False
        f.Show()
    End Sub

    Private Sub PR2_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR2_5.Click
        ' ShowDialog blocks until the dialog closes. A form shown this way is not disposed when it
        ' closes, so Dispose is called right after.
        Dim f As New frmDelProcess
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub PR2_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR2_6.Click
        ' Closing the month runs as a modal dialog, so the rest of the window waits until it
        ' finishes.
        Dim f As New FrmCloseMonth
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub PR2_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR2_7.Click
        ' Closing the year also runs modally and is disposed afterwards.
        Dim f As New FrmCloseYear
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the time sheet import as a modal dialog and disposes it after it closes.
    ''' </summary>
    Private Sub PR4_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim f As New frmImportTimeSheet
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Opens Frmprtpayroll modally and disposes it afterwards.
    ''' </summary>
    Private Sub PR4_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim f As New Frmprtpayroll
        f.ShowDialog()
        f.Dispose()
    End Sub
    ''' <summary>
    ''' Opens the Excel export as a modal dialog. Its caption is fixed by ChkMenuE_TelbeLio.
    ''' </summary>
    Private Sub PR4_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_3.Click
        Dim f As New frmExcel
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub PR4_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_4.Click
        ' The shared CkForm flag is set to True before the dialog opens and is not reset here, so
        ' it stays True after the dialog closes.
        CkForm = True
        Dim f As New frmComfirmResign2
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' The password change and salary dialogs below are modal and disposed after closing.
    ''' </summary>
    Private Sub PR4_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_5.Click
        Dim f As New frmChangePassword
        f.ShowDialog()
        f.Dispose()
    End Sub
    Private Sub PR4_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_6.Click
        Dim f As New frmSalary
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' The log viewer opens as a modeless top-level window without an MDI parent, so the user can
    ''' keep working while it is open.
    ''' </summary>
    Private Sub PR4_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_7.Click
        Dim f As New frmLogfile
        f.Show()
    End Sub

    ''' <summary>
    ''' Opens frmISONo modally and disposes it after it closes.
    ''' </summary>
    Private Sub PR4_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
  
        Dim f As New frmISONo
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub PR5_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR5_1.Click
        ' Unlike most handlers, this one parents the form to this window instead of FMain.
        Dim f As New frmtoolsconfig
        f.MdiParent = Me
        f.Show()
    End Sub

    Private Sub PR1_11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_11.Click
        ' Writes the logout entry, then End stops the process at once. No further form closing
        ' code runs after the log call.
        SaveLogFile("-", 0, "ออกจากระบบเงินเดือน", "-", "-", "ออกจากระบบเงินเดือน")
        End
    End Sub
End Class
