''' <summary>Organisation level 4 (PNM_Cmb4), opened from the employee record screens.</summary>
Public Class frmCmb4
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New(getStr("4"), "PNM_Cmb4", "Cmb4ID", False, False, "Cmb4Code", "Cmb4NameT", "Cmb4NameE")
    End Sub
End Class
