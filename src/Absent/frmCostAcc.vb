' This screen's code is not in this source: Cost Velmora.
Public Class frmCostAcc
    Inherits System.Windows.Forms.Form
End Class
