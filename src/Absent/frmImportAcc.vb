' This screen's code is not in this source: Import accident data (accident screen).
Public Class frmImportAcc
    Inherits System.Windows.Forms.Form
End Class
