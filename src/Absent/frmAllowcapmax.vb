' This screen's code is not in this source: Set CapMax of per-period income/deductions (menu "ตั้งค่า CapMax รายการได้/รายการหัก ต่องวด").
Public Class frmAllowcapmax
    Inherits System.Windows.Forms.Form
End Class
