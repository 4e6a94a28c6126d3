''' <summary>Employee types (PNM_EmpType), opened from the employee record screens.</summary>
Public Class frmEmpType
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New("ประเภทพนักงาน", "PNM_EmpType", "EmpTypeID", False, False, "EmpTypeCode", "EmpTypeNameT", "EmpTypeNameE")
    End Sub
End Class
