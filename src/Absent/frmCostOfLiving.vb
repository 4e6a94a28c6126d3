' This screen's code is not in this source: Calculate cost-of-living allowance (menu "คำนวณค่าครองชีพ").
Public Class frmCostOfLiving
    Inherits System.Windows.Forms.Form
End Class
