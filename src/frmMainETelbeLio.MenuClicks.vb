' Opens the form that belongs to each clicked menu item. Every click builds a fresh instance, so
' repeated clicks give separate windows. Two patterns recur. MDI children get MdiParent = FMain
' and Show, which returns at once and leaves the window open until the user closes it. Dialogs go
' through ShowDialog, which blocks until the dialog closes, and then Dispose. Many handlers reuse
' FrmReportPayroll or FrmReportTax and choose what it shows through rpt_Name. Some first set
' shared values (CkForm, ChkForm, ChkDiskBank, TmpFrm) or child controls, always before the show
' call, so the values are in place when the form loads; Option Compare Text makes any string
' comparison in this file case-insensitive.
Option Compare Text

Partial Public Class frmMainETelbeLio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens frmSummery as an MDI child of FMain; Show does not wait, so this handler ends while
    ''' the window stays open, and a second click opens a second, independent instance.
    ''' </summary>
    Private Sub PR5_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR5_2.Click
        Dim fSummery As New frmSummery
        ' FMain must be a form with IsMdiContainer set, or assigning MdiParent throws; setting it
        ' before Show makes the window open inside FMain rather than as a separate top-level
        ' window.
        fSummery.MdiParent = FMain
        ' There is no Dispose here because a form shown modelessly is disposed by WinForms when
        ' the user closes it.
        fSummery.Show()
    End Sub

    ''' <summary>
    ''' Same MDI-child pattern for frmAccumulatePF.
    ''' </summary>
    Private Sub PR5_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR5_3.Click
        Dim fAccumulatePF As New frmAccumulatePF
        fAccumulatePF.MdiParent = FMain
        fAccumulatePF.Show()
    End Sub

    ''' <summary>
    ''' Opens frmImportWage modally after raising the shared CkForm flag.
    ''' </summary>
    Private Sub PR5_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR5_4.Click
        ' CkForm is set before the form is even constructed, so the value is already True from the
        ' constructor onward; nothing in this file sets it back, so it stays True for every later
        ' reader.
        CkForm = True
        Dim fImportWage As New frmImportWage
        ' ShowDialog blocks this handler until the dialog closes, and a form closed from
        ' ShowDialog is only hidden, not disposed, so the Dispose call after it is what releases
        ' the window and its controls.
        fImportWage.ShowDialog()
        fImportWage.Dispose()
    End Sub

    ''' <summary>
    ''' Unlike the two other import handlers, this one leaves CkForm as it is before opening
    ''' frmImportDataPay modally.
    ''' </summary>
    Private Sub PR5_6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR5_6.Click
        Dim fImportDataPay As New frmImportDataPay
        fImportDataPay.ShowDialog()
        fImportDataPay.Dispose()
    End Sub

    ''' <summary>
    ''' The variable name and the class differ: the form actually created is frmComfigPersonData,
    ''' shown modally and disposed once closed.
    ''' </summary>
    Private Sub PR5_7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR5_7.Click
        Dim frmCompanyData As New frmComfigPersonData
        frmCompanyData.ShowDialog()
        frmCompanyData.Dispose()
    End Sub

    ''' <summary>
    ''' Modal dialog for frmsettingfee; Dispose runs only after the user closes it.
    ''' </summary>
    Private Sub PR5_8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR5_8.Click
        Dim frmfee As New frmsettingfee
        frmfee.ShowDialog()
        frmfee.Dispose()
    End Sub

    ''' <summary>
    ''' FrmAbout_Eco is shown modally, so the rest of the application cannot be used until it
    ''' closes.
    ''' </summary>
    Private Sub PR5_9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR5_9.Click
        Dim fAbout As New FrmAbout_Eco
        fAbout.ShowDialog()
        fAbout.Dispose()
    End Sub

    ''' <summary>
    ''' PR1_10_1 opens frmWelfare_Loan modally, while PR1_10_2 below opens the separate class
    ''' frmWelfareLoan as an MDI child, so these two items lead to different forms despite the
    ''' near-identical class names.
    ''' </summary>
    Private Sub PR1_10_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR1_10_1.Click
        Dim frmW As New frmWelfare_Loan
        frmW.ShowDialog()
        frmW.Dispose()
    End Sub

    ''' <summary>
    ''' PR1_5_1 through PR1_5_3 open their forms as MDI children, so several can stay open side by
    ''' side inside FMain, whereas PR1_5_4 is modal.
    ''' </summary>
    Private Sub PR1_5_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR1_5_1.Click
        Dim frmChSal As New frmChangeSalary
        frmChSal.MdiParent = FMain
        frmChSal.Show()
    End Sub

    Private Sub PR1_5_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR1_5_2.Click
        Dim frmChSalGroup As New frmChangSalaryGroup
        frmChSalGroup.MdiParent = FMain
        frmChSalGroup.Show()
    End Sub

    Private Sub PR1_5_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR1_5_3.Click
        Dim frmHisChSal As New frmChangSalaryGroupHistory
        frmHisChSal.MdiParent = FMain
        frmHisChSal.Show()
    End Sub

    ''' <summary>
    ''' frmDelchangsalary is modal, so while it is open the MDI children opened by the neighbouring
    ''' items cannot be used.
    ''' </summary>
    Private Sub PR1_5_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR1_5_4.Click
        Dim frmDel As New frmDelchangsalary
        frmDel.ShowDialog()
        frmDel.Dispose()
    End Sub

    ''' <summary>
    ''' Same menu group as PR1_10_1 but modeless; see that handler for the class-name difference.
    ''' </summary>
    Private Sub PR1_10_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR1_10_2.Click
        Dim frmWell As New frmWelfareLoan
        frmWell.MdiParent = FMain
        frmWell.Show()
    End Sub

    ''' <summary>
    ''' Modal, with Dispose once closed; PR1_10_4 below follows the same pattern.
    ''' </summary>
    Private Sub PR1_10_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR1_10_3.Click
        Dim frmPerson As New frmCheckStatusPerson
        frmPerson.ShowDialog()
        frmPerson.Dispose()
    End Sub

    Private Sub PR1_10_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR1_10_4.Click
        Dim frmAR As New frmAlertResign
        frmAR.ShowDialog()
        frmAR.Dispose()
    End Sub

    ''' <summary>
    ''' Modeless MDI child for frmTranserLoan.
    ''' </summary>
    Private Sub PR1_10_5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR1_10_5.Click
        Dim frmTrLoan As New frmTranserLoan
        frmTrLoan.MdiParent = FMain
        frmTrLoan.Show()
    End Sub

    ''' <summary>
    ''' Opens FrmBonusPmSTD as an MDI child after putting the shared ChkForm string into the
    ''' CalBonus mode.
    ''' </summary>
    Private Sub PR1_7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR1_7.Click
        Dim frmCalBonus As New FrmBonusPmSTD
        ' ChkForm is assigned after the constructor has run but before Show, so the form can see
        ' the value from Load onward though not inside its constructor; moving this below Show
        ' would leave Load reading whatever an earlier handler stored.
        ChkForm = "CalBonus"
        frmCalBonus.MdiParent = FMain
        frmCalBonus.Show()
    End Sub

    ''' <summary>
    ''' Modeless MDI children for frmChangeAllw here and frmCompensate and frmCPS2Record next; each
    ''' click creates another instance.
    ''' </summary>
    Private Sub PR1_6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR1_6.Click
        Dim frmAllw As New frmChangeAllw
        frmAllw.MdiParent = FMain
        frmAllw.Show()
    End Sub

    Private Sub PR1_8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR1_8.Click
        Dim frmCompensate As New frmCompensate
        frmCompensate.MdiParent = FMain
        frmCompensate.Show()
    End Sub

    Private Sub PR1_9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR1_9.Click
        Dim frmCPS2Record As New frmCPS2Record
        frmCPS2Record.MdiParent = FMain
        frmCPS2Record.Show()
    End Sub

    ''' <summary>
    ''' FrmReportPayroll is one form reused for many reports: the caller sets rpt_Name to a
    ''' Report_Name member before ShowDialog, and for most handlers below that is the only input the
    ''' form is given.
    ''' </summary>
    Private Sub รายงานรายไดรายหกกอนประมวลผลToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_1_1.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        ' rpt_Name has to be set before ShowDialog, because once the dialog is showing this
        ' handler is blocked and cannot change it.
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานรายได้รายหักแต่ละคน
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_1_2 and PR3_1_3 differ from PR3_1_1 only in the Report_Name member passed.
    ''' </summary>
    Private Sub รายงานรายไดรายหกแตละรายการกอนประมวลผลToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_1_2.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานรายได้รายหักแต่ละรายการ
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    Private Sub รายงานรายไดรายหกประจำกอนการประมวลผลToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_1_3.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานรายได้รายหักประจำ
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_2_1 to PR3_2_3 open the same dialog with three different Report_Name members.
    ''' </summary>
    Private Sub รายงานตรวจสอบขอมลกอนประมวลผล1บรรทดToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_2_1.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผล1
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    Private Sub รายงานตรวจสอบขอมลกอนประมวลผลToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_2_2.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผล
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    Private Sub รายงานตรวจสอบขอมลกอนประมวลผลจำนวนเงนToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_2_3.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผลจำนวนเงิน
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_3 follows the same modal report pattern.
    ''' </summary>
    Private Sub รายงานตรวจสอบขอมลเงนเดอนToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_3.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานตรวจสอบข้อมูลเงินเดือน
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' No Handles clause: this runs only if some control is attached to it with AddHandler, and the
    ''' same holds for every handler in this file that lacks one.
    ''' </summary>
    Private Sub รายงานประวตการปรบรายไดรายหกประจำToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานประวัติการปรับรายได้รายหักประจำ
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_4 opens a modal report through FrmReportPayroll.
    ''' </summary>
    Private Sub รายงานสลปเงนเดอนToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_4.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือน
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' No Handles clause, like the handler above.
    ''' </summary>
    Private Sub รายงานการจายเงนเดอนToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือน
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_5 and PR3_6 pick two further Report_Name members for the same dialog.
    ''' </summary>
    Private Sub รายงานการจายเงนเดอนสรางเองToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_5.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    Private Sub รายงานสลปเงนเดอนสรางเองแบบใหมToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_6.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือนสร้างเองแบบใหม่
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' No Handles clause.
    ''' </summary>
    Private Sub รายงานควบคมการจายเงนเดอนToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานควบคุมการจ่ายเงินเดือน
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_7 opens a modal report.
    ''' </summary>
    Private Sub รายงานการจายเงนสดToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_7.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานการจ่ายเงินสด
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' FrmReportTax is a separate class that also takes rpt_Name; PR3_11_1, PR3_11_2 and PR3_11_5
    ''' give it different Report_Name members.
    ''' </summary>
    Private Sub รายงานนำสงภงด1ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_11_1.Click
        Dim frmShowReportTax As New FrmReportTax
        frmShowReportTax.rpt_Name = Report_Name.รายงานภงด1
        frmShowReportTax.ShowDialog()
        frmShowReportTax.Dispose()
    End Sub

    Private Sub รายงานนำสงภงด1ยนเพมเตมToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_11_2.Click
        Dim frmShowReportTax As New FrmReportTax
        frmShowReportTax.rpt_Name = Report_Name.รายงานภงด1ยื่นเพิ่มเติม
        frmShowReportTax.ShowDialog()
        frmShowReportTax.Dispose()
    End Sub

    ''' <summary>
    ''' Opens frmDiskTax1 as an MDI child in the tax1 mode; PR3_13_2 opens the same class with
    ''' tax1a, so ChkForm is the only thing telling those two menu items apart.
    ''' </summary>
    Private Sub รายงานนำสงภงด1แผนดสกInternetToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_11_3.Click
        Dim frmDiskTax1 As New frmDiskTax1
        ' Set before Show so the value is in place when the form loads; because ChkForm is a
        ' single shared value, the next handler that assigns it overwrites tax1 even while this
        ' window is still open.
        ChkForm = "tax1"
        frmDiskTax1.MdiParent = FMain
        frmDiskTax1.Show()
    End Sub

    ''' <summary>
    ''' PR3_11_5 is handled here and PR3_11_4 just below, so the handler order does not follow the
    ''' menu numbering.
    ''' </summary>
    Private Sub รายงานนำสงภงด3ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_11_5.Click
        Dim fshowReportTax As New FrmReportTax
        fshowReportTax.rpt_Name = Report_Name.รายงานภงด3
        fshowReportTax.ShowDialog()
        fshowReportTax.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_11_4 opens FrmReportPayroll rather than FrmReportTax, although it sits in the PR3_11
    ''' group with the FrmReportTax handlers.
    ''' </summary>
    Private Sub แบบแจงขอความเกยวกบเงนไดของคนตางดาวToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_11_4.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.แบบแจ้งข้อความเกี่ยวกับเงินได้ของคนต่างด้าว
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' Same as the tax1 handler but with frmDiskTax3 and the tax3 mode.
    ''' </summary>
    Private Sub รายงานนำสงภงด3แผนดสกToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_11_6.Click
        Dim frmDiskTax3 As New frmDiskTax3
        ChkForm = "tax3"
        frmDiskTax3.MdiParent = FMain
        frmDiskTax3.Show()
    End Sub

    ''' <summary>
    ''' PR3_9_1 sets the shared ChkDiskBank to A before opening the report dialog; this is the only
    ''' place in this file that sets it, and it is not cleared here.
    ''' </summary>
    Private Sub เอกสารนำสงธนาคารToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_9_1.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        ChkDiskBank = "A"
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานนำส่งธนาคาร
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_9_2 opens frmDiskBank modelessly without touching ChkDiskBank, so that variable keeps
    ''' whatever value PR3_9_1 last stored, if any.
    ''' </summary>
    Private Sub แผนดสกนำสงธนาคารToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_9_2.Click
        Dim frmDiskBank As New frmDiskBank
        frmDiskBank.MdiParent = FMain
        frmDiskBank.Show()
    End Sub

    ''' <summary>
    ''' PR3_10_1 opens a FrmReportTax report, and PR3_10_2 below opens frmDiskSSF as an MDI child.
    ''' </summary>
    Private Sub รายงานนำสงประกนสงคมสปส110ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_10_1.Click
        Dim frmShowReportTax As New FrmReportTax
        frmShowReportTax.rpt_Name = Report_Name.รายงานประกันสังคม
        frmShowReportTax.ShowDialog()
        frmShowReportTax.Dispose()
    End Sub

    Private Sub รายงานนำสงประกนสงคมสปส110แผนดสกInternetToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_10_2.Click
        Dim frmDiskSSF As New frmDiskSSF
        frmDiskSSF.MdiParent = FMain
        frmDiskSSF.Show()
    End Sub

    ''' <summary>
    ''' PR3_12_1 and PR3_12_2 are modal FrmReportPayroll reports.
    ''' </summary>
    Private Sub รายงานนำสงกองทนสำรองเลยงชพToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_1.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    Private Sub รายงานรายละเอยดกองทนสำรองเลยงชพToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_2.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานรายละเอียดกองทุนสำรองเลี้ยงชีพ
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_12_3_1 onward each open their own form class as an MDI child of FMain with no shared
    ''' state set, except PR3_12_3_5 and PR3_12_3_9, which configure the form first.
    ''' </summary>
    Private Sub RenvenexToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_1.Click
        Dim frmDiskPF As New frmDiskPF
        frmDiskPF.MdiParent = FMain
        frmDiskPF.Show()
    End Sub

    Private Sub ธนาคารเอเชยToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_2.Click
        Dim frmDiskBOA As New frmDiskPFBOA
        frmDiskBOA.MdiParent = FMain
        frmDiskBOA.Show()
    End Sub

    Private Sub AIAToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_3.Click
        Dim frmDiskPFAIA As New frmDiskPFAIA
        frmDiskPFAIA.MdiParent = FMain
        frmDiskPFAIA.Show()
    End Sub

    ''' <summary>
    ''' Plain frmDiskPFMFC; compare PR3_12_3_5 just below, which opens the same class with extra
    ''' controls shown.
    ''' </summary>
    Private Sub MFCToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_4.Click
        Dim frmDiskPFMFC As New frmDiskPFMFC
        frmDiskPFMFC.MdiParent = FMain
        frmDiskPFMFC.Show()
    End Sub

    ''' <summary>
    ''' Opens the same frmDiskPFMFC class as PR3_12_3_4 but in a second mode: two of its controls
    ''' are made visible and ChkForm is set to MFCnew.
    ''' </summary>
    Private Sub MFCแบบใหมToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_5.Click
        Dim frmDiskPFMFC As New frmDiskPFMFC
        ' Label17 and DTPEffDate are changed on the fresh instance before Show, so they are
        ' visible on first display; the plain handler above leaves them as the form defines them.
        frmDiskPFMFC.Label17.Visible = True
        frmDiskPFMFC.DTPEffDate.Visible = True
        ' ChkForm carries the mode into the form; the plain handler above does not set it, so that
        ' instance sees whatever value was stored last.
        ChkForm = "MFCnew"
        frmDiskPFMFC.MdiParent = FMain
        frmDiskPFMFC.Show()
    End Sub

    ''' <summary>
    ''' PR3_12_3_6, PR3_12_3_7 and PR3_12_3_8 each open one class modelessly.
    ''' </summary>
    Private Sub ธนาคารกรงศรอยธยาToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_6.Click
        Dim frmDiskPFBay As New frmDiskPFBay
        frmDiskPFBay.MdiParent = FMain
        frmDiskPFBay.Show()
    End Sub

    Private Sub ธนาคารกรงเทพToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_7.Click
        Dim frmDiskPFBKK As New frmDiskPFBKK
        frmDiskPFBKK.MdiParent = FMain
        frmDiskPFBKK.Show()
    End Sub

    Private Sub ธนาคารทหารไทยToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_8.Click
        Dim frmDiskPFTMB As New frmDiskPFTMB
        frmDiskPFTMB.MdiParent = FMain
        frmDiskPFTMB.Show()
    End Sub

    ''' <summary>
    ''' PR3_17 opens a modal report.
    ''' </summary>
    Private Sub รายงานการจายเงนเดอนสรางเองสรปสนปToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_17.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' No Handles clause.
    ''' </summary>
    Private Sub รายงานการจายเงนเดอนสรางเองเปรยบเทยบToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' No Handles clause; this is the only handler here using FrmReportPayrollDiff, which also
    ''' takes rpt_Name.
    ''' </summary>
    Private Sub รายงานการจายเงนเดอนเปรยบเทยบToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayrollDiff
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานเปรียบเทียบ
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_18 opens a modal report.
    ''' </summary>
    Private Sub รายงานใบแสดงวธคดภาษToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_18.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานใบแสดงวิธีคำนวณภาษี
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' No Handles clause; FrmReportPayrollPerInout is given no rpt_Name, so it opens with only its
    ''' own settings.
    ''' </summary>
    Private Sub รายงานเปรยบเทยบรายการไดรายการหกToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FShowRptPayperIn As New FrmReportPayrollPerInout
        FShowRptPayperIn.ShowDialog()
        FShowRptPayperIn.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_19_1 and PR3_19_2 are modal reports.
    ''' </summary>
    Private Sub รายงานประวตพนกงานToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_19_1.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานประวัติพนักงาน
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    Private Sub รายงานประวตพนกงานทวไปToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_19_2.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานประวัติพนักงานทั่วไป
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' No Handles clause.
    ''' </summary>
    Private Sub รายงานแสดงอตราเงนเดอนToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานแสดงอัตราเงินเดือน
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_12_3_9 reuses frmDiskPFTMB, the class PR3_12_3_8 opens, but shows its Button2 with a new
    ''' caption and sets ChkForm to StatusTMB.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_9.Click
        Dim frmDiskPFTMB As New frmDiskPFTMB
        frmDiskPFTMB.MdiParent = FMain
        ' Button2 is configured on the instance before Show, so it appears on first display;
        ' PR3_12_3_8 never touches it.
        frmDiskPFTMB.Button2.Visible = True
        frmDiskPFTMB.Button2.Text = "เพิ่มสถานะ"
        ' ChkForm is stored after MdiParent but still before Show, which is the point that matters
        ' for anything read when the form loads.
        ChkForm = "StatusTMB"
        frmDiskPFTMB.Show()
    End Sub

    ''' <summary>
    ''' PR3_12_3_10 through PR3_12_3_15 each open their own form class modelessly, with no shared
    ''' state.
    ''' </summary>
    Private Sub ธนาคารไทยพาณิชย์ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_10.Click
        Dim frmDiskPFSCB As New frmDiskPFSCB
        frmDiskPFSCB.MdiParent = FMain
        frmDiskPFSCB.Show()
    End Sub

    Private Sub ไทยประกันภัยToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_11.Click
        Dim frmDiskPFThaiIns As New frmDiskPFThaiIns
        frmDiskPFThaiIns.MdiParent = FMain
        frmDiskPFThaiIns.Show()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_12.Click
        Dim frmDiskPFING As New frmDiskPFING
        frmDiskPFING.MdiParent = FMain
        frmDiskPFING.Show()
    End Sub

    Private Sub ศูนย์รับฝากหลักทรัพย์ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_13.Click
        Dim frmDiskPFKTC As New frmDiskPFKTC
        frmDiskPFKTC.MdiParent = FMain
        frmDiskPFKTC.Show()
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_14.Click
        Dim frmDiskPFNFS As New frmDiskPFNFS
        frmDiskPFNFS.MdiParent = FMain
        frmDiskPFNFS.Show()
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_15.Click
        Dim frmDiskPFTFB As New frmDiskPFTFB
        frmDiskPFTFB.MdiParent = FMain
        frmDiskPFTFB.Show()
    End Sub

    ''' <summary>
    ''' PR3_19_3_1, PR3_19_3_2 and the two handlers below without Handles clauses share one
    ''' Report_Name member; only the shared TmpFrm value, F, D, S or S2, distinguishes the four
    ''' variants.
    ''' </summary>
    Private Sub แบบแจงรายการเพอหกคาลดหยอนToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_19_3_1.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        ' Must be set before ShowDialog; since TmpFrm is shared and not reset here, it stays F
        ' until another handler changes it.
        TmpFrm = "F"
        frmShowReportPayroll.rpt_Name = Report_Name.แบบแจ้งรายการเพื่อหักค่าลดหย่อน
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_19_3_2.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        TmpFrm = "D"
        frmShowReportPayroll.rpt_Name = Report_Name.แบบแจ้งรายการเพื่อหักค่าลดหย่อน
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' No Handles clause; sets TmpFrm to S.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        TmpFrm = "S"
        frmShowReportPayroll.rpt_Name = Report_Name.แบบแจ้งรายการเพื่อหักค่าลดหย่อน
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' No Handles clause; sets TmpFrm to S2.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        TmpFrm = "S2"
        frmShowReportPayroll.rpt_Name = Report_Name.แบบแจ้งรายการเพื่อหักค่าลดหย่อน
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' No Handles clause.
    ''' </summary>
    Private Sub รายงานแสดงหมายเลขต่างๆToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานตรวจสอบเลขที่บัตร
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_20_1 and PR3_20_2 open modal reports.
    ''' </summary>
    Private Sub รายงานการตงคารายการไดรายการหกToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_20_1.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานการตั้งค่ารายการได้รายการหัก
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    Private Sub ToolStripMenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_20_2.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานการตั้งค่างวดการประมวลผล
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' No Handles clause; FrmPrintCostCenter is opened modally without any report name.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmPrintCostCenter As New FrmPrintCostCenter
        frmPrintCostCenter.ShowDialog()
        frmPrintCostCenter.Dispose()
    End Sub

    ''' <summary>
    ''' Like PR5_4, raises CkForm before constructing the form, so it is already True when
    ''' frmImportAfterProcess is created.
    ''' </summary>
    Private Sub PR5_5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR5_5.Click
        CkForm = True
        Dim fImportAfterProcess As New frmImportAfterProcess
        fImportAfterProcess.ShowDialog()
        fImportAfterProcess.Dispose()
    End Sub

    Private Sub PR3_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_1.Click

    End Sub

    ''' <summary>
    ''' PR3_23_1 through PR3_23_7 have no Handles clauses; each opens FrmReportPayroll with a
    ''' different Report_Name member.
    ''' </summary>
    Private Sub PR3_23_1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานประวัติการกู้เงิน
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    Private Sub PR3_23_2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานพนักงานทำเรื่องกู้เงินเพื่อโอนเงินเข้า
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    Private Sub PR3_23_3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานรายละเอียดเงินกู้
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    Private Sub PR3_23_5_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานสรุปสถานะเงินกู้
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    Private Sub PR3_23_4_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานสรุปยอดเงินกู้
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    Private Sub PR3_23_6_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานผู้ค้ำประกันเงินกู้
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    Private Sub PR3_23_7_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานสรุปการหักเงินกู้
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' Wired to PR3_8 by its Handles clause; the method name does not match the item it handles.
    ''' </summary>
    Private Sub PR3_24_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_8.Click
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานแสดงการปรับเงินเดือน
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' PR4_9 opens frmTranferForWeb modally.
    ''' </summary>
    Private Sub PR4_9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR4_9.Click
        Dim FtranferForweb As New frmTranferForWeb
        FtranferForweb.ShowDialog()
        FtranferForweb.Dispose()
    End Sub

    ''' <summary>
    ''' The method names say PR3_14_3, but the Handles clauses bind these three to PR3_12_3_16,
    ''' PR3_12_3_17 and PR3_12_3_18.
    ''' </summary>
    Private Sub PR3_14_3_16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_16.Click
        Dim frmDiskPFCIMB As New frmDiskPFCIMB
        frmDiskPFCIMB.MdiParent = FMain
        frmDiskPFCIMB.Show()
    End Sub

    ''' <summary>
    ''' The class opened is frmDiskFinansa, shown as an MDI child.
    ''' </summary>
    Private Sub PR3_14_3_17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_17.Click
        Dim frmDiskPFFinansa As New frmDiskFinansa
        frmDiskPFFinansa.MdiParent = FMain
        frmDiskPFFinansa.Show()
    End Sub

    ''' <summary>
    ''' frmDiskUOB, shown modelessly inside FMain.
    ''' </summary>
    Private Sub PR3_14_3_18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PR3_12_3_18.Click
        Dim frmDiskPFUOB As New frmDiskUOB
        frmDiskPFUOB.MdiParent = FMain
        frmDiskPFUOB.Show()
    End Sub

    Private Sub TestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' No Handles clause; PR3_RptMo1, PR3_RptSecurity1 and PR3_RptMo2 run only when attached with
    ''' AddHandler.
    ''' </summary>
    Private Sub PR3_RptMo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    Private Sub PR3_RptSecurity1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        frmShowReportPayroll.rpt_Name = Report_Name.รายงานJobCost
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    Private Sub PR3_RptMo2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmShowReportPayroll As New FrmReportPayroll
        ' rpt_Name receives a string literal here instead of a Report_Name member, so a
        ' misspelling in it would not be caught when compiling.
        frmShowReportPayroll.rpt_Name = "SlipAllLang"
        frmShowReportPayroll.ShowDialog()
        frmShowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' PR2_8 opens frmCheckOverdue as an MDI child with chkExpResign set on the instance itself
    ''' rather than through a shared variable.
    ''' </summary>
    Private Sub PR2_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR2_8.Click
        Dim FcheckOverDue As New frmCheckOverdue
        FcheckOverDue.MdiParent = FMain
        ' Set before Show, so the value is in place when the form loads.
        FcheckOverDue.chkExpResign = "N"
        FcheckOverDue.Show()
    End Sub

    ''' <summary>
    ''' Bound to PR4_8_1 despite the PR4_11 method name; opens frmConfigPayrollReport modally.
    ''' </summary>
    Private Sub PR4_11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_8_1.Click
        Dim Fconfigrpt As New frmConfigPayrollReport

        Fconfigrpt.ShowDialog()
        Fconfigrpt.Dispose()

    End Sub

    ''' <summary>
    ''' Bound to PR4_8_2; frmConfigSLip is modal and disposed on close.
    ''' </summary>
    Private Sub PR4_12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_8_2.Click
        Dim fConfigSlip As New frmConfigSLip
        fConfigSlip.ShowDialog()
        fConfigSlip.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_15_1 and PR3_15_2 use FrmReportTax with two Report_Name members.
    ''' </summary>
    Private Sub PR3_15_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_15_1.Click
        Dim fshowReportTax As New FrmReportTax
        fshowReportTax.rpt_Name = Report_Name.รายงานหนังสือรับรองหักเงินสมทบ
        fshowReportTax.ShowDialog()
        fshowReportTax.Dispose()
    End Sub

    Private Sub PR3_15_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_15_2.Click
        Dim fshowReportTax As New FrmReportTax
        fshowReportTax.rpt_Name = Report_Name.รายงานหนังสือรับรองหักเงินสมทบรายละเอียด
        fshowReportTax.ShowDialog()
        fshowReportTax.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_16_2 uses FrmReportTax while PR3_16_1 below uses FrmReportPayroll, so the two items in
    ''' this group open different classes.
    ''' </summary>
    Private Sub PR3_16_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_16_2.Click
        Dim fshowReportTax As New FrmReportTax
        fshowReportTax.rpt_Name = Report_Name.รายงานแบบคำนวณค่าจ้างกท20ก
        fshowReportTax.ShowDialog()
        fshowReportTax.Dispose()
    End Sub

    Private Sub PR3_16_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_16_1.Click
        Dim FshowReportPayroll As New FrmReportPayroll
        FshowReportPayroll.rpt_Name = Report_Name.รายงานกท20
        FshowReportPayroll.ShowDialog()
        FshowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_14_1 and PR3_14_2 are modal FrmReportPayroll reports.
    ''' </summary>
    Private Sub PR3_14_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_1.Click
        Dim FshowReportPayroll As New FrmReportPayroll
        FshowReportPayroll.rpt_Name = Report_Name.รายงานประวัติการจ่ายกองทุนสำรองเลี้ยงชีพ
        FshowReportPayroll.ShowDialog()
        FshowReportPayroll.Dispose()
    End Sub

    Private Sub PR3_14_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_2.Click
        Dim FshowReportPayroll As New FrmReportPayroll
        FshowReportPayroll.rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพสะสม
        FshowReportPayroll.ShowDialog()
        FshowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' PR3_13_1 uses FrmReportTax.
    ''' </summary>
    Private Sub PR3_13_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_13_1.Click
        Dim FshowReportTax As New FrmReportTax
        FshowReportTax.rpt_Name = Report_Name.รายงานภงด1ก
        FshowReportTax.ShowDialog()
        FshowReportTax.Dispose()
    End Sub

    ''' <summary>
    ''' Same class as the PR3_11_3 handler, frmDiskTax1, but in the tax1a mode through ChkForm.
    ''' </summary>
    Private Sub PR3_13_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_13_2.Click
        Dim FdiskTax1a As New frmDiskTax1
        ChkForm = "tax1a"
        FdiskTax1a.MdiParent = FMain
        FdiskTax1a.Show()
    End Sub

    Private Sub PR3_13_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_13_3.Click
        Dim FshowReportTax As New FrmReportTax
        FshowReportTax.rpt_Name = Report_Name.รายงานภงด3ก
        FshowReportTax.ShowDialog()
        FshowReportTax.Dispose()
    End Sub

    Private Sub PR3_13_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_13_4.Click
        Dim FshowReportTax As New FrmReportTax
        FshowReportTax.rpt_Name = Report_Name.รายงาน50ทวิ
        FshowReportTax.ShowDialog()
        FshowReportTax.Dispose()
    End Sub

    Private Sub PR3_13_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_13_5.Click
        Dim FshowReportTax As New FrmReportTax
        FshowReportTax.rpt_Name = Report_Name.รายงาน50ทวิภงด3
        FshowReportTax.ShowDialog()
        FshowReportTax.Dispose()
    End Sub

    ''' <summary>
    ''' No Handles clause: PR3_13_6 is bound to the next method, so this one runs only if attached
    ''' with AddHandler.
    ''' </summary>
    Private Sub PR3_13_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim FshowReportTax As New FrmReportTax
        FshowReportTax.rpt_Name = Report_Name.รายงาน95
        FshowReportTax.ShowDialog()
        FshowReportTax.Dispose()
    End Sub

    ''' <summary>
    ''' Handles PR3_13_6 although named PR3_13_7; the next method likewise handles PR3_13_7.
    ''' </summary>
    Private Sub PR3_13_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_13_6.Click
        Dim FshowReportTax As New FrmReportTax
        FshowReportTax.rpt_Name = Report_Name.รายงานภงด91
        FshowReportTax.ShowDialog()
        FshowReportTax.Dispose()
    End Sub

    ''' <summary>
    ''' frmDiskTax91 opens as an MDI child.
    ''' </summary>
    Private Sub PR3_13_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_13_7.Click
        Dim FDiskTax91 As New frmDiskTax91
        FDiskTax91.MdiParent = FMain
        FDiskTax91.Show()
    End Sub

    ''' <summary>
    ''' PR3_21_1 to PR3_21_6 each open FrmReportPayroll modally with one of the English-named
    ''' Report_Name members.
    ''' </summary>
    Private Sub PR3_21_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_21_1.Click
        Dim FshowReportPayroll As New FrmReportPayroll
        FshowReportPayroll.rpt_Name = Report_Name.Resignation_LeaveDetail_NoSSIncome
        FshowReportPayroll.ShowDialog()
        FshowReportPayroll.Dispose()
    End Sub

    Private Sub PR3_21_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_21_2.Click
        Dim FshowReportPayroll As New FrmReportPayroll
        FshowReportPayroll.rpt_Name = Report_Name.Tax_Allowance_Reconcilliation
        FshowReportPayroll.ShowDialog()
        FshowReportPayroll.Dispose()
    End Sub

    Private Sub PR3_21_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_21_3.Click
        Dim FshowReportPayroll As New FrmReportPayroll
        FshowReportPayroll.rpt_Name = Report_Name.Bank_Reconcillation
        FshowReportPayroll.ShowDialog()
        FshowReportPayroll.Dispose()
    End Sub

    Private Sub PR3_21_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_21_4.Click
        Dim FshowReportPayroll As New FrmReportPayroll
        FshowReportPayroll.rpt_Name = Report_Name.Zero_Negative_Net_Pay_Reconcilliation
        FshowReportPayroll.ShowDialog()
        FshowReportPayroll.Dispose()
    End Sub

    Private Sub PR3_21_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_21_5.Click
        Dim FshowReportPayroll As New FrmReportPayroll
        FshowReportPayroll.rpt_Name = Report_Name.Payroll_Reconcillation_Report_Fix_and_NonFix
        FshowReportPayroll.ShowDialog()
        FshowReportPayroll.Dispose()
    End Sub

    ''' <summary>
    ''' Last of the PR3_21 group, with the same open, wait and Dispose sequence.
    ''' </summary>
    Private Sub PR3_21_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_21_6.Click
        Dim FshowReportPayroll As New FrmReportPayroll
        FshowReportPayroll.rpt_Name = Report_Name.Provident_Fund_Rate_and_SSF_Rate_Reconcilliation
        FshowReportPayroll.ShowDialog()
        FshowReportPayroll.Dispose()
    End Sub

End Class
