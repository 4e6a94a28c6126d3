' This screen's code is not in this source: Audit system use (log) (menu "ตรวจสอบการใช้งานระบบ").
Public Class frmLogfile
    Inherits System.Windows.Forms.Form
End Class
