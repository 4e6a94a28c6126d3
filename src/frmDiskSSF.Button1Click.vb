' Handles the export button: it builds a nationality filter fragment from two checkboxes into
' TmpNation, runs WritetoTextSSFEditTimeOut while IsExporting blocks re-entry, then writes a log
' entry.
Imports System.Data.SqlClient
Imports System.Math
Imports Janus
Imports Janus.Windows.GridEX
Imports Microsoft.Office.Interop

Partial Public Class frmDiskSSF
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Ignores clicks made while an export is already running.
        If IsExporting Then Exit Sub

        ' Resets the running totals, and sets TmpNation to no filter, which is what both-checked
        ' and both-unchecked keep.
        TTSSFInc = 0 : TTSSF = 0 : TTSSFCom = 0 : TTSSFCount = 0 : TmpNation = ""
        If chkThai.Checked = True And chkNation.Checked = True Then
            TmpNation = ""
        End If
        If chkThai.Checked = False And chkNation.Checked = False Then
            TmpNation = ""
        End If
        ' When only one box is checked, an SQL condition is appended, and a null ChkNation counts
        ' as 0.
        If chkThai.Checked = True And chkNation.Checked = False Then
            TmpNation = " and ( ChkNation = 0  or ChkNation is null ) "
        End If
        If chkThai.Checked = False And chkNation.Checked = True Then
            TmpNation = " and ( ChkNation =1   ) "
        End If
        IsExporting = True
        Try
            WritetoTextSSFEditTimeOut()
        Finally
            ' Clears the flag even if the export throws, so the button is not left locked.
            IsExporting = False
        End Try
        ' Runs only when the export returns without throwing.
        Call SaveLogFile("-", 0, "Disk ส่งประกันสังคม", "-", "-", "Disk ส่งประกันสังคม")
    End Sub
End Class
