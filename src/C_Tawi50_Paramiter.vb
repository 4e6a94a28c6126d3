''' <summary>
''' Holds income, tax and fund totals alongside name, tax-type, payer and day, month and year text
''' as public fields, each starting at zero or an empty string for callers to fill.
''' </summary>
Public Class C_Tawi50_Paramiter
    Public SumInc4010 As Integer = 0
    Public SumInc4020 As Integer = 0
    Public SumInc4030 As Integer = 0
    Public SumInc4041 As Integer = 0
    Public SumInc4042 As Integer = 0
    Public SumInc5000 As Integer = 0
    Public SumInc6000 As Integer = 0
    Public SumInc4012 As Integer = 0
    Public SumTotalInc As Integer = 0
    Public SumTax4010 As Integer = 0
    Public SumTax4012 As Integer = 0
    Public SumTotalTax As Integer = 0
    Public SumSSF As Integer = 0
    Public SumPF As Integer = 0
    Public Namestr As String = ""
    Public Typetax As String = ""
    Public Taxer As String = ""
    Public Pday As String = ""
    Public PMonth As String = ""
    Public Pyear As String = ""

End Class
