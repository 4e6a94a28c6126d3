' This screen's code is not in this source: Set income/deduction codes (menu "ตั้งค่ารหัสรายการได้ / รายการหัก").
Public Class frmConfigInDeCode
    Inherits System.Windows.Forms.Form
End Class
