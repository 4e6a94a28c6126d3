''' <summary>Cost centres (PRM_CostCenter), opened from the employee record screens.</summary>
Public Class frmCostCenter
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New("Cost Center", "PRM_CostCenter", "CostCenterID", False, False, "CostCenterCode", "CostCenterNameT", "CostCenterNameE")
    End Sub
End Class
