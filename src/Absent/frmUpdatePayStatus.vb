' This screen's code is not in this source: Update payment status (menu "Update สถานะการจ่ายเงิน").
Public Class frmUpdatePayStatus
    Inherits System.Windows.Forms.Form
End Class
