' This screen's code is not in this source: UOB.
Public Class frmDiskUOB
    Inherits System.Windows.Forms.Form
End Class
