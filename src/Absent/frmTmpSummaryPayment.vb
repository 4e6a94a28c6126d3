' This screen's code is not in this source: Check employee accumulated totals (menu "ตรวจสอบยอดสะสมพนักงาน").
Public Class frmTmpSummaryPayment
    Inherits System.Windows.Forms.Form
End Class
