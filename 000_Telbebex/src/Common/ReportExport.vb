Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Namespace Common

    ''' <summary>
    ''' Writes the grid of a report window to a stream for CommonModule.ExportToPDFAsStream: the
    ''' visible columns in display order with their header texts and the texts the grid shows.
    ''' "Excel Workbook (*.xls)" (or any format naming xls) gives an Excel 97 workbook, "*.xlsx" an
    ''' Excel 2007 workbook, "*.csv" comma separated text, anything else PDF (through the report
    ''' engine's PDF export).
    ''' </summary>
    Friend NotInheritable Class ReportExport

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The first visible grid of the active window (the active child of an MDI window).
        ''' </summary>
        Public Shared Function ActiveGrid() As DataGridView
            Dim form As Form = Form.ActiveForm
            If form IsNot Nothing AndAlso form.IsMdiContainer AndAlso form.ActiveMdiChild IsNot Nothing Then form = form.ActiveMdiChild
            If form Is Nothing Then
                For Each open As Form In Application.OpenForms
                    If Not open.IsMdiContainer AndAlso open.Visible Then form = open
                Next
            End If
            If form Is Nothing Then Return Nothing
            Return FindGrid(form)
        End Function

        Private Shared Function FindGrid(ByVal parent As Control) As DataGridView
            For Each child As Control In parent.Controls
                Dim grid As DataGridView = TryCast(child, DataGridView)
                If grid IsNot Nothing AndAlso grid.Visible AndAlso grid.Columns.Count > 0 Then Return grid
                grid = FindGrid(child)
                If grid IsNot Nothing Then Return grid
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The grid as a table of texts: visible columns in display order, named by header text.
        ''' </summary>
        Public Shared Function ToTable(ByVal grid As DataGridView) As DataTable
            Dim columns As List(Of DataGridViewColumn) = grid.Columns.Cast(Of DataGridViewColumn)().
                Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
            Dim table As New DataTable("Report")
            For Each column As DataGridViewColumn In columns
                Dim name As String = If(String.IsNullOrEmpty(column.HeaderText), column.Name, column.HeaderText)
                Dim unique As String = name
                Dim counter As Integer = 1
                While table.Columns.Contains(unique)
                    counter += 1
                    unique = name & " " & counter
                End While
                table.Columns.Add(unique, GetType(String))
            Next
            For Each row As DataGridViewRow In grid.Rows
                ' (a row bound to nothing in a bound grid: Mono shows one after a view's pending new row)
                If row.IsNewRow OrElse (grid.DataSource IsNot Nothing AndAlso row.DataBoundItem Is Nothing) Then Continue For
                Dim values(columns.Count - 1) As Object
                For index As Integer = 0 To columns.Count - 1
                    Dim cell As DataGridViewCell = row.Cells(columns(index).Index)
                    values(index) = If(cell.FormattedValue Is Nothing, String.Empty, cell.FormattedValue.ToString())
                Next
                table.Rows.Add(values)
            Next
            Return table
        End Function

        ''' <summary>
        ''' Writes the grid in the format named by fileFormat and gives the file extension used.
        ''' </summary>
        Public Shared Function Write(ByVal grid As DataGridView, ByVal stream As Stream, ByVal fileFormat As String) As String
            Dim table As DataTable = ToTable(grid)
            Dim format As String = If(fileFormat, String.Empty).ToLowerInvariant()
            If format.Contains("xlsx") Then
                WriteWorkbook(table, New NPOI.XSSF.UserModel.XSSFWorkbook(), stream)
                Return ".xlsx"
            ElseIf format.Contains("xls") OrElse format.Contains("excel") Then
                WriteWorkbook(table, New HSSFWorkbook(), stream)
                Return ".xls"
            ElseIf format.Contains("csv") Then
                WriteCsv(table, stream)
                Return ".csv"
            Else
                Using document As New CrystalDecisions.CrystalReports.Engine.ReportDocument()
                    document.SetDataSource(table)
                    Using pdf As Stream = document.ExportToStream(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat)
                        pdf.CopyTo(stream)
                    End Using
                End Using
                Return ".pdf"
            End If
        End Function

        Private Shared Sub WriteWorkbook(ByVal table As DataTable, ByVal workbook As IWorkbook, ByVal stream As Stream)
            Dim sheet As ISheet = workbook.CreateSheet(table.TableName)
            Dim header As IRow = sheet.CreateRow(0)
            For index As Integer = 0 To table.Columns.Count - 1
                header.CreateCell(index).SetCellValue(table.Columns(index).ColumnName)
            Next
            For rowIndex As Integer = 0 To table.Rows.Count - 1
                Dim sheetRow As IRow = sheet.CreateRow(rowIndex + 1)
                For index As Integer = 0 To table.Columns.Count - 1
                    Dim text As String = CStr(table.Rows(rowIndex)(index))
                    Dim number As Double
                    If text.Length > 0 AndAlso Double.TryParse(text, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands,
                                                               Globalization.CultureInfo.CurrentCulture, number) Then
                        sheetRow.CreateCell(index).SetCellValue(number)
                    Else
                        sheetRow.CreateCell(index).SetCellValue(text)
                    End If
                Next
            Next
            Using buffer As New MemoryStream()
                workbook.Write(buffer, True)
                buffer.Position = 0
                buffer.CopyTo(stream)
            End Using
        End Sub

        Private Shared Sub WriteCsv(ByVal table As DataTable, ByVal stream As Stream)
            Dim text As New System.Text.StringBuilder
            Dim quote As Func(Of String, String) = Function(value) """" & value.Replace("""", """""") & """"
            text.AppendLine(String.Join(",", table.Columns.Cast(Of DataColumn)().Select(Function(c) quote(c.ColumnName))))
            For Each row As DataRow In table.Rows
                text.AppendLine(String.Join(",", row.ItemArray.Select(Function(v) quote(CStr(v)))))
            Next
            Dim bytes() As Byte = New System.Text.UTF8Encoding(True).GetPreamble().Concat(System.Text.Encoding.UTF8.GetBytes(text.ToString())).ToArray()
            stream.Write(bytes, 0, bytes.Length)
        End Sub

    End Class

End Namespace
