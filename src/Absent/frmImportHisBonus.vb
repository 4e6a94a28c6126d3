' This screen's code is not in this source: Import bonus data (menu "นำข้อมูลโบนัสเข้าระบบ").
Public Class frmImportHisBonus
    Inherits System.Windows.Forms.Form
End Class
