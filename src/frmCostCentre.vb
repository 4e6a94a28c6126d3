''' <summary>Cost centres of the salary allocation (PRM_CostCenter_Percent), opened from frmQuadaTia.</summary>
Public Class frmCostCentre
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New("Cost Center", "PRM_CostCenter_Percent", "CostCenterID", False, False, "CostCenterCode", "CostCenterNameT")
    End Sub
End Class
