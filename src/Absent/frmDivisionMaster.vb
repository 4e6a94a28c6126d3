' This screen's code is not in this source: Set division codes from accounting (menu "ตั้งค่ารหัสฝ่ายจากบัญชี").
Public Class frmDivisionMaster
    Inherits System.Windows.Forms.Form
End Class
