' This screen's code is not in this source: Month-end close (menu "ปิดสิ้นเดือน").
Public Class FrmCloseMonth
    Inherits System.Windows.Forms.Form
End Class
