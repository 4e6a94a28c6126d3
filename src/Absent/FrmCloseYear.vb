' This screen's code is not in this source: Year-end close (menu "ปิดสิ้นปี").
Public Class FrmCloseYear
    Inherits System.Windows.Forms.Form
End Class
