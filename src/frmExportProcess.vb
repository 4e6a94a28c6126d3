''' <summary>
''' Writes the caller's data to an Excel workbook: the first table of ds_ (a copy the caller
''' adds), with the visible columns of the caller's grid gdxExport in its order and with its
''' captions (every column of the table when the grid has none). The user picks the file; the
''' dialog closes when the file is written. Excel_ and Ck_Case tell which caller opened it.
''' </summary>
Public Class frmExportProcess
    Inherits System.Windows.Forms.Form

    Public ds_ As New DataSet
    Public gdxExport As Janus.Windows.GridEX.GridEX
    Public Excel_ As Integer
    Public Ck_Case As String

    Private Sub frmExportProcess_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Using dlg As New SaveFileDialog With {.Filter = "Excel Workbook|*.xlsx", .FileName = "Export.xlsx"}
            If ds_.Tables.Count > 0 AndAlso dlg.ShowDialog(Me) = DialogResult.OK Then
                Try
                    WriteWorkbook(ds_.Tables(0), dlg.FileName)
                    MessageBox.Show(dlg.FileName)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End Using
        Close()
    End Sub

    Private Sub WriteWorkbook(ByVal table As DataTable, ByVal fileName As String)
        Dim members As New List(Of String)
        Dim captions As New List(Of String)
        If gdxExport IsNot Nothing AndAlso gdxExport.RootTable IsNot Nothing Then
            For Each c As Janus.Windows.GridEX.GridEXColumn In gdxExport.RootTable.Columns
                If c.Visible AndAlso table.Columns.Contains(c.DataMember & "") Then
                    members.Add(c.DataMember)
                    captions.Add(If(c.Caption & "" = "", c.DataMember, c.Caption))
                End If
            Next
        End If
        If members.Count = 0 Then
            For Each c As DataColumn In table.Columns
                members.Add(c.ColumnName)
                captions.Add(c.ColumnName)
            Next
        End If
        Using wb As New ClosedXML.Excel.XLWorkbook
            Dim ws = wb.Worksheets.Add("Export")
            For j As Integer = 0 To members.Count - 1
                ws.Cell(1, j + 1).Value = captions(j)
            Next
            For i As Integer = 0 To table.Rows.Count - 1
                For j As Integer = 0 To members.Count - 1
                    Dim v As Object = table.Rows(i)(members(j))
                    If Not IsDBNull(v) Then ws.Cell(i + 2, j + 1).Value = v
                Next
            Next
            wb.SaveAs(fileName)
        End Using
    End Sub
End Class
