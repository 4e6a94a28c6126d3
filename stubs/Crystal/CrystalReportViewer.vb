' Stand-in for CrystalDecisions.Windows.Forms.CrystalReportViewer (Crystal Reports for .NET, not
' available). No report is rendered: the viewer lists what the report was handed (file, selection
' formula, formula fields) and shows each of its data tables in a grid.
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly _info As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both}
        Private ReadOnly _tabs As New TabControl With {.Dock = DockStyle.Fill}
        Private _source As Object

        Private ReadOnly _split As New SplitContainer With {.Dock = DockStyle.Fill, .Orientation = Orientation.Horizontal}

        Public Sub New()
            _split.Panel1.Controls.Add(_info)
            _split.Panel2.Controls.Add(_tabs)
            Controls.Add(_split)
        End Sub

        Public Property ActiveViewIndex As Integer
        Public Property SelectionFormula As String = ""
        Public Property ViewTimeSelectionFormula As String = ""

        ''' <summary>The ReportDocument to show.</summary>
        Public Property ReportSource As Object
            Get
                Return _source
            End Get
            Set(value As Object)
                _source = value
                Dim doc = TryCast(value, ReportDocument)
                ShowContent(If(doc Is Nothing, New ReportContent, ReportContent.FromDocument(doc)))
            End Set
        End Property

        Friend Sub ShowContent(ByVal content As ReportContent)
            _info.Lines = content.Info.ToArray()
            _tabs.TabPages.Clear()
            For Each t In content.Tables
                Dim page As New TabPage(t.TableName)
                page.Controls.Add(New DataGridView With {.Dock = DockStyle.Fill, .DataSource = t, .ReadOnly = True, .AllowUserToAddRows = False})
                _tabs.TabPages.Add(page)
            Next
            _split.Panel2Collapsed = content.Tables.Count = 0
        End Sub
    End Class
End Namespace
