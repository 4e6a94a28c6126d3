' This screen's code is not in this source: Calculate bonus (VELLARO) (menu "คำนวณโบนัส(VELLARO)").
Public Class frmBonusVELLARO
    Inherits System.Windows.Forms.Form
End Class
