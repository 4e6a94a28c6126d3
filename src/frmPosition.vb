''' <summary>Positions (PNM_Position), opened from the employee record screens.</summary>
Public Class frmPosition
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New("ตำแหน่ง", "PNM_Position", "PositionID", False, False, "PositionCode", "PositionNameT", "PositionNameE")
    End Sub
End Class
