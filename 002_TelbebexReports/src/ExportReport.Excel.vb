Imports Telbebex.Common
Imports Telbebex.Resources

Partial Public Class ExportReport

    ''' <summary>
    ''' Writes the grid of the export in progress (m_ExportDataGridView, set by Export) to an Excel
    ''' 97 workbook, the temporary file CreateExcelFileAndChangeFormat converts to CSV, PDF, HTML or
    ''' OpenOffice from its first worksheet. Row 1 holds the header texts of the visible columns in
    ''' display order; each shown grid row follows in the grid's order, so the current sort and
    ''' filter apply. A total row (IsTotal = 1) takes the bold header look and the localized total
    ''' label in its first cell, as in ExportToExcelByPages.
    ''' With forPDF False numeric columns are written as numbers in the configured precision and
    ''' the columns are fitted to their texts; with forPDF True every cell is written as the grid
    ''' shows it and the columns take the grid's widths, so the printed page looks like the grid.
    ''' Errors are left to the caller, which reports them.
    ''' </summary>
    Private Shared Sub ExportToExcel(ByVal excelFile As String, ByVal forPDF As Boolean)
        Dim excelEngine As New xlsgen.CoXlsEngine
        Dim workbook As xlsgen.IXlsWorkbook = excelEngine.[New](excelFile)
        Dim columns As New List(Of DataGridViewColumn)

        Try
            For Each column As DataGridViewColumn In m_ExportDataGridView.Columns
                If column.Visible Then columns.Add(column)
            Next
            columns.Sort(Function(a, b) a.DisplayIndex.CompareTo(b.DisplayIndex))

            Dim mySheet As xlsgen.IXlsWorksheet = workbook.AddWorksheet("Telbebex")
            Dim headerStyle As xlsgen.IXlsStyle = mySheet.NewStyle()
            headerStyle.Font.Bold = True
            headerStyle.Pattern.BackgroundColor = 14145495
            headerStyle.Apply()
            For columnIndex As Integer = 0 To columns.Count - 1
                mySheet(1, columnIndex + 1) = columns(columnIndex).HeaderText
            Next

            Dim rowIndex As Integer = 1
            For Each gridRow As DataGridViewRow In m_ExportDataGridView.Rows
                ' (Under Mono a bound grid shows one more row, bound to nothing, after a view's pending new row.)
                If gridRow.IsNewRow OrElse Not gridRow.Visible OrElse (m_ExportDataGridView.DataSource IsNot Nothing AndAlso gridRow.DataBoundItem Is Nothing) Then Continue For
                rowIndex += 1
                Dim rowView As DataRowView = TryCast(gridRow.DataBoundItem, DataRowView)
                Dim isTotal As Boolean = rowView IsNot Nothing AndAlso rowView.DataView.Table.Columns.Contains("IsTotal") AndAlso
                                         Not IsDBNull(rowView("IsTotal")) AndAlso CInt(rowView("IsTotal")) = 1

                For columnIndex As Integer = 0 To columns.Count - 1
                    Dim cell As DataGridViewCell = gridRow.Cells(columns(columnIndex).Index)
                    Dim value As Object = cell.Value
                    If isTotal Then headerStyle.Apply() Else mySheet.NewStyle().Apply()

                    If Not forPDF AndAlso value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso
                       (TypeOf value Is Double OrElse TypeOf value Is Decimal OrElse TypeOf value Is Single OrElse
                        TypeOf value Is Integer OrElse TypeOf value Is Long OrElse TypeOf value Is Short OrElse TypeOf value Is Byte) Then
                        If TypeOf value Is Integer OrElse TypeOf value Is Short OrElse TypeOf value Is Byte Then
                            mySheet.Number(rowIndex, columnIndex + 1) = CInt(value)
                        Else
                            If columns(columnIndex).Name.ToLower.Contains("qtty") Then
                                ApplyCellStyleFormat(mySheet, m_config.QttyFormat, False, isTotal)
                            ElseIf Not TypeOf value Is Long Then
                                ApplyCellStyleFormat(mySheet, m_config.PriceFormat, True, isTotal)
                            End If
                            mySheet.Float(rowIndex, columnIndex + 1) = CDbl(value)
                        End If
                    Else
                        Dim shown As Object = cell.FormattedValue
                        mySheet(rowIndex, columnIndex + 1) = If(shown Is Nothing, String.Empty, shown.ToString())
                    End If
                Next
                If isTotal Then
                    headerStyle.Apply()
                    mySheet(rowIndex, 1) = Dictionary.GetResource("strTotal")
                End If
            Next

            If columns.Count > 0 Then
                If forPDF Then
                    For columnIndex As Integer = 0 To columns.Count - 1
                        ' Grid pixels to characters of about 7 pixels.
                        mySheet.Columns(String.Format("{0}:{0}", columnIndex + 1)).Width = Math.Max(1, columns(columnIndex).Width / 7)
                    Next
                Else
                    mySheet.Columns("1:" & columns.Count.ToString).AutoFit = True
                End If
            End If

            workbook.Close()
            workbook = Nothing
        Finally
            If workbook IsNot Nothing Then workbook.Close()
            If Runtime.InteropServices.Marshal.IsComObject(excelEngine) Then Runtime.InteropServices.Marshal.ReleaseComObject(excelEngine)
        End Try
    End Sub

End Class
