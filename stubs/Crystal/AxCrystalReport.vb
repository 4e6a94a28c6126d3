' Stand-in for AxCrystal.AxCrystalReport (the ActiveX wrapper of the Crystal Reports 8.5 OCX, not
' available). No report is laid out: it keeps the report file name, formulas and SQL
' query, and Action = 1 opens a plain window that lists them with the rows the query reads.
Imports System.ComponentModel
Imports CrystalDecisions.Windows.Forms

Namespace AxCrystal

    ''' <summary>
    ''' Holds the formulas and set_Formulas(i, s). The OCX wrapper exposes both the indexed property
    ''' Formulas(i) and its setter method; a VB class cannot declare both, so the method lives here.
    ''' </summary>
    Public Class AxCrystalReportFormulas
        Inherits Control

        Friend ReadOnly FormulaList As New SortedDictionary(Of Integer, String)

        Public Sub set_Formulas(ByVal index As Integer, ByVal value As String)
            FormulaList(index) = value
        End Sub
    End Class

    Public Class AxCrystalReport
        Inherits AxCrystalReportFormulas
        Implements ISupportInitialize

        ''' <summary>Like the OCX at run time, the control is not seen on the form.</summary>
        Public Sub New()
            Visible = False
        End Sub

        Public Property ReportFileName As String = ""
        Public Property SQLQuery As String = ""
        ''' <summary>ODBC connect string (kept, never shown: it holds a password).</summary>
        Public Property Connect As String = ""
        Public Property ParameterFieldName As String = ""
        Public Property OcxState As AxHost.State
        Public Property ContainingControl As ContainerControl

        ''' <summary>The formula text of slot index ("Name = 'value'").</summary>
        Public Shadows Property Formulas(ByVal index As Integer) As String
            Get
                Dim s As String = Nothing
                Return If(FormulaList.TryGetValue(index, s), s, "")
            End Get
            Set(value As String)
                FormulaList(index) = value
            End Set
        End Property

        Private _action As Integer

        ''' <summary>Setting 1 runs the report: here a window listing what the report was handed.</summary>
        Public Property Action As Integer
            Get
                Return _action
            End Get
            Set(value As Integer)
                _action = value
                If value = 1 Then ShowWindow()
            End Set
        End Property

        Private Sub ShowWindow()
            Dim c As New CrystalDecisions.ReportContent
            c.Title = ReportFileName.Trim()
            c.Info.Add("Report file: " & ReportFileName.Trim())
            c.Info.Add("SQL query: " & SQLQuery)
            If ParameterFieldName <> "" Then c.Info.Add("Parameter field: " & ParameterFieldName)
            Dim t As DataTable = QueryData(c)
            If t IsNot Nothing Then c.Tables.Add(t)
            For Each kv In FormulaList
                c.Info.Add("Formulas(" & kv.Key & "): " & kv.Value)
            Next
            Dim v As New CrystalReportViewer With {.Dock = DockStyle.Fill}
            v.ShowContent(c)
            Dim f As New Form With {.Text = IO.Path.GetFileName(c.Title), .Size = New Size(800, 600), .StartPosition = FormStartPosition.CenterScreen}
            f.Controls.Add(v)
            f.Show()
        End Sub

        ''' <summary>The rows the report reads: SQLQuery on the ODBC data source that Connect names ("dsn=...;uid=...;pwd=...",
        ''' its server and database under HKLM\Software\ODBC\ODBC.INI\dsn). The program writes the query from FROM on, as the
        ''' report keeps its own column list; here that list is every column (SELECT *).</summary>
        Private Function QueryData(ByVal c As CrystalDecisions.ReportContent) As DataTable
            Dim q As String = SQLQuery.Trim()
            If q = "" Then Return Nothing
            If q.StartsWith("FROM", StringComparison.OrdinalIgnoreCase) Then q = "SELECT * " & q
            Dim parts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each p In Connect.Split(";"c)
                Dim kv = p.Split({"="c}, 2)
                If kv.Length = 2 Then parts(kv(0).Trim()) = kv(1).Trim()
            Next
            If Not parts.ContainsKey("dsn") Then Return Nothing
            Try
                Using key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\ODBC\ODBC.INI\" & parts("dsn"))
                    If key Is Nothing Then
                        c.Info.Add("Data source " & parts("dsn") & " is not set up (HKLM\Software\ODBC\ODBC.INI)")
                        Return Nothing
                    End If
                    Dim cs As String = "server=" & key.GetValue("Server") & ";database=" & key.GetValue("Database") &
                        ";uid=" & If(parts.ContainsKey("uid"), parts("uid"), "") & ";pwd=" & If(parts.ContainsKey("pwd"), parts("pwd"), "")
                    Dim t As New DataTable("SQLQuery")
                    Using cn As New SqlClient.SqlConnection(cs), da As New SqlClient.SqlDataAdapter(q, cn)
                        da.Fill(t)
                    End Using
                    c.Info.Add("Rows: " & t.Rows.Count)
                    Return t
                End Using
            Catch ex As Exception
                c.Info.Add("SQL query failed: " & ex.Message)
                Return Nothing
            End Try
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
