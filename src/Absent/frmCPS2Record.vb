' This screen's code is not in this source: Record severance for service under 5 years (menu "บันทึกเงินชดเชย กรณีอายุงานไม่เกิน 5 ปี").
Public Class frmCPS2Record
    Inherits System.Windows.Forms.Form
End Class
