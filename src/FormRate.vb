''' <summary>
''' The currencies and their exchange rates (PNM_Currency: CurrencyNameT, CurrencyNameE,
''' CurrencyRate). The income/deduction screens reload their currency lists after it closes.
''' </summary>
Public Class FormRate
    Inherits System.Windows.Forms.Form

    Friend WithEvents GridRate As New DataGridView
    Friend WithEvents btnSave As New Button
    Friend WithEvents btnClose As New Button
    Private dtRate As DataTable

    Public Sub New()
        Text = "อัตราแลกเปลี่ยน"
        Size = New Size(520, 380)
        StartPosition = FormStartPosition.CenterParent
        GridRate.Dock = DockStyle.Fill
        btnSave.Text = "บันทึก"
        btnClose.Text = "ปิด"
        btnClose.DialogResult = DialogResult.Cancel
        Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        pnlButtons.Controls.AddRange(New Control() {btnClose, btnSave})
        Controls.Add(GridRate)
        Controls.Add(pnlButtons)
        CancelButton = btnClose
    End Sub

    Private Sub FormRate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtRate = QueryTable("SELECT CurrencyID, CurrencyNameT, CurrencyNameE, CurrencyRate FROM PNM_Currency ORDER BY CurrencyID")
        GridRate.DataSource = dtRate
        If dtRate IsNot Nothing Then GridRate.Columns("CurrencyID").Visible = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        GridRate.EndEdit()
        If dtRate Is Nothing Then Exit Sub
        Try
            For Each r As DataRow In dtRate.Rows
                Select Case r.RowState
                    Case DataRowState.Added
                        ExecuteSql("INSERT INTO PNM_Currency (CurrencyNameT, CurrencyNameE, CurrencyRate) VALUES (@t, @e, @rate)",
                                   "@t", r("CurrencyNameT") & "", "@e", r("CurrencyNameE") & "", "@rate", Val(r("CurrencyRate") & ""))
                    Case DataRowState.Modified
                        ExecuteSql("UPDATE PNM_Currency SET CurrencyNameT = @t, CurrencyNameE = @e, CurrencyRate = @rate WHERE CurrencyID = @id",
                                   "@t", r("CurrencyNameT") & "", "@e", r("CurrencyNameE") & "", "@rate", Val(r("CurrencyRate") & ""), "@id", r("CurrencyID"))
                    Case DataRowState.Deleted
                        ExecuteSql("DELETE FROM PNM_Currency WHERE CurrencyID = @id", "@id", r("CurrencyID", DataRowVersion.Original))
                End Select
            Next
            dtRate.AcceptChanges()
            App.msgBoxNew.msgSaveComplete()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
