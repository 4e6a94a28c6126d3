' This screen's code is not in this source: Record lost goods (menu "บันทึกสินค้าสูญหาย").
Public Class frmLossGood
    Inherits System.Windows.Forms.Form
End Class
