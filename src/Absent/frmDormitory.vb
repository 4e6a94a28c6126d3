' This screen's code is not in this source: Dormitory stay history (menu "ประวัติการเข้าหอพัก").
Public Class frmDormitory
    Inherits System.Windows.Forms.Form
End Class
