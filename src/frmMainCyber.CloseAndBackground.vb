' Handles this MDI parent form's closing, shows a background child form and disables a fixed set
' of menu items. On close, it shuts the login pipe server when automatic login is on, then writes
' a logout entry through SaveLogFile. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text

Imports System.Math
Imports Janus.Windows.UI
Imports Janus.Windows.GridEX
Imports System.Security.Cryptography
Imports System.Drawing.Drawing2D
Imports Excel = Microsoft.Office.Interop.Excel
Imports clsVersionCode
Imports System.IO.Ports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Newtonsoft.Json

Imports iTextSharp.text.xml
Imports System.ComponentModel.Design
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class frmMainCyber
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Close runs only when OpenCkLoginAuto is True and pipeServer is not Nothing, so a server that
    ''' was never created is skipped.
    ''' </summary>
    Private Sub frmMainCyber_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If MClsCklogin.OpenCkLoginAuto = True Then
            If MClsCklogin.pipeServer IsNot Nothing Then
                MClsCklogin.pipeServer.Close()
            End If
        End If

        ' Under Option Compare Text, a value such as "CustomerFoods" also matches here. Both
        ' branches pass the same arguments to SaveLogFile.
        If ChkCust = "customerfoods" Or ChkCust = "customercan" Or ChkCust = "customerunif" Then
            SaveLogFile("-", 0, "ออกจากระบบเงินเดือน", "-", "-", "ออกจากระบบเงินเดือน")
        Else
            ' This logout entry is written for every other customer value, so each customer gets
            ' exactly one entry.
            SaveLogFile("-", 0, "ออกจากระบบเงินเดือน", "-", "-", "ออกจากระบบเงินเดือน")
        End If

    End Sub

    Public Sub LoBG()

        ' Each call creates a new background form, so calling LoBG twice shows two of them.
        Dim Fs As New frmBackgroung
        ' MdiParent is set before Show so the form opens inside this form's client area; docking
        ' then stretches it to fill that area.
        Fs.MdiParent = Me
        Fs.Show()
        Fs.Dock = DockStyle.Fill
    End Sub
    ''' <summary>
    ''' Only sets Enabled to False, so the items stay visible but cannot be clicked until other code
    ''' enables them again.
    ''' </summary>
    Private Sub CloseMenu()
        MenuItem2.Enabled = False
        MenuItem132.Enabled = False
        MenuItem11.Enabled = False
        MenuItem15.Enabled = False
        MenuItem16.Enabled = False
        MenuItem17.Enabled = False
        MenuItem13.Enabled = False
        MenuItem19.Enabled = False
        MenuItem3.Enabled = False
        MenuItem117.Enabled = False
        MenuItem12.Enabled = False
        MenuItem4.Enabled = False
        MenuItem128.Enabled = False
        MenuItem129.Enabled = False
        MenuItem67.Enabled = False
        MenuItem68.Enabled = False
        MenuItem69.Enabled = False
        MenuItem69.Enabled = False
        MenuItem69.Enabled = False
        MenuItem70.Enabled = False
        MenuItem20.Enabled = False
        MenuItem92.Enabled = False
        MenuItem107.Enabled = False
        MenuItem160.Enabled = False
        MenuItem72.Enabled = False
        MenuItem6.Enabled = False

        MenuItem8.Enabled = False
        MenuItem74.Enabled = False
        MenuItem33.Enabled = False
        MenuItem148.Enabled = False
        MenuItem10.Enabled = False
        MenuItem125.Enabled = False
        MenuItem247.Enabled = False

    End Sub
End Class
