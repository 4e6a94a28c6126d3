''' <summary>
''' Settings of the web database that WebSlip publishes to, kept where frmTranferForWeb reads them:
''' the registry key HKLM\Software\Tiger\HR (ServerNameweb, DatabaseNameweb, UserIDweb,
''' Passwordweb, TypeDatabaseweb).
''' </summary>
Public Class frmConfigEn
    Inherits System.Windows.Forms.Form

    Private Const KeyName As String = "Software\Tiger\HR"
    Private ReadOnly valueNames() As String = {"ServerNameweb", "DatabaseNameweb", "UserIDweb", "Passwordweb", "TypeDatabaseweb"}
    Private ReadOnly boxes() As TextBox = {New TextBox, New TextBox, New TextBox, New TextBox With {.UseSystemPasswordChar = True}, New TextBox}
    Friend WithEvents btnSave As New Button
    Friend WithEvents btnClose As New Button

    Public Sub New()
        Text = "ตั้งค่าฐานข้อมูล Web"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(400, 200)
        Dim labels() As String = {"Server", "Database", "User", "Password", "Type (1/2)"}
        For i As Integer = 0 To boxes.Length - 1
            Controls.Add(New Label With {.Text = labels(i), .Bounds = New Rectangle(10, 14 + i * 30, 90, 20)})
            boxes(i).Bounds = New Rectangle(105, 12 + i * 30, 280, 22)
            Controls.Add(boxes(i))
        Next
        btnSave.Text = "บันทึก"
        btnSave.Bounds = New Rectangle(225, 165, 75, 26)
        btnClose.Text = "ปิด"
        btnClose.Bounds = New Rectangle(310, 165, 75, 26)
        btnClose.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {btnSave, btnClose})
        CancelButton = btnClose
    End Sub

    Private Sub frmConfigEn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
            For i As Integer = 0 To boxes.Length - 1
                If key IsNot Nothing Then boxes(i).Text = key.GetValue(valueNames(i), "") & ""
            Next
        End Using
        If boxes(4).Text = "" Then boxes(4).Text = "2"
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(KeyName)
                For i As Integer = 0 To boxes.Length - 1
                    key.SetValue(valueNames(i), boxes(i).Text)
                Next
            End Using
            App.msgBoxNew.msgSaveComplete()
            Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
