' Writes the rows of a DataGridView whose DataSource is a DataView to a file, and picks the format
' from the target path's extension. Export stores the grid, database and configuration in Shared
' fields and then dispatches. .xls and .xlsx are written sheet by sheet through the xlsgen engine.
' .doc and .txt are built from the headers and values that Init collects. .csv, .pdf, .xml, .html
' and .ods first produce a temporary workbook and then convert or replace it. All state lives in
' Shared fields, so each call overwrites what the previous one set, and those fields must be
' assigned before any writer runs.
Imports Telbebex.Common
Imports Telbebex.Setup
Imports Telbebex.Data
Imports System.IO
Imports System.Data.OleDb
Imports Telbebex.Controls
Imports Telbebex.Resources
Imports Telbebex.WarehousePro.Entities.Groups

Partial Public Class ExportReport
    Implements IDisposable

#Region "Constants and Fields"

    ''' <summary>
    ''' The grid being exported. Export sets it, and every writer reads it for columns, the bound
    ''' DataView and the caption of its grandparent control.
    ''' </summary>
    Private Shared m_ExportDataGridView As DataGridView
    ''' <summary>
    ''' Supplies QttyFormat and PriceFormat, which set the number formats of Double and Decimal
    ''' cells in the paged Excel export.
    ''' </summary>
    Private Shared m_config As Configuration
    ''' <summary>
    ''' Init sets this to 1 for MiddleLeft, 3 for MiddleCenter and 4 for MiddleRight. Other
    ''' alignments leave it unchanged, so after the loop it reflects the last visible column that
    ''' matched one of these.
    ''' </summary>
    Private Shared m_alignment As Integer
    ''' <summary>
    ''' Header texts of the visible columns in display order, filled by Init. ExportToTextFile
    ''' shortens long entries in place.
    ''' </summary>
    Private Shared m_ColHeaders() As String
    Private Shared m_DataView As DataView
    Private Shared m_RowContent() As String
    ''' <summary>
    ''' Count of visible columns from Init. ExportToHTML and ExportToXML subtract one when the data
    ''' has an IsTotal column.
    ''' </summary>
    Private Shared m_ColCount As Integer = 0
    Private Shared m_ColumnIndex As Integer

    ''' <summary>
    ''' Visible columns in display order, built by Init or rebuilt by ExportToExcelByPages. Index i
    ''' here lines up with m_ColHeaders(i) and with column i of the projected table in the paged
    ''' export.
    ''' </summary>
    Private Shared columnsListByDisplayIndex As List(Of DataGridViewColumn)
    ''' <summary>
    ''' Passed to GroupsService so that group codes can be turned into full group paths.
    ''' </summary>
    Private Shared dbConnection As Database

#End Region

#Region "Constructors"
    'Default Conctructor
    Public Sub New()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Rebuilds the shared column state from m_ExportDataGridView: the visible columns sorted by
    ''' DisplayIndex, their count, their headers and the bound DataView. Failures are reported
    ''' through ErrorReport and not thrown, so a caller carries on with whatever state was already
    ''' set. Example: visible columns at display positions 2, 0 and 1 are stored in order 0, 1, 2.
    ''' </summary>
    Private Shared Sub Init()
        Try
            ' The visible columns in display order, as the Excel export keeps them.
            columnsListByDisplayIndex = m_ExportDataGridView.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
            m_ColCount = columnsListByDisplayIndex.Count
            ' With no visible columns this gives an empty array (0 To -1), and the loop below does
            ' not run.
            ReDim m_ColHeaders(0 To m_ColCount - 1)
            ' Throws InvalidCastException, which the Catch below handles, when the DataSource is
            ' not a DataView.
            m_DataView = CType(m_ExportDataGridView.DataSource, DataView)
            ReDim m_RowContent(0 To m_DataView.Count - 1)
            For columnIndex As Integer = 0 To m_ColCount - 1
                'Get Alignment
                Select Case columnsListByDisplayIndex(columnIndex).DefaultCellStyle.Alignment
                    Case DataGridViewContentAlignment.MiddleLeft
                        m_alignment = 1
                    Case DataGridViewContentAlignment.MiddleCenter
                        m_alignment = 3
                    Case DataGridViewContentAlignment.MiddleRight
                        m_alignment = 4
                End Select

                m_ColHeaders(columnIndex) = columnsListByDisplayIndex(columnIndex).HeaderText
            Next

        Catch ex As Exception
            ErrorReport.ShowError(ex, "Export.Init ", "")
        End Try
    End Sub

#End Region

#Region "IDisposable"

    Private disposed As Boolean = False

    ''' <summary>
    ''' Nothing is released here; only the flag is set. All data the class uses sits in Shared
    ''' fields, which disposing an instance does not touch.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    Private Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
        End If
        disposed = True
    End Sub

