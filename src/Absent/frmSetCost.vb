' This screen's code is not in this source: Record cost-centre data (menu "บันทึกข้อมูล CostCenter").
Public Class frmSetCost
    Inherits System.Windows.Forms.Form
End Class
