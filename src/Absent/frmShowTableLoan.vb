' This screen's code is not in this source: Repayment table of a welfare loan (welfare-loan screens).
Public Class frmShowTableLoan
    Inherits System.Windows.Forms.Form
End Class
