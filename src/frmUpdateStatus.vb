''' <summary>
''' Changes the paid status (StatusPayComplete) of one instalment of a welfare loan
''' (WFP_PersonLoanDetail). The caller hands over the instalment in PayID, its date in
''' PayDetailDate and its current status in statuschange, and refills its list afterwards.
''' </summary>
Public Class frmUpdateStatus
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblPayDate As New Label
    Friend WithEvents chkPaid As New CheckBox
    Friend WithEvents btnSave As New Button
    Friend WithEvents btnClose As New Button

    Public Sub New()
        Text = "Update สถานะการชำระ"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(300, 100)
        lblPayDate.Bounds = New Rectangle(10, 12, 280, 20)
        chkPaid.Text = "ชำระแล้ว"
        chkPaid.Bounds = New Rectangle(10, 36, 280, 22)
        btnSave.Text = "บันทึก"
        btnSave.Bounds = New Rectangle(130, 66, 75, 26)
        btnClose.Text = "ปิด"
        btnClose.Bounds = New Rectangle(215, 66, 75, 26)
        btnClose.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {lblPayDate, chkPaid, btnSave, btnClose})
        CancelButton = btnClose
    End Sub

    Private Sub frmUpdateStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblPayDate.Text = "วันที่ชำระ " & Format(PayDetailDate, "dd/MM/yyyy")
        chkPaid.Checked = Not IsDBNull(statuschange) AndAlso statuschange IsNot Nothing AndAlso CBool(statuschange)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ExecuteSql("UPDATE WFP_PersonLoanDetail SET StatusPayComplete = @status, LUP = GETDATE(), UserName = @user WHERE PersonLoanDetail_ID = @id",
                       "@status", chkPaid.Checked, "@user", UserName, "@id", PayID)
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
