''' <summary>Tax-filing branch addresses of the company (PRM_BranchTaxadd, keyed by the branch number), opened from the employee record screens.</summary>
Public Class frmTaxadd
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New("ที่อยู่สาขาภาษี", "PRM_BranchTaxadd", "BranchTaxaddID", True, True, "BranchTaxaddNameT", "BranchTaxaddNameE", "BranchTaxaddAdd", "BranchTaxaddSoi", "BranchTaxaddStreet", "BranchTaxaddDistrict", "BranchTaxaddAmphur", "BranchTaxaddProv", "ZipCode", "Tel", "Fax")
    End Sub
End Class
