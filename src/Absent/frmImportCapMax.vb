' This screen's code is not in this source: Import CapMax data (one item at a time) (menu "Import ข้อมูล CapMax (ทีละรายการ) เข้าระบบ").
Public Class frmImportCapMax
    Inherits System.Windows.Forms.Form
End Class
