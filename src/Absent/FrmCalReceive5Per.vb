' This screen's code is not in this source: Calculate 5% refund (menu "คำนวณเงินคืน5%").
Public Class FrmCalReceive5Per
    Inherits System.Windows.Forms.Form
End Class
