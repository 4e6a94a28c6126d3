' Runs when the provident fund settings form opens: it adjusts captions, tabs and controls by the
' global customer code and program type, then loads this company's row of PR_ConfigProvidentFund
' into the "Load" table of dsLoad. If no row exists, a default row is inserted (BootData_Nine for
' the "nine" customer code, BootData otherwise) and the table is read again, so the text boxes
' have a row to bind to. SetDataBindings ties the text boxes to that table's columns. With Option
' Compare Text, every customer-code test is case-insensitive, so "NINE" and "nine" take the same
' branch.
Option Compare Text

Partial Public Class frmConfigProvidentF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The steps run in a fixed order: layout first, then the load query, then seeding an empty
    ''' table, then bindings. The toolbar mode is set last. DataBindings.Add throws when a second
    ''' binding targets the same control property, so this handler must run only once per form
    ''' instance.
    ''' </summary>
    Private Sub frmConfigProvidentF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        ' Only "E" gives the English caption. Any other language value, including an empty one,
        ' gives the Thai caption.
        If ModulClass.Lang = "E" Then
            FMain.Text = ModuleNameCompany & "[ Provident fund Calculate setting ]"
        Else
            FMain.Text = ModuleNameCompany & "[ ตั้งค่าคำนวณกองทุนสำรองเลี้ยงชีพ ]"
        End If
        Me.Dock = DockStyle.Fill
        ' Program types 2 and 3 lose TabPage2 here. The same two types also get the simpler
        ' toolbar at the end of this handler.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            TabControl1.TabPages.Remove(TabPage2)
        End If

        ' These cut-period controls stay hidden for other customer codes. SetDataBindings binds
        ' them only for the same code.
        If ChkCust = "velroren" Then
            calen1.Visible = True
            chkcutPeriod.Visible = True
        End If

        ' For this code the layout must be rearranged before binding, because SetDataBindings then
        ' attaches the extra TC_M boxes to the PFF_M columns.
        If ChkCust = "nine" Then
            setmonitor()
        End If

        ' Both pages are taken out first and exactly one is put back. The result does not depend
        ' on which pages the designer left in TabControl2. For example, "sf" ends with only
        ' TabPage4, and "nine" ends with only TabPage3.
        TabControl2.TabPages.Remove(TabPage3)
        TabControl2.TabPages.Remove(TabPage4)
        If ChkCust = "quarato" Or ChkCust = "evrevel" Or ChkCust = "sf" Then
            TabControl2.TabPages.Remove(TabPage3)
            TabControl2.TabPages.Add(TabPage4)
        Else
            TabControl2.TabPages.Remove(TabPage4)
            TabControl2.TabPages.Add(TabPage3)
        End If


        ' The table must be filled before the row-count test below; otherwise the test would see
        ' no rows and would insert a duplicate default row.
        LoadNavigation()
        If ModulClass.Lang = "E" Then
            App.SetCtrl(Me, GroupBox1, GroupBox2, GroupBox3, GroupBox4, TabControl1, TabControl2, TabPage1, TabPage2, GroupBox10)
        End If
        ' No row means this company has no settings yet. After the insert the table is read again;
        ' if the insert failed and was rolled back, the count stays at zero and the bound boxes
        ' show nothing.
        If dsLoad.Tables("Load").Rows.Count = 0 Then
            If ChkCust = "nine" Then
                BootData_Nine()
            Else
                BootData()
            End If
            LoadNavigation()
        End If
        ' Bindings are added only after the table holds its final rows. All boxes share dsLoad and
        ' the "Load" member, so they show the same current row.
        SetDataBindings()
        ShowCheck()
        ' These two codes map the four grid columns to the level fields before the level loader
        ' runs. Every other code keeps the grid's existing column mapping.
        If ChkCust = "evrevel" Or ChkCust = "sf" Then
            grpLevel.RootTable.Columns(0).DataMember = "LevelID"
            grpLevel.RootTable.Columns(1).DataMember = "LevelCode"
            grpLevel.RootTable.Columns(2).DataMember = "LevelT"
            grpLevel.RootTable.Columns(3).DataMember = "LevelE"
            LoadNavigationLevelakra()
        Else
            LoadNavigationLevel()
        End If


        ' These controls are disabled on every load, whatever the saved data contains.
        GroupBox3.Enabled = False
        rdiSmall.Enabled = False
        rdiMuch.Enabled = False

        ' Both branches open the toolbar in EditOnly_NoData mode. Only the non-Eco branch also
        ' passes the add, edit and delete rights stored at index 8.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ModuleToolBar.ToolsBarADEEco(tlbMenubar, mDBType.EditOnly_NoData)
        Else
            ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.EditOnly_NoData, CkAdd(8), CkEdit(8), CkDel(8))
        End If


    End Sub

    ''' <summary>
    ''' Builds a second percentage column for the "nine" layout. The TC_M1 to TC_M9 boxes are placed
    ''' beside txtPFF1 to txtPFF9, and Label4 and Label32 become the headers for the two company
    ''' groups. Button7 is shown but disabled.
    ''' </summary>
    Private Sub setmonitor()
        Button7.Visible = True
        Button7.Enabled = False

        TC_M1.Visible = True
        TC_M2.Visible = True
        TC_M3.Visible = True
        TC_M4.Visible = True
        TC_M5.Visible = True
        TC_M6.Visible = True
        TC_M7.Visible = True
        TC_M8.Visible = True
        TC_M9.Visible = True

        TC_M_Enable(False)

        ' Label4 is narrowed and retitled so that it heads only the first group's column. Label32
        ' is placed above the new column at x 510.
        Label4.Size = New Size(46, 36)
        Label4.Text = "%บริษัทกลุ่ม 1"

        Label32.Visible = True
        Label32.Size = New Size(46, 36)
        Label32.Location = New Point(510, 61)
        Label32.Text = "%บริษัทกลุ่ม 2"

        ' Both columns use 46 by 22 boxes, so each pair fits side by side in the space one wide
        ' box used.
        txtPFF1.Size = New Size(46, 22)
        txtPFF2.Size = New Size(46, 22)
        txtPFF3.Size = New Size(46, 22)
        txtPFF4.Size = New Size(46, 22)
        txtPFF5.Size = New Size(46, 22)
        txtPFF6.Size = New Size(46, 22)
        txtPFF7.Size = New Size(46, 22)
        txtPFF8.Size = New Size(46, 22)
        txtPFF9.Size = New Size(46, 22)

        ' Rows are 24 pixels apart: y = 12 + 24 × (n − 1). For row 9 that gives 12 + 192 = 204.
        ' The first column sits at x 431.
        txtPFF1.Location = New Point(431, 12)
        txtPFF2.Location = New Point(431, 36)
        txtPFF3.Location = New Point(431, 60)
        txtPFF4.Location = New Point(431, 84)
        txtPFF5.Location = New Point(431, 108)
        txtPFF6.Location = New Point(431, 132)
        txtPFF7.Location = New Point(431, 156)
        txtPFF8.Location = New Point(431, 180)
        txtPFF9.Location = New Point(431, 204)

        TC_M1.Size = New Size(46, 22)
        TC_M2.Size = New Size(46, 22)
        TC_M3.Size = New Size(46, 22)
        TC_M4.Size = New Size(46, 22)
        TC_M5.Size = New Size(46, 22)
        TC_M6.Size = New Size(46, 22)
        TC_M7.Size = New Size(46, 22)
        TC_M8.Size = New Size(46, 22)
        TC_M9.Size = New Size(46, 22)

        ' The second column sits 60 pixels to the right, at x 491. Each TC_M box is one pixel
        ' lower than its txtPFF partner; for row 9 that is 205 against 204.
        TC_M1.Location = New Point(491, 13)
        TC_M2.Location = New Point(491, 37)
        TC_M3.Location = New Point(491, 61)
        TC_M4.Location = New Point(491, 85)
        TC_M5.Location = New Point(491, 109)
        TC_M6.Location = New Point(491, 133)
        TC_M7.Location = New Point(491, 157)
        TC_M8.Location = New Point(491, 181)
        TC_M9.Location = New Point(491, 205)


    End Sub


    ''' <summary>
    ''' The company ID is trimmed and single quotes are doubled before it is placed in the SQL text,
    ''' so "A'B" becomes 'A''B' and the literal stays closed. The result replaces what the "Load"
    ''' table of dsLoad held before.
    ''' </summary>
    Private Sub LoadNavigation()
        sqlStr = "select * from PR_ConfigProvidentFund where ID_Company='" & Replace(Trim(CompanyID), "'", "''") & "'"
        daLoad.GetDataset(dsLoad, sqlStr, "Load")
    End Sub

    ''' <summary>
    ''' Inserts one default row for the current company. The type and date fields get "S", the four
    ''' BType and four BTypeC fields get "P", and every numeric field gets zero.
    ''' </summary>
    Private Sub BootData()
        cExecute = New connExecute("")

        cExecute.BeginTransaction()
        ' The placeholders are positional ? marks, 54 in all. The column list, the type list
        ' passed to sqlParameter and the @p calls must stay in the same order. Adding a column
        ' means adding an entry at the same place in all three.
        cmdsqlStr = "Insert Into PR_ConfigProvidentFund (ID_Company,ProvidentFType,ProvidentFDate,PAge1,PFF1,PFT1,PAge2,PFF2,PFT2,PAge3,PFF3,PFT3,PAge4,PFF4,PFT4,PAge5,PFF5,PFT5,PAge6,PFF6,PFT6,PAge7,PFF7,PFT7,PAge8,PFF8,PFT8,PAge9,PFF9,PFT9 , M1, M12, BType1, Cond1, M2, M22, BType2, Cond2, M3, M32, BType3, Cond3, MC1, MC12, BTypeC1, CondC1, MC2, MC22, BTypeC2, CondC2, MC3, MC32, BTypeC3, CondC3) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? )"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.sqlParameter("NM;NV;NV;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F")
        Try
            ' CompanyID & "" turns a Nothing ID into an empty string before Trim. The value
            ' written here has the same trimming as the ID in the WHERE clause of the load query.
            cExecute.parameter("@p1", Trim(CompanyID & ""))
            cExecute.parameter("@p2", "S")
            cExecute.parameter("@p3", "S")
            cExecute.parameter("@p4", 0)
            cExecute.parameter("@p5", 0)
            cExecute.parameter("@p6", 0)
            cExecute.parameter("@p7", 0)
            cExecute.parameter("@p8", 0)
            cExecute.parameter("@p9", 0)
            cExecute.parameter("@p10", 0)
            cExecute.parameter("@p11", 0)
            cExecute.parameter("@p12", 0)
            cExecute.parameter("@p13", 0)
            cExecute.parameter("@p14", 0)
            cExecute.parameter("@p15", 0)
            cExecute.parameter("@p16", 0)
            cExecute.parameter("@p17", 0)
            cExecute.parameter("@p18", 0)
            cExecute.parameter("@p19", 0)
            cExecute.parameter("@p20", 0)
            cExecute.parameter("@p21", 0)
            cExecute.parameter("@p22", 0)
            cExecute.parameter("@p23", 0)
            cExecute.parameter("@p24", 0)
            cExecute.parameter("@p25", 0)
            cExecute.parameter("@p26", 0)
            cExecute.parameter("@p27", 0)
            cExecute.parameter("@p28", 0)
            cExecute.parameter("@p29", 0)
            cExecute.parameter("@p30", 0)
            cExecute.parameter("@p31", 0)
            cExecute.parameter("@p32", 0)
            ' Parameters @p33, @p37, @p41, @p45, @p49 and @p53 are the BType and BTypeC columns.
            ' They are the only ones after @p3 that get text, and the type list has NV at those
            ' same positions.
            cExecute.parameter("@p33", "P")
            cExecute.parameter("@p34", 0)
            cExecute.parameter("@p35", 0)
            cExecute.parameter("@p36", 0)
            cExecute.parameter("@p37", "P")
            cExecute.parameter("@p38", 0)
            cExecute.parameter("@p39", 0)
            cExecute.parameter("@p40", 0)
            cExecute.parameter("@p41", "P")
            cExecute.parameter("@p42", 0)
            cExecute.parameter("@p43", 0)
            cExecute.parameter("@p44", 0)
            cExecute.parameter("@p45", "P")
            cExecute.parameter("@p46", 0)
            cExecute.parameter("@p47", 0)
            cExecute.parameter("@p48", 0)
            cExecute.parameter("@p49", "P")
            cExecute.parameter("@p50", 0)
            cExecute.parameter("@p51", 0)
            cExecute.parameter("@p52", 0)
            cExecute.parameter("@p53", "P")
            cExecute.parameter("@p54", 0)

            ' The insert is committed only if ExecuteNonQuery returns without an exception. Any
            ' exception goes to the rollback below, so a failed insert leaves no partial row
            ' behind.
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()

        Catch ex As Exception
            ' The error is shown with the Msg(6) text and the Msg(2) title, and nothing is passed
            ' back to the caller. Load then reads the table again and carries on with it empty.
            cExecute.Rollback()
            MessageBox.Show(Msg(6), Msg(2), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Same default row as BootData, plus the nine PFF_M1 to PFF_M9 columns, each set to zero. That
    ''' gives 63 parameters in all. The "nine" layout binds TC_M1 to TC_M9 to these columns.
    ''' </summary>
    Private Sub BootData_Nine()
        cExecute = New connExecute("")

        cExecute.BeginTransaction()
        cmdsqlStr = "Insert Into PR_ConfigProvidentFund (ID_Company,ProvidentFType,ProvidentFDate,PAge1,PFF1,PFT1,PAge2,PFF2,PFT2,PAge3,PFF3,PFT3,PAge4,PFF4,PFT4,PAge5,PFF5,PFT5,PAge6,PFF6,PFT6,PAge7,PFF7,PFT7,PAge8,PFF8,PFT8,PAge9,PFF9,PFT9 , M1, M12, BType1, Cond1, M2, M22, BType2, Cond2, M3, M32, BType3, Cond3, MC1, MC12, BTypeC1, CondC1, MC2, MC22, BTypeC2, CondC2, MC3, MC32, BTypeC3, CondC3,PFF_M1,PFF_M2,PFF_M3,PFF_M4,PFF_M5,PFF_M6,PFF_M7,PFF_M8,PFF_M9) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? )"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.sqlParameter("NM;NV;NV;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;F;F;F;F;F;F;F")
        Try
            cExecute.parameter("@p1", Trim(CompanyID & ""))
            cExecute.parameter("@p2", "S")
            cExecute.parameter("@p3", "S")
            cExecute.parameter("@p4", 0)
            cExecute.parameter("@p5", 0)
            cExecute.parameter("@p6", 0)
            cExecute.parameter("@p7", 0)
            cExecute.parameter("@p8", 0)
            cExecute.parameter("@p9", 0)
            cExecute.parameter("@p10", 0)
            cExecute.parameter("@p11", 0)
            cExecute.parameter("@p12", 0)
            cExecute.parameter("@p13", 0)
            cExecute.parameter("@p14", 0)
            cExecute.parameter("@p15", 0)
            cExecute.parameter("@p16", 0)
            cExecute.parameter("@p17", 0)
            cExecute.parameter("@p18", 0)
            cExecute.parameter("@p19", 0)
            cExecute.parameter("@p20", 0)
            cExecute.parameter("@p21", 0)
            cExecute.parameter("@p22", 0)
            cExecute.parameter("@p23", 0)
            cExecute.parameter("@p24", 0)
            cExecute.parameter("@p25", 0)
            cExecute.parameter("@p26", 0)
            cExecute.parameter("@p27", 0)
            cExecute.parameter("@p28", 0)
            cExecute.parameter("@p29", 0)
            cExecute.parameter("@p30", 0)
            cExecute.parameter("@p31", 0)
            cExecute.parameter("@p32", 0)
            cExecute.parameter("@p33", "P")
            cExecute.parameter("@p34", 0)
            cExecute.parameter("@p35", 0)
            cExecute.parameter("@p36", 0)
            cExecute.parameter("@p37", "P")
            cExecute.parameter("@p38", 0)
            cExecute.parameter("@p39", 0)
            cExecute.parameter("@p40", 0)
            cExecute.parameter("@p41", "P")
            cExecute.parameter("@p42", 0)
            cExecute.parameter("@p43", 0)
            cExecute.parameter("@p44", 0)
            cExecute.parameter("@p45", "P")
            cExecute.parameter("@p46", 0)
            cExecute.parameter("@p47", 0)
            cExecute.parameter("@p48", 0)
            cExecute.parameter("@p49", "P")
            cExecute.parameter("@p50", 0)
            cExecute.parameter("@p51", 0)
            cExecute.parameter("@p52", 0)
            cExecute.parameter("@p53", "P")
            cExecute.parameter("@p54", 0)

            ' @p55 to @p63 fill PFF_M1 to PFF_M9 in order, and the type list ends with ten more F
            ' codes after the last NV.
            cExecute.parameter("@p55", 0)
            cExecute.parameter("@p56", 0)
            cExecute.parameter("@p57", 0)
            cExecute.parameter("@p58", 0)
            cExecute.parameter("@p59", 0)
            cExecute.parameter("@p60", 0)
            cExecute.parameter("@p61", 0)
            cExecute.parameter("@p62", 0)
            cExecute.parameter("@p63", 0)

            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()

        Catch ex As Exception
            cExecute.Rollback()
            MessageBox.Show(Msg(6), Msg(2), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


    ''' <summary>
    ''' Binds each box's Text to a column of the "Load" table in dsLoad. Edits made in a box are
    ''' written to the current row of that table, not to the database.
    ''' </summary>
    Private Sub SetDataBindings()
        txtPAge1.DataBindings.Add("Text", dsLoad, "Load.PAge1")
        txtPFF1.DataBindings.Add("Text", dsLoad, "Load.PFF1")
        txtPFT1.DataBindings.Add("Text", dsLoad, "Load.PFT1")
        txtPAge2.DataBindings.Add("Text", dsLoad, "Load.PAge2")
        txtPFF2.DataBindings.Add("Text", dsLoad, "Load.PFF2")
        txtPFT2.DataBindings.Add("Text", dsLoad, "Load.PFT2")
        txtPAge3.DataBindings.Add("Text", dsLoad, "Load.PAge3")
        txtPFF3.DataBindings.Add("Text", dsLoad, "Load.PFF3")
        txtPFT3.DataBindings.Add("Text", dsLoad, "Load.PFT3")
        txtPAge4.DataBindings.Add("Text", dsLoad, "Load.PAge4")
        txtPFF4.DataBindings.Add("Text", dsLoad, "Load.PFF4")
        txtPFT4.DataBindings.Add("Text", dsLoad, "Load.PFT4")
        txtPAge5.DataBindings.Add("Text", dsLoad, "Load.PAge5")
        txtPFF5.DataBindings.Add("Text", dsLoad, "Load.PFF5")
        txtPFT5.DataBindings.Add("Text", dsLoad, "Load.PFT5")
        txtPAge6.DataBindings.Add("Text", dsLoad, "Load.PAge6")
        txtPFF6.DataBindings.Add("Text", dsLoad, "Load.PFF6")
        txtPFT6.DataBindings.Add("Text", dsLoad, "Load.PFT6")
        txtPAge7.DataBindings.Add("Text", dsLoad, "Load.PAge7")
        txtPFF7.DataBindings.Add("Text", dsLoad, "Load.PFF7")
        txtPFT7.DataBindings.Add("Text", dsLoad, "Load.PFT7")
        txtPAge8.DataBindings.Add("Text", dsLoad, "Load.PAge8")
        txtPFF8.DataBindings.Add("Text", dsLoad, "Load.PFF8")
        txtPFT8.DataBindings.Add("Text", dsLoad, "Load.PFT8")
        txtPAge9.DataBindings.Add("Text", dsLoad, "Load.PAge9")
        txtPFF9.DataBindings.Add("Text", dsLoad, "Load.PFF9")
        txtPFT9.DataBindings.Add("Text", dsLoad, "Load.PFT9")

        txtM1.DataBindings.Add("Text", dsLoad, "Load.M1")
        txtM12.DataBindings.Add("Text", dsLoad, "Load.M12")
        ' Cond1 to Cond3 and CondC1 to CondC3 are bound here. BType1 to BType3 and BTypeC1 to
        ' BTypeC3 get no text box in this method, though BootData writes them.
        txtcond1.DataBindings.Add("Text", dsLoad, "Load.Cond1")
        txtM2.DataBindings.Add("Text", dsLoad, "Load.M2")
        txtM22.DataBindings.Add("Text", dsLoad, "Load.M22")
        txtcond2.DataBindings.Add("Text", dsLoad, "Load.Cond2")
        txtM3.DataBindings.Add("Text", dsLoad, "Load.M3")
        txtM32.DataBindings.Add("Text", dsLoad, "Load.M32")
        txtCond3.DataBindings.Add("Text", dsLoad, "Load.Cond3")
        txtMc1.DataBindings.Add("Text", dsLoad, "Load.MC1")
        txtMC12.DataBindings.Add("Text", dsLoad, "Load.MC12")
        txtCondC1.DataBindings.Add("Text", dsLoad, "Load.CondC1")
        txtMC2.DataBindings.Add("Text", dsLoad, "Load.MC2")
        txtMC22.DataBindings.Add("Text", dsLoad, "Load.MC22")
        txtCondC2.DataBindings.Add("Text", dsLoad, "Load.CondC2")
        txtMC3.DataBindings.Add("Text", dsLoad, "Load.MC3")
        txtMC32.DataBindings.Add("Text", dsLoad, "Load.MC32")
        txtCondC3.DataBindings.Add("Text", dsLoad, "Load.CondC3")

        If ChkCust = "velroren" Then

            ' If adding a binding throws, for example because the row has no ChkcutPeriod or
            ' DatecutPeriod column, the form falls back to an unchecked box and today's date
            ' rather than failing the load.
            Try
                chkcutPeriod.DataBindings.Add("Checked", dsLoad, "Load.ChkcutPeriod")
                ' The date control binds through its "bindablevalue" property. The fallback below
                ' sets Value directly.
                calen1.DataBindings.Add("bindablevalue", dsLoad, "Load.DatecutPeriod")
            Catch ex As Exception
                chkcutPeriod.Checked = False
                calen1.Value = Now.Date
            End Try

        End If


        ' These columns exist in the default row only when it was seeded by BootData_Nine;
        ' BootData does not write them. Load runs setmonitor for the same code, so the bound boxes
        ' are visible.
        If ChkCust = "nine" Then

            TC_M1.DataBindings.Add("Text", dsLoad, "Load.PFF_M1")
            TC_M2.DataBindings.Add("Text", dsLoad, "Load.PFF_M2")
            TC_M3.DataBindings.Add("Text", dsLoad, "Load.PFF_M3")
            TC_M4.DataBindings.Add("Text", dsLoad, "Load.PFF_M4")
            TC_M5.DataBindings.Add("Text", dsLoad, "Load.PFF_M5")
            TC_M6.DataBindings.Add("Text", dsLoad, "Load.PFF_M6")
            TC_M7.DataBindings.Add("Text", dsLoad, "Load.PFF_M7")
            TC_M8.DataBindings.Add("Text", dsLoad, "Load.PFF_M8")
            TC_M9.DataBindings.Add("Text", dsLoad, "Load.PFF_M9")

        End If

    End Sub

End Class
