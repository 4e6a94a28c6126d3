' This screen's code is not in this source: Record special fund callalio (opening balance) (menu "บันทึกกองทุนโครงการพิเศษ callalio (ยอดสะสม)").
Public Class frmAccumulatePFSNC
    Inherits System.Windows.Forms.Form
End Class
