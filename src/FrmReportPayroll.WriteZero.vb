' Builds a string of "0" characters whose length the caller chooses, as a helper for the payroll
' report form.
Imports AxCrystalActiveXReportViewerLib11
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports Janus.Windows.GridEX

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Public Function WriteZero(ByVal cnt As Integer)
        Dim zer As String = ""
        ' If cnt is zero or negative the loop never runs and an empty string is returned, while
        ' cnt 3 gives "000".
        For i As Integer = 1 To cnt
            zer += "0"
        Next
        Return zer
    End Function

End Class
