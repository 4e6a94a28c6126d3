' This screen's code is not in this source: Finansa.
Public Class frmDiskFinansa
    Inherits System.Windows.Forms.Form
End Class
