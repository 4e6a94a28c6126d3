' This screen's code is not in this source: Welfare processing (report screens' button).
Public Class frmProcessWelfare
    Inherits System.Windows.Forms.Form
End Class
