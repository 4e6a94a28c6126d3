' This screen's code is not in this source: Set department codes (menu "ตั้งค่ารหัส DepartmentCode").
Public Class frmDepartmentMutiCost
    Inherits System.Windows.Forms.Form
End Class
