' This screen's code is not in this source: Program update notice (opened when the update check finds a new version).
Public Class frmWebTiger
    Inherits System.Windows.Forms.Form
End Class
