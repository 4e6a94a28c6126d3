' This screen's code is not in this source: Record provident fund (opening balance) (menu "บันทึกกองทุนสำรองเลี้ยงชีพ(ยอดสะสม)").
Public Class frmAccumulatePF
    Inherits System.Windows.Forms.Form
End Class
