' This screen's code is not in this source: Import recurring income/deductions into system (menu "Import รายได้ / รายหัก ประจำ เข้าระบบ").
Public Class frmImportAllowExpFix
    Inherits System.Windows.Forms.Form
End Class
