' This screen's code is not in this source: Check bank account numbers (menu "ตรวจสอบเลขที่บัญชี").
Public Class frmChkAccountNo
    Inherits System.Windows.Forms.Form
End Class
