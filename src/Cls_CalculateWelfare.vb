''' <summary>
''' Holds one public instance method, CalculateWelfare, which returns a Double.
''' </summary>
Public Class Cls_CalculateWelfare
    Public Function CalculateWelfare() As Double

    End Function
End Class
