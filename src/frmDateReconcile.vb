''' <summary>
''' The five dates of the reconciliation report (customer solvivik): tax, social security,
''' provident fund and two deductions. The caller reads them after the dialog closes with OK.
''' </summary>
Public Class frmDateReconcile
    Inherits System.Windows.Forms.Form

    Public Date_Tax As DateTime = Today
    Public Date_SSF As DateTime = Today
    Public Date_PF As DateTime = Today
    Public Date_De1 As DateTime = Today
    Public Date_De2 As DateTime = Today

    Private ReadOnly pickers() As DateTimePicker = {New DateTimePicker, New DateTimePicker, New DateTimePicker, New DateTimePicker, New DateTimePicker}
    Friend WithEvents btnOK As New Button

    Public Sub New()
        Text = "วันที่"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(320, 200)
        Dim labels() As String = {"Tax", "SSF", "PF", "Deduct 1", "Deduct 2"}
        For i As Integer = 0 To pickers.Length - 1
            Controls.Add(New Label With {.Text = labels(i), .Bounds = New Rectangle(10, 14 + i * 30, 80, 20)})
            pickers(i).Format = DateTimePickerFormat.Short
            pickers(i).Bounds = New Rectangle(95, 12 + i * 30, 210, 22)
            Controls.Add(pickers(i))
        Next
        btnOK.Text = "ตกลง"
        btnOK.Bounds = New Rectangle(230, 165, 75, 26)
        Controls.Add(btnOK)
        AcceptButton = btnOK
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub frmDateReconcile_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        Date_Tax = pickers(0).Value.Date
        Date_SSF = pickers(1).Value.Date
        Date_PF = pickers(2).Value.Date
        Date_De1 = pickers(3).Value.Date
        Date_De2 = pickers(4).Value.Date
    End Sub
End Class
