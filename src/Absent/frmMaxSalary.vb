' This screen's code is not in this source: Record maximum salary (MaxSalary) (menu "บันทึกจำนวนเงินสุงสุด (MaxSalary)").
Public Class frmMaxSalary
    Inherits System.Windows.Forms.Form
End Class
