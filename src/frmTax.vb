''' <summary>Tax-filing branches of the company (PRM_BranchTax, keyed by the branch number), opened from the employee record screens.</summary>
Public Class frmTax
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New("สาขาภาษี", "PRM_BranchTax", "BranchTaxID", True, True, "BranchTaxNameT", "BranchTaxNameE")
    End Sub
End Class
