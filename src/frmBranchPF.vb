''' <summary>Provident-fund branches (PRM_BranchPF), opened from the employee record screens.</summary>
Public Class frmBranchPF
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New("สาขากองทุนสำรองเลี้ยงชีพ", "PRM_BranchPF", "BranchPFID", False, False, "BranchPFNameT", "BranchPFNameE")
    End Sub
End Class
