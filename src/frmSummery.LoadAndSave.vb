Option Compare Text

Partial Public Class frmSummery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes the data sets getdata and LoadData read, fills the years, periods and group labels, and
    ''' leaves the toolbar with Exit only until แสดง loads the employees.
    ''' </summary>
    Private Sub frmSummery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        daLoad = New Mydata(adoConn)
        dsLoad = New DataSet
        da = New Mydata(adoConn)
        ds = New DataSet
        Me.Dock = DockStyle.Fill
        If Lang = "E" Then Me.Text = ModuleNameCompany & " [ Previous accumulated income ]" Else Me.Text = ModuleNameCompany & " [ บันทึกรายได้สะสมเดิม ]"

        ComboPayroll.GetPeriod(ds, da)
        For i As Integer = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        For i As Integer = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
        Next
        ComboPayroll.GetLabelGroup(ds, da)
        cmbGroup.SetDataBinding(ds, "LabelGroup")

        ' The user's group decides the toolbar in a closed period (getdata).
        sqlStr = "select * from ADM_User where ID_User = " & Val(UserID & "")
        da.GetDataset(ds, sqlStr, "GpUser")
        If ds.Tables("GpUser").Rows.Count > 0 Then dr_GpUser = ds.Tables("GpUser").Rows(0)

        CkValue = 1
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ModuleToolBar.ToolsBarADEEco(tlbMenubar, mDBType.ExitOnly)
        Else
            ToolsBarADE(tlbMenubar, mDBType.ExitOnly, CkAdd(74), CkEdit(74), CkDel(74))
        End If
    End Sub

    Private Sub rdiAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiAll.Click
        CkValue = 1
    End Sub

    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        CkValue = 2
    End Sub

    Private Sub rdiGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiGroup.Click
        CkValue = 3
    End Sub

    ''' <summary>แสดง: the employees of the chosen period and filters, the first one's amounts.</summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        getdata()
    End Sub

    ''' <summary>Choosing an employee in the list moves to him and shows his amounts.</summary>
    Private Sub cmbPerson1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson1.ValueChanged
        If dsLoad Is Nothing OrElse dsLoad.Tables("Load") Is Nothing OrElse cmbPerson1.Value Is Nothing Then Exit Sub
        For i As Integer = 0 To dsLoad.Tables("Load").Rows.Count - 1
            If dsLoad.Tables("Load").Rows(i)("PersonID") & "" = cmbPerson1.Value & "" Then
                Me.BindingContext(dsLoad, "Load").Position = i
                LoadData()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows the PRT_Payment amounts of the current employee (dsLoad "Load") for the chosen year,
    ''' month and period: the allowances (type A) in GridAllow, the deductions (type E) in GridExp,
    ''' with their sums and the net; the company's social security and fund share (type Z) in their boxes.
    ''' </summary>
    Private Sub LoadData()
        txtPersonID.Text = ""
        txtPersonCode.Text = ""
        txtFName.Text = ""
        txtSalary.Text = ""
        If dsLoad.Tables("Load") Is Nothing OrElse dsLoad.Tables("Load").Rows.Count = 0 Then Exit Sub
        Dim r As DataRow = dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position)
        txtPersonID.Text = r("PersonID") & ""
        txtPersonCode.Text = r("PersonCode") & ""
        If Lang = "E" Then txtFName.Text = r("FNameE") & "  " & r("LNameE") Else txtFName.Text = r("FNameT") & "  " & r("LNameT")
        txtSalary.Text = Val(r("Salary") & "")
        For Each kind As String In {"A", "E", "Z"}
            Try
                ds.Tables("Pay" & kind).Clear()
            Catch ex As Exception
            End Try
            sqlStr = "select PRT_Payment.PersonID, PRT_Payment.PayYear, PRT_Payment.PayMonth, PRT_Payment.PayPeriod, PRT_Payment.IncomeAuto, PRT_Payment.Amount, PRT_Payment.NoTawi50, " &
                     IIf(Lang = "E", "PR_ConfigIncome.IncomeNameE", "PR_ConfigIncome.IncomeNameT") & " as IncomeName from PRT_Payment inner join PR_ConfigIncome on PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " &
                     " where PR_ConfigIncome.ID_Company = " & CompanyID & " and PR_ConfigIncome.IncomeType = '" & kind & "' and PRT_Payment.PersonID = " & Val(txtPersonID.Text) &
                     " and PayYear = '" & Replace(cmbYear.Text, "'", "''") & "' and PayMonth = '" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and PayPeriod = '" & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "' order by PR_ConfigIncome.IncomeID"
            da.GetDataset(ds, sqlStr, "Pay" & kind)
        Next
        GridAllow.SetDataBinding(ds, "PayA")
        GridExp.SetDataBinding(ds, "PayE")
        chk50Tawi.Checked = ds.Tables("PayA").Select("NoTawi50 = 1").Length > 0
        ShowSum()
    End Sub

    ''' <summary>Sums of the allowances (without the company's social security A21 and fund A22) and deductions, and the net.</summary>
    Private Sub ShowSum()
        Dim allow As Double = Val(ds.Tables("PayA").Compute("Sum(Amount)", "IncomeAuto <> 'A21' and IncomeAuto <> 'A22' and IncomeAuto <> 'A0'") & "")
        Dim exp As Double = Val(ds.Tables("PayE").Compute("Sum(Amount)", "") & "")
        txtSSFCom.Text = Val(ds.Tables("PayZ").Compute("Sum(Amount)", "IncomeAuto = 'A21'") & "")
        txtPFCom.Text = Val(ds.Tables("PayZ").Compute("Sum(Amount)", "IncomeAuto = 'A22'") & "")
        txtSumAllow.Text = Format(allow, "#0.00")
        txtSumExp.Text = Format(exp, "#0.00")
        txtTotal.Text = Format(allow - exp, "#0.00")
    End Sub

    ''' <summary>เพิ่มรายการ: a row of amount 0 for each shown item (IncomeShow) the employee has not got yet.</summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If Val(txtPersonID.Text) = 0 OrElse ds.Tables("IncomeShow") Is Nothing Then Exit Sub
        For Each item As DataRow In ds.Tables("IncomeShow").Rows
            Dim kind As String = Trim(item("IncomeType") & "")
            If (kind <> "A" And kind <> "E") OrElse Trim(item("IncomeAuto") & "") = "A0" Then Continue For
            Dim tb As DataTable = ds.Tables("Pay" & kind)
            If tb.Select("IncomeAuto = '" & Replace(Trim(item("IncomeAuto") & ""), "'", "''") & "'").Length > 0 Then Continue For
            Dim r As DataRow = tb.NewRow()
            r("PersonID") = Val(txtPersonID.Text)
            r("PayYear") = cmbYear.Text
            r("PayMonth") = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
            r("PayPeriod") = Trim(cmbPeriod.Text).PadLeft(2, "0")
            r("IncomeAuto") = Trim(item("IncomeAuto") & "")
            r("Amount") = 0
            r("IncomeName") = IIf(Lang = "E", item("IncomeNameE"), item("IncomeNameT"))
            tb.Rows.Add(r)
        Next
    End Sub

    ''' <summary>
    ''' บันทึก: writes the shown employee's amounts of the period to PRT_Payment (each item's row
    ''' replaced, items of amount 0 removed), marked not for the 50 ทวิ certificate when chk50Tawi is
    ''' ticked; the year's run reads them with the year's other periods. One transaction.
    ''' </summary>
    Private Sub SaveData()
        If Val(txtPersonID.Text) = 0 OrElse ds.Tables("PayA") Is Nothing Then Exit Sub
        GridAllow.UpdateData()
        GridExp.UpdateData()
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try
            For Each tb As DataTable In New DataTable() {ds.Tables("PayA"), ds.Tables("PayE")}
                For Each r As DataRow In tb.Rows
                    If r.RowState = DataRowState.Deleted Then Continue For
                    cExecute.sqlStr = "Delete PRT_Payment where PersonID=? and PayYear=? and PayMonth=? and PayPeriod=? and IncomeAuto=?"
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", r("PersonID"))
                    cExecute.sqlParameter_Value("@p2", "NV", r("PayYear"))
                    cExecute.sqlParameter_Value("@p3", "NV", r("PayMonth"))
                    cExecute.sqlParameter_Value("@p4", "NV", r("PayPeriod"))
                    cExecute.sqlParameter_Value("@p5", "NV", Trim(r("IncomeAuto")))
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    If Val(r("Amount") & "") = 0 Then Continue For
                    cExecute.sqlStr = "Insert Into PRT_Payment (PersonID,PayYear,PayMonth,PayPeriod,IncomeAuto,Amount,NoTawi50) values (?,?,?,?,?,?,?)"
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", r("PersonID"))
                    cExecute.sqlParameter_Value("@p2", "NV", r("PayYear"))
                    cExecute.sqlParameter_Value("@p3", "NV", r("PayMonth"))
                    cExecute.sqlParameter_Value("@p4", "NV", r("PayPeriod"))
                    cExecute.sqlParameter_Value("@p5", "NV", Trim(r("IncomeAuto")))
                    cExecute.sqlParameter_Value("@p6", "DO", Val(r("Amount") & ""))
                    cExecute.sqlParameter_Value("@p7", "B", chk50Tawi.Checked)
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                Next
            Next
            cExecute.Commit()
            MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            cExecute.Rollback()
            MessageBox.Show(ex.Message)
        End Try
        LoadData()
    End Sub

    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' Case numbers are the button's position plus one (เพิ่ม 1 ... ออก 13).
        Select Case (tlbMenubar.Buttons.IndexOf(e.Button) + 1)
            Case 2 ' แก้ไข: the grids take typed amounts and เพิ่มรายการ adds the items not listed yet.
                GridAllow.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
                GridExp.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
                btnAdd.Enabled = True
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    Call ToolsBarADEEco(tlbMenubar, mDBType.Save_Cancel)
                Else
                    Call ToolsBarADE(tlbMenubar, mDBType.Save_Cancel, CkAdd(74), CkEdit(74), CkDel(74))
                End If
            Case 4 ' บันทึก
                SaveData()
            Case 5 ' ยกเลิก
                LoadData()
                btnAdd.Enabled = False
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    Call ToolsBarADEEco(tlbMenubar, mDBType.EditOnly)
                Else
                    Call ToolsBarADE(tlbMenubar, mDBType.EditOnly, CkAdd(74), CkEdit(74), CkDel(74))
                End If
            Case 6
                dsLoad = daLoad.DS_MoveFirst(Me, dsLoad, "Load")
                LoadData()
            Case 7
                dsLoad = daLoad.DS_MovePervious(Me, dsLoad, "Load")
                LoadData()
            Case 8
                dsLoad = daLoad.DS_MoveNext(Me, dsLoad, "Load")
                LoadData()
            Case 9
                dsLoad = daLoad.DS_MoveLast(Me, dsLoad, "Load")
                LoadData()
            Case 13 ' ออก
                Me.Close()
        End Select
    End Sub
End Class
