''' <summary>Organisation level 2 (PNM_Cmb2), opened from the employee record screens.</summary>
Public Class frmCmb2
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New(getStr("2"), "PNM_Cmb2", "Cmb2ID", False, False, "Cmb2Code", "Cmb2NameT", "Cmb2NameE")
    End Sub
End Class
