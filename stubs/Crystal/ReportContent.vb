' Part of the Crystal Reports stand-in (no renderer): what a report was handed, as lines of text
' (for the viewers and for export) and as PDF/RTF bytes.
Imports System.Text
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions

    Friend Class ReportContent
        Public Title As String = ""
        Public ReadOnly Info As New List(Of String)
        Public ReadOnly Tables As New List(Of DataTable)

        Public Shared Function FromDocument(ByVal doc As ReportDocument) As ReportContent
            Dim c As New ReportContent
            c.Title = doc.FileName
            c.Info.Add("Report file: " & doc.FileName)
            c.Info.Add("Selection formula: " & doc.RecordSelectionFormula)
            For Each f As FormulaFieldDefinition In doc.DataDefinition.FormulaFields
                c.Info.Add("Formula {@" & f.Name & "} = " & f.Text)
            Next
            For Each t As Table In doc.Database.Tables
                If t.Data IsNot Nothing Then
                    c.Tables.Add(t.Data)
                    c.Info.Add("Table " & t.Name & ": " & t.Data.Rows.Count & " rows")
                Else
                    c.Info.Add("Table " & t.Name & ": no data")
                End If
            Next
            Return c
        End Function

        ''' <summary>The information lines, then each table as tab-separated lines.</summary>
        Public Function Lines() As List(Of String)
            Dim l As New List(Of String)(Info)
            For Each t In Tables
                l.Add("")
                l.Add("[" & t.TableName & "]")
                l.Add(String.Join(vbTab, t.Columns.Cast(Of DataColumn)().Select(Function(col) col.ColumnName)))
                For Each r As DataRow In t.Rows
                    l.Add(String.Join(vbTab, r.ItemArray.Select(Function(v) Convert.ToString(v))))
                Next
            Next
            Return l
        End Function
    End Class

    Friend Module ReportText

        Public Function Lines(ByVal doc As ReportDocument) As List(Of String)
            Return ReportContent.FromDocument(doc).Lines()
        End Function

        ''' <summary>A plain PDF (Helvetica, A4 pages of 70 lines); characters outside Latin-1 show as "?".</summary>
        Public Function ToPdf(ByVal lines As List(Of String)) As Byte()
            Dim enc = Encoding.GetEncoding("ISO-8859-1")
            Dim pages As New List(Of List(Of String))
            For i = 0 To Math.Max(lines.Count - 1, 0) Step 70
                pages.Add(lines.Skip(i).Take(70).ToList())
            Next
            Dim objs As New List(Of String)
            Dim kids = String.Join(" ", Enumerable.Range(0, pages.Count).Select(Function(p) (4 + 2 * p) & " 0 R"))
            objs.Add("<< /Type /Catalog /Pages 2 0 R >>")
            objs.Add("<< /Type /Pages /Kids [" & kids & "] /Count " & pages.Count & " >>")
            objs.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>")
            For p = 0 To pages.Count - 1
                Dim s As New StringBuilder("BT /F1 9 Tf 11 TL 36 812 Td" & vbLf)
                For Each ln In pages(p)
                    s.Append("(").Append(PdfEscape(ln)).Append(") '").Append(vbLf)
                Next
                s.Append("ET")
                objs.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (5 + 2 * p) & " 0 R >>")
                objs.Add("<< /Length " & enc.GetByteCount(s.ToString()) & " >>" & vbLf & "stream" & vbLf & s.ToString() & vbLf & "endstream")
            Next
            Dim ms As New IO.MemoryStream
            Dim write = Sub(t As String)
                            Dim b = enc.GetBytes(t)
                            ms.Write(b, 0, b.Length)
                        End Sub
            write("%PDF-1.4" & vbLf)
            Dim offsets As New List(Of Long)
            For i = 0 To objs.Count - 1
                offsets.Add(ms.Position)
                write((i + 1) & " 0 obj" & vbLf & objs(i) & vbLf & "endobj" & vbLf)
            Next
            Dim xref = ms.Position
            write("xref" & vbLf & "0 " & (objs.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each o In offsets
                write(o.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            write("trailer" & vbLf & "<< /Size " & (objs.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            Return ms.ToArray()
        End Function

        Private Function PdfEscape(ByVal s As String) As String
            Dim b As New StringBuilder
            For Each ch In s.Replace(vbTab, "   ")
                Select Case ch
                    Case "\"c, "("c, ")"c
                        b.Append("\"c).Append(ch)
                    Case Else
                        b.Append(If(AscW(ch) >= 32 AndAlso AscW(ch) < 256, ch, "?"c))
                End Select
            Next
            Return b.ToString()
        End Function

        ''' <summary>Plain RTF, one paragraph a line.</summary>
        Public Function ToRtf(ByVal lines As List(Of String)) As Byte()
            Dim b As New StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0 Tahoma;}}\f0\fs18" & vbCrLf)
            For Each ln In lines
                For Each ch In ln
                    Dim c = AscW(ch)
                    If ch = "\"c OrElse ch = "{"c OrElse ch = "}"c Then
                        b.Append("\"c).Append(ch)
                    ElseIf ch = vbTab Then
                        b.Append("\tab ")
                    ElseIf c > 127 OrElse c < 0 Then
                        b.Append("\u").Append(CShort(If(c > 32767, c - 65536, c))).Append("?")
                    Else
                        b.Append(ch)
                    End If
                Next
                b.Append("\par" & vbCrLf)
            Next
            b.Append("}")
            Return Encoding.ASCII.GetBytes(b.ToString())
        End Function
    End Module
End Namespace
