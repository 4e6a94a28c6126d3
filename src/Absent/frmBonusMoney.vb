' This screen's code is not in this source: Bonus tax calculation (report screen, customer renteren).
Public Class frmBonusMoney
    Inherits System.Windows.Forms.Form
End Class
