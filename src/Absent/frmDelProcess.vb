' This screen's code is not in this source: Cancel (undo) processing (menu "ยกเลิกการประมวลผล").
Public Class frmDelProcess
    Inherits System.Windows.Forms.Form
End Class
