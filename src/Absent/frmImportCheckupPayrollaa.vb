' This screen's code is not in this source: Import per-period income/deductions AA (many items) (menu "Import รายได้/ รายหัก ต่องวด AA (เลือกครั้งละหลายรายการ)").
Public Class frmImportCheckupPayrollaa
    Inherits System.Windows.Forms.Form
End Class
