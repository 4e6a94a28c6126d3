''' <summary>
''' The program's report window: shows the report that the caller loaded and filled
''' (_ReportFile: a ReportDocument or the program's own ReportClass / rptDocument).
''' </summary>
Public Class FrmReportView
    Inherits System.Windows.Forms.Form

    ' Object, because callers put both ReportDocument and ReportClass here and call
    ' ReportClass's own members (SetlogDatabase) through it.
    Public _ReportFile As Object

    Friend WithEvents CrystalReportViewer1 As CrystalDecisions.Windows.Forms.CrystalReportViewer

    Public Sub New()
        CrystalReportViewer1 = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        CrystalReportViewer1.Dock = DockStyle.Fill
        Controls.Add(CrystalReportViewer1)
        Size = New Size(1000, 700)
        StartPosition = FormStartPosition.CenterScreen
    End Sub

    Private Sub FrmReportView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CrystalReportViewer1.ReportSource = _ReportFile
    End Sub
End Class
