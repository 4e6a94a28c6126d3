' This screen's code is not in this source: Delete group salary-adjustment entries (menu "ลบรายการการปรับเงินเดือนเป็นกลุ่ม").
Public Class frmDelchangsalary
    Inherits System.Windows.Forms.Form
End Class
