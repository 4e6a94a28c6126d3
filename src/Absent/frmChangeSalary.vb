' This screen's code is not in this source: Salary adjustment (individual) (menu "บันทึกการปรับเงินเดือน (แต่ละคน)").
Public Class frmChangeSalary
    Inherits System.Windows.Forms.Form
End Class
