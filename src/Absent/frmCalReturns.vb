' This screen's code is not in this source: Calculate employee returns (benefit) (menu "คำนวณผลตอบแทนพนักงาน").
Public Class frmCalReturns
    Inherits System.Windows.Forms.Form
End Class
