' This screen's code is not in this source: Close special-pay period (telnorex) (menu "ปิดงวดเงินพิเศษ_telnorex").
Public Class FrmCloseMonth_SpecialWeb
    Inherits System.Windows.Forms.Form
End Class
