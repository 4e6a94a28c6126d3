' This screen's code is not in this source: Import per-period income/deductions (one item) into system (menu "Import รายได้ / รายหัก ต่องวด (ทีละรายการ) เข้าระบบ").
Public Class frmImportAllowExp
    Inherits System.Windows.Forms.Form
End Class
