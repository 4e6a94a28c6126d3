' This screen's code is not in this source: Company total loan-limit settings (menu "ตั้งค่าวงเงินกู้ทั้งหมดของบริษัท").
Public Class frmsettingLimit
    Inherits System.Windows.Forms.Form
End Class
