''' <summary>Social-security branches of the company (PRM_BranchSSF, keyed by the branch number), opened from the employee record screens.</summary>
Public Class frmSSF
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New("สาขาประกันสังคม", "PRM_BranchSSF", "BranchSSFID", True, True, "BranchSSFNameT", "BranchSSFNameE", "BranchSSFAdd", "BranchSSFSoi", "BranchSSFStreet", "BranchSSFDistrict", "BranchSSFAmphur", "BranchSSFProv", "ZipCode", "Tel", "Fax")
    End Sub
End Class
