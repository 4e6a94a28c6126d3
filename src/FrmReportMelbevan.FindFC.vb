' Splits a comma-separated list into two double-quoted strings stored in FC1 and FC2, overwriting
' both on every call. Text of 250 characters or less goes whole into FC1, while longer text puts
' its first 34 items in FC1 and the rest in FC2.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Janus.Windows.GridEX
Partial Public Class FrmReportMelbevan
    Inherits System.Windows.Forms.Form

    Private FC1 As String
    Private FC2 As String
    Private Sub FindFC(ByVal TmpFColumn As String)
        ' Both fields start as a pair of quote characters, so blank input leaves two empty quoted
        ' strings.
        FC1 = ControlChars.Quote + "" + ControlChars.Quote
        FC2 = ControlChars.Quote + "" + ControlChars.Quote
        Dim TmpPart As String
        Dim TxtFC1 As String
        Dim TxtFC2 As String
        Dim RepeatCount As Integer = 0
        Dim tmpCal As String
        tmpCal = TmpFColumn
        TxtFC1 = ""
        TxtFC2 = ""
        If Trim(TmpFColumn & "") = "" Then
        ElseIf TmpFColumn.Length > 250 Then
            ' Each pass moves one item into TxtFC1, and the first 33 keep their trailing comma
            ' while the 34th drops it, so 40 items give FC1 items 1 to 34 and FC2 items 35 to 40.
            While RepeatCount < 34 AndAlso InStr(tmpCal, ",", CompareMethod.Text) > 0
                If RepeatCount = 33 Then
                    TmpPart = Mid(tmpCal, 1, InStr(tmpCal, ",", CompareMethod.Text) - 1)
                    tmpCal = Mid(tmpCal, InStr(tmpCal, ",", CompareMethod.Text) + 1, Len(tmpCal))
                Else
                    TmpPart = Mid(tmpCal, 1, InStr(tmpCal, ",", CompareMethod.Text))
                    tmpCal = Mid(tmpCal, InStr(tmpCal, ",", CompareMethod.Text) + 1, Len(tmpCal))
                End If
                TxtFC1 = TxtFC1 & TmpPart
                RepeatCount = RepeatCount + 1
            End While
            ' With fewer than 34 commas, TxtFC1 keeps a trailing comma and only the text after the
            ' last comma lands here.
            TxtFC2 = tmpCal
            FC1 = ControlChars.Quote & TxtFC1 & ControlChars.Quote
            FC2 = ControlChars.Quote & TxtFC2 & ControlChars.Quote
        Else
            FC1 = ControlChars.Quote & TmpFColumn & ControlChars.Quote
            FC2 = ControlChars.Quote & "" & ControlChars.Quote
        End If
    End Sub

End Class
