''' <summary>
''' Asks the signed-in user for the password again before a guarded action (ChkForm names the
''' action: "addbank", "closemonth", "DeleteReport", ...). The caller reads ChkPass after
''' ShowDialog: True only when the typed password is the signed-in user's (UserPWS).
''' </summary>
Public Class frmInputPWS
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblPassword As New Label
    Friend WithEvents txtPassword As New TextBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New()
        Text = "รหัสผ่าน"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(300, 90)
        lblPassword.Text = "ใส่ Password"
        lblPassword.SetBounds(10, 14, 90, 20)
        txtPassword.UseSystemPasswordChar = True
        txtPassword.SetBounds(100, 12, 190, 20)
        btnOK.Text = "ตกลง"
        btnOK.SetBounds(130, 52, 75, 26)
        btnCancel.Text = "ยกเลิก"
        btnCancel.SetBounds(215, 52, 75, 26)
        btnCancel.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {lblPassword, txtPassword, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Private Sub frmInputPWS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChkPass = False
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtPassword.Text = UserPWS Then
            ChkPass = True
            DialogResult = DialogResult.OK
        Else
            MessageBox.Show(Tmsg.รหัสผ่านไม่ถูกต้อง, Tmsg.เตือน, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPassword.SelectAll()
            txtPassword.Focus()
        End If
    End Sub
End Class
