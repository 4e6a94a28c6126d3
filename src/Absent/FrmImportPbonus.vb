' This screen's code is not in this source: Import bonus base data (bonus screen).
Public Class FrmImportPbonus
    Inherits System.Windows.Forms.Form
End Class
