' This screen's code is not in this source: Set department codes (menu "ตั้งค่ารหัส DepartmentCode").
Public Class frmDepartmentAxapta
    Inherits System.Windows.Forms.Form
End Class
