' This screen's code is not in this source: Calculate cost centre (menu "คำนวณ Cost Center").
Public Class frmCalCostCenterMission
    Inherits System.Windows.Forms.Form
End Class
