''' <summary>Organisation level 1 (PNM_Cmb1), opened from the employee record screens.</summary>
Public Class frmCmb1
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New(getStr("1"), "PNM_Cmb1", "Cmb1ID", False, False, "Cmb1Code", "Cmb1NameT", "Cmb1NameE")
    End Sub
End Class
