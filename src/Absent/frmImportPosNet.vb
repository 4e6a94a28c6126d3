' This screen's code is not in this source: Import Data PosNet.
Public Class frmImportPosNet
    Inherits System.Windows.Forms.Form
End Class
