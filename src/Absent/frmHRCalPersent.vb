' This screen's code is not in this source: Calculate project money (menu "คำนวณเงิน Project").
Public Class frmHRCalPersent
    Inherits System.Windows.Forms.Form
End Class
