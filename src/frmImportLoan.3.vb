Imports Microsoft.Office.Interop
Imports ClosedXML
Partial Public Class frmImportLoan
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents ccmYear1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents mccPayType As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim FPayslip As New FrmReportPayroll
        FPayslip.rpt_Name = Report_Name.รายงานตรวจสอบเงินกู้
        FPayslip.CkIncome = mccPayType.Value
        FPayslip.Y = ccmYear1.Value.Year
        ' Str puts a leading space before positive numbers, so Trim is needed; index 8 gives "09",
        ' and no selection (-1) gives "00".
        FPayslip.M = Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        FPayslip.P = cmbPeriod.Text
        FPayslip.IncomeName = mccPayType.Text
        ' Modal, so this handler waits until the report window closes.
        FPayslip.ShowDialog()
    End Sub

End Class
