' This screen's code is not in this source: Bonus tax (the payroll report screen's tax-bonus button).
Public Class frmBonusMoney
    Inherits System.Windows.Forms.Form
End Class
