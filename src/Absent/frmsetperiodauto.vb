' This screen's code is not in this source: Set automatic period use (menu "ตั้งค่าการใช้งวดอัตโนมัติ").
Public Class frmsetperiodauto
    Inherits System.Windows.Forms.Form
End Class
