' This screen's code is not in this source: Loan transfer settings (loan transfer screen).
Public Class frmConfigLoan2
    Inherits System.Windows.Forms.Form
End Class
