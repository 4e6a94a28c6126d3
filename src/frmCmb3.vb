''' <summary>Organisation level 3 (PNM_Cmb3), opened from the employee record screens.</summary>
Public Class frmCmb3
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New(getStr("3"), "PNM_Cmb3", "Cmb3ID", False, False, "Cmb3Code", "Cmb3NameT", "Cmb3NameE")
    End Sub
End Class
