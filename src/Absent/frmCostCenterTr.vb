' This screen's code is not in this source: Set cost-centre codes (menu "ตั้งค่ารหัส Cost Center").
Public Class frmCostCenterTr
    Inherits System.Windows.Forms.Form
End Class
