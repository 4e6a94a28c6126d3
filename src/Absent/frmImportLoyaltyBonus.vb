' This screen's code is not in this source: Import loyalty bonus (customer dalvavan, report screen).
Public Class frmImportLoyaltyBonus
    Inherits System.Windows.Forms.Form
End Class
