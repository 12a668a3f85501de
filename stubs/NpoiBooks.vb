' Shared helpers of the stand-ins (not a stand-in itself): workbooks through NuGet NPOI (xls and xlsx), used by the
' xlsgen, Excel and ReportViewer stand-ins.
Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

Namespace StandIns

    Friend Module NpoiBooks

        Function OpenBook(ByVal path As String) As IWorkbook
            Using fs As FileStream = File.OpenRead(path)
                Return WorkbookFactory.Create(fs)
            End Using
        End Function

        ''' <summary>An empty workbook of the file's kind: xlsx for ".xlsx", xls otherwise.</summary>
        Function NewBook(ByVal path As String) As IWorkbook
            If IO.Path.GetExtension(path).ToLowerInvariant() = ".xlsx" Then Return New XSSFWorkbook()
            Return New HSSFWorkbook()
        End Function

        Sub SaveBook(ByVal book As IWorkbook, ByVal path As String)
            Using ms As New MemoryStream()
                book.Write(ms, True)
                File.WriteAllBytes(path, ms.ToArray())
            End Using
        End Sub

        Function BookBytes(ByVal book As IWorkbook) As Byte()
            Using ms As New MemoryStream()
                book.Write(ms, True)
                Return ms.ToArray()
            End Using
        End Function

        ''' <summary>A sheet name Excel accepts and the book does not have yet.</summary>
        Function SheetName(ByVal book As IWorkbook, ByVal name As String) As String
            Dim clean As String = New String(If(name, "Sheet").Select(Function(ch) If("\/?*[]:".Contains(ch), "_"c, ch)).ToArray())
            If clean.Trim() = "" Then clean = "Sheet"
            Dim result As String = Left(clean, 31)
            Dim n As Integer = 1
            Do While book.GetSheet(result) IsNot Nothing
                n += 1
                result = Left(clean, 26) & " (" & n & ")"
            Loop
            Return result
        End Function

        Function GetCell(ByVal sheet As ISheet, ByVal row As Integer, ByVal col As Integer) As ICell
            Dim r As IRow = If(sheet.GetRow(row), sheet.CreateRow(row))
            Return If(r.GetCell(col), r.CreateCell(col))
        End Function

        ''' <summary>Writes a value: numbers as numbers, dates as text, anything else as text.</summary>
        Sub SetValue(ByVal cell As ICell, ByVal value As Object)
            If value Is Nothing OrElse IsDBNull(value) Then
                cell.SetCellValue("")
            ElseIf TypeOf value Is Boolean Then
                cell.SetCellValue(CBool(value))
            ElseIf TypeOf value Is String OrElse TypeOf value Is Date OrElse Not IsNumeric(value) Then
                cell.SetCellValue(PlainOutput.CellText(value))
            Else
                cell.SetCellValue(CDbl(value))
            End If
        End Sub

        Function CellText(ByVal cell As ICell) As String
            If cell Is Nothing Then Return ""
            Return New DataFormatter() With {.UseCachedValuesForFormulaCells = True}.FormatCellValue(cell)
        End Function

        Function LastColumn(ByVal sheet As ISheet) As Integer
            Dim last As Integer = -1
            For r As Integer = sheet.FirstRowNum To sheet.LastRowNum
                If sheet.GetRow(r) IsNot Nothing Then last = Math.Max(last, sheet.GetRow(r).LastCellNum - 1)
            Next
            Return last
        End Function

        ''' <summary>The cell texts of a sheet row by row (from row 0 and column 0).</summary>
        Function SheetRows(ByVal sheet As ISheet) As List(Of String())
            Dim rows As New List(Of String())
            Dim cols As Integer = LastColumn(sheet) + 1
            For r As Integer = 0 To sheet.LastRowNum
                Dim row As IRow = sheet.GetRow(r)
                rows.Add(Enumerable.Range(0, cols).Select(Function(c) If(row Is Nothing, "", CellText(row.GetCell(c)))).ToArray())
            Next
            Return rows
        End Function

        ''' <summary>The visible sheets as padded text lines, each sheet under its name.</summary>
        Function BookLines(ByVal book As IWorkbook) As List(Of String)
            Dim lines As New List(Of String)
            For i As Integer = 0 To book.NumberOfSheets - 1
                If book.IsSheetHidden(i) Then Continue For
                If lines.Count > 0 Then lines.Add("")
                lines.Add("[" & book.GetSheetName(i) & "]")
                lines.AddRange(PlainOutput.Grid(SheetRows(book.GetSheetAt(i))))
            Next
            Return lines
        End Function

        ''' <summary>Writes a table (header row, then rows) from the given row on; returns the row after it.</summary>
        Function WriteTable(ByVal sheet As ISheet, ByVal startRow As Integer, ByVal table As DataTable) As Integer
            For c As Integer = 0 To table.Columns.Count - 1
                SetValue(GetCell(sheet, startRow, c), table.Columns(c).ColumnName)
            Next
            For r As Integer = 0 To table.Rows.Count - 1
                For c As Integer = 0 To table.Columns.Count - 1
                    SetValue(GetCell(sheet, startRow + 1 + r, c), table.Rows(r)(c))
                Next
            Next
            Return startRow + 1 + table.Rows.Count
        End Function

        ''' <summary>Copies cell values (and, within one book, styles) and column widths to another sheet.</summary>
        Sub CopySheet(ByVal source As ISheet, ByVal target As ISheet)
            Dim sameBook As Boolean = source.Workbook Is target.Workbook
            For r As Integer = 0 To source.LastRowNum
                Dim row As IRow = source.GetRow(r)
                If row Is Nothing Then Continue For
                For Each cell As ICell In row.Cells
                    Dim copy As ICell = GetCell(target, r, cell.ColumnIndex)
                    Select Case If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
                        Case CellType.Numeric : copy.SetCellValue(cell.NumericCellValue)
                        Case CellType.Boolean : copy.SetCellValue(cell.BooleanCellValue)
                        Case CellType.String : copy.SetCellValue(cell.StringCellValue)
                    End Select
                    If sameBook Then copy.CellStyle = cell.CellStyle
                Next
            Next
            For c As Integer = 0 To LastColumn(source)
                target.SetColumnWidth(c, source.GetColumnWidth(c))
            Next
        End Sub

    End Module

End Namespace
