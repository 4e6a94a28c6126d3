' This screen's code is not in this source: Post accounting entries from payroll register (menu "บันทึกบัญชีจากรายงานการจ่ายเงินเดือน").
Public Class frmDetailPayment
    Inherits System.Windows.Forms.Form
End Class
