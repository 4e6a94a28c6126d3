' Menu clicks on the main form are turned into screens here, and every handler follows one of two
' patterns. In the modal pattern, a new form is shown with ShowDialog, which blocks until the user
' closes it, and is then disposed. In the modeless pattern, a new form is made an MDI child of
' FMain (once of this form) and shown with Show, and the handler returns at once. Many modal
' handlers reuse FrmReportPayroll or FrmReportTax and choose the output only through the rpt_Name
' key they assign before showing it. A few handlers branch on ChkCust, set the shared flags
' ChkForm or CkForm1 before opening a form, or write a registry value, and Option Compare Text
' makes every = between strings in this file case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports System.Reflection.Assembly
Imports System.Resources
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Partial Public Class frmMainCyber
    Inherits System.Windows.Forms.Form

#Region "Effect Date"
    ''' <summary>
    ''' Modeless pattern: once MdiParent is set to FMain, Show returns immediately and the handler
    ''' ends while the window stays open. Nothing here keeps a reference or disposes it, because
    ''' WinForms disposes a modeless form when the user closes it. Each click builds a new instance,
    ''' so two clicks give two separate windows.
    ''' </summary>
    Private Sub MenuItem301_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem301.Click
        Dim frm As New frmCostOfLiving
        frm.MdiParent = FMain
        frm.Show()
    End Sub
    ''' <summary>
    ''' Opens the same kind of MDI child as above, but first trims the form's controls for this menu
    ''' entry.
    ''' </summary>
    Private Sub MenuItem302_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem302.Click
        Dim frm As New frmDiskPFSCB
        frm.MdiParent = FMain
        ' These property changes run after the constructor has created the controls and before
        ' Show. The form therefore first appears with the two radio buttons, the bank selector and
        ' Label1 hidden, and with both code boxes read-only. Any code the form runs in its own
        ' Load event comes later and could override them.
        frm.rbEmpCode.Visible = False
        frm.rbPFCode.Visible = False
        frm.mccBankName.Visible = False
        frm.Label1.Visible = False
        frm.txtFundCode.Enabled = False
        frm.txtCoCode.Enabled = False
        frm.Show()
    End Sub
