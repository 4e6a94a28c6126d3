' This screen's code is not in this source: Import Grade.
Public Class frmImportGradekubota
    Inherits System.Windows.Forms.Form
End Class
