' This screen's code is not in this source: Import per-period income/deductions (one item) (PRILATO) (menu "Import รายได้ / รายหัก ต่องวด (ทีละรายการ)(PRILATO)").
Public Class frmImportAllowExpPrilato
    Inherits System.Windows.Forms.Form
End Class
