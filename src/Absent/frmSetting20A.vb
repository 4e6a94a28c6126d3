' This screen's code is not in this source: Employee selection for the KT.20A wage sheet (tax report screen).
Public Class frmSetting20A
    Inherits System.Windows.Forms.Form
End Class
