' This screen's code is not in this source: Calculate bonus (pelveria) (menu "คำนวณโบนัส (pelveria)").
Public Class frmBonusRenteren
    Inherits System.Windows.Forms.Form
End Class
