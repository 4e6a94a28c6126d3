' Stand-in for Microsoft.Office.Interop.Excel (the Excel COM interop, not available): workbooks,
' sheets and ranges kept in ClosedXML workbooks. Where the program shows Excel to the user
' (Application.Visible = True) each workbook is saved instead as a real .xlsx file in the folder named
' by the environment variable PAYROLLNET_EXCEL_DIR (else the temp folder), and its path is printed.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Private ReadOnly _workbooks As New Workbooks(Me)
        Private _visible As Boolean

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _workbooks
            End Get
        End Property

        ''' <summary>The sheet last added or looked up.</summary>
        Friend Property ActiveSheet As Worksheet

        ''' <summary>The columns of the active sheet.</summary>
        Public ReadOnly Property Columns As Range
            Get
                Return ActiveSheet.Columns
            End Get
        End Property

        ''' <summary>No prompt is ever shown here; callers turn them off before Quit.</summary>
        Public Property DisplayAlerts As Boolean = True

        ''' <summary>Setting True saves every open workbook to a .xlsx file and prints its path.</summary>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If value Then
                    For Each wb In _workbooks.List
                        wb.SaveShown()
                    Next
                End If
            End Set
        End Property

        Public Sub Quit()
            _workbooks.List.Clear()
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Private ReadOnly _app As Application
        Friend ReadOnly List As New List(Of Workbook)

        Friend Sub New(app As Application)
            _app = app
        End Sub

        ''' <summary>A new workbook with one sheet, "Sheet1".</summary>
        Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
            Dim wb As New Workbook(_app)
            List.Add(wb)
            Return wb
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly App As Application
        Friend ReadOnly Book As New XLWorkbook
        Private ReadOnly _sheets As Sheets
        Private _savedPath As String

        Friend Sub New(app As Application)
            Me.App = app
            _sheets = New Sheets(Me)
            _sheets.Add()
        End Sub

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return _sheets
            End Get
        End Property

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
            App.Workbooks.List.Remove(Me)
        End Sub

        ''' <summary>Saves to PAYROLLNET_EXCEL_DIR (else the temp folder) as PayrollNet-timestamp.xlsx and prints the path.</summary>
        Friend Sub SaveShown()
            If _savedPath Is Nothing Then
                Dim dir = Environment.GetEnvironmentVariable("PAYROLLNET_EXCEL_DIR")
                If String.IsNullOrEmpty(dir) Then dir = IO.Path.GetTempPath()
                IO.Directory.CreateDirectory(dir)
                Dim stamp = DateTime.Now.ToString("yyyyMMdd-HHmmss-fff", Globalization.CultureInfo.InvariantCulture)
                _savedPath = IO.Path.Combine(dir, "PayrollNet-" & stamp & ".xlsx")
                Dim n = 2
                While IO.File.Exists(_savedPath)
                    _savedPath = IO.Path.Combine(dir, "PayrollNet-" & stamp & "-" & n & ".xlsx")
                    n += 1
                End While
            End If
            Book.SaveAs(_savedPath)
            Console.WriteLine("Excel workbook saved: " & _savedPath)
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly _book As Workbook
        Private ReadOnly _list As New List(Of Worksheet)

        Friend Sub New(book As Workbook)
            _book = book
        End Sub

        ''' <summary>A sheet by 1-based number or by name (names compare without case).</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                Dim ws As Worksheet
                If TypeOf Index Is String Then
                    ws = _list.First(Function(s) String.Equals(s.Sheet.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Else
                    ws = _list(CInt(Index) - 1)
                End If
                _book.App.ActiveSheet = ws
                Return ws
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        ''' <summary>Adds a sheet named "SheetN" before or after the given sheet (default: before the active one, as Excel does).</summary>
        Public Function Add(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing,
                            Optional ByVal Count As Object = Nothing, Optional ByVal Type As Object = Nothing) As Worksheet
            Dim n = _list.Count + 1
            While _list.Any(Function(s) String.Equals(s.Sheet.Name, "Sheet" & n, StringComparison.OrdinalIgnoreCase))
                n += 1
            End While
            Dim pos As Integer
            If TypeOf After Is Worksheet Then
                pos = _list.IndexOf(CType(After, Worksheet)) + 1
            ElseIf TypeOf Before Is Worksheet Then
                pos = _list.IndexOf(CType(Before, Worksheet))
            ElseIf _book.App.ActiveSheet IsNot Nothing AndAlso _list.Contains(_book.App.ActiveSheet) Then
                pos = _list.IndexOf(_book.App.ActiveSheet)
            End If
            Dim ws As New Worksheet(_book.Book.Worksheets.Add("Sheet" & n, pos + 1))
            _list.Insert(pos, ws)
            _book.App.ActiveSheet = ws
            Return ws
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Sheet As IXLWorksheet

        Friend Sub New(sheet As IXLWorksheet)
            Me.Sheet = sheet
        End Sub

        ''' <summary>All cells of the sheet; Cells(r, c) is row r, column c.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Sheet, 1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber)
            End Get
        End Property

        ''' <summary>All columns of the sheet; Columns("J") or Columns(10) is one column.</summary>
        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Sheet, 1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber, True)
            End Get
        End Property

        ''' <summary>Range("A1"), Range("A1:B2") or Range("A1", "E5") (each argument may also be a Range).</summary>
        Public ReadOnly Property Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
            Get
                Dim a = Bounds(Cell1)
                If Cell2 Is Nothing Then Return New Range(Sheet, a(0), a(1), a(2), a(3))
                Dim b = Bounds(Cell2)
                Return New Range(Sheet, Math.Min(a(0), b(0)), Math.Min(a(1), b(1)), Math.Max(a(2), b(2)), Math.Max(a(3), b(3)))
            End Get
        End Property

        Private Function Bounds(ByVal cell As Object) As Integer()
            If TypeOf cell Is Range Then
                Dim r = CType(cell, Range)
                Return {r.Row1, r.Col1, r.Row2, r.Col2}
            End If
            Dim rng = Sheet.Range(CStr(cell))
            Return {rng.RangeAddress.FirstAddress.RowNumber, rng.RangeAddress.FirstAddress.ColumnNumber,
                    rng.RangeAddress.LastAddress.RowNumber, rng.RangeAddress.LastAddress.ColumnNumber}
        End Function
    End Class

    ''' <summary>A block of cells of a sheet, from (Row1, Col1) to (Row2, Col2).</summary>
    Public Class Range
        Friend ReadOnly Sheet As IXLWorksheet
        Friend ReadOnly Row1, Col1, Row2, Col2 As Integer
        Private ReadOnly _isColumns As Boolean

        Friend Sub New(sheet As IXLWorksheet, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, Optional isColumns As Boolean = False)
            Me.Sheet = sheet
            Me.Row1 = row1 : Me.Col1 = col1 : Me.Row2 = row2 : Me.Col2 = col2
            _isColumns = isColumns
        End Sub

        ''' <summary>
        ''' Item(r, c): the cell r rows and c columns from this range's top-left cell (1-based; it may
        ''' lie outside the range). On a Columns range, Item("J") or Item(10) is that whole column.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Range
            Get
                If _isColumns Then
                    Dim c = If(TypeOf RowIndex Is String, XLHelper.GetColumnNumberFromLetter(CStr(RowIndex)), CInt(RowIndex))
                    c = Col1 + c - 1
                    Return New Range(Sheet, Row1, c, Row2, c)
                End If
                Dim r = Row1 + CInt(RowIndex) - 1
                Dim col = If(ColumnIndex Is Nothing, Col1, Col1 + If(TypeOf ColumnIndex Is String, XLHelper.GetColumnNumberFromLetter(CStr(ColumnIndex)), CInt(ColumnIndex)) - 1)
                Return New Range(Sheet, r, col, r, col)
            End Get
        End Property

        ''' <summary>This range's cells; Cells(r, c) counts from its top-left cell.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return Me
            End Get
        End Property

        ''' <summary>The value of the top-left cell (Nothing when empty); setting writes every cell of the range.</summary>
        Public Property Value As Object
            Get
                Dim cell = Sheet.Cell(Row1, Col1)
                If cell.IsEmpty() Then Return Nothing
                Return cell.Value
            End Get
            Set(value As Object)
                For r = Row1 To Math.Min(Row2, Row1 + 10000)
                    For c = Col1 To Math.Min(Col2, Col1 + 1000)
                        SetCell(Sheet.Cell(r, c), value)
                    Next
                Next
            End Set
        End Property

        Private Shared Sub SetCell(cell As IXLCell, value As Object)
            If value Is Nothing OrElse TypeOf value Is DBNull Then
                cell.Clear(XLClearOptions.Contents)
            ElseIf TypeOf value Is String AndAlso cell.Style.NumberFormat.Format = "@" Then
                cell.SetValue(Of String)(CStr(value))
                cell.DataType = XLDataType.Text
            Else
                cell.Value = value
            End If
        End Sub

        ''' <summary>The number format of the cells ("@" is text).</summary>
        Public Property NumberFormat As Object
            Get
                Return Sheet.Cell(Row1, Col1).Style.NumberFormat.Format
            End Get
            Set(value As Object)
                Style.NumberFormat.Format = CStr(value)
            End Set
        End Property

        Private ReadOnly Property Style As IXLStyle
            Get
                If Row1 = 1 AndAlso Row2 = XLHelper.MaxRowNumber Then Return Sheet.Columns(Col1, Col2).Style
                Return Sheet.Range(Row1, Col1, Row2, Col2).Style
            End Get
        End Property

        ''' <summary>Fits the widths of the range's columns to the used cells.</summary>
        Public Sub AutoFit()
            If Sheet.LastCellUsed() Is Nothing Then Return
            Dim last = Math.Min(Col2, Sheet.LastColumnUsed().ColumnNumber())
            If last >= Col1 Then Sheet.Columns(Col1, last).AdjustToContents()
        End Sub
    End Class
End Namespace
