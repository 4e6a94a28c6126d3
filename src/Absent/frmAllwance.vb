' This screen's code is not in this source: Record recurring-income adjustment (menu "บันทึกการปรับเงินได้ประจำ").
Public Class frmAllwance
    Inherits System.Windows.Forms.Form
End Class
