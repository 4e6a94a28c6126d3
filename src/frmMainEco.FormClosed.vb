' Handles the main form's FormClosed event in this part of the partial frmMainEco class; the
' handler only tests whether fLogin currently holds a frmLogin_Cyber instance. The imports listed
' here apply only to this file, and the form's other partial files declare their own.
#Region "Imports"
Imports System.Net.Mail
Imports System.ComponentModel
Imports System.ComponentModel.TypeConverter
Imports System.Environment
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Security.Cryptography
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports Microsoft.Office.Interop.Word
Imports iTextSharp.text.pdf

#End Region

Partial Public Class frmMainEco
    Inherits System.Windows.Forms.Form

#Region "Designer"
#End Region

#Region "Private 0000"
    ''' <summary>
    ''' It fires after the form has closed, so it cannot cancel the close.
    ''' </summary>
    Private Sub frmMainEco_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If TypeOf fLogin Is frmLogin_Cyber Then

        End If
    End Sub
#End Region

End Class
