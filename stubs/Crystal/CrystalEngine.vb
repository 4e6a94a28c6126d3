' Stand-in for CrystalDecisions.CrystalReports.Engine (Crystal Reports for .NET, not available).
' No report layout is read or rendered: a ReportDocument keeps what the program hands it (report file
' name, formula field texts, selection formula, data tables, logon details) and shows or exports that.
Imports System.ComponentModel
Imports System.IO
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Private ReadOnly _dataDefinition As New DataDefinition
        Private ReadOnly _database As New Database

        ''' <summary>Raised when a report file is loaded.</summary>
        Public Event InitReport As EventHandler

        ''' <summary>The report file last given to Load.</summary>
        Friend ReadOnly Property FileName As String = ""

        Public ReadOnly Property DataDefinition As DataDefinition
            Get
                Return _dataDefinition
            End Get
        End Property

        Public ReadOnly Property Database As Database
            Get
                Return _database
            End Get
        End Property

        Public Property RecordSelectionFormula As String
            Get
                Return _dataDefinition.RecordSelectionFormula
            End Get
            Set(value As String)
                _dataDefinition.RecordSelectionFormula = value
            End Set
        End Property

        ''' <summary>Takes the report file name (the layout itself is not read) and raises InitReport.</summary>
        Public Sub Load(ByVal filename As String)
            _FileName = filename
            RaiseEvent InitReport(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Closes the loaded report: the stand-in holds no open file or engine, so nothing is released.</summary>
        Public Sub Close()
        End Sub

        ''' <summary>Binds the data to the report's first table (named after the data table).</summary>
        Public Sub SetDataSource(ByVal dataSet As Object)
            If TypeOf dataSet Is DataSet Then
                For Each t As DataTable In CType(dataSet, DataSet).Tables
                    _database.Tables(t.TableName).SetDataSource(t)
                Next
            ElseIf TypeOf dataSet Is DataTable Then
                Dim t = CType(dataSet, DataTable)
                _database.Tables(If(t.TableName = "", "Table", t.TableName)).SetDataSource(t)
            ElseIf TypeOf dataSet Is DataView Then
                Dim t = CType(dataSet, DataView).Table
                _database.Tables(If(t.TableName = "", "Table", t.TableName)).SetDataSource(dataSet)
            End If
        End Sub

        Public Sub Refresh()
        End Sub

        ''' <summary>Writes the report's content (see ReportText) to the file: a PDF, RTF or tab-separated text by format.</summary>
        Public Sub ExportToDisk(ByVal formatType As ExportFormatType, ByVal fileName As String)
            File.WriteAllBytes(fileName, ExportToStream(formatType).ToArray())
        End Sub

        Public Function ExportToStream(ByVal formatType As ExportFormatType) As MemoryStream
            Dim lines = ReportText.Lines(Me)
            Select Case formatType
                Case ExportFormatType.PortableDocFormat
                    Return New MemoryStream(ReportText.ToPdf(lines))
                Case ExportFormatType.RichText
                    Return New MemoryStream(ReportText.ToRtf(lines))
                Case Else
                    Return New MemoryStream(New System.Text.UTF8Encoding(True).GetPreamble().Concat(System.Text.Encoding.UTF8.GetBytes(String.Join(vbCrLf, lines))).ToArray())
            End Select
        End Function
    End Class

    ''' <summary>Crystal's base of designer-generated report classes.</summary>
    Public Class ReportClass
        Inherits ReportDocument
    End Class

    Public Class DataDefinition
        Public ReadOnly Property FormulaFields As New FormulaFieldDefinitions
        Public Property RecordSelectionFormula As String = ""
    End Class

    ''' <summary>The formula fields, made on first use of a name (the layout that lists them is not read).</summary>
    Public Class FormulaFieldDefinitions
        Implements IEnumerable

        Private ReadOnly _list As New List(Of FormulaFieldDefinition)

        Default Public ReadOnly Property Item(ByVal name As String) As FormulaFieldDefinition
            Get
                For Each f In _list
                    If String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase) Then Return f
                Next
                Dim n As New FormulaFieldDefinition(name)
                _list.Add(n)
                Return n
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As FormulaFieldDefinition
            Get
                Return _list(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class FormulaFieldDefinition
        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub
        Public ReadOnly Property Name As String
        Public Property Text As String = ""
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New Tables
    End Class

    ''' <summary>The report's tables, made on first use of a name.</summary>
    Public Class Tables
        Implements IEnumerable

        Private ReadOnly _list As New List(Of Table)

        Default Public ReadOnly Property Item(ByVal name As String) As Table
            Get
                For Each t In _list
                    If String.Equals(t.Name, name, StringComparison.OrdinalIgnoreCase) Then Return t
                Next
                Dim n As New Table(name)
                _list.Add(n)
                Return n
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Table
            Get
                Return _list(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class Table
        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property LogOnInfo As New TableLogOnInfo
        ''' <summary>The data bound with SetDataSource.</summary>
        Friend Data As DataTable

        Public Sub SetDataSource(ByVal val As Object)
            If TypeOf val Is DataTable Then
                Data = CType(val, DataTable)
            ElseIf TypeOf val Is DataSet AndAlso CType(val, DataSet).Tables.Count > 0 Then
                Data = CType(val, DataSet).Tables(0)
            ElseIf TypeOf val Is DataView Then
                Data = CType(val, DataView).ToTable()
            End If
        End Sub

        Public Sub ApplyLogOnInfo(ByVal logonInfo As TableLogOnInfo)
            With LogOnInfo.ConnectionInfo
                .ServerName = logonInfo.ConnectionInfo.ServerName
                .DatabaseName = logonInfo.ConnectionInfo.DatabaseName
                .UserID = logonInfo.ConnectionInfo.UserID
                .Password = logonInfo.ConnectionInfo.Password
            End With
            LogOnInfo.ReportName = logonInfo.ReportName
        End Sub
    End Class
End Namespace
