' This screen's code is not in this source: Import income/deductions/OT (menu "Import รายการได้ / รายการหัก / OT").
Public Class frmImportIncDec
    Inherits System.Windows.Forms.Form
End Class
