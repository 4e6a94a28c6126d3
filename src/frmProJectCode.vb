''' <summary>Project codes of the salary allocation (PRM_ProJect), opened from frmQuadaTia.</summary>
Public Class frmProJectCode
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New("Project", "PRM_ProJect", "ProJectID", False, False, "ProjectCode")
    End Sub
End Class
