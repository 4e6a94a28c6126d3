' This screen's code is not in this source: Bank remittance report set-up (bank disk screens).
Public Class frmConfigReportBank
    Inherits System.Windows.Forms.Form
End Class
