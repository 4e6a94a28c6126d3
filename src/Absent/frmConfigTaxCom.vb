' This screen's code is not in this source: Company tax settings for one or several employees.
Public Class frmConfigTaxCom
    Inherits System.Windows.Forms.Form
    Public Chkfrom As String
    Public PersonList As ArrayList
End Class
