' Splits a comma-separated string into two double-quoted parts, held in FC1 and FC2, dividing long
' lists after their 34th item; both fields keep the result of the last FindFC call.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Office
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports CrystalDecisions.Windows.Forms
Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the first part wrapped in double quotes; blank input leaves a quoted empty string here
    ''' and in FC2.
    ''' </summary>
    Private FC1 As String
    Private FC2 As String

#Region "Excell"
    Private Sub FindFC(ByVal TmpFColumn As String)
        Dim TmpCut As String
        Dim tmpFirstPart As String
        FC1 = """" & "" & """"
        FC2 = """" & "" & """"
        Dim Ci As Integer
        Ci = 0
        Dim TopT As String
        TopT = TmpFColumn
        tmpFirstPart = ""
        Dim TmpSecondPart As String
        TmpSecondPart = ""
        If Trim(TmpFColumn & "") = "" Then

        Else
            If TmpFColumn.Length > 250 Then

                ' Each pass moves one item from TopT to tmpFirstPart. Items 1 to 33 keep their
                ' trailing comma and item 34 drops it, so "a1,...,a40" gives FC1 "a1,...,a34" and
                ' FC2 "a35,...,a40". With fewer than 34 commas, FC1 ends in a comma and FC2 holds
                ' the last item.
                Do While Ci < 34 AndAlso InStr(TopT, ",", CompareMethod.Text) > 0
                    Ci = Ci + 1
                    If Ci = 34 Then
                        TmpCut = Mid(TopT, 1, InStr(TopT, ",", CompareMethod.Text) - 1)
                        TopT = Mid(TopT, InStr(TopT, ",", CompareMethod.Text) + 1, Len(TopT))
                    Else
                        TmpCut = Mid(TopT, 1, InStr(TopT, ",", CompareMethod.Text))
                        TopT = Mid(TopT, InStr(TopT, ",", CompareMethod.Text) + 1, Len(TopT))
                    End If
                    tmpFirstPart = tmpFirstPart & TmpCut
                Loop
                TmpSecondPart = TopT
                FC1 = """" & tmpFirstPart & """"
                FC2 = """" & TmpSecondPart & """"
            Else
                ' Strings of at most 250 characters are never split.
                FC1 = """" & TmpFColumn & """"
                FC2 = """" & "" & """"
            End If
        End If
    End Sub

#End Region

End Class
