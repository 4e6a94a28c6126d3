' This screen's code is not in this source: Check employees for accounting (menu "ตรวจสอบพนักงานสำหรับบัญชี").
Public Class frmAccountSeach
    Inherits System.Windows.Forms.Form
End Class
