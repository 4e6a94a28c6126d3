' This screen's code is not in this source: Loan repayment per period report (menu "รายงานการชำระคืนเงินกู้ของพนักงานแต่ละงวด").
Public Class frmPrintWFPayMonth
    Inherits System.Windows.Forms.Form
End Class
