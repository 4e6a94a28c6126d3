' This screen's code is not in this source: Record lost goods (resigned employees) (menu "บันทึกสินค้าสุญหาย (พนักงานลาออก)").
Public Class frmLossGoodOut
    Inherits System.Windows.Forms.Form
End Class
