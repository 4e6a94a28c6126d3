' This screen's code is not in this source: Import bonus settings from Excel (bonus screen).
Public Class frmChangeSalaryImport
    Inherits System.Windows.Forms.Form
    Public ds_tmp As DataSet
End Class
