' This screen's code is not in this source: Add a repayment entry to a welfare loan (welfare-loan screens).
Public Class frmAddLoan
    Inherits System.Windows.Forms.Form
End Class
