' This screen's code is not in this source: Import income/deductions (special) (menu "Import รายได้ / รายหัก เข้าระบบ (พิเศษ)").
Public Class frmImportAllowExpSP
    Inherits System.Windows.Forms.Form
End Class
