' This screen's code is not in this source: Welfare-loan settings (menu "การตั้งค่าสวัสดิการเงินกู้").
Public Class frmWelfare_Loan
    Inherits System.Windows.Forms.Form
End Class
