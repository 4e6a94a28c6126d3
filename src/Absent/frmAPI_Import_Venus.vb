' This screen's code is not in this source: API Import.
Public Class frmAPI_Import_Venus
    Inherits System.Windows.Forms.Form
End Class
