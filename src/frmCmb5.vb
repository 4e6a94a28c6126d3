''' <summary>Organisation level 5 (PNM_Cmb5), opened from the employee record screens.</summary>
Public Class frmCmb5
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New(getStr("5"), "PNM_Cmb5", "Cmb5ID", False, False, "Cmb5Code", "Cmb5NameT", "Cmb5NameE")
    End Sub
End Class
