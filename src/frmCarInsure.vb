''' <summary>Car insurers of the car-purchase loans (wfm_CarInsure, keyed by code), opened from the car-loan screen.</summary>
Public Class frmCarInsure
    Inherits MasterTableForm

    Public Sub New()
        MyBase.New("บริษัทประกันภัย", "wfm_CarInsure", "CarInsureCode", True, False, "CarInsureName")
    End Sub
End Class
