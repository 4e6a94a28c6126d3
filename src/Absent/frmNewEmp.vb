' This screen's code is not in this source: Provident-fund file of new fund members (opened from the PF disk screens).
Public Class frmNewEmp
    Inherits System.Windows.Forms.Form
    Public TmpHReport As String
End Class
