''' <summary>
''' Column chart of the caller's rows (dt). The category axis is the column caseG (e.g. employee
''' code and name); the values are every amount column of dt (Decimal, Double or Single, not a
''' whole-number key such as PersonID), one series each. CK_Show, when
''' set, names the value column and the category column instead ({"Amount", "Grade"}). The caller
''' styles ChartAreas(0) and Series(0) before ShowDialog. Chart1 is drawn here (GraphChart), with
''' the members of the chart control that the callers set, because Mono has no working
''' System.Windows.Forms.DataVisualization chart.
''' </summary>
Public Class frmGraph
    Inherits System.Windows.Forms.Form

    Public dt As DataView
    Public caseG As String
    Public CK_Show() As String
    Public Chart1 As New GraphChart

    Public Sub New()
        Chart1.Dock = DockStyle.Fill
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
                    Case TypeCode.Decimal, TypeCode.Double, TypeCode.Single
                        yColumns.Add(c.ColumnName)
                End Select
            Next
        End If
        For i As Integer = 0 To yColumns.Count - 1
            If i > 0 Then Chart1.Series.Add(New GraphChart.GraphSeries)
            Dim s As GraphChart.GraphSeries = Chart1.Series(i)
            s.Name = yColumns(i)
            For Each r As DataRowView In dt
                Dim label As String = If(xColumn <> "" AndAlso dt.Table.Columns.Contains(xColumn), r(xColumn) & "", "")
                s.Points.Add(New KeyValuePair(Of String, Double)(label, Val(r(yColumns(i)) & "")))
            Next
        Next
        Chart1.Invalidate()
    End Sub

    ''' <summary>A column chart: one chart area, series of (category, value) points.</summary>
    Public Class GraphChart
        Inherits System.Windows.Forms.Control

        Public ReadOnly ChartAreas As New List(Of GraphArea) From {New GraphArea}
        Public ReadOnly Series As New List(Of GraphSeries) From {New GraphSeries}

        Public Class GraphArea
            Public ReadOnly Area3DStyle As New Style3D
            Public ReadOnly AxisX As New Axis
            Public BorderDashStyle As DataVisualization.Charting.ChartDashStyle
        End Class

        Public Class Style3D
            Public Enable3D As Boolean
        End Class

        Public Class Axis
            Public ReadOnly MajorGrid As New AxisMark With {.Enabled = True}
            Public ReadOnly MajorTickMark As New AxisMark With {.Enabled = True}
        End Class

        Public Class AxisMark
            Public Enabled As Boolean
            Public Interval As Double
        End Class

        Public Class GraphSeries
            Public Name As String = ""
            Public ShadowOffset As Integer
            Public ReadOnly Points As New List(Of KeyValuePair(Of String, Double))
            Private ReadOnly custom As New Dictionary(Of String, String)
            ''' <summary>Custom properties such as "PointWidth" (share of a column's slot, 0.8 when not set).</summary>
            Default Public Property Item(ByVal name As String) As String
                Get
                    Return If(custom.ContainsKey(name), custom(name), "")
                End Get
                Set(ByVal value As String)
                    custom(name) = value
                End Set
            End Property
        End Class

        Public Sub New()
            DoubleBuffered = True
            BackColor = Color.White
            ResizeRedraw = True
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim n As Integer = 0
            Dim max As Double = 0, min As Double = 0
            For Each s As GraphSeries In Series
                n = Math.Max(n, s.Points.Count)
                For Each p In s.Points
                    max = Math.Max(max, p.Value)
                    min = Math.Min(min, p.Value)
                Next
            Next
            If n = 0 Then Exit Sub
            If max <= 0 Then max = 1
            Dim plot As New Rectangle(70, 20, Math.Max(1, Width - 90), Math.Max(1, Height - 110))
            Dim area As GraphArea = ChartAreas(0)
            Using pen As New Pen(Color.Gray) With {.DashStyle = If(area.BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash, Drawing2D.DashStyle.Dash, Drawing2D.DashStyle.Solid)}
                g.DrawRectangle(pen, plot)
            End Using
            For k As Integer = 0 To 4
                Dim y As Integer = plot.Bottom - CInt(plot.Height * k / 4)
                g.DrawString(Format(min + (max - min) * k / 4, "#,##0.##"), Font, Brushes.Black, 2, y - 7)
                g.DrawLine(Pens.LightGray, plot.Left, y, plot.Right, y)
            Next
            Dim zero As Single = plot.Bottom + CSng(plot.Height * min / (max - min))
            g.DrawLine(Pens.Gray, plot.Left, zero, plot.Right, zero)
            Dim slot As Single = CSng(plot.Width / n)
            Dim colors() As Color = {Color.SteelBlue, Color.IndianRed, Color.SeaGreen, Color.Goldenrod, Color.MediumPurple, Color.Gray}
            For si As Integer = 0 To Series.Count - 1
                Dim s As GraphSeries = Series(si)
                Dim share As Double = If(Val(s("PointWidth")) > 0, Val(s("PointWidth")), 0.8)
                Dim barW As Single = CSng(slot * share / Series.Count)
                For i As Integer = 0 To s.Points.Count - 1
                    Dim h As Single = CSng(plot.Height * s.Points(i).Value / (max - min))
                    Dim x As Single = plot.Left + slot * i + CSng(slot * (1 - share) / 2) + barW * si
                    If s.ShadowOffset > 0 Then g.FillRectangle(Brushes.Silver, x + s.ShadowOffset, zero - Math.Max(h, 0) + s.ShadowOffset, barW, Math.Abs(h) - s.ShadowOffset)
                    Using b As New SolidBrush(colors(si Mod colors.Length))
                        g.FillRectangle(b, x, zero - Math.Max(h, 0), barW, Math.Abs(h))
                    End Using
                    If si = 0 Then
                        g.DrawString(s.Points(i).Key, Font, Brushes.Black, New RectangleF(plot.Left + slot * i, plot.Bottom + 4, slot, 60))
                    End If
                Next
                g.DrawString(s.Name, Font, New SolidBrush(colors(si Mod colors.Length)), plot.Left + 120 * si, 2)
            Next
        End Sub
    End Class
End Class
