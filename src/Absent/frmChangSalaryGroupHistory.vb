' This screen's code is not in this source: Salary adjustment (group, back-dated history) (menu "บันทึกการปรับเงินเดือน (เป็นกลุ่ม)(ประวัติการปรับเงินเดือนย้อนหลัง)").
Public Class frmChangSalaryGroupHistory
    Inherits System.Windows.Forms.Form
End Class
