' Drives the pay-period screen's toolbar and its load, process and save steps. btnShow_Click
' builds SQL filters from the year, month, period and optional person code and fills the "Load"
' table of dsLoad, which LoadData then shows; the navigation buttons move within that same table.
' btnProcess_Click hands the chosen period to frmProcess through the shared KePeriod, KeMonth and
' KeYear values and then reloads the processed amounts. Edit unlocks the grids of the current tab,
' save writes through UpdateData or UpdateAfter depending on the tab, and cancel locks every grid
' again.
Option Compare Text

Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls

Partial Public Class frmBeforeProcess
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Decides whether GridAllow's Amount column can be typed into when edit mode starts for the
    ''' customer code tested under case 2; as an unset Boolean field it starts False, which keeps
    ''' that column read-only.
    ''' </summary>
    Dim ESA_EDITPRO As Boolean

#Region "Shortcut Key"

    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' Case numbers are the button's position plus one, so reordering toolbar buttons changes
        ' which action runs. Delete (3) and the separators (11, 12) do nothing.
        Select Case (tlbMenubar.Buttons.IndexOf(e.Button) + 1)
            Case 1 ' เริ่มรายการ

            Case 2 ' แก้ไข
                ' Edit mode unlocks only the grids of the visible tab: tab 0 opens GridEX1 and
                ' GridEX4, and tab 1 opens the processed GridAllow and GridExp. On any other tab
                ' none of these four are opened.
                If TabControl1.SelectedIndex = 0 Then
                    GridEX1.RootTable.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
                    GridEX1.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
                    GridEX4.RootTable.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
                    GridEX4.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True

                End If
                If TabControl1.SelectedIndex = 1 Then
                    GridAllow.RootTable.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
                    GridAllow.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
                    GridExp.RootTable.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
                    GridExp.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
                End If
                ' Program types 2 and 3 switch the toolbar with the Eco routine alone; every other
                ' type also passes CkAdd, CkEdit and CkDel at index 69.
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ModuleToolBar.ToolsBarADEEco(Me.tlbMenubar, mDBType.Edit)
                Else
                    ToolsBarADE(Me.tlbMenubar, mDBType.Edit, CkAdd(69), CkEdit(69), CkDel(69))
                End If

                ' GridEX3 and GridEX5 are enabled, with their fifth column selectable, whichever
                ' tab is shown; cancel disables them again.
                GridEX3.Enabled = True
                GridEX5.Enabled = True
                GridEX3.RootTable.Columns(4).Selectable = True
                GridEX5.RootTable.Columns(4).Selectable = True

                ' Option Compare Text makes this test ignore case. For that customer the Amount
                ' column becomes a text box only while ESA_EDITPRO is True; otherwise it is set to
                ' no edit even when GridAllow itself has just been opened.
                If ChkCust = "dorvovel" Then
                    If ESA_EDITPRO = False Then
                        GridAllow.RootTable.Columns("Amount").EditType = EditType.NoEdit
                    Else
                        GridAllow.RootTable.Columns("Amount").EditType = EditType.TextBox
                    End If
                End If

            Case 4 ' บันทึก/P10080913
                ' Tabs 0 and 2 save through UpdateData and then reload the per-period items with
                ' ShowInDe, so a next save compares with the stored amounts. Any other tab saves
                ' through UpdateAfter and then reloads with ShowAfterProcess.
                If (TabControl1.SelectedIndex = 0 Or TabControl1.SelectedIndex = 2) Then
                    Call UpdateData()
                    Call ShowInDe()

                Else
                    Call UpdateAfter()
                    Call ShowAfterProcess()
                End If

            Case 5 ' ยกเลิกรายการ
                ' Cancel returns the toolbar to the same edit-only state used after a load. It
                ' then locks all four editable grids whatever the tab, disables GridEX3 and
                ' GridEX5, and reloads the processed amounts with ShowAfterProcess.
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ModuleToolBar.ToolsBarADEEco(Me.tlbMenubar, mDBType.EditOnly)
                Else
                    Call ToolsBarADE(Me.tlbMenubar, mDBType.EditOnly, CkAdd(69), CkEdit(69), CkDel(69))
                End If
                GridEX1.RootTable.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.False
                GridEX1.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.False
                GridEX4.RootTable.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.False
                GridEX4.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.False
                GridAllow.RootTable.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.False
                GridAllow.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.False
                GridExp.RootTable.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.False
                GridExp.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.False
                GridEX3.Enabled = False
                GridEX5.Enabled = False
                Call ShowAfterProcess()

            Case 6 ' เรกคอร์ดแรก
                ' Each navigation button moves the position in dsLoad's "Load" table through
                ' daLoad and clears the person code box before LoadData shows the record it lands
                ' on.
                dsLoad = daLoad.DS_MoveFirst(Me, dsLoad, "Load")
                txtPersonCode.Text = ""
                Call LoadData()

            Case 7 ' เรกคอร์ดก่อน
                dsLoad = daLoad.DS_MovePervious(Me, dsLoad, "Load")
                txtPersonCode.Text = ""
                Call LoadData()


            Case 8 ' เรกคอร์ดถัดไป
                dsLoad = daLoad.DS_MoveNext(Me, dsLoad, "Load")
                txtPersonCode.Text = ""
                Call LoadData()


            Case 9 ' เรกคอร์ดสุดท้าย
                dsLoad = daLoad.DS_MoveLast(Me, dsLoad, "Load")
                txtPersonCode.Text = ""
                Call LoadData()

            Case 10 ' ค้นหา
                Dim frmSearchPerson As New frmSearchPerson
                ' The shared ChkSearch and SearchValue are set, the latter to the current period
                ' text, and the dialog receives this form through fMe. ShowDialog is modal, so
                ' this handler waits until the search closes.
                ChkSearch = "FrmProcess"
                SearchValue = cmbPeriod.Text
                frmSearchPerson.Case_ = "frmTmpEmp"
                frmSearchPerson.fMe = Me
                frmSearchPerson.ShowDialog()


            Case 13 ' ปิด
                Me.Close()

        End Select
    End Sub
#End Region

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        ' Month, period and year are checked in that order, and the first empty one stops the load
        ' with a message.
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
        ' Both grids are unbound before dsLoad's tables are cleared; any error raised while
        ' clearing is ignored.
        GridEX1.DataSource = Nothing
        GridEX4.DataSource = Nothing
        Try
            dsLoad.Tables.Clear()
        Catch ex As Exception

        End Try

        ' WhGroup is a form-level string that is reused for two different filters in this method.
        WhGroup = ""
        Dim WhGroup2 As String = ""
        If txtPersonCode.Text <> "" Then
            ' Single quotes in typed text are doubled so they stay inside the SQL string literal.
            ' The trailing "and" joins this person filter to the timesheet filter appended next.
            WhGroup = " PNT_Person.PersonCode = '" & txtPersonCode.Text.Replace("'", "''") & "'  and "
        End If

        ' The month is sent as SelectedIndex + 1 with no padding, so the third item gives
        ' TSMonth='3', whereas btnProcess_Click pads the same value to "03".
        WhGroup &= "PRT_TimeSheet.TSYear='" & Trim(Me.cmbYear.Text).Replace("'", "''") & "' and PRT_TimeSheet.TSMonth='" & Trim(Me.cmbMonth.SelectedIndex + 1) & "' and PRT_TimeSheet.TSPeriod='" & Trim(Me.cmbPeriod.Text).Replace("'", "''") & "'  "
        sqlStr = LoadSQLPayroll.sqlPersonTimeSheet & WhGroup & "  order by PNT_Person.PersonCode "

        daLoad.GetDataset(dsLoad, sqlStr, "Load")
        WhGroup = ""
        ' WhGroup is rebuilt as a period flag filter: period 01 to 05 picks the matching Period1
        ' to Period5 column, and any other text picks PeriodSP. sqlStr2 does not use it, so on
        ' return the filter is only left in WhGroup.
        If cmbPeriod.Text = "01" Then
            WhGroup = " and PRT_DataPay.Period1 = 1 "
        ElseIf cmbPeriod.Text = "02" Then
            WhGroup = " and PRT_DataPay.Period2 = 1 "
        ElseIf cmbPeriod.Text = "03" Then
            WhGroup = " and PRT_DataPay.Period3 = 1"
        ElseIf cmbPeriod.Text = "04" Then
            WhGroup = "and PRT_DataPay.Period4 = 1"
        ElseIf cmbPeriod.Text = "05" Then
            WhGroup = "and PRT_DataPay.Period5 = 1 "
        Else
            WhGroup = "and PRT_DataPay.PeriodSP = 1 "
        End If

        If txtPersonCode.Text <> "" Then
            WhGroup2 = " and  PNT_Person.PersonCode = '" & txtPersonCode.Text.Replace("'", "''") & "'"
        End If


        ' Lists people of this company who have PRT_DataPay rows but no timesheet for the chosen
        ' year, month and period, each with ckh as 0, limited to the typed person code if one is
        ' given. The result is read into the same "Load" table name as the first query.
        sqlStr2 = "SELECT DISTINCT 0 as ckh, PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT " & _
        " FROM PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID =PRT_DataPay.PersonID  WHERE pnt_Person.companyID = " & _
                  CompanyID & " and (PRT_DataPay.PersonID NOT IN (select PNT_Person.PersonID from PNM_Initial Inner Join PNT_Person ON PNM_Initial.InitialID=PNT_Person.InitialID" & _
                  " Inner Join PRT_TimeSheet ON PRT_TimeSheet.PersonID=PNT_Person.PersonID where PRT_TimeSheet.TSYear='" & Trim(Me.cmbYear.Text).Replace("'", "''") & _
                  "' and PRT_TimeSheet.TSMonth='" & Trim(Me.cmbMonth.SelectedIndex + 1) & "' and PRT_TimeSheet.TSPeriod='" & Trim(Me.cmbPeriod.Text).Replace("'", "''") & "'))" & WhGroup2

        daLoad.GetDataset(dsLoad, sqlStr2, "Load")

        Call LoadData()

        ' After a load the toolbar goes to its edit-only state, with the same choice of toolbar
        ' routine as edit and cancel.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ModuleToolBar.ToolsBarADEEco(Me.tlbMenubar, mDBType.EditOnly)
        Else
            Call ToolsBarADE(Me.tlbMenubar, mDBType.EditOnly, CkAdd(69), CkEdit(69), CkDel(69))
        End If

    End Sub

    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        ' Period, month and year are validated here in reverse of btnShow_Click's order.
        If cmbPeriod.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกงวดที่ต้องการประมวลผล, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกเดือนที่ต้องการประมวลผล, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกปีที่ต้องการประมวลผล, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' KePeriod, KeMonth and KeYear carry the selection to frmProcess and must be set before it
        ' opens. Period "1" becomes "01" and the first month becomes "01", while the year is only
        ' trimmed.
        KePeriod = Trim(cmbPeriod.Text).PadLeft(2, "0"c)
        KeMonth = Trim(Me.cmbMonth.SelectedIndex + 1).PadLeft(2, "0"c)
        KeYear = Trim(cmbYear.Text)
        Dim frm As New frmProcess
        frm.ShowDialog()
        ' Once the modal dialog closes, KeMonth goes back to the unpadded month number, e.g. "3"
        ' rather than "03", before ShowAfterProcess reloads the results.
        KeMonth = Trim(Me.cmbMonth.SelectedIndex + 1)
        ShowAfterProcess()
    End Sub

    ''' <summary>
    ''' Adds a PRT_TimeSheet row with status "N" for each row currently in the "Load" table, using
    ''' the chosen year, month and period. All inserts share one transaction that is committed after
    ''' the loop.
    ''' </summary>
    Private Sub InsertTimeSheet()
        Dim intRowCount As Integer = 0
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        cmdsqlStr = "Insert Into PRT_TimeSheet " & _
                    "(PersonID,TSYear,TSMonth,TSPeriod,StatusType) values(?,?,?,?,?)"
        ' The insert statement is set once; inside the loop the five values are bound for each row
        ' in the order of the question marks.
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        Dim RowCount As Integer = dsLoad.Tables("Load").Rows.Count() - 1
        For intRowCount = 0 To RowCount Step 1
            cExecute.sqlParameter_Value("@p1", "NM", Trim(dsLoad.Tables("Load").Rows(intRowCount).Item("PersonID")))
            ' PadLeft(2) changes only one-digit text, so a four-digit year passes unchanged. The
            ' month here is padded, e.g. "03", unlike the filters in btnShow_Click.
            cExecute.sqlParameter_Value("@p2", "NV", Trim(cmbYear.Text).PadLeft(2, "0"c))
            cExecute.sqlParameter_Value("@p3", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"c))
            cExecute.sqlParameter_Value("@p4", "NV", Trim(cmbPeriod.Text))
            cExecute.sqlParameter_Value("@p5", "NV", "N")
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
        Next
        cExecute.Commit()
    End Sub

#Region "Combobox"
    ''' <summary>
    ''' Each loader in this region fills two tables into the shared ds through GetPersonMaster and
    ''' binds the one whose name ends in "_Code" to the matching dropdown of GridEX2.
    ''' </summary>
    Private Sub GetPosition()
        GetPersonMaster.GetPosition(ds, da)
        GetPersonMaster.GetPosition_Code(ds, da)
        GridEX2.DropDowns("ddPosition").DataSource = ds.Tables("Position_Code")
    End Sub

    Private Sub GetCmb1()
        GetPersonMaster.GetCmb1(ds, da)
        GetPersonMaster.GetCmb1_Code(ds, da)
        GridEX2.DropDowns("ddCmb1").DataSource = ds.Tables("Cmb1_Code")
    End Sub

    Private Sub GetCmb2()
        GetPersonMaster.GetCmb2(ds, da)
        GetPersonMaster.GetCmb2_Code(ds, da)
        GridEX2.DropDowns("ddCmb2").DataSource = ds.Tables("Cmb2_Code")
    End Sub

    Private Sub GetCmb3()
        GetPersonMaster.GetCmb3(ds, da)
        GetPersonMaster.GetCmb3_Code(ds, da)
        GridEX2.DropDowns("ddCmb3").DataSource = ds.Tables("Cmb3_Code")
    End Sub

    Private Sub GetCmb4()
        GetPersonMaster.GetCmb4(ds, da)
        GetPersonMaster.GetCmb4_Code(ds, da)
        GridEX2.DropDowns("ddCmb4").DataSource = ds.Tables("Cmb4_Code")
    End Sub

    Private Sub GetCmb5()
        GetPersonMaster.GetCmb5(ds, da)
        GetPersonMaster.GetCmb5_Code(ds, da)
        GridEX2.DropDowns("ddCmb5").DataSource = ds.Tables("Cmb5_Code")
    End Sub

    Private Sub GetCmb6()
        GetPersonMaster.GetCmb6(ds, da)
        GetPersonMaster.GetCmb6_Code(ds, da)
        GridEX2.DropDowns("ddCmb6").DataSource = ds.Tables("Cmb6_Code")
    End Sub
#End Region

    ''' <summary>
    ''' Saves the amounts edited in the processed rows (GridAllow and GridExp) of the shown employee
    ''' as PRT_Payment_Temp rows, which the next run of the period takes instead of its own amounts
    ''' and which tab 3 lists: the new amount, the amount before the edit, who and when. One
    ''' transaction covers both grids; a failure rolls it back and shows the error.
    ''' </summary>
    Private Sub UpdateAfter()
        ' Pushes any cell still being edited into its bound row; without this the last change
        ' would not be Modified and would be skipped.
        GridAllow.UpdateData()
        GridExp.UpdateData()
        ' Only rows whose state is Modified are gathered, from both tables, before any database
        ' work starts. A table that is not loaded is skipped, and no change at all returns with no
        ' message.
        Dim rows As New List(Of DataRow)
        For Each tb As DataTable In New DataTable() {dsProAllow.Tables("ProAllow"), dsProExp.Tables("ProExp")}
            If tb Is Nothing Then Continue For
            For Each r As DataRow In tb.Rows
                If r.RowState = DataRowState.Modified Then rows.Add(r)
            Next
        Next
        If rows.Count = 0 Then Exit Sub
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try
            For Each r As DataRow In rows
                ' Deleting before inserting keeps a single temp row per person, period, month,
                ' year and IncomeAuto, so saving the same item again replaces the earlier edit.
                cExecute.sqlStr = "Delete PRT_Payment_Temp where PersonID=? and PayPeriod=? and PayMonth=? and PayYear=? and IncomeAuto=?"
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@p1", "NM", r("PersonID"))
                cExecute.sqlParameter_Value("@p2", "NV", r("PayPeriod"))
                cExecute.sqlParameter_Value("@p3", "NV", r("PayMonth"))
                cExecute.sqlParameter_Value("@p4", "NV", r("PayYear"))
                cExecute.sqlParameter_Value("@p5", "NV", Trim(r("IncomeAuto")))
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.sqlStr = "Insert Into PRT_Payment_Temp (PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount,Amountbefore,PersonEdit,ComName,EditDate) values (?,?,?,?,?,?,?,?,?,?)"
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@p1", "NM", r("PersonID"))
                cExecute.sqlParameter_Value("@p2", "NV", r("PayPeriod"))
                cExecute.sqlParameter_Value("@p3", "NV", r("PayMonth"))
                cExecute.sqlParameter_Value("@p4", "NV", r("PayYear"))
                cExecute.sqlParameter_Value("@p5", "NV", Trim(r("IncomeAuto")))
                cExecute.sqlParameter_Value("@p6", "DO", Val(r("Amount") & ""))
                ' Amountbefore is taken from the row's Original version, the value as loaded: an
                ' amount edited from 1000 to 1250 stores 1250 and 1000. Val on the text turns
                ' DBNull into 0.
                cExecute.sqlParameter_Value("@p7", "DO", Val(r("Amount", DataRowVersion.Original) & ""))
                cExecute.sqlParameter_Value("@p8", "NV", UserName)
                cExecute.sqlParameter_Value("@p9", "NV", ComName)
                cExecute.sqlParameter_Value("@p10", "D", Now)
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            Next
            cExecute.Commit()
        Catch ex As Exception
            ' Any failure rolls back every row of this save, so the edits reach PRT_Payment_Temp
            ' all together or not at all; in memory the rows remain Modified.
            cExecute.Rollback()
            MsgBox(Err.Description)
            Exit Sub
        End Try
        MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub
End Class
