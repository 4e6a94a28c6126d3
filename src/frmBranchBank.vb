''' <summary>Bank branches (PRM_BranchBank), opened from the employee record screens.</summary>
Public Class frmBranchBank
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New("สาขาธนาคาร", "PRM_BranchBank", "BranchBankID", False, False, "BranchBankCode", "BranchBankNameT")
    End Sub
End Class