#End Region
#Region "Report"
    ''' <summary>
    ''' Modal report pattern: rpt_Name is assigned before ShowDialog, so it is already set when the
    ''' form's Load event runs. ShowDialog blocks this handler until the dialog closes. Dispose is
    ''' needed because a form closed after ShowDialog is only hidden, not disposed.
    ''' </summary>
    Private Sub MenuItem300_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem300.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานรายละเอียดกองทุนโครงการพิเศษ
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' This handler uses the same report form as the previous one and differs only in the
    ''' Report_Name member assigned. To add another report entry, copy this shape and change only
    ''' the key.
    ''' </summary>
    Private Sub MenuItem303_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem303.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานกองทุนโครงการพิเศษ
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Because each click builds a fresh FrmReportPayroll, no choices made in an earlier run of the
    ''' dialog carry over to the next one.
    ''' </summary>
    Private Sub MenuItem304_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem304.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองสรุปรายเดือน
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    Private Sub MenuItem305_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem305.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองสรุป
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' FrmPrintCostCenter gets no report key, so whatever it prints is decided inside that form.
    ''' </summary>
    Private Sub MenuItem306_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem306.Click
        Dim frm As New FrmPrintCostCenter
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' The only difference from the other report entries is the key, and FrmReportPayroll decides
    ''' what to produce from it.
    ''' </summary>
    Private Sub MenuItem307_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem307.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานตรวจสอบการปรับเปลี่ยนเงินเดือน
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    Private Sub MenuItem308_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem308.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานตรวจสอบการปรับเปลี่ยนรายการได้
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' The local variable is named Frm here and frm elsewhere. VB identifiers are case-insensitive,
    ''' so the spelling has no effect.
    ''' </summary>
    Private Sub MenuItem309_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem309.Click

        Dim Frm As New frmIncomePosition
        Frm.ShowDialog()
        Frm.Dispose()

    End Sub
    ''' <summary>
    ''' Frmprtpayroll is a separate form class from FrmReportPayroll and takes no key here.
    ''' </summary>
    Private Sub MenuItem310_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem310.Click

        Dim Frm As New Frmprtpayroll
        Frm.ShowDialog()
        Frm.Dispose()

    End Sub
    ''' <summary>
    ''' Menu items are wired by their Handles clauses, not by position in the file. The order
    ''' MenuItem312 then MenuItem311 therefore has no effect on behaviour.
    ''' </summary>
    Private Sub MenuItem312_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem312.Click
        Dim frm As New frmDetailPayment
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    Private Sub MenuItem311_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem311.Click
        Dim Frm As New frmDivisionMaster
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub
    ''' <summary>
    ''' This is a report entry like the others, differing only in its Report_Name member.
    ''' </summary>
    Private Sub MenuItem314_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem314.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานสรุปการสมทบกองทุนสำรองเลี้ยงชีพฯของพนักงาน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmDelchangsalary is opened modally with no settings passed in.
    ''' </summary>
    Private Sub MenuItem315_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem315.Click
        Dim Frm As New frmDelchangsalary
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' The dialog is disposed only after it closes, because ShowDialog blocks until then.
    ''' </summary>
    Private Sub MenuItem317_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem317.Click
        Dim Frm As New frmCostCenterTr
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is the same modal shape as MenuItem312 but uses a different form class.
    ''' </summary>
    Private Sub MenuItem316_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem316.Click
        Dim Frm As New frmDetailPaymentPrilato
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This form is opened as a modeless MDI child, so the user can keep working in other windows
    ''' while it is open.
    ''' </summary>
    Private Sub MenuItem318_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem318.Click
        Dim frm As New frmImportAllowExpPrilato
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    ''' <summary>
    ''' ChkForm is shared state outside this form. Its value is set before Show, so it is already in
    ''' place when the new form's Load event runs. Button2 is made visible and given its caption
    ''' before the form appears.
    ''' </summary>
    Private Sub MenuItem320_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem320.Click
        Dim frm As New frmDiskPFTMB
        frm.MdiParent = FMain
        frm.Button2.Visible = True
        frm.Button2.Text = "เพิ่มสถานะ"
        ChkForm = "StatusTMB"
        frm.Show()
    End Sub

    Private Sub MenuItem319_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem319.Click
        Dim frm As New FrmReportPayrollPerInout
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Label17 and DTPEffDate are revealed here rather than in the designer. ChkForm is also given
    ''' its own value ahead of Show, so code running when the form loads sees "MFCnew".
    ''' </summary>
    Private Sub MenuItem321_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem321.Click
        Dim frm As New frmDiskPFMFC
        frm.Label17.Visible = True
        frm.DTPEffDate.Visible = True
        ChkForm = "MFCnew"
        frm.MdiParent = FMain
        frm.Show()
    End Sub


    Private Sub MenuItem322_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem322.Click
        'Report for inter
        Dim frm As New frmDetailPaymentInter
        ' This handler follows the standard modal pattern, with a form of its own.
        frm.ShowDialog()
        frm.Dispose()


    End Sub

    ''' <summary>
    ''' The customer code decides which department form opens. Both branches declare their own Frm
    ''' in block scope, so the two variables never clash. Any ChkCust value other than the two
    ''' tested strings falls through to frmDepartmentAxapta.
    ''' </summary>
    Private Sub MenuItem323_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem323.Click
        If ChkCust = "melvotec" Or ChkCust = "taldevex" Then
            Dim Frm As New frmDepartmentMutiCost
            Frm.ShowDialog()
            Frm.Dispose()
        Else
            Dim Frm As New frmDepartmentAxapta
            Frm.ShowDialog()
            Frm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' frmProcessSPS is opened as a modeless MDI child of FMain.
    ''' </summary>
    Private Sub MenuItem324_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem324.Click
        Dim frm As New frmProcessSPS
        frm.MdiParent = FMain
        frm.Show()
    End Sub
    ''' <summary>
    ''' This is a report entry that differs only in its key.
    ''' </summary>
    Private Sub MenuItem325_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem325.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmImportPersonToUpdate is a modal import screen, disposed after it closes.
    ''' </summary>
    Private Sub MenuItem326_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem326.Click
        Dim Frm As New frmImportPersonToUpdate
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' The variable name ra has no meaning beyond this handler.
    ''' </summary>
    Private Sub MenuItem327_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem327.Click
        Dim ra As New FrmReportPayroll
        ra.rpt_Name = Report_Name.แบบแจ้งข้อความเกี่ยวกับเงินได้ของคนต่างด้าว
        ra.ShowDialog()
        ra.Dispose()
    End Sub

    ''' <summary>
    ''' frmSetCost is opened as a modeless child, so repeated clicks open several copies.
    ''' </summary>
    Private Sub MenuItem328_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem328.Click
        Dim Frm As New frmSetCost
        Frm.MdiParent = FMain
        Frm.Show()
    End Sub

    ''' <summary>
    ''' The key assigned here is a Report_Name member, as in most report entries.
    ''' </summary>
    Private Sub MenuItem329_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem329.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานCostCenter
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' A window opens only when ChkCust equals the single tested string, compared
    ''' case-insensitively. For every other customer the click does nothing and shows no message.
    ''' </summary>
    Private Sub MenuItem330_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem330.Click
        If ChkCust = "vellaro" Then
            Dim Frm As New frmBonusVELLARO
            Frm.MdiParent = FMain
            Frm.Show()
        End If
    End Sub


    ''' <summary>
    ''' This is a report entry; the blank line before End Sub has no effect.
    ''' </summary>
    Private Sub MenuItem339_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem339.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานหักยอดเงินกู้ของพนักงานแต่ละคน
        Frm.ShowDialog()
        Frm.Dispose()

    End Sub

    ''' <summary>
    ''' Four bank report entries (337, 333, 336, 334) appear out of numeric order. Each one only
    ''' changes the Report_Name member passed in.
    ''' </summary>
    Private Sub MenuItem337_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem337.Click
        Dim ra As New FrmReportPayroll
        ra.rpt_Name = Report_Name.รายงานส่งแผนกบัญชีออมสิน
        ra.ShowDialog()
        ra.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry following the modal pattern.
    ''' </summary>
    Private Sub MenuItem333_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem333.Click
        Dim ra As New FrmReportPayroll
        ra.rpt_Name = Report_Name.รายงานนำส่งธนาคารธอส
        ra.ShowDialog()
        ra.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry following the modal pattern.
    ''' </summary>
    Private Sub MenuItem336_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem336.Click
        Dim ra As New FrmReportPayroll
        ra.rpt_Name = Report_Name.รายงานนำส่งธนาคารออมสิน
        ra.ShowDialog()
        ra.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry following the modal pattern.
    ''' </summary>
    Private Sub MenuItem334_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem334.Click
        Dim ra As New FrmReportPayroll
        ra.rpt_Name = Report_Name.รายงานส่งแผนกบัญชีธอส
        ra.ShowDialog()
        ra.Dispose()
    End Sub

    ''' <summary>
    ''' frmAllowcapmax is opened as a modeless MDI child.
    ''' </summary>
    Private Sub MenuItem340_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem340.Click
        Dim Frm As New frmAllowcapmax
        Frm.MdiParent = FMain
        Frm.Show()
    End Sub

    ''' <summary>
    ''' frmImportCapMax is a modeless import form, so it is not disposed here.
    ''' </summary>
    Private Sub MenuItem341_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem341.Click
        Dim Frm As New frmImportCapMax
        Frm.MdiParent = FMain
        Frm.Show()

    End Sub

    ''' <summary>
    ''' frmImportCheckupPayrollaa is opened modally.
    ''' </summary>
    Private Sub MenuItem342_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem342.Click
        Dim Frm As New frmImportCheckupPayrollaa
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry; the output is chosen by its Report_Name member alone.
    ''' </summary>
    Private Sub MenuItem343_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem343.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเรียกรวมงวด
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmsetperiodauto is opened modally, and this handler waits until the dialog closes.
    ''' </summary>
    Private Sub MenuItem344_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem344.Click
        Dim Frm As New frmsetperiodauto
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmCm3 is opened modally.
    ''' </summary>
    Private Sub MenuItem345_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem345.Click
        Dim Frm As New frmCm3
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Three entries (346, 347, 348) use the same report form with consecutive Report_Name members.
    ''' None of them passes any other setting.
    ''' </summary>
    Private Sub MenuItem346_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem346.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามฝ่าย
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry.
    ''' </summary>
    Private Sub MenuItem347_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem347.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามแผนก
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry.
    ''' </summary>
    Private Sub MenuItem348_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem348.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามรหัส
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Unlike the other disk forms in this file, frmDiskPFCIMB is shown without adjusting any
    ''' controls or setting ChkForm.
    ''' </summary>
    Private Sub MenuItem349_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem349.Click
        Dim frm As New frmDiskPFCIMB
        frm.MdiParent = FMain
        frm.Show()
    End Sub
    ''' <summary>
    ''' This is a report entry.
    ''' </summary>
    Private Sub MenuItem350_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem350.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานพนักงานทำเรื่องกู้เงินเพื่อโอนเงินเข้า
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmSettingSaving is a modal settings dialog.
    ''' </summary>
    Private Sub MenuItem351_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem351.Click
        Dim Frm As New frmSettingSaving
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmsettingLimit is a modal settings dialog.
    ''' </summary>
    Private Sub MenuItem354_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem354.Click
        Dim frm As New frmsettingLimit
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmAccumulatePFsaving is opened as a modeless MDI child.
    ''' </summary>
    Private Sub MenuItem352_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem352.Click
        Dim Frm As New frmAccumulatePFsaving
        Frm.MdiParent = FMain
        Frm.Show()
    End Sub

    ''' <summary>
    ''' Entries 357 and 358 use neighbouring report keys on the same form.
    ''' </summary>
    Private Sub MenuItem357_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem357.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานนำส่งเงินสะสมบริษัท
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry.
    ''' </summary>
    Private Sub MenuItem358_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem358.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานประวัติการนำส่งเงินสะสมบริษัท
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmChangCompany is opened modally, so the main form stays blocked until it closes.
    ''' </summary>
    Private Sub MenuItem356_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem356.Click
        Dim Frm As New frmChangCompany
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Default Company: the company of this session becomes the one the login offers first on
    ''' this computer (value DefaultCompany of HKLM\Software\Tiger\HR).
    ''' </summary>
    Private Sub MenuItem151_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem151.Click
        Try
            ' CreateSubKey opens the key if it exists, creates it otherwise, and returns it
            ' writable. Under LocalMachine this normally needs administrative rights, so without
            ' them it throws and control goes to the Catch block.
            Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\Tiger\HR")
            ' SetValue overwrites any existing value, so the most recent click wins. The registry
            ' value kind is chosen from the runtime type of CompanyID.
            key.SetValue("DefaultCompany", CompanyID)
            key.Close()
            ' The success message comes after Close. It is shown only when opening, writing and
            ' closing the key all succeeded.
            MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' The exception text is appended on a new line below the standard warning. Nothing is
            ' rethrown, so a failed save leaves the menu usable.
            MessageBox.Show(Tmsg.ไม่สามารถทำการบันทึกข้อมูลได้_กรุณาตรวจสอบข้อมูล & vbCrLf & ex.Message, Tmsg.เตือน, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' FrmReportTax is a different report form that takes the same rpt_Name key style.
    ''' </summary>
    Private Sub MenuItem359_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem359.Click
        Dim Frm As New FrmReportTax
        Frm.rpt_Name = Report_Name.รายงานหนังสือรับรองหักเงินสมทบรายละเอียด
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is a tax report entry that differs only in its Report_Name member.
    ''' </summary>
    Private Sub MenuItem360_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem360.Click
        Dim Frm As New FrmReportTax
        Frm.rpt_Name = Report_Name.รายงานแบบคำนวณค่าจ้างกท20ข
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is a tax report entry.
    ''' </summary>
    Private Sub MenuItem361_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem361.Click
        Dim Frm As New FrmReportTax
        Frm.rpt_Name = Report_Name.รายงาน95
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    Private Sub MenuItem362_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem362.Click
        ' CkForm1 is a shared flag set to True before the dialog opens. It is never reset here, so
        ' it stays True after the dialog closes for any later code that reads it.
        CkForm1 = True
        Dim frmApprove As New ConfigApprove
        frmApprove.ShowDialog()
        frmApprove.Dispose()
    End Sub

