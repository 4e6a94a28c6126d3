' This screen's code is not in this source: Calculate advance commission (menu "คำนวณค่า commision ล่วงหน้า").
Public Class frmCalAdvCommission
    Inherits System.Windows.Forms.Form
End Class
