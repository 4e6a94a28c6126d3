' This screen's code is not in this source: Accident charge settings (accident screens).
Public Class frmSettingMoney
    Inherits System.Windows.Forms.Form
End Class
