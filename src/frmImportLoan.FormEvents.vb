' Pulls each person's unpaid loan instalments for a chosen year, month and period into PRT_TmpLoan
' and shows them in a grid. Load creates the shared data adapter and DataSet and binds the
' deduction and interest combos. Choosing a period looks up its start and end dates in
' PR_ConfigSetPeriod and puts them in ccb1 and ccb2. btnInsert needs those dates before it deletes
' and rebuilds the period's rows, and it then calls btnShow, which replaces the "GridLoan" table
' in the same DataSet.
Imports Microsoft.Office.Interop
Imports ClosedXML
Partial Public Class frmImportLoan
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents ccmYear1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents mccPayType As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Hands the chosen year, month, period and deduction item to the report form, and disposes
        ' it after the modal dialog closes, because a form shown with ShowDialog is not disposed
        ' when it closes.
        Dim FPayslip As New FrmReportPayroll
        FPayslip.rpt_Name = Report_Name.รายงานตรวจสอบเงินกู้
        FPayslip.CkIncome = mccPayType.Value
        FPayslip.Y = ccmYear1.Value.Year
        ' The month combo index is zero-based: index 2 gives Str(3) = " 3", which Trim makes "3"
        ' and PadLeft makes "03". The same two-digit form is built in each query below.
        FPayslip.M = Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        FPayslip.P = cmbPeriod.Text
        FPayslip.IncomeName = mccPayType.Text
        FPayslip.ShowDialog()
        FPayslip.Dispose()
    End Sub

    ' Written from the transfer (Button2) and the sibling screens frmTranserLoan and frmImportInDe:
    ' their Load, period choice, pull and show.
    Private Sub frmImportLoan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & " [ Data from loan ]"
        Else
            FMain.Text = ModuleNameCompany & " [ ข้อมูลจากระบบเงินกู้ ]"
        End If
        Me.Dock = DockStyle.Fill
        ' da and ds are shared by the whole form, and ds holds the PayType, IntType and GridLoan
        ' tables.
        da = New Mydata(adoConn) : ds = New DataSet
        LoadCombo()
        ToolsBarADE(tlbMenubar, mDBType.Edit_Exit, CkAdd(125), CkEdit(125), CkDel(125))
        rdiAll.Select()
        ' Set directly so that CkValue matches rdiAll, the value its Click handler also gives.
        CkValue = 1
        ccmYear1.Value = Now
        ' Both dates start empty, so btnInsert refuses to pull until a period with dates has been
        ' chosen.
        ccb1.IsNullDate = True
        ccb2.IsNullDate = True
        ' The deduction items, and the interest items the loan settings name (PR_ConfigLoan).
        Dim t As DataTable = QueryTable("select * from PR_ConfigInCome where IncomeType='E' and IncomeShow=1 and IncomeCodeFix='1' and ID_Company=@c Order by IncomeID", "@c", CompanyID)
        ' When the query returns Nothing, the combo is left unbound.
        If t IsNot Nothing Then t.TableName = "PayType" : ds.Tables.Add(t) : mccPayType.SetDataBinding(ds, "PayType")
        ' The join on IncomeAuto = IncomeAutoInt keeps only the income items that PR_ConfigLoan
        ' names as interest items.
        t = QueryTable(" select PR_ConfigInCome.* from PR_ConfigInCome , PR_ConfigLoan where PR_ConfigInCome.IncomeAuto =  PR_ConfigLoan.IncomeAutoInt  ")
        If t IsNot Nothing Then t.TableName = "IntType" : ds.Tables.Add(t) : mccInt.SetDataBinding(ds, "IntType")
    End Sub

    Private Sub frmImportLoan_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Puts the main window title back, dropping the suffix set in Load.
        FMain.Text = ModuleNameCompany
    End Sub

    Private Sub rdiAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiAll.Click
        CkValue = 1
    End Sub

    Private Sub rdiPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiPerson.Click
        CkValue = 2
    End Sub

    Private Sub rdiGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiGroup.Click
        CkValue = 3
    End Sub

    ' The dates of the chosen period (PR_ConfigSetPeriod) bound the instalments the pull takes.
    Private Sub cmbPeriod_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPeriod.SelectedValueChanged
        ' An empty period skips the lookup and leaves the current dates unchanged.
        If cmbPeriod.Text = "" Then Exit Sub
        Dim t As DataTable = QueryTable("SELECT SetPeriodDateStart, SetPeriodDateEnd FROM PR_ConfigSetPeriod where id_company = @c and SetPeriodMonth = @m and SetPeriodPeriod = @p and SetPeriodYear = @y", _
                                        "@c", CompanyID, "@m", Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0"), "@p", cmbPeriod.Text, "@y", CStr(ccmYear1.Value.Year))
        ' When no row is found or the start date is null, both dates are cleared, which blocks the
        ' pull.
        If t IsNot Nothing AndAlso t.Rows.Count > 0 AndAlso Not IsDBNull(t.Rows(0)("SetPeriodDateStart")) Then
            ccb1.IsNullDate = False
            ccb2.IsNullDate = False
            ccb1.Value = t.Rows(0)("SetPeriodDateStart")
            ccb2.Value = t.Rows(0)("SetPeriodDateEnd")
        Else
            ccb1.IsNullDate = True
            ccb2.IsNullDate = True
        End If
    End Sub

    ' ดึงข้อมูล: the unpaid instalments (WFP_PersonLoanDetail) due between the period's dates, summed
    ' per person, become the PRT_TmpLoan rows of the chosen period for the chosen deduction item
    ' (and interest item) that the transfer moves to PRT_Amount.
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        If cmbMonth.Text = "" Or cmbPeriod.Text = "" Or ccb1.IsNullDate Or ccb2.IsNullDate Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If mccPayType.Text = "" Then
            MsgBox("เลือกรายการหักที่ต้องการโอนข้อมูล ")
            Exit Sub
        End If
        Dim M As String = Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        Try
            ' Deleting first means pulling the same period again replaces its rows rather than
            ' doubling them. The delete is limited to this company's people, but it is not limited
            ' by income item.
            ExecuteSql("Delete From PRT_TmpLoan Where LYear = @y and LMonth = @m and LPeriod = @p and PersonID in (Select PersonID from PNT_Person Where CompanyID = @c)", _
                       "@y", CStr(ccmYear1.Value.Year), "@m", M, "@p", cmbPeriod.Text, "@c", CompanyID)
            ' @d2 is the end date plus one day minus one second, for example 31 Jan becomes 31 Jan
            ' 23:59:59, so instalments timed later on the last day still count. Appending "" to
            ' the combo values turns a null Value into an empty string.
            ExecuteSql("INSERT INTO PRT_TmpLoan (PersonID, RecDate, LYear, LMonth, LPeriod, IncomeAuto, IncomeAutoInt, PayLoan, PayCharge, PayAmount) " & _
                       " SELECT WFP_PersonLoan.Person_ID, GETDATE(), @y, @m, @p, @i, @ii, SUM(PayLoan), SUM(PayCharge), SUM(PayAmount) " & _
                       " FROM WFP_PersonLoanDetail INNER JOIN WFP_PersonLoan ON WFP_PersonLoanDetail.PersonLoan_ID = WFP_PersonLoan.PersonLoan_ID " & _
                       " Where PayDate >= @d1 and PayDate <= @d2 and WFP_PersonLoanDetail.StatusPayComplete = 0 " & _
                       " and WFP_PersonLoan.Person_ID in (Select PersonID from PNT_Person Where CompanyID = @c) Group by WFP_PersonLoan.Person_ID", _
                       "@y", CStr(ccmYear1.Value.Year), "@m", M, "@p", cmbPeriod.Text, "@i", mccPayType.Value & "", "@ii", mccInt.Value & "", _
                       "@d1", ccb1.Value.Date, "@d2", ccb2.Value.Date.AddDays(1).AddSeconds(-1), "@c", CompanyID)
        Catch ex As Exception
            ' On failure the grid is not refreshed and no success message is shown.
            MsgBox(ex.Message)
            Exit Sub
        End Try
        ' Reuses the show handler to rebind the grid to the rows just inserted.
        btnShow.PerformClick()
        MsgBox("ดึงข้อมูลเรียบร้อย")
    End Sub

    ' แสดง: the PRT_TmpLoan rows of the chosen period.
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Dim t As DataTable = QueryTable("SELECT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, " & _
                                        " PRT_TmpLoan.IncomeAuto, PRT_TmpLoan.PayLoan, PRT_TmpLoan.PayCharge, PRT_TmpLoan.PayAmount, PRT_TmpLoan.LYear, PRT_TmpLoan.LMonth, PRT_TmpLoan.LPeriod " & _
                                        " FROM PNT_Person INNER JOIN PRT_TmpLoan ON PNT_Person.PersonID = PRT_TmpLoan.PersonID " & _
                                        " Where LYear = @y and LMonth = @m and LPeriod = @p and PNT_Person.CompanyID = @c order by PNT_Person.PersonCode", _
                                        "@y", CStr(ccmYear1.Value.Year), "@m", Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0"), "@p", cmbPeriod.Text, "@c", CompanyID)
        ' When the query returns Nothing, the grid keeps its previous binding.
        If t Is Nothing Then Exit Sub
        ' The old table is removed first because DataSet.Tables.Add throws when a table with the
        ' same name already exists.
        If ds.Tables.Contains("GridLoan") Then ds.Tables.Remove("GridLoan")
        t.TableName = "GridLoan"
        ds.Tables.Add(t)
        GridEX1.SetDataBinding(ds, "GridLoan")
    End Sub

End Class
