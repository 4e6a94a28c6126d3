' This screen's code is not in this source: Company funds of an employee (employee record screen).
Public Class frmCompanyFunds
    Inherits System.Windows.Forms.Form
    Public Personid As String
End Class
