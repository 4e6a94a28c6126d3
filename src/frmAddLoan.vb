''' <summary>
''' One extra repayment of a welfare loan: date, amount, paid or not, remark. It hands them to the
''' opening screen's shared fields (ChkForm "Car": frmWelfareCar, "Other": frmWelfareLoanOut),
''' whose CalLoan then rebuilds the repayment table with it. Closing without OK hands nothing.
''' </summary>
Public Class frmAddLoan
    Inherits System.Windows.Forms.Form

    Friend WithEvents dtpPayDate As New DateTimePicker With {.Format = DateTimePickerFormat.Short}
    Friend WithEvents numPayValue As New NumericUpDown With {.Maximum = 999999999, .DecimalPlaces = 2, .ThousandsSeparator = True}
    Friend WithEvents chkPaid As New CheckBox
    Friend WithEvents txtRemark As New TextBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New()
        Text = "เพิ่มรายการชำระ"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(340, 170)
        Dim labels() As String = {"วันที่ชำระ", "จำนวนเงิน", "", "หมายเหตุ"}
        Dim boxes() As Control = {dtpPayDate, numPayValue, chkPaid, txtRemark}
        For i As Integer = 0 To boxes.Length - 1
            If labels(i) <> "" Then Controls.Add(New Label With {.Text = labels(i), .Bounds = New Rectangle(10, 14 + i * 30, 90, 20)})
            boxes(i).Bounds = New Rectangle(105, 12 + i * 30, 220, 22)
            Controls.Add(boxes(i))
        Next
        chkPaid.Text = "ชำระแล้ว"
        btnOK.Text = "ตกลง"
        btnOK.Bounds = New Rectangle(170, 135, 75, 26)
        btnCancel.Text = "ยกเลิก"
        btnCancel.Bounds = New Rectangle(250, 135, 75, 26)
        btnCancel.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If ChkForm = "Car" Then
            frmWelfareCar.tmpPayDate_obj = dtpPayDate.Value.Date
            frmWelfareCar.tmpPayValue_obj = numPayValue.Value
            frmWelfareCar.tmpPayType_obj = chkPaid.Checked
            frmWelfareCar.tmpRemark_obj = txtRemark.Text
        Else
            frmWelfareLoanOut.tmpPayDate_obj = dtpPayDate.Value.Date
            frmWelfareLoanOut.tmpPayValue_obj = numPayValue.Value
            frmWelfareLoanOut.tmpPayType_obj = chkPaid.Checked
            frmWelfareLoanOut.tmpRemark_obj = txtRemark.Text
        End If
        DialogResult = DialogResult.OK
    End Sub
End Class
