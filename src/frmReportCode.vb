''' <summary>
''' Picks a report layout (PRT_ConfigPayrollReport) of the type in ModulClass.ReportType, of the
''' current company (and the layouts shared by all companies), or of every company when chkAllcom.
''' The chosen code is returned in ModulClass.ReportCode, which stays as it was when nothing is
''' chosen.
''' </summary>
Public Class frmReportCode
    Inherits System.Windows.Forms.Form

    Public chkAllcom As Boolean

    Friend WithEvents GridReport As New DataGridView
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New()
        Text = "เลขที่รายงาน"
        Size = New Size(520, 420)
        StartPosition = FormStartPosition.CenterParent
        GridReport.Dock = DockStyle.Fill
        GridReport.ReadOnly = True
        GridReport.AllowUserToAddRows = False
        GridReport.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        GridReport.MultiSelect = False
        btnOK.Text = "ตกลง"
        btnCancel.Text = "ยกเลิก"
        btnCancel.DialogResult = DialogResult.Cancel
        Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        pnlButtons.Controls.AddRange(New Control() {btnCancel, btnOK})
        Controls.Add(GridReport)
        Controls.Add(pnlButtons)
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Private Sub frmReportCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sql As String = "SELECT ReportCode, ReportNameT, ReportNameE FROM PRT_ConfigPayrollReport WHERE ReportType = @type"
        If Not chkAllcom Then sql &= " AND (CompanyID = @company OR CompanyID IS NULL)"
        GridReport.DataSource = QueryTable(sql & " ORDER BY ReportCode", "@type", ReportType, "@company", CompanyID)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If GridReport.CurrentRow Is Nothing Then Exit Sub
        ReportCode = CType(GridReport.CurrentRow.DataBoundItem, DataRowView)("ReportCode") & ""
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub GridReport_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles GridReport.CellDoubleClick
        If e.RowIndex >= 0 Then btnOK.PerformClick()
    End Sub
End Class
