' This screen's code is not in this source: Delete Employee.
Public Class frmDeleteAll
    Inherits System.Windows.Forms.Form
End Class
