''' <summary>Car colours of the car-purchase loans (wfm_CarColor, keyed by code), opened from the car-loan screen.</summary>
Public Class frmCarColor
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New("สีรถ", "wfm_CarColor", "CarColorCode", True, False, "CarColorName")
    End Sub
End Class
