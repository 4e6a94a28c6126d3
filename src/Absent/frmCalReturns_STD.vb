' This screen's code is not in this source: Calculate employee returns (benefit) (menu "คำนวณผลตอบแทนพนักงาน").
Public Class frmCalReturns_STD
    Inherits System.Windows.Forms.Form
End Class
