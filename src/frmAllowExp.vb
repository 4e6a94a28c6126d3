' Screen for entering one payroll income or deduction amount per employee for a chosen year, month
' and period, stored in PRT_Amount. Tab 1 picks one item and lists every employee paid in that
' period (ShowData into dsLoad and GridEX1). Tab 2 picks one employee and lists every item
' (Showdata2new into dsPerson and GridEX2). The combo sources are cached in ds through da. The
' toolbar drives Edit, Save, Cancel and record moves, and Save calls the saver for the visible tab
' and then reloads that tab. Option Compare Text makes every string comparison here
' case-insensitive, such as ChkCust = "aa" or cmbPeriod.Text = "01".
Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAllowExp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' dsLoad holds the "Load" table bound to GridEX1. ShowData replaces it with a new DataSet on
    ''' each run, and the navigation buttons hand it to daLoad and keep the DataSet it returns.
    ''' </summary>
    Dim daLoad As New Mydata(adoConn)
    Dim dsLoad As New DataSet
    ''' <summary>
    ''' ds is the shared cache for combo and dropdown tables (LabelGroup, DetailAll, Period1,
    ''' Period, Currency, PRT_AmountCapmax), and da fills each table by name.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbDetail As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPeriod2 As System.Windows.Forms.ComboBox
    Friend WithEvents df As System.Windows.Forms.ComboBox
    Friend WithEvents cmbYear2 As System.Windows.Forms.ComboBox
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmbPeriod21 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtPersonCode As System.Windows.Forms.TextBox
    Friend WithEvents cmbPerson32 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    Private Sub frmAllowExp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lang "E" gives the English caption and any other value gives the Thai caption.
        If Lang = "E" Then
            GetMain.Text = ModuleNameCompany & " [ Record income / deduction Individual ] "
        Else
            GetMain.Text = ModuleNameCompany & " [ บันทึกรายได้/หัก แต่ละคน ] "
        End If
        Me.Dock = DockStyle.Fill
        ' The combos must be filled before the English branch below renames their month items and
        ' display members.
        LoadCombo()
        ' Program types 2 and 3 build the toolbar without rights. Otherwise the add, edit and
        ' delete rights of entry 16 decide which buttons are active, and the same choice repeats
        ' wherever the toolbar is rebuilt.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ToolsBarADEEco(tlbMenubar, mDBType.EditOnly_NoData)
        Else
            ToolsBarADE(tlbMenubar, mDBType.EditOnly_NoData, CkAdd(16), CkEdit(16), CkDel(16))
        End If
        ' The grid stays read-only until Edit is pressed.
        GridEX1.Enabled = False
        If Lang = "E" Then
            SetCtrl(Me, GroupBox1, GroupBox2, GroupBox3, GroupBox4, GroupBox5, Panel2, TabControl1, TabPage1, TabPage2)
            ' Month items are overwritten in place by index, so the combo must already hold twelve
            ' items. The order must stay January to December, because the month number is read
            ' back as SelectedIndex + 1.
            cmbMonth.Items.Item(0) = "January"
            cmbMonth.Items.Item(1) = "February"
            cmbMonth.Items.Item(2) = "March"
            cmbMonth.Items.Item(3) = "April"
            cmbMonth.Items.Item(4) = "May"
            cmbMonth.Items.Item(5) = "June"
            cmbMonth.Items.Item(6) = "July"
            cmbMonth.Items.Item(7) = "August"
            cmbMonth.Items.Item(8) = "September"
            cmbMonth.Items.Item(9) = "October"
            cmbMonth.Items.Item(10) = "November"
            cmbMonth.Items.Item(11) = "December"


            ' df gets the same treatment, since Showdata2new also reads its month as SelectedIndex
            ' + 1.
            df.Items.Item(0) = "January"
            df.Items.Item(1) = "February"
            df.Items.Item(2) = "March"
            df.Items.Item(3) = "April"
            df.Items.Item(4) = "May"
            df.Items.Item(5) = "June"
            df.Items.Item(6) = "July"
            df.Items.Item(7) = "August"
            df.Items.Item(8) = "September"
            df.Items.Item(9) = "October"
            df.Items.Item(10) = "November"
            df.Items.Item(11) = "December"

            Me.cmbGroup.DropDownList.DisplayMember = "tblLabelE"
            Me.cmbGroup2.DropDownList.DisplayMember = "tblLabelE"

            ' Grid columns 2 and 3 switch to the English name fields, so the column order in the
            ' grid layout must match.
            GridEX1.RootTable.Columns(2).DataMember = "FnameE"
            GridEX1.RootTable.Columns(3).DataMember = "LnameE"
            cmbPerson32.DropDownList.DisplayMember = "personcode"

            Me.cmbDetail.DropDownList.DisplayMember = "IncomeNameE"
        End If

        ' The Clear sits in a Try because the table does not exist on the first load, and the
        ' exception from a missing table is swallowed.
        If ChkCust = "aa" Then
            sqlStr = "select * from PRT_AmountCapmax "
            Try
                ds.Tables("PRT_AmountCapmax").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "PRT_AmountCapmax")
        End If

        ' Column 5 is the currency column in both grids, and it is hidden unless this branch shows
        ' it and fills its dropdown.
        If ChkCust = "brasafen" Then   ' show currency list
            GridEX1.RootTable.Columns(5).Visible = True
            GridEX2.RootTable.Columns(5).Visible = True
            GetCurrency()
        End If

        GroupBox3.Enabled = False
    End Sub
    Private Sub GetCurrency()
        ' GetCurrency fills ds "Currency", and the first dropdown of each grid is then bound to
        ' that table.
        Module1.GetPersonMaster.GetCurrency(ds, da)
        GridEX1.DropDowns(0).DataSource = ds.Tables("Currency")
        GridEX2.DropDowns(0).DataSource = ds.Tables("Currency")

    End Sub
    Private Sub LoadCombo()

        GetLabelGroup()
        ComboDetailAllow()
        GetPeriod()


    End Sub
    ''' <summary>
    ''' GetLabelGroup empties any earlier LabelGroup rows, refills the table and binds both group
    ''' combos to it.
    ''' </summary>
    Private Sub GetLabelGroup()
        Try
            ds.Tables("LabelGroup").Clear()
        Catch ex As Exception
        End Try

        Module1.ComboPayroll.GetLabelGroup(ds, da)
        cmbGroup.SetDataBinding(ds, "LabelGroup")
        cmbGroup2.SetDataBinding(ds, "LabelGroup")


    End Sub
    Private Sub ComboDetailAllow()
        Dim strBlock As String
        ' With the box unchecked, only items with IncomeCodeFix '1' are listed. With it checked,
        ' Contri1 and TaxContri items are added.
        If chkshowcontri.Checked = True Then
            strBlock = " and (IncomeCodeFix='1' or IncomeCodeFix = 'Contri1' or IncomeCodeFix = 'TaxContri') "
        Else
            strBlock = " and IncomeCodeFix='1'"
        End If
        Try
            ds.Tables("DetailAll").Clear()
        Catch ex As Exception
        End Try
        ' For this customer the OR also brings in the E3 item of the company, even when it fails
        ' the show, fix or strBlock conditions.
        If ChkCust = "gartenix" Then
            sqlStr = Module1.LoadSQLPayroll.sqlPeriod & "where (InComeShow=1  and ID_Company=" & CompanyID & "  and IncomeFix = 0  " & strBlock & ") or (Incomeauto = 'E3' and ID_Company=" & CompanyID & ") order by IncomeType , IncomeAuto "
        Else
            sqlStr = Module1.LoadSQLPayroll.sqlPeriod & "where InComeShow=1  and ID_Company=" & CompanyID & "  and IncomeFix = 0  " & strBlock & "  order by IncomeType , IncomeAuto "
        End If
        da.GetDataset(ds, sqlStr, "DetailAll")
        cmbDetail.SetDataBinding(ds, "DetailAll")
        ' Period1 holds the distinct period numbers of this company, for cmbPeriod21.
        sqlStr = "Select Distinct SetPeriodPeriod from PR_ConfigSetPeriod where Id_Company = " & CompanyID & " order by SetPeriodPeriod  "
        da.GetDataset(ds, sqlStr, "Period1")
        cmbPeriod21.SetDataBinding(ds, "Period1")
    End Sub
    Private Sub GetPeriod()
        Dim i As Integer
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        ' Only the period combos are emptied before refilling. Positions follow the row order, so
        ' row 0 goes to item 0.
        cmbPeriod.Items.Clear()
        Me.cmbPeriod2.Items.Clear()
        i = 0

        Module1.ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
            cmbPeriod2.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next


        ' The period rows are already copied into the combos, so the same "Period" table is
        ' emptied and reused for the year list.
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        ' The year list is taken across all companies, unlike the company-filtered Period1 query.
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
            cmbYear2.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
        Next

    End Sub
    Private Sub GetPersonAll()
        Try
            ds.Tables("PersonPeriod").Clear()
        Catch ex As Exception
        End Try

        ' Val then CInt turns the tab 2 period text into a number: "02" gives 2, and empty text
        ' gives 0.
        Module1.ComboPayroll.GetPersonPeriod(ds, da, CInt(Val(cmbPeriod2.Text)))
        If ds.Tables("PersonPeriod").Rows.Count = 0 Then

        End If
    End Sub

    Private Sub tlbMenubar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' Buttons are matched by their 1-based position in the toolbar, so adding, removing or
        ' reordering a button shifts every case below: 2 Edit, 4 Save, 5 Cancel, 6 to 9
        ' navigation, 13 Close.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            ' Edit opens both grids and sets the shared ChkSave flag to "Edit".
            Case 2   ' Edit   
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.Save_Cancel)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.Save_Cancel, CkAdd(16), CkEdit(16), CkDel(16))
                End If
                GridEX1.Enabled = True
                GridEX2.Enabled = True
                ChkSave = "Edit"

            ' The saver is chosen by the visible tab. The same tab is then reloaded so that ckh
            ' reflects rows just inserted or deleted.
            Case 4 ' save
                If TabControl1.SelectedIndex() = 0 Then
                    SaveData()
                    ShowData()
                ElseIf TabControl1.SelectedIndex() = 1 Then
                    SaveData2()
                    Showdata2new()
                End If

            ' Cancel restores the opening toolbar, locks both grids and clears ChkSave.
            Case 5  ' Cancel

                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.EditOnly_NoData)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.EditOnly_NoData, CkAdd(16), CkEdit(16), CkDel(16))
                End If
                GridEX2.Enabled = False
                GridEX1.Enabled = False
                GridEX1.Enabled = False
                ChkSave = ""
            ' Each move stores the DataSet that daLoad returns and clears the typed employee code.
            Case 6  ' First
                dsLoad = daLoad.DS_MoveFirst(Me, dsLoad, "Load")
                txtPersonCode.Text = ""
            Case 7  ' Perviou
                dsLoad = daLoad.DS_MovePervious(Me, dsLoad, "Load")
                txtPersonCode.Text = ""
            Case 8  ' Next
                dsLoad = daLoad.DS_MoveNext(Me, dsLoad, "Load")
                txtPersonCode.Text = ""
            Case 9  ' Last
                dsLoad = daLoad.DS_MoveLast(Me, dsLoad, "Load")
                txtPersonCode.Text = ""
            Case 13  ' Close
                Me.Close()
        End Select
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' ChkClosePeriod runs even when ShowData stops on a missing choice. It resets the toolbar
        ' and locks the grid, so Edit is needed after every Show.
        ShowData()
        ChkClosePeriod()
    End Sub

    ''' <summary>
    ''' A row in PRT_ClosePeriod for the company and the chosen year, month and period means the
    ''' period is closed: its amounts are shown but Edit stays off. An open period gets the toolbar
    ''' the screen opens with (Edit only), and the grid waits for Edit again.
    ''' </summary>
    Private Sub ChkClosePeriod()
        ' Month and period are padded to two characters: March is index 2, which gives "3" and
        ' then "03", and period "1" gives "01". With no month chosen, SelectedIndex -1 gives "00".
        Dim t As DataTable = QueryTable("select Yr from PRT_ClosePeriod where CompanyID = @company and Yr = @year and MM = @month and PP = @period", _
                                        "@company", CompanyID, "@year", Trim(cmbYear.Text), "@month", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"), "@period", Trim(cmbPeriod.Text).PadLeft(2, "0"))
        ' A Nothing result or an empty table leaves the period open.
        Dim stCase As mDBType = mDBType.EditOnly_NoData
        If t IsNot Nothing AndAlso t.Rows.Count > 0 Then stCase = mDBType.NoEdit
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ToolsBarADEEco(tlbMenubar, stCase)
        Else
            ToolsBarADE(tlbMenubar, stCase, CkAdd(16), CkEdit(16), CkDel(16))
        End If
        GridEX1.Enabled = False
        ChkSave = ""
    End Sub

    ''' <summary>
    ''' Loads "Load": every active employee of the company paid in the chosen period (the period
    ''' flag of PRT_DataPay, as WhGroup gives it), with the amount PRT_Amount holds for the chosen
    ''' item, year, month and period. ckh is 1 where such a row exists (SaveData updates or deletes
    ''' it) and 0 where none does (SaveData inserts one when an amount is entered). The first six
    ''' columns follow the grid's layout: code, first and last name at 1 to 3, currency at 5.
    ''' </summary>
    Private Sub ShowData()
        Dim WhPerson As String = ""
        ' The choices are checked in the order month, period, year, item, and the first empty one
        ' stops the load with a message.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If cmbPeriod.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If cmbDetail.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.รายการ & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Periods "01" to "05" pick the matching pay flag. For example, "03" gives Period3 = 1.
        ' Any other text, including "06", falls to PeriodSP. WhGroup is shared outside this
        ' method.
        If cmbPeriod.Text = "01" Then
            WhGroup = " and PRT_DataPay.Period1 = 1 "
        ElseIf cmbPeriod.Text = "02" Then
            WhGroup = " and PRT_DataPay.Period2 = 1 "
        ElseIf cmbPeriod.Text = "03" Then
            WhGroup = " and PRT_DataPay.Period3 = 1 "
        ElseIf cmbPeriod.Text = "04" Then
            WhGroup = " and PRT_DataPay.Period4 = 1 "
        ElseIf cmbPeriod.Text = "05" Then
            WhGroup = " and PRT_DataPay.Period5 = 1 "
        Else : WhGroup = " and PRT_DataPay.PeriodSP = 1 "
        End If
        ' The employee code range applies only when both boxes are filled.
        If cmbPerson1.Text <> "" And cmbPerson2.Text <> "" Then
            WhPerson = " and PNT_Person.PersonCode >= @code1 and PNT_Person.PersonCode <= @code2 "
        End If

        ' The LEFT JOIN keeps employees without an amount row, so their AmountMoney and CurrencyID
        ' come back empty and ckh is 0.
        sqlStr = "SELECT CASE WHEN PRT_Amount.PersonID IS NULL THEN 0 ELSE 1 END as ckh, PNT_Person.Personcode,PNT_Person.FNameT,PNT_Person.LNameT,PRT_Amount.AmountMoney,PRT_Amount.CurrencyID,PNT_Person.PersonID,PNT_Person.FNameE,PNT_Person.LNameE " & _
                 "FROM PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & _
                 "LEFT OUTER JOIN PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID and PRT_Amount.AmountPeriod = @period and PRT_Amount.AmountMonth = @month and PRT_Amount.AmountYear = @year and PRT_Amount.IncomeAuto = @income " & _
                 "WHERE " & WhereUser & WhereCompany & WherePersonStatus1 & WhGroup & WhPerson & " order by PNT_Person.PersonCode"
        ' @code1 and @code2 are always passed, but they are only used when WhPerson adds the
        ' range. The & "" turns an empty cmbDetail value into an empty string.
        Dim t As DataTable = QueryTable(sqlStr, "@period", Trim(cmbPeriod.Text).PadLeft(2, "0"), "@month", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"), _
                                        "@year", Trim(cmbYear.Text), "@income", Trim(cmbDetail.Value & ""), "@code1", Trim(cmbPerson1.Text), "@code2", Trim(cmbPerson2.Text))
        ' On Nothing the grid keeps its previous binding.
        If t Is Nothing Then Exit Sub
        t.TableName = "Load"
        dsLoad = New DataSet
        dsLoad.Tables.Add(t)
        GridEX1.SetDataBinding(dsLoad, "Load")
        txtInDeName.Text = cmbDetail.Text
        ' The grid total is formatted with at least two integer digits: 1234.5 gives "1,234.50"
        ' and 5 gives "05.00".
        txtSum.Text = Format(GridEX1.GetTotal(GridEX1.RootTable.Columns("AmountMoney"), Janus.Windows.GridEX.AggregateFunction.Sum), "##,#00.00")
    End Sub

    ''' <summary>
    ''' Loads "Person" for tab 2: the items of the employee whose PersonID cmbPerson31 holds, with
    ''' the amount each has in the year, month and period of tab 2; ckh 1 where PRT_Amount has a
    ''' row (SaveData2 updates or deletes it), 0 where not (SaveData2 inserts one).
    ''' </summary>
    Private Sub Showdata2new()
        Dim strBlock As String
        ' This is the same item filter as ComboDetailAllow, qualified by table because of the
        ' join.
        If chkshowcontri1.Checked = True Then
            strBlock = " and (PR_ConfigIncome.IncomeCodeFix='1' or PR_ConfigIncome.IncomeCodeFix = 'Contri1' or PR_ConfigIncome.IncomeCodeFix = 'TaxContri') "
        Else
            strBlock = " and PR_ConfigIncome.IncomeCodeFix='1' "
        End If
        ' PNT_Person is joined on @person alone, so each listed item gets a row for that one
        ' employee. An unknown PersonID yields no rows.
        sqlStr = "SELECT CASE WHEN PRT_Amount.PersonID IS NULL THEN 0 ELSE 1 END as ckh, PR_ConfigIncome.IncomeAuto,PR_ConfigIncome.IncomeNameT,PR_ConfigIncome.IncomeNameE,PRT_Amount.AmountMoney,PRT_Amount.CurrencyID,PNT_Person.PersonID " & _
                 "FROM PR_ConfigIncome INNER JOIN PNT_Person ON PNT_Person.PersonID = @person " & _
                 "LEFT OUTER JOIN PRT_Amount ON PRT_Amount.PersonID = PNT_Person.PersonID and PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto and PRT_Amount.AmountPeriod = @period and PRT_Amount.AmountMonth = @month and PRT_Amount.AmountYear = @year " & _
                 "WHERE PR_ConfigIncome.InComeShow=1 and PR_ConfigIncome.ID_Company = @company and PR_ConfigIncome.IncomeFix = 0 " & strBlock & " order by PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeAuto"
        ' Val reads the leading number of the text: "123abc" gives 123, and empty text gives 0,
        ' which matches no employee. The month comes from df as SelectedIndex + 1, padded.
        Dim t As DataTable = QueryTable(sqlStr, "@person", Val(cmbPerson31.Text), "@period", Trim(cmbPeriod2.Text).PadLeft(2, "0"), "@month", Trim(df.SelectedIndex + 1).PadLeft(2, "0"), _
                                        "@year", Trim(cmbYear2.Text), "@company", CompanyID)
        If t Is Nothing Then Exit Sub
        t.TableName = "Person"
        ' A fresh DataSet replaces the earlier one on every load, so the grid never holds rows
        ' from an earlier employee or period.
        dsPerson = New DataSet
        dsPerson.Tables.Add(t)
        GridEX2.SetDataBinding(dsPerson, "Person")
    End Sub
End Class
