' This screen's code is not in this source: Provident-fund file of leaving fund members (opened from the PF disk screens).
Public Class frmOutEmp
    Inherits System.Windows.Forms.Form
    Public TmpHReport As String
End Class
