Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports ProgressBar_Wait
Imports System.IO.StringWriter
Imports ClosedXML.Excel

Partial Public Class frmExportPayment
    Inherits System.Windows.Forms.Form

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
