' This screen's code is not in this source: Set position allowance by level (menu "กำหนดเงินค่าตำแหน่งตามระดับ").
Public Class frmCm3
    Inherits System.Windows.Forms.Form
End Class
