' This screen's code is not in this source: Shift groups of the multi-language payslip (report screen).
Public Class FrmsetShiftGroup_N
    Inherits System.Windows.Forms.Form
End Class
