' This screen's code is not in this source: Alert: resigned employees (loans) (menu "แจ้งเตือนพนักงานลาออก").
Public Class frmAlertResign
    Inherits System.Windows.Forms.Form
End Class
