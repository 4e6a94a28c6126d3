' This screen's code is not in this source: Provident-fund dates of an employee (employee record screen).
Public Class frmPFDate
    Inherits System.Windows.Forms.Form
End Class
