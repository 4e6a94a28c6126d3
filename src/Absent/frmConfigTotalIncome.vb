' This screen's code is not in this source: Total-income columns of a custom payroll register layout.
Public Class frmConfigTotalIncome
    Inherits System.Windows.Forms.Form
    Public Reportid As Integer
    Public Reportcode As String
End Class
