' This screen's code is not in this source: Import initial employee levels (menu "Import ระดับพนักงานเริ่มต้น").
Public Class frmImportLevel
    Inherits System.Windows.Forms.Form
End Class
