' This screen's code is not in this source: Map income/deductions to accounting (menu "ตั้งค่ารายการได้/รายการหัก ให้สอดคล้องกับบัญชี").
Public Class frmDetailPaymentPrilato
    Inherits System.Windows.Forms.Form
End Class
