' This screen's code is not in this source: Income/deduction column set-up of the all-company custom payroll register.
Public Class frmConfigIncome
    Inherits System.Windows.Forms.Form
End Class