#End Region

    ''' <summary>
    ''' Entry point for every format. The extension is matched against the listed strings, which
    ''' include the dot. An extension that matches none leaves pdfFlag False, so nothing is written
    ''' or opened.
    ''' </summary>
    Public Shared Sub Export(db As Database, FullPath As String, reportCaption As String, dg As DataGridView, config As Configuration)
        Dim pdfFlag As Boolean

        Dim dotPos As Integer = FullPath.IndexOf(".")  'Gets position of dot
        ' These Shared fields must be set before any writer is called, because the writers read
        ' them instead of taking parameters.
        m_ExportDataGridView = dg
        dbConnection = db
        m_config = config

        Dim inFile As FileInfo = New FileInfo(FullPath)

        ' Paired with Busy(False) at the end. ExportToExcelByPages also sets Busy itself and
        ' clears it in its Finally, before this method opens the file.
        CommonModule.Busy(True)

        Select Case inFile.Extension
            Case ".xls"
                ' rowsPerPage caps each worksheet at the row limit of the format: 65,536 rows for
                ' .xls and 1,048,576 for .xlsx.
                pdfFlag = ExportToExcelByPages(FullPath, reportCaption, 65536)

            Case ".xlsx"
                pdfFlag = ExportToExcelByPages(FullPath, reportCaption, 1048576)

            Case ".doc"
                pdfFlag = ExportToWord(FullPath)

            Case ".txt"
                pdfFlag = ExportToTextFile(FullPath)

            Case ".csv"
                pdfFlag = CreateExcelFileAndChangeFormat(ExportType.CSV, FullPath)

            Case ".pdf"
                pdfFlag = CreateExcelFileAndChangeFormat(ExportType.PDF, FullPath)

            Case ".xml"
                pdfFlag = CreateExcelFileAndChangeFormat(ExportType.XML, FullPath)

            Case ".html"
                pdfFlag = CreateExcelFileAndChangeFormat(ExportType.HTML, FullPath)
            Case ".ods"
                pdfFlag = CreateExcelFileAndChangeFormat(ExportType.OpenOffice, FullPath)
        End Select

        ' pdfFlag holds the success result for every format, not only PDF. On success the file
        ' opens in its associated application. A Win32Exception, such as no application being
        ' registered for the extension, only shows a warning, and the file stays on disk.
        If pdfFlag = True Then
            Try
                System.Diagnostics.Process.Start(FullPath)
            Catch excProc As System.ComponentModel.Win32Exception
                MIMessageBox.Show(Dictionary.GetResource("strCannotStartProcess"),
                                  Dictionary.GetResource("strAttention"),
                                  MIMessageBox.MIMessageBoxButtons.OK,
                                  MIMessageBox.MIMessageBoxIcon.Warning)
            Catch exc As Exception
                ErrorReport.ShowError(exc, "ExportToExcel_New", Dictionary.GetResource("strExportError"))
            End Try
        End If

        CommonModule.Busy(False)
    End Sub

    ''' <summary>
    ''' Creates a new style on the worksheet, sets its number format from the precision setting, and
    ''' applies it just before the caller writes the cell. isPriceFormat matters only for DEFAULT,
    ''' giving "0.00" for prices and "0.000" otherwise. A precision not listed leaves the format
    ''' unset. Example: THREE gives "0.000", so 2.5 shows as 2.500.
    ''' </summary>
    Private Shared Sub ApplyCellStyleFormat(ByRef worksheet As xlsgen.IXlsWorksheet, format As Configuration.TNumericPrecision, isPriceFormat As Boolean, Optional isHeader As Boolean = False)
        Dim style As xlsgen.IXlsStyle = Nothing
        style = worksheet.NewStyle()

        Select Case format
            Case Configuration.TNumericPrecision.TWO
                style.Format = "0.00000"
            Case Configuration.TNumericPrecision.ONE
                style.Format = "0.0000"
            Case Configuration.TNumericPrecision.NONE
                style.Format = "0"
            Case Configuration.TNumericPrecision.ONE_POINT
                style.Format = "0.0"
            Case Configuration.TNumericPrecision.FIVE
                style.Format = "0.000000"
            Case Configuration.TNumericPrecision.DEFAULT
                If isPriceFormat Then
                    style.Format = "0.00"
                Else
                    style.Format = "0.000"
                End If
            Case Configuration.TNumericPrecision.THREE
                style.Format = "0.000"
            Case Configuration.TNumericPrecision.FOUR
                style.Format = "0.00"
        End Select

        ' Header mode adds the same bold 11 pt shaded look as the column header row, which is how
        ' total rows get their look.
        If isHeader Then
            style.Font.Bold = True
            style.Font.Name = "Calibri"
            style.Font.Size = 11
            style.Pattern.BackgroundColor = 14145495
        End If

        style.Apply()

    End Sub

    ''' <summary>
    ''' Fills rows 2 and 3 of a new sheet. Row 2, column 1 holds the caption of the grid's
    ''' grandparent in bold 14 pt. Row 3 holds each visible column header from column 1 on, in
    ''' display order. It returns 3, the last header row, and the caller increments before writing,
    ''' so data starts at row 4.
    ''' </summary>
    Private Shared Function InsertHeader(ByRef worksheet As xlsgen.IXlsWorksheet, ByRef styleHeader As xlsgen.IXlsStyle) As Integer
        Dim columnIndex As Short

        styleHeader.Font.Bold = True
        styleHeader.Font.Name = "Calibri"
        styleHeader.Font.Size = 14
        styleHeader.Apply()

        ' The caption is written only when the grid has a grandparent control.
        If Not IsNothing(m_ExportDataGridView.Parent.Parent) Then worksheet(2, 1) = m_ExportDataGridView.Parent.Parent.Text
        ' styleHeader is ByRef, so the caller's totalStyle ends up as this bold, shaded style.
        ' Total rows later reuse it.
        styleHeader = worksheet.NewStyle()
        styleHeader.Font.Bold = True
        styleHeader.Font.Name = "Calibri"
        styleHeader.Font.Size = 11
        styleHeader.Pattern.BackgroundColor = 14145495
        styleHeader.Apply()

        columnIndex = 0
        For Each colum As DataGridViewColumn In columnsListByDisplayIndex
            columnIndex += 1
            worksheet(3, columnIndex) = colum.HeaderText
        Next
        ' A fresh default style is applied so that data cells written next do not inherit the
        ' header look.
        worksheet.NewStyle().Apply()

        Return 3
    End Function

    ''' <summary>
    ''' Exports the given datagridview to an Excel file by pages. It is
    ''' necessary when we have a very big data to export and we know that
    ''' an Excel sheet can hold 1 048 576 rows. Export each thousand of
    ''' records and start a new page when excel file records are more
    ''' than the limit of a sheet.
    ''' </summary>
    ''' <param name="excelFile">The excel file name</param>
    ''' <param name="sheetName">The excel sheet name</param>
    ''' <param name="rowsPerPage">A parameter that can specify the number
    ''' of rows per page/sheet in the Excel file (default at max row count
    ''' that Excel can hold)</param>
    ''' <returns>Returns boolean True if the export was succeded, False
    ''' otherwise.</returns>
    ''' <remarks></remarks>
    Public Shared Function ExportToExcelByPages(ByVal excelFile As String, sheetName As String, Optional ByVal rowsPerPage As Integer = 1048576) As Boolean

        Dim excelEngine As xlsgen.IXlsEngine = Nothing
        Dim workbook As xlsgen.IXlsWorkbook = Nothing
        Dim mySheet As xlsgen.IXlsWorksheet = Nothing

        Dim sourceView As DataView = CType(m_ExportDataGridView.DataSource, DataView)
        ' Used only to decide whether sheet names get a " Page n" suffix. Example: 70,000 rows
        ' with rowsPerPage 65,536 gives Floor(1.07) + 1 = 2.
        Dim numberOfPages As Integer = Math.Floor(sourceView.Count / rowsPerPage) + 1
        Dim rowIndex As Integer,
            rowCounter As Integer,
            page As Short = 0,
            logicalSortedColumns As SortedList

        Try
            CommonModule.Busy(True)
            excelEngine = New xlsgen.CoXlsEngine
            workbook = excelEngine.[New](excelFile)

            ' Keyed by DisplayIndex, which is distinct for each column of a grid, so Values yields
            ' the columns in display order. The constructor argument only sets the initial
            ' capacity.
            logicalSortedColumns = New SortedList(m_ExportDataGridView.Columns.GetColumnCount(DataGridViewElementStates.None))

            For Each col As DataGridViewColumn In m_ExportDataGridView.Columns
                logicalSortedColumns.Add(col.DisplayIndex, col)
            Next

            Dim lstSelectColumnsName As New List(Of String)
            columnsListByDisplayIndex = New List(Of DataGridViewColumn)

            For Each column As DataGridViewColumn In logicalSortedColumns.Values
                If column.Visible Then
                    columnsListByDisplayIndex.Add(column)
                    lstSelectColumnsName.Add(column.Name)
                End If
            Next

            ' recordset projects the source view onto the visible columns' names in display order,
            ' keeping the view's sort and filter. Its column i therefore matches
            ' columnsListByDisplayIndex(i). Every visible column's Name must exist in the source
            ' table, or ToTable throws.
            Dim columnIndex As Short = 0,
                value As Object,
                recordset As New DataView(sourceView.ToTable(False, lstSelectColumnsName.ToArray)),
                partnerGroupMangerEntities As New GroupsService(dbConnection, "partners"),
                itemGroupMangerEntities As New GroupsService(dbConnection, "goods"),
                valueType As System.Type,
                totalStyle As xlsgen.IXlsStyle = Nothing,
                containsTotal As Boolean = sourceView.Table.Columns.Contains("IsTotal"),
                isTotal As Boolean,
                rowsPerSheet As Integer = 65000

            ' The later checks override the earlier ones, so larger row counts get smaller reopen
            ' intervals. Example: 120,000 rows pass the 80,000, 90,000 and 100,000 checks and end
            ' at 10,000.
            If recordset.Table.Rows.Count > 80000 Then rowsPerSheet = 50000
            If recordset.Table.Rows.Count > 90000 Then rowsPerSheet = 20000
            If recordset.Table.Rows.Count > 100000 Then rowsPerSheet = 10000
            If recordset.Table.Rows.Count > 150000 Then rowsPerSheet = 5000
            If recordset.Table.Rows.Count > 200000 Then rowsPerSheet = 1000

            For rowCounter = 0 To recordset.Table.Rows.Count - 1

                ' At each multiple of rowsPerSheet of the sheet-relative row number, headers
                ' included, the workbook is closed, which writes it to disk. It is then reopened
                ' with a new engine, and the current sheet is selected again by its page number.
                ' Sheets are added in page order from 1, so Item(page) finds the right one.
                If page > 0 AndAlso
                        rowIndex Mod rowsPerSheet = 0 AndAlso
                        Not workbook Is Nothing And rowIndex > 0 Then

                    workbook.Close()
                    If System.Runtime.InteropServices.Marshal.IsComObject(excelEngine) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(excelEngine)
                    excelEngine = Nothing
                    excelEngine = New xlsgen.CoXlsEngine

                    workbook = excelEngine.Open(excelFile, excelFile)
                    mySheet = workbook.Item(page)

                End If

                ' rowIndex is 0 before the first record, which starts sheet 1. After that a new
                ' sheet starts once the last written row equals rowsPerPage. Example: with 65,536,
                ' rows 4 to 65,536 hold 65,533 records, and the next record goes to a new sheet.
                If (rowIndex Mod rowsPerPage = 0) Then

                    ' Autofits the sheet being left before moving on. The last sheet is autofitted
                    ' after the loop.
                    If Not mySheet Is Nothing Then mySheet.Columns("1:" & lstSelectColumnsName.Count.ToString).AutoFit = True
                    page += 1
                    mySheet = workbook.AddWorksheet("Telbebex" & If(numberOfPages > 1, " Page " & page.ToString, String.Empty))

                    ' totalStyle is created on the new sheet and then replaced, through the ByRef
                    ' parameter, by the header style inside InsertHeader.
                    totalStyle = mySheet.NewStyle()
                    rowIndex = InsertHeader(mySheet, totalStyle)

                End If

                rowIndex += 1

                'Apply total format
                isTotal = (containsTotal AndAlso CType(sourceView.Item(rowCounter)("IsTotal"), Boolean))
                If isTotal AndAlso Not totalStyle Is Nothing Then totalStyle.Apply()

                columnIndex = 0
                For Each columnData As DataColumn In recordset.Table.Columns
                    value = recordset.Table.Rows(rowCounter).Item(columnData)

                    ' A null is written as an empty string in the row's style, and the
                    ' type-specific formatting is skipped.
                    If IsDBNull(value) Then
                        If isTotal Then
                            totalStyle.Apply()
                        Else
                            mySheet.NewStyle().Apply()
                        End If
                        mySheet(rowIndex, columnIndex + 1) = String.Empty
                        columnIndex += 1
                        Continue For
                    End If

                    ' The write path is chosen from the grid column's ValueType, not from the
                    ' DataColumn type.
                    valueType = columnsListByDisplayIndex(columnIndex).ValueType

                    If valueType Is GetType(Int32) Then '  32 bit integer
                        If isTotal Then
                            totalStyle.Apply()
                        Else
                            mySheet.NewStyle().Apply()
                        End If
                        mySheet.Number(rowIndex, columnIndex + 1) = CInt(value)

                    ElseIf valueType Is GetType(Double) _
                        OrElse valueType Is GetType(Decimal) Then
                        ' Quantity columns, whose name contains "qtty", use QttyFormat. Other
                        ' numeric columns use PriceFormat. Total rows get the bold, shaded
                        ' variant.
                        If isTotal Then

                            If columnsListByDisplayIndex(columnIndex).Name.ToLower.Contains("qtty") Then
                                ApplyCellStyleFormat(mySheet, m_config.QttyFormat, False, True)
                            Else
                                ApplyCellStyleFormat(mySheet, m_config.PriceFormat, True, True)
                            End If
                            mySheet.Float(rowIndex, columnIndex + 1) = CDbl(value)

                        Else

                            If columnsListByDisplayIndex(columnIndex).Name.ToLower.Contains("qtty") Then
                                ApplyCellStyleFormat(mySheet, m_config.QttyFormat, False, False)
                                mySheet.Float(rowIndex, columnIndex + 1) = CDbl(value)
                            Else
                                ' Written as text, zero-padded to 10 characters: 12345 becomes
                                ' "0000012345". A value longer than 10 characters keeps only its
                                ' last 10.
                                If columnsListByDisplayIndex(columnIndex).Name.ToLower.Contains("invoiceacct") Then
                                    mySheet.Item(rowIndex, (columnIndex + 1)) = Right(StrDup((10), "0") & value, 10)
                                Else
                                    ApplyCellStyleFormat(mySheet, m_config.PriceFormat, True, False)
                                    mySheet.Float(rowIndex, columnIndex + 1) = CDbl(value)
                                End If

                            End If
                        End If

                    ElseIf valueType Is GetType(Long) Then

                        'Exports the Reference text
                        If isTotal Then
                            totalStyle.Apply() 'Apply the total style
                            ' Long values are written through CInt. A value outside the Int32
                            ' range throws OverflowException, and the export then fails through
                            ' the general handler.
                            mySheet.Number(rowIndex, columnIndex + 1) = CInt(value)
                        Else
                            If columnsListByDisplayIndex(columnIndex).Name.ToLower.Contains("invoiceacct") Then
                                mySheet.Item(rowIndex, (columnIndex + 1)) = Right(StrDup((10), "0") & value, 10)
                            Else
                                mySheet.NewStyle().Apply()
                                mySheet.Number(rowIndex, columnIndex + 1) = CInt(value)
                            End If
                        End If
                    Else
                        If isTotal Then
                            totalStyle.Apply()
                        Else
                            mySheet.NewStyle().Apply()
                        End If

                        ' Other types are written as text. For PartnerGroupName and GroupName
                        ' columns, the cell instead shows the full group path, looked up by the
                        ' code in the bound row, but only when that code column exists.
                        Dim bolGroupPathSet As Boolean = False
                        'Replace group code with group path
                        Dim dataViewRow As DataRowView = CType(m_ExportDataGridView.Rows(rowCounter).DataBoundItem, DataRowView)

                        Select Case m_ExportDataGridView.Columns(columnsListByDisplayIndex(columnIndex).Index).Name
                            Case "PartnerGroupName"
                                If dataViewRow.DataView.Table.Columns.Contains("PartnerGroupCode") Then
                                    bolGroupPathSet = True
                                    mySheet(rowIndex, (columnIndex + 1)) = partnerGroupMangerEntities.GetGroupPathByCode(CStr(dataViewRow("PartnerGroupCode")))
                                End If
                            Case "GroupName"
                                If dataViewRow.DataView.Table.Columns.Contains("ItemGroupCode") Then
                                    bolGroupPathSet = True
                                    mySheet(rowIndex, (columnIndex + 1)) = itemGroupMangerEntities.GetGroupPathByCode(CStr(dataViewRow("ItemGroupCode")))
                                End If
                            Case Else
                                bolGroupPathSet = False
                        End Select

                        If Not bolGroupPathSet Then
                            mySheet(rowIndex, (columnIndex + 1)) = CStr(value)
                        End If
                    End If

                    columnIndex += 1
                Next
                ' Total rows get the localized total label in column 1, overwriting the value
                ' written there.
                If isTotal Then mySheet(rowIndex, 1) = Dictionary.GetResource("strTotal")
            Next

            ' With no rows, no sheet was ever created, so mySheet is Nothing here. The resulting
            ' exception makes the method return False.
            mySheet.Columns("1:" & lstSelectColumnsName.Count.ToString).AutoFit = True

            Try
                ' Closing writes the file. Clearing the reference keeps the Finally block from
                ' closing it a second time.
                If Not workbook Is Nothing Then workbook.Close()
                workbook = Nothing

            Catch ex As Exception
                workbook = Nothing
                Throw
            End Try
            Return True

        Catch exCOM As System.Runtime.InteropServices.COMException
            ErrorReport.ShowError(exCOM, "ExportToExcelNew.COMException", "")
            Dim message As String

            ' Matched on the message text, so only this HRESULT gets the specific message.
            If exCOM.Message.Contains("80040154") Then
                'COM Exception (Err HRESULT: 0x80040154)
                'This exception occurs when MS Excel is not installed or activated in
                'selected client profile. The solution is to activate Excel in the
                '"Microsoft Office 14" folder in Control Panel, Programs and Features, and
                'select "Change Feature Selection" and choose "Use the maximum available features"
                'option. 
                message = Dictionary.GetResource("strExcelComponentNotRegistered")
            Else
                message = Dictionary.GetResource("strExportError")
            End If
            MIMessageBox.Show(message,
                          Dictionary.GetResource("strAttention"),
                          MIMessageBox.MIMessageBoxButtons.OK,
                          MIMessageBox.MIMessageBoxIcon.Warning)
            Return False

        Catch exc As Exception
            ErrorReport.ShowError(exc, "Reports.ExportToExcelNew", "")
            MIMessageBox.Show(Dictionary.GetResource("strExportError"),
                          Dictionary.GetResource("strAttention"),
                          MIMessageBox.MIMessageBoxButtons.OK,
                          MIMessageBox.MIMessageBoxIcon.Warning)
            Return False

        Finally
            ' Runs on every path. It closes a workbook left open by an error, releases the COM
            ' engine and clears the busy state.
            If Not workbook Is Nothing Then workbook.Close()
            If Not excelEngine Is Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(excelEngine) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(excelEngine)
            CommonModule.Busy(False)
        End Try

    End Function

    ''' <summary>
    ''' This function creates a xls file and change the format
    ''' based on the user input.
    ''' </summary>
    ''' <param name="targetType">The user input type (Supported types CSV, PDF, XML, HTML, OpenOffice)</param>
    ''' <param name="exportFileName">The export file name</param>
    ''' <remarks></remarks>
    Private Shared Function CreateExcelFileAndChangeFormat(ByVal targetType As ExportType, ByVal exportFileName As String) As Boolean

        Dim excelEngine As xlsgen.CoXlsEngine = Nothing
        Dim workbook As xlsgen.IXlsWorkbook = Nothing
        Dim mySheet As xlsgen.IXlsWorksheet
        Dim tempFileName As String = String.Empty
        Dim rowIndex As Integer

        Try
            ' The temporary .xls gets a fresh GUID name in the target's folder. That folder must
            ' therefore be writable, and the Finally block deletes the file even when the export
            ' fails.
            tempFileName = Path.Combine(Path.GetDirectoryName(exportFileName), Guid.NewGuid().ToString() & ".xls")

            If targetType = ExportType.PDF Then
                ExportToExcel(tempFileName, True)
            Else
                ExportToExcel(tempFileName, False)
            End If

            excelEngine = New xlsgen.CoXlsEngine
            workbook = excelEngine.Open(tempFileName, tempFileName)
            ' Only the first sheet of the temporary workbook is converted.
            mySheet = workbook.Item(1)

            Select Case targetType
                Case ExportType.CSV

                    mySheet.Export.ExportAsCSV(exportFileName, 0)

                Case ExportType.PDF

                    ' Walks from the last column down to the second. At each column it inserts a
                    ' new column at that letter and narrows it to 0.75, leaving thin gaps between
                    ' the data columns. Going from right to left keeps the columns still to be
                    ' visited at their original letters. Example: column 3 gives code 67, which is
                    ' "C".
                    For columnIndex As Integer = mySheet.Dimensions.LastColumn To mySheet.Dimensions.FirstColumn + 1 Step -1
                        Dim columnPosition As String = GetExcelColumn(columnIndex + 64)

                        mySheet.Columns(String.Format("{0}:{0}", columnPosition)).Insert(1)
                        mySheet.Columns(String.Format("{0}:{0}", columnPosition)).Width = 0.75
                    Next

                    mySheet.Export.ExportAsPDF(exportFileName)

                Case ExportType.XML

                    ' XML is written from the grid's DataSet by ExportToXML, not from the
                    ' temporary workbook.
                    ExportToXML(exportFileName)

                Case ExportType.HTML

                    mySheet.Export.ExportAsHTML(exportFileName)

                Case ExportType.OpenOffice

                    ' Every used row gets height 13, and then row 1 gets 17.
                    For rowIndex = mySheet.Dimensions.FirstRow To mySheet.Dimensions.LastRow
                        mySheet.RowHeight(rowIndex) = 13
                    Next
                    mySheet.RowHeight(1) = 17

                    mySheet.Export.ExportAsOpenOfficeFormat(exportFileName)

            End Select

            Return True

        Catch exc As Exception
            ErrorReport.ShowError(exc, "Reports.ExportFromExcelFile", "")
            MIMessageBox.Show(Dictionary.GetResource("strExportError"),
                          Dictionary.GetResource("strAttention"),
                          MIMessageBox.MIMessageBoxButtons.OK,
                          MIMessageBox.MIMessageBoxIcon.Warning)
            Return False
        Finally
            If Not workbook Is Nothing Then workbook.Close()
            If Not excelEngine Is Nothing AndAlso Runtime.InteropServices.Marshal.IsComObject(excelEngine) Then Runtime.InteropServices.Marshal.ReleaseComObject(excelEngine)
            If IO.File.Exists(tempFileName) Then IO.File.Delete(tempFileName)
        End Try

    End Function

    ''' <summary>
    ''' Drives Word through late-bound automation, so Word must be installed for CreateObject to
    ''' succeed. It fills a table's header cells and also builds tab-separated, CRLF-terminated text
    ''' of the headers and every row. That text then replaces the range and is converted to a table.
    ''' On success the document is saved and Word is left open and visible.
    ''' </summary>
    Private Shared Function ExportToWord(ByVal FullPath As String) As Boolean
        Dim strValues As String = ""
        Dim Word As Object
        Dim Doc As Object
        Dim SelectedRange As Object
        Dim Col As Integer
        Dim TableObject As Object
        Dim rowIndex As Integer

        Try
            Init()
            Word = CreateObject("Word.Application")
            Doc = Word.Documents.Add
            SelectedRange = Doc.Range

            ' Word numbers a table's rows and columns from 1: the header row and one row per data
            ' row, one column per exported column.
            TableObject = Doc.Tables.Add(SelectedRange, m_DataView.Count + 1, m_ColCount)

            With TableObject


                ' The last column gets no trailing tab, so each line splits into exactly
                ' m_ColCount fields.
                For Col = 0 To m_ColCount - 1
                    If Col = m_ColCount - 1 Then
                        strValues += m_ColHeaders(Col)
                        TableObject.Cell(1, Col + 1).Range = m_ColHeaders(Col)
                        TableObject.Cell(1, Col + 1).Width = 40
                    Else
                        TableObject.Cell(1, Col + 1).Range = m_ColHeaders(Col)
                        TableObject.Cell(1, Col + 1).Width = 40
                        strValues += m_ColHeaders(Col) & vbTab
                    End If
                Next
                strValues += vbCrLf

                ' Values come from the bound view by each column's DataPropertyName, in display
                ' order.
                For rowIndex = 0 To m_DataView.Count - 1
                    For Col = 0 To m_ColCount - 1
                        If Col = m_ColCount - 1 Then
                            strValues = strValues & m_DataView(rowIndex)(columnsListByDisplayIndex(Col).DataPropertyName)
                        Else
                            strValues = strValues & m_DataView(rowIndex)(columnsListByDisplayIndex(Col).DataPropertyName) & vbTab
                        End If
                    Next
                    strValues += vbCrLf
                Next

            End With

            ' Setting Text replaces the whole range, the table added above included.
            ' ConvertToTable then splits each line into cells on tabs.
            SelectedRange.Text = strValues
            SelectedRange.ConvertToTable(vbTab)
            Word.DisplayAlerts = True
            ' True is returned only after SaveAs succeeds. Any failure before that shows the
            ' export error and returns False.
            Doc.SaveAs(FullPath)
            Word.Visible = True
            Return True
        Catch exc As Exception
            ErrorReport.ShowError(exc, "Export.ExportToWord", "")
            MIMessageBox.Show(Dictionary.GetResource("strExportError"),
                          Dictionary.GetResource("strAttention"),
                          MIMessageBox.MIMessageBoxButtons.OK,
                          MIMessageBox.MIMessageBoxIcon.Warning)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes an HTML table and then opens the file, even if writing failed part way. Cell widths
    ''' are percentages of the grid width: a 150-pixel column in a 600-pixel grid gets width=25%.
    ''' Blank values become &amp;nbsp so that their cells still render.
    ''' </summary>
    Private Shared Sub ExportToHTML(ByVal FullPath As String)

        Dim F As FileStream = New FileStream(FullPath, FileMode.Create, FileAccess.Write)
        Dim B As BufferedStream = New BufferedStream(F)
        Dim R As StreamWriter = New StreamWriter(B)

        Try
            Init()


            R.WriteLine("<html>")
            R.WriteLine("<head>")
            R.WriteLine("<title>")
            R.WriteLine("Test")
            R.WriteLine("</title>")
            R.WriteLine("</head>")
            R.WriteLine("<body>")

            R.WriteLine("<table border=1>")
            R.WriteLine("<tr>")


            ' Columns are taken by grid index from 0 up to m_ColCount - 1, so this drops the
            ' highest index from both loops.
            If m_DataView.Table.Columns.Contains("IsTotal") Then m_ColCount -= 1
            For columnIndex As Integer = 0 To m_ColCount - 1
                R.WriteLine("<td width={0}%><b>{1}</b></td>",
                            CInt(m_ExportDataGridView.Columns(columnIndex).Width / m_ExportDataGridView.Width * 100),
                            m_ColHeaders(columnIndex))
            Next
            R.WriteLine("</tr>")
            R.WriteLine()

            For rowIndex As Integer = 0 To m_DataView.Count - 1

                R.WriteLine("<tr>")

                For columnIndex As Integer = 0 To m_ColCount - 1
                    R.WriteLine("<td width={0}%>{1}</td>",
                                CInt(m_ExportDataGridView.Columns(columnIndex).Width / m_ExportDataGridView.Width * 100),
                                IIf(Trim(m_DataView(rowIndex)(m_ExportDataGridView.Columns(columnIndex).DataPropertyName).ToString) = "", "&nbsp", m_DataView(rowIndex)(m_ExportDataGridView.Columns(columnIndex).DataPropertyName)))
                Next

                R.WriteLine("</tr>")
                R.WriteLine()

            Next
            R.WriteLine("</table>")
            R.WriteLine("</hr>")
            R.WriteLine("</body>")
            R.WriteLine("</html>")

        Catch exc As Exception
            ErrorReport.ShowError(exc, "Export.ExportToHTML", "")
        Finally
            R.Close()
            System.Diagnostics.Process.Start(FullPath)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the whole DataSet behind the view's DataViewManager, with every table and row, not
    ''' just the view's filtered and sorted rows. Errors are only reported, so the caller still
    ''' returns True.
    ''' </summary>
    Private Shared Sub ExportToXML(ByVal fullpath As String)

        Try
            Init()
            If m_DataView.Table.Columns.Contains("IsTotal") Then m_ColCount -= 1
            m_DataView = CType(m_ExportDataGridView.DataSource, DataView)
            m_DataView.DataViewManager.DataSet.WriteXml(fullpath)
        Catch exc As Exception
            ErrorReport.ShowError(exc, "Export.ExportToXML", "")
        End Try


    End Sub

    ''' <summary>
    ''' Writes a fixed-width text table in which each column is 20 characters followed by "|". The
    ''' border repeats Chr(151) 21 × n times and ends in "|". Each data line starts with "|", so for
    ''' 3 columns the border and the data lines are both 64 characters long.
    ''' </summary>
    Private Shared Function ExportToTextFile(ByVal FullPath As String) As Boolean

        ' The file is opened before the Try, so a path that cannot be created throws to the caller
        ' and is not reported here.
        Dim F As FileStream = New FileStream(FullPath, FileMode.Create, FileAccess.Write)
        Dim R As StreamWriter = New StreamWriter(F)
        Dim str As String

        Try
            Init()


            R.Write(StrDup(20 * (m_ColCount) + m_ColCount, Chr(151)))
            R.WriteLine("|")

            For columnIndex As Integer = 0 To m_ColCount - 1
                If columnIndex = 0 Then
                    R.Write("|")
                End If
                ' Text longer than 19 characters is cut to its first 16 plus "...", making 19.
                ' Example: "Quarterly revenue total" becomes "Quarterly revenu...". Headers are
                ' shortened in m_ColHeaders itself.
                If m_ColHeaders(columnIndex).Length > 19 Then
                    m_ColHeaders(columnIndex) = m_ColHeaders(columnIndex).Substring(0, 16) + "..."
                End If
                R.Write(m_ColHeaders(columnIndex) + Space(20 - m_ColHeaders(columnIndex).Length) + "|")
            Next
            R.WriteLine()
            R.Write(StrDup(20 * (m_ColCount) + m_ColCount, Chr(151)))
            R.WriteLine("|")

            For rowIndex As Integer = 0 To m_DataView.Count - 1
                For columnIndex As Integer = 0 To m_ColCount - 1
                    If columnIndex = 0 Then
                        R.Write("|")
                    End If

                    If Not IsDBNull(m_DataView(rowIndex)(columnsListByDisplayIndex(columnIndex).DataPropertyName)) Then
                        str = CStr(m_DataView(rowIndex)(columnsListByDisplayIndex(columnIndex).DataPropertyName))
                    Else
                        ' A null becomes a single space, which the padding then fills out to 20
                        ' characters.
                        str = " "
                    End If
                    If str.Length > 19 Then
                        str = str.Substring(0, 16) + "..."
                    End If

                    R.Write(str + Space(20 - str.Length) + "|")
                Next
                R.WriteLine()
            Next
            R.Write(StrDup(20 * (m_ColCount) + m_ColCount, Chr(151)))
            R.WriteLine("|")
            Return True
        Catch exc As Exception
            ErrorReport.ShowError(exc, "Export.ExportToTextFile", "")
            MIMessageBox.Show(Dictionary.GetResource("strExportError"),
                          Dictionary.GetResource("strAttention"),
                          MIMessageBox.MIMessageBoxButtons.OK,
                          MIMessageBox.MIMessageBoxIcon.Warning)
            Return False

        Finally
            ' Closes the writer and stream on every path, so a failed export leaves a partly
            ' written file.
            R.Close()
            F.Close()
        End Try
    End Function

    ''' <summary>
    ''' Turns a character code of 65 or more into Excel column letters. Codes 65 to 90 give "A" to
    ''' "Z". Above 90, with n = code - 91, the first letter is Chr(65 + n \ 26) and the second is
    ''' Chr(65 + n Mod 26). Callers pass the column index + 64, so column 27 gives 91, which is
    ''' "AA", and column 53 gives n = 26, which is "BA".
    ''' </summary>
    Private Shared Function GetExcelColumn(ByVal ASCII_ltr As Integer) As String
        Dim ColumnExcel As String

        ColumnExcel = Chr(ASCII_ltr)
        If (ASCII_ltr > 90) Then
            ColumnExcel = Chr(65 + ((ASCII_ltr - 90 - 1) \ 26)) + Chr(65 + (ASCII_ltr - 90 - 1) - _
                                                    (26 * ((ASCII_ltr - 90 - 1) \ 26)))
        End If
        Return ColumnExcel
    End Function

End Class
