' This screen's code is not in this source: Set contribution deductions (pritetix) (menu "ตั้งค่าการหักเงินสมทบ(pritetix)").
Public Class frmSettingSaving
    Inherits System.Windows.Forms.Form
End Class
