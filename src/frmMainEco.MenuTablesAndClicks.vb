' Keeps the menu and report admin tables loaded into the shared DataSet, adds a fixed row when a
' known code is missing, and maps each main-menu click to the form or report it opens. getdatamenu
' and getdatareport must run before addmenu and addReport, because those look up their table by
' name in ds. Click handlers follow two patterns: a modeless form parented to the FMain MDI
' window, or a modal dialog shown with ShowDialog and then disposed. Many handlers set shared
' fields (CkForm, ChkForm, ChkDiskBank, TmpFrm) or a form's rpt_Name before showing it, so one
' form class can serve several menu entries.
Option Compare Text

Imports System.Data.OleDb
Imports PayrollNet.ModulClass
Imports Tiger.Form
Imports Janus.Windows.GridEX
Imports Tiger.License
Imports System.Data.SqlClient

Partial Public Class frmMainEco
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads the ADM_Menu_Eco table into ds. It writes the shared sql field, so any value left
    ''' there by earlier code is replaced. Run this before addmenu, which needs the table to exist
    ''' in ds by this exact name.
    ''' </summary>
    Sub getdatamenu()
        sql = "SELECT * FROM  ADM_Menu_Eco "
        Try
            ' On the first call the table is not in ds yet, so ds.Tables returns Nothing and Clear
            ' throws NullReferenceException. The empty Catch swallows that. On later calls Clear
            ' empties the rows of the earlier load before the same table name goes to GetDataset
            ' again.
            ds.Tables("ADM_Menu_Eco").Clear()
        Catch ex As Exception

        End Try
        ' The third argument must match the name that addmenu later passes to ds.Tables. If the
        ' two strings differ, addmenu gets Nothing back and fails.
        da.GetDataset(ds, sql, "ADM_Menu_Eco")

    End Sub

    ''' <summary>
    ''' Same as getdatamenu, but for ADM_Report_Eco. It also overwrites the shared sql field, and it
    ''' must run before addReport.
    ''' </summary>
    Sub getdatareport()
        sql = "SELECT * FROM  ADM_Report_Eco "
        Try
            ' Swallows the error on the first load, when the table is not in ds yet. On a reload
            ' it clears the rows of the earlier load.
            ds.Tables("ADM_Report_Eco").Clear()
        Catch ex As Exception

        End Try
        ' The table name must match the one addReport passes to ds.Tables.
        da.GetDataset(ds, sql, "ADM_Report_Eco")

    End Sub

    ''' <summary>
    ''' Adds one known menu entry if the loaded ADM_Menu_Eco table has no row with that code. It
    ''' looks only at the copy in ds, so its answer is only as current as the last getdatamenu call.
    ''' </summary>
    Sub addmenu(ByVal Menu_Code As String)

        ' The code is placed between single quotes inside a DataTable filter expression, so a code
        ' that contains a quote gives a malformed filter. If getdatamenu has not run, ds.Tables
        ' returns Nothing and this line throws.
        Dim objDr() As DataRow = ds.Tables("ADM_Menu_Eco").Select("Menu_Code='" & Menu_Code & "'")

        ' Duplicate guard: any matching row, even one, means the entry already exists, so no
        ' insert is attempted. Codes compare case-insensitively here, because Option Compare Text
        ' also applies to DataTable filter matching only through the table's own CaseSensitive
        ' setting, not this file's option.
        If objDr.Length > 0 Then Return

        ' Option Compare Text makes this Select Case ignore case, so "pr4_9" also matches. Only
        ' PR4_9 has a branch; any other code falls through and nothing is inserted.
        Select Case Menu_Code
            Case "PR4_9"
                ' Example: addmenu("PR4_9") with no PR4_9 row loaded reaches this call. It passes
                ' group "PR", the code, a Thai caption, an English caption and 309, exactly as
                ' written here.
                insertMenu("PR", "PR4_9", "โอนข้อมูล WebSlip", "Tranfer WebSlip", 309)

        End Select

    End Sub

    ''' <summary>
    ''' Report counterpart of addmenu. It checks the loaded ADM_Report_Eco table and calls
    ''' insertReport only for a known code that has no row yet.
    ''' </summary>
    Sub addReport(ByVal Report_Code As String)


        ' Uses the same quoted filter pattern as addmenu. It needs getdatareport to have loaded
        ' the table first, or ds.Tables returns Nothing.
        Dim objDr() As DataRow = ds.Tables("ADM_Report_Eco").Select("Report_Code='" & Report_Code & "'")

        ' Any existing row with this Report_Code ends the call, so repeated calls with the same
        ' code insert nothing once the loaded table holds it.
        If objDr.Length > 0 Then Return

        ' Matching ignores case under Option Compare Text. Only PR3_RptSecurity1 is handled; any
        ' other code is a no-op.
        Select Case Report_Code
            Case "PR3_RptSecurity1"
                ' Example: addReport("PR3_RptSecurity1") with no such row passes group "PR", the
                ' code, Thai and English captions, and 20001 to insertReport.
                insertReport("PR", "PR3_RptSecurity1", "รายงาน Job Cost", "Job Cost Report", 20001)

        End Select

    End Sub

    ''' <summary>
    ''' Modeless pattern: each click builds a new instance, so clicking again opens a second window
    ''' instead of reusing the first. Setting MdiParent makes the window a child inside FMain, and
    ''' FMain must be an MDI container or the assignment throws ArgumentException.
    ''' </summary>
    Private Sub PR1_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_1.Click
        Dim X As New frmPersonDetail
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub PR1_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_2.Click
        Dim X As New frmPersonDetailOut
        X.MdiParent = FMain
        X.Show()
    End Sub

    ''' <summary>
    ''' MdiParent is not set, so this form opens as its own top-level window outside FMain.
    ''' </summary>
    Private Sub PR1_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_3.Click
        Dim X As New frmChkAccountNo
        X.Show()
    End Sub

    Private Sub PR1_4_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_4_1.Click
        Dim X As New frmAllowExpFix
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub PR1_4_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_4_2.Click
        Dim X As New frmAllowExp
        X.MdiParent = FMain
        X.Show()
    End Sub


    Private Sub PR1_4_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_4_3.Click
        Dim X As New frmAllowExpAll
        X.MdiParent = FMain
        X.Show()
    End Sub

    ''' <summary>
    ''' The three controls are hidden after the form is built but before Show, so the window first
    ''' appears without them. The same form class opened elsewhere keeps them visible.
    ''' </summary>
    Private Sub PR1_4_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_4_4.Click
        Dim X As New frmAllowExpEVSAVIO
        X.MdiParent = FMain
        X.RadioButton1.Visible = False
        X.RadioButton2.Visible = False
        X.Button2.Visible = False
        X.Show()
    End Sub
    Private Sub PR1_4_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_4_5.Click
        Dim X As New frmImportAllowExp
        X.MdiParent = FMain
        X.Show()
    End Sub
    Private Sub PR1_4_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_4_6.Click
        Dim X As New frmImportAllowExpFix
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub PR1_4_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_4_7.Click
        Dim X As New frmExportAllowExpEmp
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub PR1_4_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_4_8.Click
        Dim X As New frmExportAllowExpFix
        X.MdiParent = FMain
        X.Show()
    End Sub


    ''' <summary>
    ''' Same modeless MDI-child pattern. Show returns at once, and the handler ends while the form
    ''' stays open.
    ''' </summary>
    Private Sub PR2_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR2_1.Click
        Dim X As New frmTimeSheet
        X.MdiParent = FMain
        X.Show()

    End Sub

    Private Sub PR2_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR2_2.Click
        Dim X As New frmBeforeProcess
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub PR2_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR2_3.Click
        Dim X As New frmPersonBeforeProcess
        X.MdiParent = FMain
        X.Show()
    End Sub

    ''' <summary>
    ''' Like the PR1_4_4 handler, this hides RadioButton1, RadioButton2 and Button2 before the first
    ''' paint. Here the order of the three assignments has no effect, since all of them run before
    ''' Show.
    ''' </summary>
    Private Sub PR2_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR2_4.Click
        Dim X As New frmBeforeProcessEVSAVIO
        X.MdiParent = FMain
        X.RadioButton1.Visible = False
        X.Button2.Visible = False
        X.RadioButton2.Visible = False
        X.Show()
    End Sub

    ''' <summary>
    ''' Modal pattern: ShowDialog blocks this handler until the dialog closes. A form shown with
    ''' ShowDialog is not disposed when it closes, so the explicit Dispose releases it.
    ''' </summary>
    Private Sub PR2_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR2_5.Click
        Dim X As New frmDelProcess
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR2_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR2_6.Click
        Dim X As New FrmCloseMonth
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR2_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR2_7.Click
        Dim X As New FrmCloseYear
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR4_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_1.Click
        Dim X As New frmImportTimeSheet
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR4_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_2.Click
        Dim X As New Frmprtpayroll
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR4_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_3.Click
        Dim X As New frmExcel
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR4_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_4.Click
        ' CkForm is set before the dialog is created, so even the dialog's constructor can read
        ' it. This file only ever assigns True to CkForm, never False.
        CkForm = True
        Dim X As New frmComfirmResign2
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR4_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_5.Click
        Dim X As New frmChangePassword
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR4_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_6.Click
        Dim X As New frmSalary
        X.ShowDialog()
        X.Dispose()
    End Sub

    ''' <summary>
    ''' Shown modeless with no MdiParent, so it opens as a separate window. It is not disposed here;
    ''' WinForms disposes a modeless form when it is closed.
    ''' </summary>
    Private Sub PR4_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_7.Click
        Dim X As New frmLogfile
        X.Show()
    End Sub

    Private Sub PR4_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_8.Click
        Dim X As New frmISONo
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR5_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR5_1.Click
        ' The parent here is Me, this form instance, not FMain. The child therefore opens inside
        ' this form, which must itself be an MDI container.
        Dim X As New frmtoolsconfig
        X.MdiParent = Me
        X.Show()
    End Sub

    Private Sub PR5_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR5_2.Click
        Dim X As New frmSummery
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub PR5_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR5_3.Click
        Dim X As New frmAccumulatePF
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub PR5_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR5_4.Click
        ' The flag is set ahead of the import dialog, in the same way as in PR4_4 and PR5_5.
        CkForm = True
        Dim X As New frmImportWage
        X.ShowDialog()
        X.Dispose()
    End Sub


    ''' <summary>
    ''' PR5_6 leaves CkForm unchanged, so the dialog sees whatever value the last handler here left
    ''' in it.
    ''' </summary>
    Private Sub PR5_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR5_6.Click
        Dim X As New frmImportDataPay
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR5_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR5_7.Click
        Dim X As New frmComfigPersonData
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR5_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR5_8.Click
        Dim X As New frmsettingfee
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR5_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR5_9.Click
        ' Another modal dialog. Disposing it right after ShowDialog returns means each click
        ' starts with a fresh instance.
        Dim X As New FrmAbout_Eco
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR1_10_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_10_1.Click
        Dim X As New frmWelfare_Loan
        X.ShowDialog()
        X.Dispose()
    End Sub


    Private Sub PR1_5_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_5_1.Click
        Dim X As New frmChangeSalary
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub PR1_5_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_5_2.Click
        Dim X As New frmChangSalaryGroup
        X.MdiParent = FMain
        X.Show()
    End Sub
    Private Sub PR1_5_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_5_3.Click
        Dim X As New frmChangSalaryGroupHistory
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub PR1_5_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_5_4.Click
        Dim X As New frmDelchangsalary
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR1_10_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_10_2.Click
        Dim X As New frmWelfareLoan
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub PR1_10_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_10_3.Click
        Dim X As New frmCheckStatusPerson
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR1_10_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_10_4.Click
        Dim X As New frmAlertResign
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR1_10_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_10_5.Click
        Dim X As New frmTranserLoan
        X.MdiParent = FMain
        X.Show()
    End Sub

    ''' <summary>
    ''' ChkForm is assigned after New has run, so the constructor does not see "CalBonus". Only Load
    ''' and later code in the form sees it.
    ''' </summary>
    Private Sub PR1_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_7.Click
        Dim X As New FrmBonusPmSTD
        ChkForm = "CalBonus"
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub PR1_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_6.Click
        Dim X As New frmChangeAllw
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub PR1_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_8.Click
        Dim X As New frmCompensate
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub PR1_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_9.Click
        Dim X As New frmCPS2Record
        X.MdiParent = FMain
        X.Show()
    End Sub

    ''' <summary>
    ''' Report pattern: one FrmReportPayroll class serves many menu items, and rpt_Name chooses
    ''' which report it runs. The field is set before ShowDialog so it is in place when the dialog
    ''' loads.
    ''' </summary>
    Private Sub รายงานรายไดรายหกกอนประมวลผลToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_1_1.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานรายได้รายหักแต่ละคน
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานรายไดรายหกแตละรายการกอนประมวลผลToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_1_2.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานรายได้รายหักแต่ละรายการ
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานรายไดรายหกประจำกอนการประมวลผลToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_1_3.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานรายได้รายหักประจำ
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานตรวจสอบขอมลกอนประมวลผล1บรรทดToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_2_1.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผล1
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานตรวจสอบขอมลกอนประมวลผลToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_2_2.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผล
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานตรวจสอบขอมลกอนประมวลผลจำนวนเงนToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_2_3.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผลจำนวนเงิน
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานตรวจสอบขอมลเงนเดอนToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_3.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานตรวจสอบข้อมูลเงินเดือน
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานประวตการปรบรายไดรายหกประจำToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_4.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานประวัติการปรับรายได้รายหักประจำ
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานสลปเงนเดอนToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_5.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือน
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานการจายเงนเดอนToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_6.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือน
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานการจายเงนเดอนสรางเองToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_7.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานสลปเงนเดอนสรางเองแบบใหมToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_8.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือนสร้างเองแบบใหม่
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานควบคมการจายเงนเดอนToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_9.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานควบคุมการจ่ายเงินเดือน
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานการจายเงนสดToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_10.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานการจ่ายเงินสด
        X.ShowDialog()
        X.Dispose()
    End Sub

    ''' <summary>
    ''' Tax reports use FrmReportTax in the same way, with a Report_Name member chosen per menu
    ''' item.
    ''' </summary>
    Private Sub รายงานนำสงภงด1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_11_1.Click
        Dim X As New FrmReportTax
        X.rpt_Name = Report_Name.รายงานภงด1
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานนำสงภงด1ยนเพมเตมToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_11_2.Click
        Dim X As New FrmReportTax
        X.rpt_Name = Report_Name.รายงานภงด1ยื่นเพิ่มเติม
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานนำสงภงด1แผนดสกInternetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_11_3.Click
        ' frmDiskTax1 serves two menu items. ChkForm is "tax1" here and "tax1a" in the PR3_11_8
        ' handler, and that value is the only difference between the two paths.
        Dim X As New frmDiskTax1
        ChkForm = "tax1"
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub รายงานนำสงภงด3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_11_5.Click
        Dim X As New FrmReportTax
        X.rpt_Name = Report_Name.รายงานภงด3
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub แบบแจงขอความเกยวกบเงนไดของคนตางดาวToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_11_4.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.แบบแจ้งข้อความเกี่ยวกับเงินได้ของคนต่างด้าว
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานนำสงภงด3แผนดสกToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_11_6.Click
        ' Sets ChkForm to "tax3" for frmDiskTax3, after construction and before Show.
        Dim X As New frmDiskTax3
        ChkForm = "tax3"
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub รายงานนำสงภงด1กToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_11_7.Click
        Dim X As New FrmReportTax
        X.rpt_Name = Report_Name.รายงานภงด1ก
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานนำสงภงด1กแผนดสกInternetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_11_8.Click
        ' The same form class as PR3_11_3, told apart by ChkForm = "tax1a".
        Dim X As New frmDiskTax1
        ChkForm = "tax1a"
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub รายงานนำสงภงด3กToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_11_9.Click
        Dim X As New FrmReportTax
        X.rpt_Name = Report_Name.รายงานภงด3ก
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงาน50ทวToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_11_10.Click
        Dim X As New FrmReportTax
        X.rpt_Name = Report_Name.รายงาน50ทวิ
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงาน50ทวพนกงานภงด3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_11_11.Click
        Dim X As New FrmReportTax
        X.rpt_Name = Report_Name.รายงาน50ทวิภงด3
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานนำสงภงด91ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_11_12.Click
        Dim X As New FrmReportTax
        X.rpt_Name = Report_Name.รายงานภงด91
        X.ShowDialog()
        X.Dispose()
    End Sub

    ''' <summary>
    ''' No ChkForm is assigned here, so the form sees whatever value an earlier handler left.
    ''' </summary>
    Private Sub รายงานนำสงภงด91DiskToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_11_13.Click
        Dim X As New frmDiskTax91
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub เอกสารนำสงธนาคารToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_12_1.Click
        Dim X As New FrmReportPayroll


        ' ChkDiskBank is a shared field set to "A" before the dialog runs. No other handler in
        ' this file assigns it, so later reads keep "A".
        ChkDiskBank = "A"
        X.rpt_Name = Report_Name.รายงานนำส่งธนาคาร
        X.ShowDialog()
        X.Dispose()
    End Sub

    ''' <summary>
    ''' The bank disk form opens modeless inside FMain, and ChkDiskBank is not changed on this path.
    ''' </summary>
    Private Sub แผนดสกนำสงธนาคารToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_12_2.Click
        Dim X As New frmDiskBank
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub รายงานนำสงประกนสงคมสปส110ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_13_1.Click
        Dim X As New FrmReportTax
        X.rpt_Name = Report_Name.รายงานประกันสังคม
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานนำสงประกนสงคมสปส110แผนดสกInternetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_13_2.Click
        Dim X As New frmDiskSSF
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub รายงานหนงสอรบรองหกเงนสมทบToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_13_3.Click
        Dim X As New FrmReportTax
        X.rpt_Name = Report_Name.รายงานหนังสือรับรองหักเงินสมทบ
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานนำสงกองทนสำรองเลยงชพToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_1.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานรายละเอยดกองทนสำรองเลยงชพToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_2.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานรายละเอียดกองทุนสำรองเลี้ยงชีพ
        X.ShowDialog()
        X.Dispose()
    End Sub

    ''' <summary>
    ''' Each provident-fund export target has its own form class, all opened the same modeless way.
    ''' </summary>
    Private Sub RenvenexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_1.Click
        Dim X As New frmDiskPF
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub ธนาคารเอเชยToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_2.Click
        Dim X As New frmDiskPFBOA
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub AIAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_3.Click
        Dim X As New frmDiskPFAIA
        X.MdiParent = FMain
        X.Show()
    End Sub

    ''' <summary>
    ''' The plain MFC entry sets no ChkForm, so a value left by the "MFCnew" entry stays visible if
    ''' that entry ran first.
    ''' </summary>
    Private Sub MFCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_4.Click
        Dim X As New frmDiskPFMFC
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub MFCแบบใหมToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_5.Click
        ' This reuses frmDiskPFMFC but shows Label17 and DTPEffDate, and sets ChkForm to "MFCnew"
        ' before Show, so the two MFC entries differ only in these steps.
        Dim X As New frmDiskPFMFC
        X.Label17.Visible = True
        X.DTPEffDate.Visible = True
        ChkForm = "MFCnew"
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub ธนาคารกรงศรอยธยาToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_6.Click
        Dim X As New frmDiskPFBay
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub ธนาคารกรงเทพToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_7.Click
        Dim X As New frmDiskPFBKK
        X.MdiParent = FMain
        X.Show()
    End Sub

    ''' <summary>
    ''' The plain TMB entry leaves Button2 as the form's designer set it and does not touch ChkForm.
    ''' Compare the PR3_14_3_9 handler.
    ''' </summary>
    Private Sub ธนาคารทหารไทยToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_8.Click
        Dim X As New frmDiskPFTMB
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub รายงานประวตการจายกองทนสำรองเลยงชพToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_4.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานประวัติการจ่ายกองทุนสำรองเลี้ยงชีพ
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานกองทนสำรองเลยงชพสะสมToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_5.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพสะสม
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานกองทนเงนทดแทนกท20ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_15.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานกท20
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub แบบคำนวณคาจางเพอประกอบรายงานคางจางตามแบบกท20กToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_16.Click
        Dim X As New FrmReportTax
        X.rpt_Name = Report_Name.รายงานแบบคำนวณค่าจ้างกท20ก
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานการจายเงนเดอนสรางเองสรปสนปToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_17.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานการจายเงนเดอนสรางเองเปรยบเทยบToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_18.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานการจายเงนเดอนเปรยบเทยบToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_19.Click
        ' This uses a separate report form class, FrmReportPayrollDiff, rather than
        ' FrmReportPayroll, though it follows the same rpt_Name-then-ShowDialog pattern.
        Dim X As New FrmReportPayrollDiff
        X.rpt_Name = Report_Name.รายงานเปรียบเทียบ
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานใบแสดงวธคดภาษToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_20.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานใบแสดงวิธีคำนวณภาษี
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานเปรยบเทยบรายการไดรายการหกToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim X As New FrmReportPayrollPerInout
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานประวตพนกงานToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_21_1.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานประวัติพนักงาน
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานประวตพนกงานทวไปToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_21_2.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานประวัติพนักงานทั่วไป
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานแสดงอตราเงนเดอนToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_21_3.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานแสดงอัตราเงินเดือน
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_9.Click
        ' This is the same form as the TMB entry, but it makes Button2 visible, gives it a Thai
        ' caption, and sets ChkForm to "StatusTMB". The form can branch on that value once it is
        ' loaded.
        Dim X As New frmDiskPFTMB
        X.MdiParent = FMain
        X.Button2.Visible = True
        X.Button2.Text = "เพิ่มสถานะ"
        ChkForm = "StatusTMB"
        X.Show()
    End Sub

    Private Sub ธนาคารไทยพาณิชย์ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_10.Click
        Dim X As New frmDiskPFSCB
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub ไทยประกันภัยToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_11.Click
        Dim X As New frmDiskPFThaiIns
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_12.Click
        ' Same modeless pattern, with its own export form class for this fund target.
        Dim X As New frmDiskPFING
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub ศูนย์รับฝากหลักทรัพย์ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_13.Click
        Dim X As New frmDiskPFKTC
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_14.Click
        Dim X As New frmDiskPFNFS
        X.MdiParent = FMain
        X.Show()
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_15.Click
        Dim X As New frmDiskPFTFB
        X.MdiParent = FMain
        X.Show()
    End Sub
    Private Sub PR3_21_5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PR3_21_5.Click
        ' Uses the same FrmReportPayroll pattern as the other report items. This handler's
        ' signature uses Object and EventArgs without the System prefix, which is equivalent.
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานแสดงค่าลดหย่อนพนักงาน
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub แบบแจงรายการเพอหกคาลดหยอนToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_21_4_1.Click
        Dim X As New FrmReportPayroll
        ' The PR3_21_4_x items all pass the same Report_Name member and differ only in TmpFrm,
        ' which is set here to "F", before ShowDialog.
        TmpFrm = "F"
        X.rpt_Name = Report_Name.แบบแจ้งรายการเพื่อหักค่าลดหย่อน
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_21_4_2.Click
        Dim X As New FrmReportPayroll
        ' The same report as PR3_21_4_1, with TmpFrm set to "D".
        TmpFrm = "D"
        X.rpt_Name = Report_Name.แบบแจ้งรายการเพื่อหักค่าลดหย่อน
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_21_4_3.Click
        Dim X As New FrmReportPayroll
        ' The same report again, with TmpFrm set to "S".
        TmpFrm = "S"
        X.rpt_Name = Report_Name.แบบแจ้งรายการเพื่อหักค่าลดหย่อน
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_21_4_4.Click
        Dim X As New FrmReportPayroll
        ' The fourth variant, with TmpFrm set to "S2". No handler in this file resets TmpFrm, so
        ' the last value stays set after the dialog closes.
        TmpFrm = "S2"
        X.rpt_Name = Report_Name.แบบแจ้งรายการเพื่อหักค่าลดหย่อน
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานแสดงหมายเลขต่างๆToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_21_6.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานตรวจสอบเลขที่บัตร
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub รายงานการตงคารายการไดรายการหกToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_22_1.Click
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานการตั้งค่ารายการได้รายการหัก
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_22_2.Click
        ' Same report form, with rpt_Name chosen for this item.
        Dim X As New FrmReportPayroll
        X.rpt_Name = Report_Name.รายงานการตั้งค่างวดการประมวลผล
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_22_3.Click
        ' This dialog takes no rpt_Name; it is shown modally and disposed like the others.
        Dim X As New FrmPrintCostCenter
        X.ShowDialog()
        X.Dispose()
    End Sub

    Private Sub PR5_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR5_5.Click
        ' This is the third handler here that sets CkForm to True before a modal import dialog,
        ' matching PR4_4 and PR5_4.
        CkForm = True
        Dim X As New frmImportAfterProcess
        X.ShowDialog()
        X.Dispose()
    End Sub


    Private Sub PR3_1_Click(sender As Object, e As EventArgs) Handles PR3_1.Click

    End Sub
End Class
