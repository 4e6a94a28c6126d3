' This screen's code is not in this source: Import Commission KP.
Public Class FormImportCommission
    Inherits System.Windows.Forms.Form
End Class
