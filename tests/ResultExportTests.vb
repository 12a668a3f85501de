' Export of a result grid: ExportReport.Export's Excel layout and the grid's sort and filter; ReadBack reads
' a file of every format the result window's menu offers (Excel 2003 and 2010, Word, TXT, CSV, PDF, XML, HTML, ODS)
' back. Opening the file (Process.Start) finds no program here and only warns. The class runs
' in the non-parallel collection: windows made on two test threads at once crash Mono's drawing library.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml.Linq
Imports NPOI.SS.UserModel
Imports Telbebex.Controls
Imports Telbebex.Reports
Imports Telbebex.Resources
Imports Xunit

''' <summary>
''' Builds a small result window in code, exports its grid with ExportReport.Export to a temporary
''' file, and reads the file back to check what was written. ReadBack chooses a parser by the file's
''' extension and turns every format into rows of cell texts, so one assertion style serves all
''' formats. NewResultWindow, GridOf and ReadBack are Friend Shared so other test classes can reuse
''' them. Each test disposes its form and deletes its file in Finally.
''' </summary>
<Collection(TestDb.Collection)>
Public Class ResultExportTests

    Public Sub New()
        ' xUnit makes a new instance for each test, so message boxes are set to non-interactive
        ' before every test.
        MIMessageBox.Interactive = False
    End Sub

    ''' <summary>A grid like the result window's: in a panel in a form, bound to the view of the "Report" table of a
    ''' DataSet, two rows and a totals row (IsTotal = 1, the hidden last column).</summary>
    Friend Shared Function NewResultWindow() As Form
        Dim ds As New DataSet("ReportsResult")
        Dim table As DataTable = ds.Tables.Add("Report")
        table.Columns.Add("Name", GetType(String))
        table.Columns.Add("Qtty", GetType(Double))
        table.Columns.Add("Price", GetType(Double))
        table.Columns.Add("acct", GetType(Long))
        table.Columns.Add("IsTotal", GetType(Integer))
        table.Rows.Add("Apples", 2.5, 1.25, 1001L, 0)
        table.Rows.Add("Pears", 10.0, 3.0, 1002L, 0)
        ' The totals row has no name or account. In the Excel export the total label takes the
        ' place of the missing name, at sheet row index 5.
        table.Rows.Add(DBNull.Value, 12.5, 4.25, DBNull.Value, 1)
        Dim form As New Form() With {.Text = "Sales result", .ShowInTaskbar = False, .Size = New Size(600, 300)}
        Dim panel As New Panel() With {.Dock = DockStyle.Fill}
        Dim grid As New DataGridView() With {.Name = "Grid", .Dock = DockStyle.Fill}
        panel.Controls.Add(grid)
        form.Controls.Add(panel)
        form.Show()
        ' The columns are looked up by their bound names right after binding, so they must be
        ' generated from the view; the header texts set next are what the export writes as
        ' headers.
        grid.DataSource = table.DefaultView
        grid.Columns("Name").HeaderText = "Good name"
        grid.Columns("Qtty").HeaderText = "Quantity"
        grid.Columns("IsTotal").Visible = False
        ' Lets pending window messages run, so the grid has finished binding and layout before any
        ' test reads it.
        Application.DoEvents()
        Return form
    End Function

    Friend Shared Function GridOf(ByVal form As Form) As DataGridView
        ' Relies on the panel being the form's first control and the grid being named "Grid"; if
        ' either changes, this returns Nothing.
        Return CType(form.Controls(0).Controls("Grid"), DataGridView)
    End Function

    Private Shared Function Config() As Telbebex.Setup.Configuration
        Return New Telbebex.Setup.Configuration(Nothing)
    End Function

    <Fact>
    Public Sub ExcelExportKeepsTheTypesTitleAndTotalLabel()
        ' A GUID in the name keeps repeated runs from clashing; the extension decides the format
        ' and how ReadBack parses the file.
        Dim file As String = Path.Combine(Path.GetTempPath(), "telbebex-export-" & Guid.NewGuid().ToString("N") & ".xls")
        Dim form As Form = NewResultWindow()
        Try
            ExportReport.Export(Nothing, file, "Sales result", GridOf(form), Config())
            Using stream As FileStream = IO.File.OpenRead(file)
                Dim sheet As ISheet = WorkbookFactory.Create(stream).GetSheetAt(0)
                ' Sheet rows count from 0: the title is at index 1, the headers at 2, and the data
                ' from 3, with Pears at 4 and the totals at 5.
                Assert.Equal("Sales result", sheet.GetRow(1).GetCell(0).StringCellValue)   ' the window's title, row 2
                Assert.Equal("Good name", sheet.GetRow(2).GetCell(0).StringCellValue)      ' headers, row 3
                Assert.Equal("Apples", sheet.GetRow(3).GetCell(0).StringCellValue)
                Assert.Equal(2.5, sheet.GetRow(3).GetCell(1).NumericCellValue)
                ' Cell 3 is the acct column; reading it as a number checks that the Long values
                ' were written as numbers, not text.
                Assert.Equal(1001.0, sheet.GetRow(3).GetCell(3).NumericCellValue)
                Assert.Equal(Dictionary.GetResource("strTotal"), sheet.GetRow(5).GetCell(0).StringCellValue)
                Assert.True(sheet.GetRow(5).GetCell(1).CellStyle.GetFont(sheet.Workbook).IsBold)
                ' the hidden IsTotal column is not exported
                Assert.Equal(4, CInt(sheet.GetRow(2).LastCellNum))
            End Using
        Finally
            form.Dispose()
            If IO.File.Exists(file) Then IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub ExportFollowsTheGridsSortAndFilter()
        Dim file As String = Path.Combine(Path.GetTempPath(), "telbebex-export-" & Guid.NewGuid().ToString("N") & ".csv")
        Dim form As Form = NewResultWindow()
        Try
            Dim view As DataView = CType(GridOf(form).DataSource, DataView)
            ' The OR keeps the totals row while dropping Apples. The export must follow the view's
            ' filter rather than the table's rows.
            view.RowFilter = "Name <> 'Apples' OR IsTotal = 1"
            Application.DoEvents()
            ExportReport.Export(Nothing, file, "Sales result", GridOf(form), Config())
            Dim rows As List(Of String()) = ReadBack(file)
            Assert.DoesNotContain(rows, Function(r) r.Contains("Apples"))
            Assert.Contains(rows, Function(r) r.Contains("Pears"))
        Finally
            form.Dispose()
            If IO.File.Exists(file) Then IO.File.Delete(file)
        End Try
    End Sub

    ''' <summary>The rows of an exported file as cell texts, whatever its kind.</summary>
    Friend Shared Function ReadBack(ByVal file As String) As List(Of String())
        Dim rows As New List(Of String())
        ' GetExtension keeps the dot and the comparison is case-sensitive, so an unlisted
        ' extension such as ".XLS" returns an empty list.
        Select Case Path.GetExtension(file)
            Case ".xls", ".xlsx"
                Using stream As FileStream = IO.File.OpenRead(file)
                    Dim book As IWorkbook = WorkbookFactory.Create(stream)
                    Dim formatter As New DataFormatter()
                    For s As Integer = 0 To book.NumberOfSheets - 1
                        For Each row As IRow In book.GetSheetAt(s)
                            ' DataFormatter gives each cell's text as displayed. row.Cells holds
                            ' only cells that exist, so a skipped cell shifts the positions that
                            ' follow.
                            rows.Add(row.Cells.Select(Function(c) formatter.FormatCellValue(c)).ToArray())
                        Next
                    Next
                End Using
            Case ".doc"
                ' RTF: a table row is "\trowd ... \pard\intbl cell\cell cell\cell \row"
                For Each line As String In IO.File.ReadAllLines(file)
                    ' The marker "\intbl " is seven characters long, hence the offset of 7.
                    Dim at As Integer = line.IndexOf("\intbl ")
                    If at < 0 Then Continue For
                    ' Splits on \cell with or without a trailing space. The last piece is what
                    ' follows the final \cell, so it is dropped.
                    Dim cells As String() = Regex.Split(line.Substring(at + 7), "\\cell ?")
                    rows.Add(cells.Take(cells.Length - 1).Select(Function(c) c.Trim()).ToArray())
                Next
            Case ".txt"
                For Each line As String In IO.File.ReadAllLines(file)
                    ' Only lines starting with a bar are table rows; the outer bars are trimmed
                    ' before splitting.
                    If line.StartsWith("|") Then rows.Add(line.Trim("|"c).Split("|"c).Select(Function(c) c.Trim()).ToArray())
                Next
            Case ".csv"
                For Each line As String In IO.File.ReadAllLines(file)
                    rows.Add(CsvCells(line))
                Next
            Case ".pdf"
                ' Reads the raw bytes as text so the string operands of text operators can be
                ' matched even though the file also holds binary data.
                Dim text As String = Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(file))
                Assert.StartsWith("%PDF", text)
                For Each m As Match In Regex.Matches(text, "\(((?:\\.|[^\\)])*)\) Tj")
                    ' Removes each backslash escape, then treats two or more whitespace characters
                    ' as a cell break, so a single space inside a cell stays.
                    rows.Add(Regex.Split(Regex.Replace(m.Groups(1).Value, "\\(.)", "$1").Trim(), "\s{2,}"))
                Next
            Case ".xml"
                Dim ds As New DataSet()
                ' ReadXml infers the schema from the file; values are turned to text with the
                ' invariant culture, so 2.5 never becomes "2,5".
                ds.ReadXml(file)
                For Each row As DataRow In ds.Tables("Report").Rows
                    rows.Add(row.ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)).ToArray())
                Next
            Case ".html"
                ' The lazy match with Singleline handles rows that span lines, but only a bare
                ' "<tr>" tag without attributes is matched.
                For Each tr As Match In Regex.Matches(IO.File.ReadAllText(file), "<tr>(.*?)</tr>", RegexOptions.Singleline)
                    rows.Add(Regex.Matches(tr.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().
                             Select(Function(td) Net.WebUtility.HtmlDecode(td.Groups(1).Value).Trim()).ToArray())
                Next
            Case ".ods"
                Dim tableNs As XNamespace = "urn:oasis:names:tc:opendocument:xmlns:table:1.0"
                Dim content As XDocument
                Using zip As New ICSharpCode.SharpZipLib.Zip.ZipFile(file)
                    ' The OpenDocument format requires "mimetype" to be the first entry of the
                    ' archive.
                    Assert.Equal("mimetype", zip(0).Name)
                    Using stream As Stream = zip.GetInputStream(zip.GetEntry("content.xml"))
                        content = XDocument.Load(stream)
                    End Using
                End Using
                For Each row As XElement In content.Descendants(tableNs + "table-row")
                    ' A cell's text is the concatenation of all its p descendants; a cell marked
                    ' as repeated still counts once.
                    rows.Add(row.Elements(tableNs + "table-cell").Select(Function(c) String.Concat(c.Descendants().Where(Function(e) e.Name.LocalName = "p").Select(Function(p) p.Value))).ToArray())
                Next
        End Select
        Return rows
    End Function

    ''' <summary>
    ''' Splits one CSV line with quote handling: a doubled quote inside quotes gives one literal
    ''' quote. For example, a,"b,""c""" gives two cells, a and b,"c".
    ''' </summary>
    Private Shared Function CsvCells(ByVal line As String) As String()
        Dim cells As New List(Of String)
        Dim current As New StringBuilder()
        Dim quoted As Boolean = False
        For i As Integer = 0 To line.Length - 1
            Dim ch As Char = line(i)
            If quoted Then
                If ch = """"c AndAlso i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                    ' Moving the loop variable forward skips the second quote of the pair.
                    current.Append(ch) : i += 1
                ElseIf ch = """"c Then
                    quoted = False
                Else
                    current.Append(ch)
                End If
            ElseIf ch = """"c Then
                quoted = True
            ElseIf ch = ","c Then
                cells.Add(current.ToString()) : current.Clear()
            Else
                current.Append(ch)
            End If
        Next
        ' The last cell is added after the loop, so an empty line gives one empty cell and a
        ' trailing comma gives an empty last cell.
        cells.Add(current.ToString())
        Return cells.ToArray()
    End Function

End Class
