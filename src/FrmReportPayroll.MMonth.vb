' Converts the month name shown in the mccMonth control, in Thai or English, into a three-letter
' uppercase code returned through a ByRef argument; Option Compare Text makes the Select Case
' matching ignore letter case.
Option Compare Text

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math
Imports Microsoft.Office
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports DayOfWeek = System.DayOfWeek

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text matching no case leaves mcMonth holding the value the caller passed in.
    ''' </summary>
    Public Sub MMonth(ByRef mcMonth As String)
        Select Case Me.mccMonth.Text
            ' English names match only as spelled here, so "janury" yields "JAN" but "January"
            ' matches nothing.
            Case "มกราคม", "Janury"
                mcMonth = "JAN"
            Case "กุมภาพันธ์", "Febury"
                mcMonth = "FEB"
            Case "มีนาคม", "March"
                mcMonth = "MAR"
            Case "เมษายน", "Apirl"
                mcMonth = "APR"
            Case "พฤษภาคม", "May"
                mcMonth = "MAY"
            Case "มิถุนายน", "June"
                mcMonth = "JUN"
            Case "กรกฏาคม", "July"
                mcMonth = "JUL"
            Case "สิงหาคม", "Auguest"
                mcMonth = "AUG"
            Case "กันยายน", "September"
                mcMonth = "SEP"
            Case "ตุลาคม", "October"
                mcMonth = "OCT"
            Case "พฤศจิกายน", "November"
                mcMonth = "NOV"
            Case "ธันวาคม", "December"
                mcMonth = "DEC"
        End Select
    End Sub

End Class
