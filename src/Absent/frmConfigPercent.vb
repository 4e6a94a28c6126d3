' This screen's code is not in this source: Setting Allowance Plastic.
Public Class frmConfigPercent
    Inherits System.Windows.Forms.Form
End Class
