''' <summary>
''' The e-mail settings of the current company (PRT_ConfigMail_STD: server, port, SSL, sign-in,
''' subject, text), which the report screens use to send payslips and certificates. After it
''' closes, ckEnable tells the caller whether sending is set up (server and sign-in filled in).
''' formConfigM names the screen that opened it ("Tawi": the 50-Tawi certificates).
''' </summary>
Public Class frmConfigEmail
    Inherits System.Windows.Forms.Form

    Public formConfigM As String

    Friend WithEvents txtHost As New TextBox
    Friend WithEvents txtPort As New TextBox
    Friend WithEvents chkSSL As New CheckBox
    Friend WithEvents txtLogin As New TextBox
    Friend WithEvents txtPassword As New TextBox
    Friend WithEvents txtSubject As New TextBox
    Friend WithEvents txtDetail As New TextBox
    Friend WithEvents btnSave As New Button
    Friend WithEvents btnClose As New Button
    Private hasRow As Boolean

    Public Sub New()
        Text = "ตั้งค่า E-mail"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(440, 330)
        Dim labels() As String = {"SMTP Server", "Port", "", "User", "Password", "Subject", "Detail"}
        Dim boxes() As Control = {txtHost, txtPort, chkSSL, txtLogin, txtPassword, txtSubject, txtDetail}
        For i As Integer = 0 To boxes.Length - 1
            If labels(i) <> "" Then Controls.Add(New Label With {.Text = labels(i), .Bounds = New Rectangle(10, 14 + i * 30, 100, 20)})
            boxes(i).Bounds = New Rectangle(115, 12 + i * 30, 310, 22)
            Controls.Add(boxes(i))
        Next
        chkSSL.Text = "SSL"
        txtPassword.UseSystemPasswordChar = True
        txtDetail.Multiline = True
        txtDetail.Height = 70
        btnSave.Text = "บันทึก"
        btnSave.Bounds = New Rectangle(265, 295, 75, 26)
        btnClose.Text = "ปิด"
        btnClose.Bounds = New Rectangle(350, 295, 75, 26)
        btnClose.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {btnSave, btnClose})
        CancelButton = btnClose
    End Sub

    Private Sub frmConfigEmail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim t As DataTable = QueryTable("SELECT HostMail, PortMail, SSL, LoginMail, PasswordsMail, SubJ, TxtDetail FROM PRT_ConfigMail_STD WHERE companyid = @company", "@company", CompanyID)
        hasRow = t IsNot Nothing AndAlso t.Rows.Count > 0
        If hasRow Then
            Dim r As DataRow = t.Rows(0)
            txtHost.Text = r("HostMail") & ""
            txtPort.Text = r("PortMail") & ""
            chkSSL.Checked = Not IsDBNull(r("SSL")) AndAlso CBool(r("SSL"))
            txtLogin.Text = r("LoginMail") & ""
            txtPassword.Text = r("PasswordsMail") & ""
            txtSubject.Text = r("SubJ") & ""
            txtDetail.Text = r("TxtDetail") & ""
        End If
        ckEnable = hasRow AndAlso txtHost.Text <> "" AndAlso txtLogin.Text <> ""
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim sql As String
        If hasRow Then
            sql = "UPDATE PRT_ConfigMail_STD SET HostMail = @host, PortMail = @port, SSL = @ssl, LoginMail = @login, PasswordsMail = @pws, SubJ = @subj, TxtDetail = @detail WHERE companyid = @company"
        Else
            sql = "INSERT INTO PRT_ConfigMail_STD (companyid, HostMail, PortMail, SSL, LoginMail, PasswordsMail, SubJ, TxtDetail) VALUES (@company, @host, @port, @ssl, @login, @pws, @subj, @detail)"
        End If
        Try
            ExecuteSql(sql, "@company", CompanyID, "@host", txtHost.Text, "@port", CInt(Val(txtPort.Text)), "@ssl", chkSSL.Checked,
                       "@login", txtLogin.Text, "@pws", txtPassword.Text, "@subj", txtSubject.Text, "@detail", txtDetail.Text)
            hasRow = True
            ckEnable = txtHost.Text <> "" AndAlso txtLogin.Text <> ""
            App.msgBoxNew.msgSaveComplete()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
