' Splits a comma-separated text into two double-quoted strings stored in the form fields FC1 and
' FC2, putting the first 34 items in FC1 and the rest in FC2 when the text is longer than 250
' characters.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math
Imports CrystalDecisions.Shared

Partial Public Class FrmReportPayrollPerInout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' After FindFC runs, both fields always hold a quoted value, which is just two quote marks
    ''' when empty.
    ''' </summary>
    Dim FC1 As String
    Dim FC2 As String
    Private Sub FindFC(ByVal TmpFColumn As String)
        Dim WordArre As String
        Dim CountComa As Integer = 0
        Dim STR As String = TmpFColumn
        Dim TmpFC1 As String = ""
        Dim TmpFC2 As String = ""

        FC1 = """" & """"
        FC2 = """" & """"
        ' Blank or whitespace-only input leaves both fields as empty quotes.
        If Trim(TmpFColumn & "") = "" Then Exit Sub

        If Len(TmpFColumn) > 250 Then
            ' The first 33 items keep their trailing comma and the 34th drops it, so FC2 begins at
            ' the 35th item; with fewer commas, "w,x,y,z" gives FC1 "w,x,y," and FC2 "z".
            While CountComa < 34 AndAlso InStr(STR, ",") > 0
                CountComa = CountComa + 1
                If CountComa = 34 Then
                    WordArre = Microsoft.VisualBasic.Mid(STR, 1, InStr(STR, ",") - 1)
                    STR = Microsoft.VisualBasic.Mid(STR, InStr(STR, ",") + 1, Len(STR))
                Else
                    WordArre = Microsoft.VisualBasic.Mid(STR, 1, InStr(STR, ","))
                    STR = Microsoft.VisualBasic.Mid(STR, InStr(STR, ",") + 1, Len(STR))
                End If
                TmpFC1 = TmpFC1 & WordArre
            End While
            TmpFC2 = STR
            FC1 = """" & TmpFC1 & """"
            FC2 = """" & TmpFC2 & """"
        Else
            ' Input of 250 characters or fewer goes whole into FC1.
            FC1 = """" & TmpFColumn & """"
            FC2 = """" & """"
        End If
    End Sub

End Class
