' This screen's code is not in this source: Calculate recurring-income deductions (menu "คำนวณหักเงินรายได้ประจำ").
Public Class frmCal_incomeFix
    Inherits System.Windows.Forms.Form
End Class
