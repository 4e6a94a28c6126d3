' Reads the first four lines of 20A.Txt in the application's startup folder into form-level string
' fields.
Imports System.Windows.Forms
Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource


Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    Dim SSF As String
    Dim Tel As String
    Dim MonthMin As String
    Dim DayMin As String

    Public Sub LoadDetail()

        ' On any error, control jumps to ErrPro, and Resume Next carries on after the failing
        ' statement.
        On Error GoTo ErrPro
        Dim fs As FileStream
        Dim source As String = System.Windows.Forms.Application.StartupPath & "\" & "20A.Txt"
        fs = New FileStream(source, FileMode.Open, FileAccess.Read)
        Dim sr As New StreamReader(fs)
        ' Appending "" turns the Nothing that ReadLine returns past the end of the file into an
        ' empty string.
        SSF = sr.ReadLine & ""
        Tel = sr.ReadLine & ""
        MonthMin = sr.ReadLine & ""
        DayMin = sr.ReadLine & ""

        sr.Close()

ErrPro:
        Resume Next
    End Sub

End Class