#End Region

    ''' <summary>
    ''' This handler sits outside the Report region but follows the same report pattern.
    ''' </summary>
    Private Sub MenuItem296_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem296.Click
        Dim ra As New FrmReportPayroll
        ra.rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือนสร้างเองแบบใหม่
        ra.ShowDialog()
        ra.Dispose()
    End Sub

    ''' <summary>
    ''' The variable name frr does not change behaviour.
    ''' </summary>
    Private Sub MenuItem53_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem53.Click
        Dim frr As New FrmReportPayroll
        frr.rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง
        frr.ShowDialog()
        frr.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry.
    ''' </summary>
    Private Sub MenuItem169_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem169.Click
        Dim frr As New FrmReportPayroll
        frr.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล
        frr.ShowDialog()
        frr.Dispose()
    End Sub
    ''' <summary>
    ''' This is a report entry.
    ''' </summary>
    Private Sub MenuItem141_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem141.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองพิเศษ
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    Private Sub MenuItem298_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem298.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานสรุปเปอร์เซ็นต์ค่าล่วงเวลาและค่าทำงานวันหยุดตามหน่วยงาน
        ' ckcombo is the only extra setting any FrmReportPayroll entry in this file passes besides
        ' rpt_Name. Like the key, it is set before ShowDialog.
        Frm.ckcombo = True
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmsync is opened modally.
    ''' </summary>
    Private Sub MenuItem365_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem365.Click
        Dim Frm As New frmsync
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    Private Sub TestToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TestToolStripMenuItem.Click
        ' All four arguments are fixed literals, so every click repeats exactly the same call.
        ' Nothing on screen or in the current selection feeds into it.
        TmpPersonID.processSlip("2014", "02", "01", 17)
    End Sub

    ''' <summary>
    ''' Entries 369 and 370 open two different bonus form classes as MDI children.
    ''' </summary>
    Private Sub MenuItem369_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem369.Click
        Dim frm As New frmBonusRenteren
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    ''' <summary>
    ''' This is the second bonus form, opened modeless.
    ''' </summary>
    Private Sub MenuItem370_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem370.Click
        Dim frm As New fromBonuse_Renteren
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    ''' <summary>
    ''' Entries 371 and 372 are report entries with neighbouring keys.
    ''' </summary>
    Private Sub MenuItem371_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem371.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานโบนัส_bridevex
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry.
    ''' </summary>
    Private Sub MenuItem372_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem372.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานการจ่ายโบนัส_bridevex
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmTranferForWeb is opened modally.
    ''' </summary>
    Private Sub MenuItem368_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem368.Click
        Dim Frm As New frmTranferForWeb
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmImportShare is opened modally.
    ''' </summary>
    Private Sub MenuItem374_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem374.Click
        Dim Frm As New frmImportShare
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmCheckShare is opened as a modeless MDI child.
    ''' </summary>
    Private Sub MenuItem375_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem375.Click
        Dim Frm As New frmCheckShare
        Frm.MdiParent = FMain
        Frm.Show()
    End Sub

    Private Sub MenuItem376_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem376.Click
        Dim frm As New frmRequestChangeSalary
        ' This is the only handler here that makes the child's parent this form instead of FMain.
        frm.MdiParent = Me
        frm.Show()
        ' Dock is set after Show, so the child is stretched to fill its parent's client area once
        ' it is already visible.
        frm.Dock = DockStyle.Fill
    End Sub

    Private Sub MenuItem377_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem377.Click
        ' Like the other customer checks, this comparison is case-insensitive under Option Compare
        ' Text. dorvolia gets frmCalReturns, and every customer not listed gets frmCalReturns_STD.
        If ChkCust = "kingfisher" Then
            Dim Frm As New frmCalReturns_King
            Frm.ShowDialog()
            Frm.Dispose()
        ElseIf ChkCust = "dorvolia" Then
            Dim Frm As New frmCalReturns
            Frm.ShowDialog()
            Frm.Dispose()
        Else
            Dim Frm As New frmCalReturns_STD
            Frm.ShowDialog()
            Frm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' frmAccountSeach is opened modally.
    ''' </summary>
    Private Sub MenuItem378_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem378.Click
        Dim Frm As New frmAccountSeach
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry.
    ''' </summary>
    Private Sub MenuItem379_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem379.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานจดหมายแจ้งโบนัสและการปรับเงินเดือน
        Frm.ShowDialog()
        Frm.Dispose()

    End Sub

    Private Sub MenuItem380_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem380.Click
    End Sub

    ''' <summary>
    ''' frmImportPosNet is opened as a modeless MDI child.
    ''' </summary>
    Private Sub MenuItem382_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem382.Click
        Dim Frm As New frmImportPosNet
        Frm.MdiParent = FMain
        Frm.Show()
    End Sub


    ''' <summary>
    ''' Entries 383 and 384 are report entries that differ only by key.
    ''' </summary>
    Private Sub MenuItem383_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem383.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานการใช้งานบัตรแบบแยกรายละเอียด
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry.
    ''' </summary>
    Private Sub MenuItem384_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem384.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานการใช้บัตรส่วนลด
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    Private Sub ProcessToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProcessToolStripMenuItem.Click
        Dim frm As New frmPayroll_process
        ' The border is removed before Show. Combined with Dock = Fill afterwards, the process
        ' screen covers FMain's client area with no title bar of its own.
        frm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frm.MdiParent = FMain
        frm.Show()
        frm.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' frmDBF_Word is opened modally.
    ''' </summary>
    Private Sub MenuItem401_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem401.Click
        Dim Frm As New frmDBF_Word
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmCostAcc is opened modally.
    ''' </summary>
    Private Sub MenuItem402_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem402.Click
        Dim Frm As New frmCostAcc
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' FormImportCommission is opened as a modeless MDI child.
    ''' </summary>
    Private Sub MenuItem403_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem403.Click
        Dim frm As New FormImportCommission
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler runs on clicks of MenuItem391, as its Handles clause states.
    ''' </summary>
    Private Sub MenuItem404_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem391.Click
        Dim Frm As New FrmReportPayroll
        ' The key here is a plain string literal rather than a Report_Name member. The same
        ' rpt_Name property accepts both forms in this file.
        Frm.rpt_Name = "SlipAllLang"
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    Private Sub TestPayrollReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestPayrollReportToolStripMenuItem.Click
        Dim Frm As New FrmReportPayroll
        ' This item passes the key "SlipNewVersion". The next item passes "PayrollReportNew", so
        ' the report that opens follows the literal, not the menu item's name.
        Frm.rpt_Name = "SlipNewVersion"
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    Private Sub TestSlipNewVersionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestSlipNewVersionToolStripMenuItem.Click
        Dim Frm As New FrmReportPayroll
        ' This key decides the output of the TestSlipNewVersion item.
        Frm.rpt_Name = "PayrollReportNew"
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' The local name frmmain is unrelated to FMain, which is still the parent assigned.
    ''' </summary>
    Private Sub MenuItem405_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem405.Click
        Dim frmmain As New frmCalSpeacialSUN
        frmmain.MdiParent = FMain
        frmmain.Show()

    End Sub

    ''' <summary>
    ''' frmaccident is opened as a modeless MDI child.
    ''' </summary>
    Private Sub MenuItem407_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem407.Click
        Dim frmmain As New frmaccident
        frmmain.MdiParent = FMain
        frmmain.Show()
    End Sub

    ''' <summary>
    ''' Entries 408 and 409 both pass literal keys to FrmReportPayroll.
    ''' </summary>
    Private Sub MenuItem408_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem408.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = "CalAccident"
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry with a literal key.
    ''' </summary>
    Private Sub MenuItem409_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem409.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = "PayAccident"
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmSenttoDeduct is opened as a modeless MDI child.
    ''' </summary>
    Private Sub MenuItem410_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem410.Click

        Dim frm As New frmSenttoDeduct
        frm.MdiParent = FMain
        frm.Show()

    End Sub

    ''' <summary>
    ''' frmSetting_GradeYear_Venus is opened modeless.
    ''' </summary>
    Private Sub MenuItem411_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem411.Click
        Dim frm As New frmSetting_GradeYear_Venus
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    ''' <summary>
    ''' FrmImportcsv is opened as a modeless MDI child.
    ''' </summary>
    Private Sub MenuItem385_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem385.Click
        Dim Frm As New FrmImportcsv
        Frm.MdiParent = FMain
        Frm.Show()
    End Sub
    ''' <summary>
    ''' FrmExportExcelTep is opened modeless.
    ''' </summary>
    Private Sub MenuItem386_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem386.Click
        Dim Frm As New FrmExportExcelTep
        Frm.MdiParent = FMain
        Frm.Show()
    End Sub
    ''' <summary>
    ''' This is a report entry.
    ''' </summary>
    Private Sub MenuItem387_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem387.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพสะสม_Saving
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmImportF_N is opened modally.
    ''' </summary>
    Private Sub MenuItem389_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem389.Click
        Dim Frm As New frmImportF_N
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' FrmCalReceive5Per is opened as a modeless MDI child.
    ''' </summary>
    Private Sub MenuItem390_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem390.Click
        Dim Frm As New FrmCalReceive5Per
        Frm.MdiParent = FMain
        Frm.Show()
    End Sub

    ''' <summary>
    ''' frmCalRentHouse is opened modeless.
    ''' </summary>
    Private Sub MenuItem392_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem392.Click
        Dim Frm As New frmCalRentHouse
        Frm.MdiParent = FMain
        Frm.Show()
    End Sub

    Private Sub MenuItem418_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem418.Click
        Dim Frm As New FrmReportPayroll
        ' This key is also a literal string, written in the same style as the Report_Name member
        ' names.
        Frm.rpt_Name = "รายงานรายได้รายหักประจำByIncom"
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' FrmCloseMonth_SpecialWeb is opened modally.
    ''' </summary>
    Private Sub MenuItem419_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem419.Click
        Dim Frm As New FrmCloseMonth_SpecialWeb
        Frm.ShowDialog()
        Frm.Dispose()

    End Sub

    ''' <summary>
    ''' frmSetExperience is opened modally.
    ''' </summary>
    Private Sub MenuItem412_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem412.Click
        Dim Frm As New frmSetExperience
        Frm.ShowDialog()
        Frm.Dispose()

    End Sub

    ''' <summary>
    ''' frmImportGradekubota is opened modally.
    ''' </summary>
    Private Sub MenuItem413_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem413.Click
        Dim Frm As New frmImportGradekubota
        Frm.ShowDialog()
        Frm.Dispose()

    End Sub

    ''' <summary>
    ''' Entries 414, 415 and 417 open modeless screens, while 412, 413 and 416 open modal dialogs.
    ''' </summary>
    Private Sub MenuItem414_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem414.Click
        Dim Frm As New frmHistoryExperince
        Frm.MdiParent = FMain
        Frm.Show()

    End Sub

    ''' <summary>
    ''' frmCheckPromotion is opened modeless.
    ''' </summary>
    Private Sub MenuItem415_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem415.Click

        Dim Frm As New frmCheckPromotion
        Frm.MdiParent = FMain
        Frm.Show()
    End Sub

    ''' <summary>
    ''' frmImportLevel is opened modally; the extra blank lines have no effect.
    ''' </summary>
    Private Sub MenuItem416_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem416.Click
        Dim Frm As New frmImportLevel
        Frm.ShowDialog()
        Frm.Dispose()



    End Sub

    ''' <summary>
    ''' frmApprovePromotion is opened as a modeless MDI child.
    ''' </summary>
    Private Sub MenuItem417_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem417.Click
        Dim Frm As New frmApprovePromotion
        Frm.MdiParent = FMain
        Frm.Show()

    End Sub

    ''' <summary>
    ''' frmImportLoanVelroren is opened modally.
    ''' </summary>
    Private Sub MenuItem420_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem420.Click
        Dim frm As New frmImportLoanVelroren
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Entries 422 and 423 pair a modeless screen with a modal import dialog.
    ''' </summary>
    Private Sub MenuItem422_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem422.Click
        Dim Frm As New frmGuarantee_lannorio
        Frm.MdiParent = FMain
        Frm.Show()

    End Sub

    ''' <summary>
    ''' This is the modal import dialog of that pair.
    ''' </summary>
    Private Sub MenuItem423_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem423.Click
        Dim frm As New frmImportGuarantee_lannorio
        frm.ShowDialog()
        frm.Dispose()
    End Sub


    ''' <summary>
    ''' frmCheckIncomeAfterALL is opened modeless.
    ''' </summary>
    Private Sub MenuItem424_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem424.Click
        Dim Frm As New frmCheckIncomeAfterALL
        Frm.MdiParent = FMain
        Frm.Show()
    End Sub

    ''' <summary>
    ''' frmPayback is opened modeless.
    ''' </summary>
    Private Sub MenuItem425_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem425.Click
        Dim Frm As New frmPayback
        Frm.MdiParent = FMain
        Frm.Show()

    End Sub

    ''' <summary>
    ''' frmConfigPercent is opened modeless.
    ''' </summary>
    Private Sub MenuItem426_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem426.Click
        Dim Frm As New frmConfigPercent
        Frm.MdiParent = FMain
        Frm.Show()
    End Sub

    ''' <summary>
    ''' frmKTB_Check is opened modeless.
    ''' </summary>
    Private Sub MenuItem427_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem427.Click
        Dim Frm As New frmKTB_Check
        Frm.MdiParent = FMain
        Frm.Show()
    End Sub

    Private Sub MenuItem428_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem428.Click
        ' This is the same screen that MenuItem323 opens for customers other than melvotec and
        ' taldevex, but here it opens with no customer check.
        Dim Frm As New frmDepartmentAxapta
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub


    ''' <summary>
    ''' Entries 430 to 435 use English-named Report_Name members but follow the same report pattern.
    ''' </summary>
    Private Sub MenuItem430_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem430.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.Resignation_LeaveDetail_NoSSIncome
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry.
    ''' </summary>
    Private Sub MenuItem431_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem431.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.Tax_Allowance_Reconcilliation
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry.
    ''' </summary>
    Private Sub MenuItem432_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem432.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.Bank_Reconcillation
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry.
    ''' </summary>
    Private Sub MenuItem433_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem433.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.Zero_Negative_Net_Pay_Reconcilliation
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry.
    ''' </summary>
    Private Sub MenuItem434_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem434.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.Payroll_Reconcillation_Report_Fix_and_NonFix
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is a report entry.
    ''' </summary>
    Private Sub MenuItem435_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem435.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.Provident_Fund_Rate_and_SSF_Rate_Reconcilliation
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmCalSaving is opened as a modeless MDI child.
    ''' </summary>
    Private Sub MenuItem437_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem437.Click
        Dim Frm As New frmCalSaving
        Frm.MdiParent = FMain
        Frm.Show()

    End Sub

    ''' <summary>
    ''' This is a report entry.
    ''' </summary>
    Private Sub MenuItem438_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem438.Click
        Dim Frm As New FrmReportPayroll
        Frm.rpt_Name = Report_Name.รายงานกองทุนสะสมบริษัท_Inter
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub


    ''' <summary>
    ''' frmTorlera is opened modally.
    ''' </summary>
    Private Sub MenuItem439_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem439.Click
        Dim Frm As New frmTorlera
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Entries 440, 442 and 443 open calculation screens as modeless MDI children.
    ''' </summary>
    Private Sub MenuItem440_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem440.Click
        Dim Frm As New frmCal_incomeFix
        Frm.MdiParent = FMain
        Frm.Show()
    End Sub

    ''' <summary>
    ''' This is a modeless calculation screen.
    ''' </summary>
    Private Sub MenuItem442_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem442.Click
        Dim Frm As New frmCal_ChangeSal_Venus
        Frm.MdiParent = FMain
        Frm.Show()
    End Sub

    ''' <summary>
    ''' This is a modeless calculation screen.
    ''' </summary>
    Private Sub MenuItem443_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem443.Click
        Dim Frm As New frmCal_Bonus_Venus
        Frm.MdiParent = FMain
        Frm.Show()
    End Sub

    ''' <summary>
    ''' frmImportAfter_Process_saint is opened modally.
    ''' </summary>
    Private Sub MenuItem444_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem444.Click
        Dim Frm As New frmImportAfter_Process_saint
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmCheckSyrovel_Union is opened modally.
    ''' </summary>
    Private Sub MenuItem445_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem445.Click
        Dim Frm As New frmCheckSyrovel_Union
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Entries 447 and 448 open separate import and export forms modally, and each is disposed on
    ''' return.
    ''' </summary>
    Private Sub MenuItem447_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem447.Click
        Dim frm As New frmAPI_Import_Venus
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' This is the export counterpart, handled the same way.
    ''' </summary>
    Private Sub MenuItem448_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem448.Click
        Dim frm As New frmAPI_Export_Venus
        frm.ShowDialog()
        frm.Dispose()
    End Sub
End Class
