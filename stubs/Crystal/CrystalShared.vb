' Stand-in for CrystalDecisions.Shared (Crystal Reports for .NET, not available): the export format
' names, table logon details and parameter values the program hands to a report.
Namespace CrystalDecisions.Shared

    Public Enum ExportFormatType
        RichText = 2
        Excel = 4
        PortableDocFormat = 5
    End Enum

    Public Class ConnectionInfo
        Public Property ServerName As String = ""
        Public Property DatabaseName As String = ""
        Public Property UserID As String = ""
        Public Property Password As String = ""
    End Class

    Public Class TableLogOnInfo
        Public Property ConnectionInfo As New ConnectionInfo
        Public Property ReportName As String = ""
    End Class

    Public Class ParameterValue
    End Class

    Public Class ParameterDiscreteValue
        Inherits ParameterValue
        Public Property Value As Object
    End Class

    Public Class ParameterValues
        Inherits System.Collections.ObjectModel.Collection(Of ParameterValue)
    End Class

    Public Class ParameterField
        Public Property Name As String = ""
        Public Property CurrentValues As New ParameterValues
        Public Property HasCurrentValue As Boolean
    End Class
End Namespace
