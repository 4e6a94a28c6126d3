' This screen's code is not in this source: Bank transfer disk file (special) (menu "แผ่นดิสก์นำส่งธนาคาร(พิเศษ)").
Public Class frmDiskBankMultiAccount
    Inherits System.Windows.Forms.Form
End Class
