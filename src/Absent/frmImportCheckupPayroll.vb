' This screen's code is not in this source: Import per-period income/deductions (many items at once) (menu "Import รายได้/ รายหัก ต่องวด (เลือกครั้งละหลายรายการ)").
Public Class frmImportCheckupPayroll
    Inherits System.Windows.Forms.Form
End Class
