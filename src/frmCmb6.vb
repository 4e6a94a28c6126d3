''' <summary>Organisation level 6 (PNM_Cmb6), opened from the employee record screens.</summary>
Public Class frmCmb6
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New(getStr("6"), "PNM_Cmb6", "Cmb6ID", False, False, "Cmb6Code", "Cmb6NameT", "Cmb6NameE")
    End Sub
End Class
