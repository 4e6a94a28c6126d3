' This screen's code is not in this source: Encrypt Salary.
Public Class frmSalary
    Inherits System.Windows.Forms.Form
End Class
