' This screen's code is not in this source: Export income/deductions (text file) (menu "Export รายได้ / รายหัก  (Text File)").
Public Class frmExportAllowExp
    Inherits System.Windows.Forms.Form
End Class
