' This screen's code is not in this source: Refund deposit (menu "คืนเงินประกัน").
Public Class frmGuaranteePayback
    Inherits System.Windows.Forms.Form
End Class
