' This screen's code is not in this source: Calculate bonus (Tessaly) (menu "คำนวณโบนัส_Tessaly").
Public Class frmCal_Bonus_Venus
    Inherits System.Windows.Forms.Form
End Class
