''' <summary>Name titles (PNM_Initial; Status 1 = offered in the employee screens), opened from the employee record screens.</summary>
Public Class frmInitial
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New("คำนำหน้าชื่อ", "PNM_Initial", "InitialID", False, False, "InitialT", "InitialE", "Status")
    End Sub
End Class
