''' <summary>Car types of the car-purchase loans (wfm_CarType, keyed by code), opened from the car-loan screen.</summary>
Public Class frmCarType
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New("ประเภทรถ", "wfm_CarType", "CarTypeCode", True, False, "CarTypeName")
    End Sub
End Class
