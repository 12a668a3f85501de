' Stand-in for the xlsgen spreadsheet engine (COM, not available here): a small working replacement that hands the
' work to NuGet NPOI (xls and xlsx). The I* names are classes here. Exports: CSV, HTML, PDF (plain text lines) and an
' OpenDocument spreadsheet (.ods package) of the cell values.
Imports System.IO
Imports System.Xml
Imports NPOI.SS.UserModel
Imports StandIns

Namespace xlsgen

    ''' <summary>
    ''' Each workbook wraps an NPOI workbook together with the file name that Close writes to; Close
    ''' then clears that name, so a second Close saves nothing. Worksheets, column ranges and
    ''' exports all act on the NPOI sheet, and they turn the 1-based rows and columns of each call
    ''' into NPOI's 0-based ones. Styling depends on call order: IXlsStyle.Apply asks the workbook
    ''' for one cached NPOI style per distinct font, format and fill, and the worksheet gives that
    ''' style to each cell it writes until the next Apply. OpenInMemory ignores its version
    ''' argument, and ExportAsCSV ignores its options.
    ''' </summary>
    Public Enum enumExcelTargetVersion
        tvExcel97
    End Enum

    Public Class IXlsEngine
        ''' <summary>A new empty workbook, written to the file on Close (xlsx for ".xlsx", xls otherwise).</summary>
        Public Function [New](ByVal filename As String) As IXlsWorkbook
            Return New IXlsWorkbook(NpoiBooks.NewBook(filename), filename)
        End Function

        ''' <summary>Opens a workbook; Close writes it to outputFilename.</summary>
        Public Function Open(ByVal filename As String, ByVal outputFilename As String) As IXlsWorkbook
            Return New IXlsWorkbook(NpoiBooks.OpenBook(filename), outputFilename)
        End Function

        ''' <summary>Opens a workbook; Close writes it only when outputFilename is a file name.</summary>
        Public Function OpenInMemory(ByVal filename As String, ByVal outputFilename As Object, ByVal version As enumExcelTargetVersion) As IXlsWorkbook
            Return New IXlsWorkbook(NpoiBooks.OpenBook(filename), TryCast(outputFilename, String))
        End Function
    End Class

    Public Class CoXlsEngine
        Inherits IXlsEngine
    End Class

    Public Class CoXlsEngineClass
        Inherits CoXlsEngine
    End Class

    Public Class IXlsWorkbook
        Private m_output As String
        Private ReadOnly m_styles As New Dictionary(Of String, ICellStyle)

        Friend Sub New(ByVal book As IWorkbook, ByVal output As String)
            Me.Book = book
            m_output = output
        End Sub

        Friend ReadOnly Property Book As IWorkbook

        Public Function AddWorksheet(ByVal name As String) As IXlsWorksheet
            Return New IXlsWorksheet(Me, Book.CreateSheet(NpoiBooks.SheetName(Book, name)))
        End Function

        ''' <summary>Worksheet by 1-based index.</summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As IXlsWorksheet
            Get
                Return New IXlsWorksheet(Me, Book.GetSheetAt(index - 1))
            End Get
        End Property

        Public Function WorksheetByIndex(ByVal index As Integer) As IXlsWorksheet
            Return Item(index)
        End Function

        Public ReadOnly Property WorksheetCount As Integer
            Get
                Return Book.NumberOfSheets
            End Get
        End Property

        ''' <summary>Writes the workbook to its output file, if it has one; a second Close does nothing.</summary>
        Public Sub Close()
            If Not String.IsNullOrEmpty(m_output) Then NpoiBooks.SaveBook(Book, m_output)
            m_output = Nothing
        End Sub

        ''' <summary>One NPOI cell style for each distinct look, so the file stays within the format's style limit.</summary>
        Friend Function CellStyle(ByVal s As IXlsStyle) As ICellStyle
            If Not s.Font.Bold AndAlso s.Font.Name = "" AndAlso s.Font.Size = 0 AndAlso s.Format = "" AndAlso s.Pattern.BackgroundColor Is Nothing Then Return Nothing
            Dim key As String = String.Join("|", s.Font.Bold, s.Font.Name, s.Font.Size, s.Format, s.Pattern.BackgroundColor)
            If Not m_styles.ContainsKey(key) Then
                Dim style As ICellStyle = Book.CreateCellStyle()
                Dim font As IFont = Book.CreateFont()
                font.IsBold = s.Font.Bold
                If s.Font.Name <> "" Then font.FontName = s.Font.Name
                If s.Font.Size > 0 Then font.FontHeightInPoints = s.Font.Size
                style.SetFont(font)
                If s.Format <> "" Then style.DataFormat = Book.CreateDataFormat().GetFormat(s.Format)
                If s.Pattern.BackgroundColor.HasValue Then
                    ' The colour is given as &HBBGGRR.
                    Dim c As Integer = s.Pattern.BackgroundColor.Value
                    Dim rgb() As Byte = {CByte(c And 255), CByte((c >> 8) And 255), CByte((c >> 16) And 255)}
                    If TypeOf Book Is NPOI.HSSF.UserModel.HSSFWorkbook Then
                        style.FillForegroundColor = CType(Book, NPOI.HSSF.UserModel.HSSFWorkbook).GetCustomPalette().FindSimilarColor(rgb(0), rgb(1), rgb(2)).Indexed
                    Else
                        CType(style, NPOI.XSSF.UserModel.XSSFCellStyle).SetFillForegroundColor(New NPOI.XSSF.UserModel.XSSFColor(rgb))
                    End If
                    style.FillPattern = FillPattern.SolidForeground
                End If
                m_styles(key) = style
            End If
            Return m_styles(key)
        End Function
    End Class

    Public Class IXlsWorksheet
        Private ReadOnly m_book As IXlsWorkbook
        Private ReadOnly m_sheet As ISheet

        Friend Sub New(ByVal book As IXlsWorkbook, ByVal sheet As ISheet)
            m_book = book
            m_sheet = sheet
        End Sub

        ''' <summary>The style the next written cells take (set by IXlsStyle.Apply).</summary>
        Friend Property CurrentStyle As ICellStyle

        Public ReadOnly Property Name As String
            Get
                Return m_sheet.SheetName
            End Get
        End Property

        Private Sub Write(ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
            Dim cell As ICell = NpoiBooks.GetCell(m_sheet, row - 1, col - 1)
            NpoiBooks.SetValue(cell, value)
            If CurrentStyle IsNot Nothing Then cell.CellStyle = CurrentStyle
        End Sub

        ''' <summary>Cell by 1-based row and column: ws(r, c) = value.</summary>
        Default Public WriteOnly Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Set(ByVal value As Object)
                Write(row, col, value)
            End Set
        End Property

        Public ReadOnly Property Label(ByVal row As Integer, ByVal col As Integer) As String
            Get
                Dim r As IRow = m_sheet.GetRow(row - 1)
                Return If(r Is Nothing, "", NpoiBooks.CellText(r.GetCell(col - 1)))
            End Get
        End Property

        Public WriteOnly Property Number(ByVal row As Integer, ByVal col As Integer) As Integer
            Set(ByVal value As Integer)
                Write(row, col, value)
            End Set
        End Property

        Public WriteOnly Property Float(ByVal row As Integer, ByVal col As Integer) As Double
            Set(ByVal value As Double)
                Write(row, col, value)
            End Set
        End Property

        Public WriteOnly Property RowHeight(ByVal row As Integer) As Double
            Set(ByVal value As Double)
                Dim r As IRow = If(m_sheet.GetRow(row - 1), m_sheet.CreateRow(row - 1))
                r.HeightInPoints = CSng(value)
            End Set
        End Property

        Public Function NewStyle() As IXlsStyle
            Return New IXlsStyle(Me, m_book)
        End Function

        ''' <summary>Columns given as "1:5" or "B:B".</summary>
        Public Function Columns(ByVal range As String) As IXlsColumns
            Dim parts() As String = range.Split(":"c)
            Return New IXlsColumns(m_sheet, ColumnNumber(parts(0)), ColumnNumber(parts(parts.Length - 1)))
        End Function

        Private Shared Function ColumnNumber(ByVal text As String) As Integer
            text = text.Trim().ToUpperInvariant()
            If IsNumeric(text) Then Return CInt(text)
            Dim n As Integer = 0
            For Each ch As Char In text
                n = n * 26 + (AscW(ch) - 64)
            Next
            Return n
        End Function

        Public ReadOnly Property Dimensions As IXlsDimensions
            Get
                Return New IXlsDimensions With {.FirstRow = m_sheet.FirstRowNum + 1, .LastRow = m_sheet.LastRowNum + 1,
                                                .FirstColumn = 1, .LastColumn = NpoiBooks.LastColumn(m_sheet) + 1}
            End Get
        End Property

        Public ReadOnly Property Export As IXlsExport
            Get
                Return New IXlsExport(m_sheet)
            End Get
        End Property
    End Class

    Public Class IXlsDimensions
        Public Property FirstRow As Integer
        Public Property LastRow As Integer
        Public Property FirstColumn As Integer
        Public Property LastColumn As Integer
    End Class

    Public Class IXlsColumns
        Private ReadOnly m_sheet As ISheet
        Private ReadOnly m_first As Integer
        Private ReadOnly m_last As Integer

        Friend Sub New(ByVal sheet As ISheet, ByVal first As Integer, ByVal last As Integer)
            m_sheet = sheet
            m_first = first - 1
            m_last = last - 1
        End Sub

        ''' <summary>True fits each column to its longest text.</summary>
        Public WriteOnly Property AutoFit As Boolean
            Set(ByVal value As Boolean)
                If Not value Then Return
                Dim rows As List(Of String()) = NpoiBooks.SheetRows(m_sheet)
                For c As Integer = m_first To m_last
                    Dim longest As Integer = rows.Select(Function(r) If(c < r.Length, r(c).Length, 0)).DefaultIfEmpty(0).Max()
                    m_sheet.SetColumnWidth(c, Math.Min(255, longest + 2) * 256)
                Next
            End Set
        End Property

        ''' <summary>Width in characters.</summary>
        Public WriteOnly Property Width As Double
            Set(ByVal value As Double)
                For c As Integer = m_first To m_last
                    m_sheet.SetColumnWidth(c, CInt(value * 256))
                Next
            End Set
        End Property

        ''' <summary>Inserts count empty columns before the first column of the range, moving the others right.</summary>
        Public Sub Insert(ByVal count As Integer)
            Dim lastCol As Integer = NpoiBooks.LastColumn(m_sheet)
            For r As Integer = m_sheet.FirstRowNum To m_sheet.LastRowNum
                Dim row As IRow = m_sheet.GetRow(r)
                If row Is Nothing Then Continue For
                For c As Integer = lastCol To m_first Step -1
                    If row.GetCell(c) IsNot Nothing Then row.MoveCell(row.GetCell(c), c + count)
                Next
            Next
            For c As Integer = lastCol To m_first Step -1
                m_sheet.SetColumnWidth(c + count, m_sheet.GetColumnWidth(c))
            Next
        End Sub
    End Class

    Public Class IXlsStyle
        Private ReadOnly m_sheet As IXlsWorksheet
        Private ReadOnly m_book As IXlsWorkbook

        Friend Sub New(ByVal sheet As IXlsWorksheet, ByVal book As IXlsWorkbook)
            m_sheet = sheet
            m_book = book
        End Sub

        Public ReadOnly Property Font As New IXlsFont
        Public ReadOnly Property Pattern As New IXlsPattern
        Public Property Format As String = ""

        ''' <summary>Makes this the style of the cells the worksheet writes next.</summary>
        Public Sub Apply()
            m_sheet.CurrentStyle = m_book.CellStyle(Me)
        End Sub
    End Class

    Public Class IXlsFont
        Public Property Bold As Boolean
        Public Property Name As String = ""
        Public Property Size As Double
    End Class

    Public Class IXlsPattern
        Public Property BackgroundColor As Integer?
    End Class

    Public Class IXlsExport
        Private ReadOnly m_sheet As ISheet

        Friend Sub New(ByVal sheet As ISheet)
            m_sheet = sheet
        End Sub

        Public Sub ExportAsCSV(ByVal filename As String, Optional ByVal options As Integer = 0)
            Dim lines = NpoiBooks.SheetRows(m_sheet).Select(
                Function(r) String.Join(",", r.Select(Function(v) If(v.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0, """" & v.Replace("""", """""") & """", v))))
            File.WriteAllLines(filename, lines, System.Text.Encoding.UTF8)
        End Sub

        Public Sub ExportAsHTML(ByVal filename As String)
            Dim enc As Func(Of String, String) = AddressOf Net.WebUtility.HtmlEncode
            Dim html As New System.Text.StringBuilder("<!DOCTYPE html>" & vbLf & "<html><head><meta charset=""utf-8""><title>" & enc(m_sheet.SheetName) & "</title></head><body>" & vbLf & "<table border=""1"">" & vbLf)
            For Each r As String() In NpoiBooks.SheetRows(m_sheet)
                html.Append("<tr>").Append(String.Concat(r.Select(Function(v) "<td>" & enc(v) & "</td>"))).Append("</tr>" & vbLf)
            Next
            File.WriteAllText(filename, html.Append("</table></body></html>" & vbLf).ToString(), System.Text.Encoding.UTF8)
        End Sub

        Public Sub ExportAsPDF(ByVal filename As String)
            File.WriteAllBytes(filename, PlainOutput.PdfBytes(PlainOutput.Grid(NpoiBooks.SheetRows(m_sheet))))
        End Sub

        ''' <summary>An OpenDocument spreadsheet (.ods package: mimetype, manifest and content.xml) of the cell values.</summary>
        Public Sub ExportAsOpenOfficeFormat(ByVal filename As String)
            Const office As String = "urn:oasis:names:tc:opendocument:xmlns:office:1.0"
            Const table As String = "urn:oasis:names:tc:opendocument:xmlns:table:1.0"
            Const text As String = "urn:oasis:names:tc:opendocument:xmlns:text:1.0"
            Dim content As New MemoryStream()
            Using w As XmlWriter = XmlWriter.Create(content, New XmlWriterSettings() With {.Encoding = New System.Text.UTF8Encoding(False)})
                w.WriteStartElement("office", "document-content", office)
                w.WriteAttributeString("xmlns", "table", Nothing, table)
                w.WriteAttributeString("xmlns", "text", Nothing, text)
                w.WriteAttributeString("office", "version", office, "1.2")
                w.WriteStartElement("office", "body", office)
                w.WriteStartElement("office", "spreadsheet", office)
                w.WriteStartElement("table", "table", table)
                w.WriteAttributeString("table", "name", table, m_sheet.SheetName)
                Dim rows As List(Of String()) = NpoiBooks.SheetRows(m_sheet)
                For r As Integer = 0 To rows.Count - 1
                    w.WriteStartElement("table", "table-row", table)
                    For c As Integer = 0 To rows(r).Length - 1
                        w.WriteStartElement("table", "table-cell", table)
                        Dim cell As ICell = m_sheet.GetRow(r)?.GetCell(c)
                        If cell IsNot Nothing AndAlso cell.CellType = CellType.Numeric Then
                            w.WriteAttributeString("office", "value-type", office, "float")
                            w.WriteAttributeString("office", "value", office, cell.NumericCellValue.ToString(Globalization.CultureInfo.InvariantCulture))
                        ElseIf rows(r)(c) <> "" Then
                            w.WriteAttributeString("office", "value-type", office, "string")
                        End If
                        If rows(r)(c) <> "" Then w.WriteElementString("text", "p", text, rows(r)(c))
                        w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                Next
                w.WriteEndDocument()
            End Using
            Dim manifest As String = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf &
                "<manifest:manifest xmlns:manifest=""urn:oasis:names:tc:opendocument:xmlns:manifest:1.0"" manifest:version=""1.2"">" & vbLf &
                " <manifest:file-entry manifest:full-path=""/"" manifest:version=""1.2"" manifest:media-type=""application/vnd.oasis.opendocument.spreadsheet""/>" & vbLf &
                " <manifest:file-entry manifest:full-path=""content.xml"" manifest:media-type=""text/xml""/>" & vbLf &
                "</manifest:manifest>" & vbLf
            ' The mimetype entry comes first and is stored uncompressed, as the format asks.
            Using zip As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(File.Create(filename))
                AddEntry(zip, "mimetype", System.Text.Encoding.ASCII.GetBytes("application/vnd.oasis.opendocument.spreadsheet"), True)
                AddEntry(zip, "META-INF/manifest.xml", System.Text.Encoding.UTF8.GetBytes(manifest), False)
                AddEntry(zip, "content.xml", content.ToArray(), False)
            End Using
        End Sub

        Private Shared Sub AddEntry(ByVal zip As ICSharpCode.SharpZipLib.Zip.ZipOutputStream, ByVal name As String, ByVal data() As Byte, ByVal stored As Boolean)
            Dim entry As New ICSharpCode.SharpZipLib.Zip.ZipEntry(name) With {.Size = data.Length}
            If stored Then
                entry.CompressionMethod = ICSharpCode.SharpZipLib.Zip.CompressionMethod.Stored
                Dim crc As New ICSharpCode.SharpZipLib.Checksum.Crc32()
                crc.Update(data)
                entry.Crc = crc.Value
                entry.CompressedSize = data.Length
            End If
            zip.PutNextEntry(entry)
            zip.Write(data, 0, data.Length)
            zip.CloseEntry()
        End Sub
    End Class

End Namespace
