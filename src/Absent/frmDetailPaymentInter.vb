' This screen's code is not in this source: Map income/deductions to Axapta (menu "ตั้งค่ารายการได้/รายการหัก ให้สอดคล้องกับ Axapta").
Public Class frmDetailPaymentInter
    Inherits System.Windows.Forms.Form
End Class
