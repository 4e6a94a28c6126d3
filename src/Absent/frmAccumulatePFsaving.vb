' This screen's code is not in this source: Record company savings balance (pritetix) (menu "บันทึกยอดเงินสะสมบริษัท(pritetix)(ยอดสะสม)").
Public Class frmAccumulatePFsaving
    Inherits System.Windows.Forms.Form
End Class
