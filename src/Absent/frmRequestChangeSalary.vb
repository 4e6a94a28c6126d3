' This screen's code is not in this source: Record salary-change requests (menu "บันทึกการขอแก้ไขปรับปรุงเงินเดือน").
Public Class frmRequestChangeSalary
    Inherits System.Windows.Forms.Form
End Class
