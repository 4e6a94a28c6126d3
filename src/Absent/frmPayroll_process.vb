' This screen's code is not in this source: Process.
Public Class frmPayroll_process
    Inherits System.Windows.Forms.Form
End Class
