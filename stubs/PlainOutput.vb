' Shared helpers of the stand-ins (not a stand-in itself): the plain text rendering of data sources, a minimal PDF
' writer, a text printer and a text picture, used by the Crystal, ReportViewer, xlsgen and Excel stand-ins.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text

Namespace StandIns

    Friend Module PlainOutput

        ''' <summary>Any data source the callers hand over (DataTable, DataView, BindingSource, list) as one table.</summary>
        Function ToTable(ByVal source As Object) As DataTable
            If TypeOf source Is DataTable Then Return CType(source, DataTable)
            If TypeOf source Is DataView Then Return CType(source, DataView).ToTable()
            If TypeOf source Is BindingSource Then Return ToTable(CType(source, BindingSource).List)
            If TypeOf source Is IListSource Then Return ToTable(CType(source, IListSource).GetList())
            Dim table As New DataTable("Data")
            If TypeOf source Is IEnumerable AndAlso Not TypeOf source Is String Then
                For Each item As Object In CType(source, IEnumerable)
                    If TypeOf item Is DataRowView Then Return ToTable(CType(item, DataRowView).DataView)
                    Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(item)
                    If table.Columns.Count = 0 Then
                        For Each p As PropertyDescriptor In props
                            table.Columns.Add(p.Name, GetType(Object))
                        Next
                    End If
                    Dim values As New List(Of Object)
                    For Each p As PropertyDescriptor In props
                        values.Add(p.GetValue(item))
                    Next
                    table.Rows.Add(values.ToArray())
                Next
            ElseIf source IsNot Nothing Then
                table.Columns.Add("Value", GetType(Object))
                table.Rows.Add(source)
            End If
            Return table
        End Function

        ''' <summary>A header line and one line a row, the columns padded to their widest text.</summary>
        Function TableLines(ByVal table As DataTable) As List(Of String)
            Dim rows As New List(Of String())
            rows.Add((From c As DataColumn In table.Columns Select c.ColumnName).ToArray())
            For Each row As DataRow In table.Rows
                If row.RowState <> DataRowState.Deleted Then rows.Add((From v In row.ItemArray Select CellText(v)).ToArray())
            Next
            Return Grid(rows)
        End Function

        Function CellText(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If TypeOf value Is Date Then
                Dim d As Date = CDate(value)
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToShortDateString(), d.ToString())
            End If
            Return Convert.ToString(value).Replace(vbCr, " ").Replace(vbLf, " ")
        End Function

        ''' <summary>Pads the columns; a column empty in every row is left out.</summary>
        Function Grid(ByVal rows As List(Of String())) As List(Of String)
            Dim count As Integer = If(rows.Count = 0, 0, rows.Max(Function(r) r.Length))
            Dim widths(count - 1) As Integer
            For Each r As String() In rows
                For c As Integer = 0 To r.Length - 1
                    widths(c) = Math.Max(widths(c), If(r(c), "").Length)
                Next
            Next
            Dim lines As New List(Of String)
            For Each r As String() In rows
                Dim sb As New StringBuilder()
                For c As Integer = 0 To r.Length - 1
                    If widths(c) > 0 Then sb.Append(If(r(c), "").PadRight(widths(c))).Append("  ")
                Next
                lines.Add(sb.ToString().TrimEnd())
            Next
            Return lines
        End Function

        ''' <summary>A minimal PDF: A4 pages of 64 lines in Helvetica 9 pt, long lines wrapped.</summary>
        Function PdfBytes(ByVal textLines As IEnumerable(Of String)) As Byte()
            Dim lines As New List(Of String)
            For Each l As String In textLines
                l = If(l, "")
                Do While l.Length > 115
                    lines.Add(l.Substring(0, 115))
                    l = l.Substring(115)
                Loop
                lines.Add(l)
            Next
            Dim pageCount As Integer = Math.Max(1, CInt(Math.Ceiling(lines.Count / 64)))
            Dim objects As New List(Of String)
            Dim kids As String = String.Join(" ", Enumerable.Range(0, pageCount).Select(Function(i) (4 + 2 * i) & " 0 R"))
            objects.Add("<< /Type /Catalog /Pages 2 0 R >>")
            objects.Add("<< /Type /Pages /Kids [" & kids & "] /Count " & pageCount & " >>")
            objects.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>")
            For p As Integer = 0 To pageCount - 1
                Dim content As New StringBuilder("BT /F1 9 Tf 11 TL 40 800 Td" & vbLf)
                For Each l As String In lines.Skip(p * 64).Take(64)
                    content.Append("(").Append(PdfText(l)).Append(") Tj T*" & vbLf)
                Next
                content.Append("ET")
                objects.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (5 + 2 * p) & " 0 R >>")
                objects.Add("<< /Length " & content.Length & " >>" & vbLf & "stream" & vbLf & content.ToString() & vbLf & "endstream")
            Next
            Dim pdf As New StringBuilder("%PDF-1.4" & vbLf)
            Dim offsets As New List(Of Integer)
            For i As Integer = 0 To objects.Count - 1
                offsets.Add(pdf.Length)
                pdf.Append(i + 1).Append(" 0 obj" & vbLf).Append(objects(i)).Append(vbLf & "endobj" & vbLf)
            Next
            Dim xref As Integer = pdf.Length
            pdf.Append("xref" & vbLf & "0 " & (objects.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each o As Integer In offsets
                pdf.Append(o.ToString("0000000000")).Append(" 00000 n " & vbLf)
            Next
            pdf.Append("trailer" & vbLf & "<< /Size " & (objects.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            ' Every character was made single-byte by PdfText, so a character offset is a byte offset.
            Return pdf.ToString().Select(Function(ch) CByte(AscW(ch) And 255)).ToArray()
        End Function

        Private ReadOnly Cyrillic() As String = Split("a b v g d e zh z i y k l m n o p r s t u f h ts ch sh sht a y y e yu ya", " ")

        ''' <summary>Escapes a PDF string; Cyrillic is spelt in Latin letters and other characters past Latin-1 lose their accents or become "?".</summary>
        Private Function PdfText(ByVal s As String) As String
            Dim sb As New StringBuilder()
            For Each ch As Char In s
                Dim code As Integer = AscW(ch)
                If code >= &H410 AndAlso code <= &H44F Then
                    Dim latin As String = Cyrillic((code - &H410) Mod 32)
                    sb.Append(If(code < &H430, Char.ToUpperInvariant(latin(0)) & latin.Substring(1), latin))
                ElseIf Char.IsSurrogate(ch) Then
                    sb.Append("?"c)
                ElseIf code > 255 Then
                    Dim plain As Char = ch.ToString().Normalize(NormalizationForm.FormD)(0)
                    sb.Append(If(AscW(plain) < 256, plain, "?"c))
                ElseIf ch = "("c OrElse ch = ")"c OrElse ch = "\"c Then
                    sb.Append("\"c).Append(ch)
                ElseIf code >= 32 Then
                    sb.Append(ch)
                End If
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Prints the lines in a fixed-width font to the named printer (the default one when empty).</summary>
        Sub PrintLines(ByVal title As String, ByVal lines As IList(Of String), ByVal printerName As String, ByVal copies As Integer)
            Using doc As New PrintDocument(), font As New Font(FontFamily.GenericMonospace, 9)
                doc.DocumentName = title
                If Not String.IsNullOrEmpty(printerName) Then doc.PrinterSettings.PrinterName = printerName
                doc.PrinterSettings.Copies = CShort(Math.Max(1, copies))
                Dim nextLine As Integer = 0
                AddHandler doc.PrintPage, Sub(sender As Object, e As PrintPageEventArgs)
                                              Dim y As Single = e.MarginBounds.Top
                                              Do While nextLine < lines.Count AndAlso y + font.GetHeight(e.Graphics) <= e.MarginBounds.Bottom
                                                  e.Graphics.DrawString(lines(nextLine), font, Brushes.Black, e.MarginBounds.Left, y)
                                                  y += font.GetHeight(e.Graphics)
                                                  nextLine += 1
                                              Loop
                                              e.HasMorePages = nextLine < lines.Count
                                          End Sub
                doc.Print()
            End Using
        End Sub

        ''' <summary>The lines drawn on a white PNG picture of at least the given size.</summary>
        Function PngBytes(ByVal lines As IList(Of String), ByVal width As Integer, ByVal height As Integer) As Byte()
            Using font As New Font(FontFamily.GenericMonospace, 10), bmp As New Bitmap(width, Math.Max(height, 20 + lines.Count * 16))
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    For i As Integer = 0 To lines.Count - 1
                        g.DrawString(lines(i), font, Brushes.Black, 10, 10 + i * 16)
                    Next
                End Using
                Using ms As New MemoryStream()
                    bmp.Save(ms, Imaging.ImageFormat.Png)
                    Return ms.ToArray()
                End Using
            End Using
        End Function

    End Module

End Namespace
