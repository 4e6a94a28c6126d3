' Handles this form's buttons and lifecycle: Button1 loads an XML file into the grid, Button3
' closes the form, Load switches labels to English, and closing resets the main window's caption.
Option Compare Text
Imports System.Data.OleDb
Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls
Imports Janus.Windows.CalendarCombo.CalendarCombo
Partial Public Class Frmprtpayroll
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button

    Public Class ListError
        Public Person As String
    End Class

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' A new DataSet is made for each import so tables from an earlier file are not mixed in.
        ds = New DataSet
        ds.ReadXml(OpenFileDialog1.FileName)
        ' If the XML has no Pnt_person table, the lookup yields Nothing and the grid is left
        ' unbound.
        DataGridView1.DataSource = ds.Tables("Pnt_person")
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Frmprtpayroll_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Restores the main form's title to ModuleNameCompany once this form has closed.
        Module1.FMain.Text = ModuleNameCompany
    End Sub

    Private Sub Frmprtpayroll_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Option Compare Text makes this test case-insensitive, so "e" also selects English
        ' labels.
        If Lang = "E" Then
            Button1.Text = "Import"
            Button2.Text = "Transfer data"
            Button3.Text = "Close"
        End If
    End Sub

End Class
