''' <summary>
''' Column chart of the caller's rows (dt). The category axis is the column caseG (e.g. employee
''' code and name); the values are every numeric column of dt, one series each. CK_Show, when
''' set, names the value column and the category column instead ({"Amount", "Grade"}). The caller
''' styles ChartAreas(0) and Series(0) before ShowDialog.
''' </summary>
Public Class frmGraph
    Inherits System.Windows.Forms.Form

    Public dt As DataView
    Public caseG As String
    Public CK_Show() As String
    Public Chart1 As New DataVisualization.Charting.Chart

    Public Sub New()
        Chart1.Dock = DockStyle.Fill
        Chart1.ChartAreas.Add(New DataVisualization.Charting.ChartArea("ChartArea1"))
        Chart1.Legends.Add(New DataVisualization.Charting.Legend("Legend1"))
        Chart1.Series.Add(New DataVisualization.Charting.Series("Series1"))
        Controls.Add(Chart1)
        Size = New Size(1000, 650)
        StartPosition = FormStartPosition.CenterScreen
    End Sub

    Private Sub frmGraph_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If dt Is Nothing Then Exit Sub
        Dim xColumn As String = caseG
        Dim yColumns As New List(Of String)
        If CK_Show IsNot Nothing AndAlso CK_Show.Length >= 2 Then
            yColumns.Add(CK_Show(0))
            xColumn = CK_Show(1)
        Else
            For Each c As DataColumn In dt.Table.Columns
                Select Case Type.GetTypeCode(c.DataType)
                    Case TypeCode.Decimal, TypeCode.Double, TypeCode.Single, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64
                        yColumns.Add(c.ColumnName)
                End Select
            Next
        End If
        For i As Integer = 0 To yColumns.Count - 1
            Dim s As DataVisualization.Charting.Series
            If i = 0 Then
                s = Chart1.Series(0)
            Else
                s = New DataVisualization.Charting.Series
                Chart1.Series.Add(s)
            End If
            s.Name = yColumns(i)
            s.ChartType = DataVisualization.Charting.SeriesChartType.Column
            For Each r As DataRowView In dt
                Dim y As Double = Val(r(yColumns(i)) & "")
                If xColumn <> "" AndAlso dt.Table.Columns.Contains(xColumn) Then
                    s.Points.AddXY(r(xColumn) & "", y)
                Else
                    s.Points.AddY(y)
                End If
            Next
        Next
    End Sub
End Class
