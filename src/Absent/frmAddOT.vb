' This screen's code is not in this source: KPI.
Public Class frmAddOT
    Inherits System.Windows.Forms.Form
End Class
