' This screen's code is not in this source: Salary adjustment (group) (menu "บันทึกการปรับเงินเดือน (เป็นกลุ่ม)").
Public Class frmChangSalaryGroup
    Inherits System.Windows.Forms.Form
End Class
