' This screen's code is not in this source: Payslip report settings (menu "ตั้งค่ารายงานคิดภาษี / ปกส. / กองทุน").
Public Class frmChkpayment
    Inherits System.Windows.Forms.Form
End Class
