' This screen's code is not in this source: Performance evaluation (menu "ประเมินผล").
Public Class frmRamEvp
    Inherits System.Windows.Forms.Form
End Class
