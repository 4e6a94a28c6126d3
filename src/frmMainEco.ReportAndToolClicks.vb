' Handlers for the main form's menu items, each of which opens a payroll, tax, export or
' configuration form. They follow two patterns. Report and setup screens are created, configured,
' shown modally with ShowDialog and disposed as soon as the user closes them. Bank-disk and
' checking tools are attached as non-modal MDI children of FMain and left open while the user
' keeps working. The handlers share no state beyond FMain and the Report_Name values they pass in,
' so they can run in any order.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports Janus.Windows.GridEX
Imports CrystalDecisions.Windows.Forms

Partial Public Class frmMainEco
    Inherits System.Windows.Forms.Form

    Private Sub PR3_23_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_23_1.Click
        Dim frmReport_Payroll As New FrmReportPayroll
        ' rpt_Name tells the shared payroll report form which report to produce, so it is set
        ' before ShowDialog, which blocks until the dialog closes. A form closed after ShowDialog
        ' is hidden rather than disposed, so the explicit Dispose afterwards frees its resources.
        frmReport_Payroll.rpt_Name = Report_Name.รายงานประวัติการกู้เงิน
        frmReport_Payroll.ShowDialog()
        frmReport_Payroll.Dispose()
    End Sub

    Private Sub PR3_23_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_23_2.Click
        Dim frmReport_Payroll As New FrmReportPayroll
        ' The PR3_23 handlers differ only in the Report_Name value they pass, so each menu item is
        ' just a different report selection in the same form.
        frmReport_Payroll.rpt_Name = Report_Name.รายงานพนักงานทำเรื่องกู้เงินเพื่อโอนเงินเข้า
        frmReport_Payroll.ShowDialog()
        frmReport_Payroll.Dispose()
    End Sub

    Private Sub PR3_23_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_23_3.Click
        Dim frmReport_Payroll As New FrmReportPayroll
        frmReport_Payroll.rpt_Name = Report_Name.รายงานรายละเอียดเงินกู้
        frmReport_Payroll.ShowDialog()
        frmReport_Payroll.Dispose()
    End Sub

    Private Sub PR3_23_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_23_5.Click
        Dim frmReport_Payroll As New FrmReportPayroll
        frmReport_Payroll.rpt_Name = Report_Name.รายงานสรุปสถานะเงินกู้
        frmReport_Payroll.ShowDialog()
        frmReport_Payroll.Dispose()
    End Sub

    Private Sub PR3_23_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_23_4.Click
        Dim frmReport_Payroll As New FrmReportPayroll
        ' The handler for PR3_23_4 is placed after the one for PR3_23_5, but event wiring goes
        ' through Handles, so their order in the file has no effect.
        frmReport_Payroll.rpt_Name = Report_Name.รายงานสรุปยอดเงินกู้
        frmReport_Payroll.ShowDialog()
        frmReport_Payroll.Dispose()
    End Sub

    Private Sub PR3_23_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_23_6.Click
        Dim frmReport_Payroll As New FrmReportPayroll
        frmReport_Payroll.rpt_Name = Report_Name.รายงานผู้ค้ำประกันเงินกู้
        frmReport_Payroll.ShowDialog()
        frmReport_Payroll.Dispose()
    End Sub

    Private Sub PR3_23_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_23_7.Click
        Dim frmReport_Payroll As New FrmReportPayroll
        frmReport_Payroll.rpt_Name = Report_Name.รายงานสรุปการหักเงินกู้
        frmReport_Payroll.ShowDialog()
        frmReport_Payroll.Dispose()
    End Sub

    Private Sub รายงานหนงสอรบรองหกเงนสมทบแบบแสดงรายละเอยดToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles รายงานหนงสอรบรองหกเงนสมทบแบบแสดงรายละเอยดToolStripMenuItem.Click
        ' This item opens the tax report form, not the payroll one.
        Dim frmReport_Tax As New FrmReportTax
        ' This uses the same set-show-dispose sequence as the payroll reports, so FrmReportTax
        ' gets its report selection through its own rpt_Name before it opens.
        frmReport_Tax.rpt_Name = Report_Name.รายงานหนังสือรับรองหักเงินสมทบรายละเอียด
        frmReport_Tax.ShowDialog()
        frmReport_Tax.Dispose()
    End Sub

    Private Sub ToolStripMenuItem1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Dim frmReport_Tax As New FrmReportTax
        frmReport_Tax.rpt_Name = Report_Name.รายงาน95
        frmReport_Tax.ShowDialog()
        frmReport_Tax.Dispose()
    End Sub

    Private Sub PR3_24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_24.Click
        Dim frmReport_Payroll As New FrmReportPayroll
        frmReport_Payroll.rpt_Name = Report_Name.รายงานแสดงการปรับเงินเดือน
        frmReport_Payroll.ShowDialog()
        frmReport_Payroll.Dispose()
    End Sub

    Private Sub PR4_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_9.Click
        ' This form is opened modally without a report name, so any setup it needs happens inside
        ' the form itself.
        Dim frm As New frmTranferForWeb
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub PR3_14_3_16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_16.Click
        Dim frm As New frmDiskPFCIMB
        ' The form is parented to FMain, not to this form. Show returns at once, so it is not
        ' disposed here; a non-modal form is disposed when the user closes it.
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub PR3_14_3_17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_17.Click
        Dim frm As New frmDiskFinansa
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub PR3_14_3_18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_14_3_18.Click
        ' The bank-disk export handlers differ only in which form class they create, and each
        ' click opens a new instance.
        Dim frm As New frmDiskUOB
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub TestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestToolStripMenuItem.Click

    End Sub

    Private Sub PR3_RptMo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_RptMo1.Click
        Dim frm As New FrmReportPayroll
        ' This report selection is assigned to a variable named frm rather than frmReport_Payroll,
        ' but it follows the same modal pattern.
        frm.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub PR3_RptSecurity1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_RptSecurity1.Click
        Dim frmReport_Payroll As New FrmReportPayroll
        frmReport_Payroll.rpt_Name = Report_Name.รายงานJobCost
        frmReport_Payroll.ShowDialog()
        frmReport_Payroll.Dispose()
    End Sub

    Private Sub PR3_RptMo2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3_RptMo2.Click
        Dim frmReport_Payroll As New FrmReportPayroll
        ' The report is chosen with a literal name instead of a Report_Name member, so the text
        ' must match what FrmReportPayroll expects.
        frmReport_Payroll.rpt_Name = "SlipAllLang"
        frmReport_Payroll.ShowDialog()
        frmReport_Payroll.Dispose()
    End Sub

    Private Sub PR2_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR2_8.Click
        Dim frm As New frmCheckOverdue
        frm.MdiParent = FMain
        ' chkExpResign is set to "N" before Show so the value is in place when the child form
        ' first loads and displays.
        frm.chkExpResign = "N"
        frm.Show()
    End Sub

    Private Sub PR4_11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_11.Click
        Dim frm As New frmConfigPayrollReport
        ' The payroll-report and slip configuration screens are modal, so the user cannot return
        ' to the main form until the settings window closes.
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub PR4_12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_12.Click
        Dim frm As New frmConfigSLip
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub PR4_13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_13.Click
        Dim frm As New frmKTB_Check
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub PR4_14_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_14_1.Click
        Dim frm As New frmQuadaTia
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub PR4_14_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_14_2.Click
        Dim frm As New FrmReportPayroll
        ' The two salary-allocation reports share FrmReportPayroll and differ only in their
        ' Report_Name values.
        frm.rpt_Name = Report_Name.รายงานSalaryAllocationแบบรายละเอียด
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub PR4_14_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR4_14_3.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานSalaryAllocationแยกตามJOB
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub TESTReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TESTReportToolStripMenuItem.Click
        ' TestReport_CR is opened modally and disposed like the report forms, but it gets no
        ' report name.
        Dim frm As New TestReport_CR
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub PR1_11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR1_11.Click
        ' The exit is logged first because End stops the process at once, without raising
        ' form-closing events. Any code placed after it never runs.
        SaveLogFile("-", 0, "ออกจากระบบเงินเดือน", "-", "-", "ออกจากระบบเงินเดือน")
        End
    End Sub


End Class
