''' <summary>
''' Report window of the income/deduction comparison report: the caller sets
''' CrystalReportViewer1.ReportSource and shows it.
''' </summary>
Public Class frmPrint
    Inherits System.Windows.Forms.Form

    Public CrystalReportViewer1 As New CrystalDecisions.Windows.Forms.CrystalReportViewer

    Public Sub New()
        CrystalReportViewer1.Dock = DockStyle.Fill
        Controls.Add(CrystalReportViewer1)
        Size = New Size(1000, 700)
        StartPosition = FormStartPosition.CenterScreen
    End Sub
End Class
