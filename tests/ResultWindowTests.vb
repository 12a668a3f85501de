' What the user does with a result window: column layout, docking, print preview, export, e-mail to
' the local SMTP sink (stubs/SmtpSink) and the task-pane commands, each handing the selected rows to its framework
' delegate. The result is a query on the test database; dialogs are answered by a timer, so nothing waits for a user.
Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports NPOI.SS.UserModel
Imports Telbebex.Common
Imports Telbebex.Common.CommonModule
Imports Telbebex.Controls
Imports Telbebex.Reports
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Resources
Imports Xunit

''' <summary>
''' The Database collection is declared in TestDb with parallelization turned off, so these tests
''' run one at a time. That matters because they share static state: the Delegates handlers,
''' MIMessageBox.LastText, ErrorReport.LastError, Config.Current, EmailProperties and
''' Application.OpenForms.
''' </summary>
<Collection(TestDb.Collection)>
Public Class ResultWindowTests

    ''' <summary>Two sales (document 1001 and 1002, invoice 5001 and 5002) and a consignation (1003).</summary>
    Private Const ResultSql As String =
        "SELECT 'Apples' AS GoodName, 1001 AS Acct, 5001 AS InvoiceAcct, 2 AS OperTypeInvisible, 11 AS ItemID, 3 AS PartnerID, 1 AS LocationID, 2.5 AS Qtty, 1.25 AS PriceOut " &
        "UNION ALL SELECT 'Pears', 1002, 5002, 2, 12, 4, 1, -10, 3 " &
        "UNION ALL SELECT 'Plums', 1003, 0, 15, 13, 4, 1, 7, 2"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test turns interactive message boxes off
    ''' before it runs. The tests then read what a message said from MIMessageBox.LastText instead
    ''' of answering it.
    ''' </summary>
    Public Sub New()
        MIMessageBox.Interactive = False
    End Sub

    ''' <summary>
    ''' Each call gets a fresh Database from TestDb.Open, which loads the test database only on its
    ''' first call in the run, and acts as user 1.
    ''' </summary>
    Private Shared Function NewConfig() As Telbebex.Setup.Configuration
        Dim config As New Telbebex.Setup.Configuration(TestDb.Open())
        config.ActiveUserID = 1
        Return config
    End Function

    ''' <summary>
    ''' Shows the result window modally, as ReportsLauncher does, runs work on it once it shows and closes it if work
    ''' left it open. An exception of work is thrown here.
    ''' </summary>
    Private Shared Sub InWindow(ByVal config As Telbebex.Setup.Configuration, ByVal commands() As ReportResultsCommands,
                                ByVal work As Action(Of ReportsResultForm), Optional ByVal filters As DataTable = Nothing)
        ' The executor gets its own Database, passed as both of its database arguments, and runs
        ' ResultSql.
        Dim db As Telbebex.Data.Database = TestDb.Open()
        Dim executor As New ReportExecutionClass(db, db) With {.SQL = ResultSql}
        Dim failure As Exception = Nothing
        Using window As New ReportsResultForm("9606", "Sales result", executor, config)
            ' The constructor has already run the query, before the window is shown.
            Assert.True(window.QueryExecuted)
            ' An empty commands array is replaced by a one-element array holding
            ' ReportResultsCommands.empty, so the window is never handed a zero-length array.
            window.ExtraTaskPaneCommands = If(commands.Length = 0, {ReportResultsCommands.empty}, commands)
            If filters IsNot Nothing Then window.FilterTable = filters
            ' The timer starts before ShowDialog, which blocks in its modal loop. The timer ticks
            ' inside that loop and runs work once the window is visible. An exception thrown in a
            ' Tick handler would surface in the message loop rather than in the test, so it is
            ' caught and stored here and rethrown only after the window is disposed.
            Dim timer As Timer = Answer(Of ReportsResultForm)(
                Sub(shown)
                    Try
                        work(shown)
                    Catch ex As Exception
                        failure = ex
                    End Try
                    ' If work left the window open, Close ends ShowDialog. Without it ShowDialog
                    ' would never return and the test would hang.
                    If Not shown.IsDisposed AndAlso shown.Visible Then shown.Close()
                End Sub)
            window.ShowDialog()
            ' Answer has already stopped the timer once it fired; disposing it here also covers a
            ' window that never became visible.
            timer.Dispose()
        End Using
        ' The message is kept and the original exception becomes the InnerException, so the test
        ' fails with work's own stack trace attached.
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' The search is depth-first: each child is checked before its own descendants and before later
    ''' siblings, so the first match in that order wins. The parent's own name is never compared,
    ''' and Nothing is returned when no control has the name.
    ''' </summary>
    Private Shared Function Find(ByVal parent As Control, ByVal name As String) As Control
        For Each child As Control In parent.Controls
            If child.Name = name Then Return child
            Dim found As Control = Find(child, name)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Private Shared Function Grid(ByVal window As Form) As DataGridView
        ' If the viewer is not found, CType yields Nothing and reading .Grid throws a
        ' NullReferenceException.
        Return CType(Find(window, "MiDataGridViewer1"), MIDataGridViewer).Grid
    End Function

    ''' <summary>Selects the grid rows whose GoodName is one of the names.</summary>
    Private Shared Sub SelectRows(ByVal window As Form, ByVal ParamArray names() As String)
        Dim g As DataGridView = Grid(window)
        ' Selection is cleared first, so only the named rows end up selected. With no names given,
        ' the call just clears the selection.
        g.ClearSelection()
        For Each row As DataGridViewRow In g.Rows
            ' Rows whose DataBoundItem is not a DataRowView are skipped, such as a row bound to
            ' nothing.
            Dim view As DataRowView = TryCast(row.DataBoundItem, DataRowView)
            If view IsNot Nothing AndAlso names.Contains(Convert.ToString(view("GoodName"))) Then row.Selected = True
        Next
        ' The count must equal the number of names. SelectRows(window, "Apples", "Pears") selects
        ' two rows and passes; a name that is missing, or that appears on two rows, fails.
        Assert.Equal(names.Length, g.SelectedRows.Count)
    End Sub

    ''' <summary>Clicks a task-pane link or button as the user does (its Click handlers run).</summary>
    Private Shared Sub Click(ByVal window As Form, ByVal name As String)
        Dim target As Control = Find(window, name)
        ' Checked here so that a missing control fails with its name rather than with a
        ' NullReferenceException in ClickOn.
        Assert.True(target IsNot Nothing, name & " is not in the task pane")
        ClickOn(target)
    End Sub

    Private Shared Sub ClickOn(ByVal target As Control)
        ' OnClick is protected on Control, so it is called by reflection; this raises the
        ' control's Click handlers without any mouse input. Enabled and Visible are not checked.
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {EventArgs.Empty})
        ' Processes messages posted by the handlers before the test goes on to its next step.
        Application.DoEvents()
    End Sub

    ''' <summary>Runs answer on the first open window of type T once it shows (during a modal loop).</summary>
    Private Shared Function Answer(Of T As Form)(ByVal answerWith As Action(Of T)) As Timer
        ' The tick checks every 100 ms; the caller must dispose the returned timer.
        Dim timer As New Timer() With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' Only the first open form of type T counts. If none is open
                                   ' yet, or it is not yet visible, the tick returns and the next
                                   ' tick tries again.
                                   Dim open As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                   If open Is Nothing OrElse Not open.Visible Then Return
                                   ' Stopped before answerWith runs, because answerWith may enter
                                   ' a modal loop of its own, where further ticks would run the
                                   ' answer a second time. Each timer answers at most once.
                                   timer.Stop()
                                   answerWith(open)
                               End Sub
        timer.Start()
        Return timer
    End Function

#Region "Task-pane commands"

    <Fact>
    Public Sub ReprintCommandsHandTheSelectedDocumentsToTheirDelegates()
        Dim operations As New List(Of String), invoices As New List(Of String)
        ' The Delegates handlers are shared static fields. They are saved here and restored in
        ' Finally so other tests see the originals even if this one fails.
        Dim savedOperation As Delegates.PrintAgainHandler = Delegates.PrintAgainOperation
        Dim savedInvoice As Delegates.PrintAgainHandler = Delegates.PrintAgainInvoice
        ' The operation type's name and the number are recorded, so document 1001 of a sales row
        ' arrives as "Sales 1001".
        Delegates.PrintAgainOperation = Sub(type, number) operations.Add(type.ToString() & " " & number)
        Delegates.PrintAgainInvoice = Sub(type, number) invoices.Add(type.ToString() & " " & number)
        Try
            InWindow(NewConfig(), {ReportResultsCommands.ReprintInvoice, ReportResultsCommands.ReprintOperation},
                     Sub(window)
                         ' The totals row selected before them is passed over; with nothing selected nothing is handed.
                         SelectRows(window)
                         ' Single requires exactly one totals row (IsTotal = 1). It is selected
                         ' first, together with the data rows below, to show the commands skip it.
                         Grid(window).Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(CType(r.DataBoundItem, DataRowView)("IsTotal")) = 1).Selected = True
                         For Each row As DataGridViewRow In Grid(window).Rows
                             ' Apples and Pears are selected; Plums, the consignation with invoice
                             ' 0, is left out.
                             If CInt(CType(row.DataBoundItem, DataRowView)("IsTotal")) = 0 AndAlso CStr(CType(row.DataBoundItem, DataRowView)("GoodName")) <> "Plums" Then row.Selected = True
                         Next
                         ' Each link is clicked once with three rows selected (totals, Apples,
                         ' Pears), so each delegate should be called twice.
                         Click(window, "llReprintOperation")
                         Click(window, "llReprintInvoice")
                         ' The second round of clicks runs with nothing selected and must hand
                         ' nothing. If it did, the lists below would hold more than two entries.
                         Grid(window).ClearSelection()
                         Click(window, "llReprintOperation")
                         Click(window, "llReprintInvoice")
                     End Sub)
            ' Sorted because the test does not fix the order of the calls. Operation numbers come
            ' from Acct (1001, 1002) and invoice numbers from InvoiceAcct (5001, 5002).
            Assert.Equal({"Sales 1001", "Sales 1002"}, operations.OrderBy(Function(s) s).ToArray())
            Assert.Equal({"Sales 5001", "Sales 5002"}, invoices.OrderBy(Function(s) s).ToArray())
        Finally
            Delegates.PrintAgainOperation = savedOperation
            Delegates.PrintAgainInvoice = savedInvoice
        End Try
    End Sub

    ''' <summary>Runs one command (after choose, if given) and gives what CreateOperationFromReportResult was handed.</summary>
    Private Shared Function RunCommand(ByVal link As String, ByVal rows() As String, ByVal commands() As ReportResultsCommands,
                                       Optional ByVal choose As Action(Of ReportsResultForm) = Nothing) As List(Of ReportsResultStructure)
        Dim handed As New List(Of ReportsResultStructure)
        Dim saved As Delegates.CreateOperationFromReportResultHandler = Delegates.CreateOperationFromReportResult
        ' Each call's argument is kept in the order it came. The list stays empty if the link
        ' hands nothing.
        Delegates.CreateOperationFromReportResult = Sub(result) handed.Add(CType(result, ReportsResultStructure))
        Try
            InWindow(NewConfig(), commands,
                     Sub(window)
                         SelectRows(window, rows)
                         ' choose runs after the rows are selected and before the click, for
                         ' example to set a combo the command reads.
                         If choose IsNot Nothing Then choose(window)
                         Click(window, link)
                     End Sub)
        Finally
            ' Restored even when InWindow rethrows a failure of work.
            Delegates.CreateOperationFromReportResult = saved
        End Try
        Return handed
    End Function

    <Fact>
    Public Sub EditOperationHandsEachSelectedDocument()
        Dim handed As List(Of ReportsResultStructure) = RunCommand("llEditOperation", {"Apples", "Pears"}, {ReportResultsCommands.EditOperation})
        ' EditOperation calls the delegate once per selected document, so two rows give two calls.
        Assert.Equal(2, handed.Count)
        Assert.All(handed, Sub(r)
                               Assert.Equal(ReportResultsCommands.EditOperation, r.CommandID)
                               Assert.Equal(TOperType.Sales, r.OperType)
                               Assert.Equal("9606", r.ReportID)
                           End Sub)
        Assert.Equal({1001, 1002}, handed.Select(Function(r) r.DocumentNumber).OrderBy(Function(n) n).ToArray())
    End Sub

    <Fact>
    Public Sub CreateOperationPacksTheSelectedRows()
        Dim handed As List(Of ReportsResultStructure) = RunCommand("llCreateOperationFromSelection", {"Apples", "Pears"}, {ReportResultsCommands.CreateOperation})
        ' CreateOperation packs every selected row into a single call's ResultTable.
        Dim result As ReportsResultStructure = Assert.Single(handed)
        Assert.Equal(ReportResultsCommands.CreateOperation, result.CommandID)
        Assert.Equal(TOperType.Delivery, result.OperType)          ' the operation combo's first choice
        Assert.Equal(2, result.ResultTable.Rows.Count)
        ' Ordered by ItemID, so Apples (11) comes first and Pears (12) second.
        Dim rows = result.ResultTable.Rows.Cast(Of ImportOperationRow)().OrderBy(Function(r) r.ItemID).ToList()
        Assert.Equal(11, rows(0).ItemID)
        Assert.Equal(3, rows(0).PartnerID)
        Assert.Equal(1, rows(0).LocationID)
        Assert.Equal(2.5, rows(0).Quantity)
        Assert.Equal(1.25, rows(0).PriceOut)
        Assert.Equal(12, rows(1).ItemID)
        ' Pears has Qtty -10 in ResultSql and arrives as 10.0.
        Assert.Equal(10.0, rows(1).Quantity)                         ' quantities are taken as absolute values
    End Sub

    <Fact>
    Public Sub CreateOperationOfTheChosenType()
        Dim handed As List(Of ReportsResultStructure) = RunCommand("llCreateOperationFromSelection", {"Pears"}, {ReportResultsCommands.CreateOperation},
            Sub(window)
                Dim combo As ComboBox = CType(Find(window, "cmbOperType"), ComboBox)
                ' The combo's items are DataRowViews with an OperType column. If Waste were
                ' missing, FindIndex would give -1, which clears the selection, and the OperType
                ' assert below would fail.
                combo.SelectedIndex = combo.Items.Cast(Of DataRowView)().ToList().FindIndex(Function(item) CType(item("OperType"), TOperType) = TOperType.Waste)
            End Sub)
        Dim result As ReportsResultStructure = Assert.Single(handed)
        Assert.Equal(TOperType.Waste, result.OperType)
        Assert.Equal(12, CType(Assert.Single(result.ResultTable.Rows), ImportOperationRow).ItemID)
    End Sub

    <Fact>
    Public Sub OpenConsignationHandsTheConsignationWithTheChosenOperation()
        ' the consignation combo sits in the create-operation box; its second choice is the return, kept when an
        ' operation is chosen in the other combo afterwards
        Dim handed As List(Of ReportsResultStructure) = RunCommand("lblConsignation", {"Plums"},
            {ReportResultsCommands.CreateOperation, ReportResultsCommands.OpenConsignation},
            Sub(window)
                CType(Find(window, "cmbConsignations"), ComboBox).SelectedIndex = 1
                CType(Find(window, "cmbOperType"), ComboBox).SelectedIndex = 1
            End Sub)
        Dim result As ReportsResultStructure = Assert.Single(handed)
        Assert.Equal(ReportResultsCommands.OpenConsignation, result.CommandID)
        ' 1003 is the Acct of Plums in ResultSql.
        Assert.Equal(1003, result.DocumentNumber)
        Assert.Equal(TOperType.ReturnConsignation, result.OperType)
    End Sub

    <Fact>
    Public Sub CreatePaymentHandsTheSelectedDocuments()
        Dim handed As List(Of ReportsResultStructure) = RunCommand("llCreatePayment", {"Apples", "Pears"}, {ReportResultsCommands.CreatePayment})
        ' Like CreateOperation, payment hands one call with every selected document in its
        ' ResultTable.
        Dim result As ReportsResultStructure = Assert.Single(handed)
        Assert.Equal(ReportResultsCommands.CreatePayment, result.CommandID)
        Assert.Equal(TOperType.Sales, result.OperType)
        Assert.Equal({1001, 1002}, result.ResultTable.Rows.Cast(Of ImportOperationRow)().Select(Function(r) r.DocNumber).OrderBy(Function(n) n).ToArray())
        ' The partners come from PartnerID: 3 for Apples and 4 for Pears.
        Assert.Equal({3, 4}, result.ResultTable.Rows.Cast(Of ImportOperationRow)().Select(Function(r) r.PartnerID).OrderBy(Function(n) n).ToArray())
    End Sub

#End Region

#Region "Layout and docking"

    ''' <summary>A column header dragged onto another's (the grid's own mouse handlers), a width and the layout frame's
    ''' check boxes, saved, come back when the report is opened again.</summary>
    <Fact>
    Public Sub LayoutComesBackOnReopening()
        Dim file As String = ControlState.FullPath("Report_9606.Dat")
        ' The saved state is removed first, so the first window starts from defaults and the
        ' second window can only see what this test saved.
        If IO.File.Exists(file) Then IO.File.Delete(file)
        ' Find matches on Name, and this check box is looked up by the resource text its name is
        ' set from.
        Dim reorder As String = Dictionary.GetResource("strReorderColumns")
        Try
            InWindow(NewConfig(), {},
                     Sub(window)
                         CType(Find(window, reorder), CheckBox).Checked = True
                         CType(Find(window, "chbHideZeroValues"), CheckBox).Checked = True
                         Dim g As DataGridView = Grid(window)
                         ' A width no default would give, checked after reopening.
                         g.Columns("Qtty").Width = 123
                         ' Each pair is a protected mouse handler and a column. The header
                         ' rectangle comes from row index -1, the column-header row, and the point
                         ' is 5 pixels inside its top-left corner. MouseDown on Acct followed by
                         ' MouseClick on GoodName, which is the first column in ResultSql, should
                         ' move Acct to the front.
                         For Each pair In {({"OnMouseDown", "Acct"}), ({"OnMouseClick", "GoodName"})}
                             Dim header As Rectangle = g.GetCellDisplayRectangle(g.Columns(pair(1)).Index, -1, False)
                             GetType(Control).GetMethod(pair(0), BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, {New MouseEventArgs(MouseButtons.Left, 1, header.X + 5, header.Y + 5, 0)})
                         Next
                         ' Saving writes the state file; the second InWindow builds a new window
                         ' that reads it.
                         Click(window, "llSaveColumnsState")
                     End Sub)
            InWindow(NewConfig(), {},
                     Sub(window)
                         Assert.True(CType(Find(window, reorder), CheckBox).Checked)
                         Assert.True(CType(Find(window, "chbHideZeroValues"), CheckBox).Checked)
                         Assert.Equal(123, Grid(window).Columns("Qtty").Width)
                         ' After reopening, the first visible column by DisplayIndex must be Acct,
                         ' the one dragged onto GoodName.
                         Assert.Equal("Acct", Grid(window).Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).First().Name)
                     End Sub)
        Finally
            ' File.Delete does not throw if the file was never written.
            IO.File.Delete(file)
        End Try
    End Sub

    ''' <summary>Clicks on the totals row and on data rows in turn, through the grid's mouse handler, and the window closed
    ''' on the totals row: the row clicked is selected (Mono rebuilt its rows when the totals row was left and threw; a blank
    ''' row under the totals stood for no data).</summary>
    <Fact>
    Public Sub ClicksOnTheTotalsAndDataRowsSelectTheRowClicked()
        ' Row indexes 0 to 2 are Apples, Pears and Plums, and 3 is the totals row. The first
        ' sequence goes totals, data, data; the second ends on the totals row, so its window is
        ' closed with that row selected.
        For Each clicks As Integer() In {New Integer() {3, 1, 0}, New Integer() {1, 3}}
            InWindow(NewConfig(), {},
                     Sub(window)
                         Dim g As DataGridView = Grid(window)
                         For Each index As Integer In clicks
                             Dim cell As Rectangle = g.GetCellDisplayRectangle(g.Columns("GoodName").Index, index, False)
                             GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, {New MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + 5, 0)})
                             ' After each click exactly the clicked row, and no other, must be
                             ' selected.
                             Assert.Equal({index}, g.SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) r.Index))
                         Next
                         ' Four rows means the three data rows and the totals, with no blank row
                         ' added below them.
                         Assert.Equal(4, g.Rows.Count)
                     End Sub)
        Next
    End Sub

    ''' <summary>Dock of a result the launcher replays: the window goes into the main window as it was loaded.</summary>
    <Fact>
    Public Sub DockingKeepsTheLoadedWindow()
        ' The MDI container is shown before the launch; the docked result is expected as its only
        ' MDI child.
        Dim main As New Form() With {.IsMdiContainer = True, .ShowInTaskbar = False}
        main.Show()
        Dim db As Telbebex.Data.Database = TestDb.Open()
        Dim launcher As New ReportsLauncher(db, db, NewConfig())
        launcher.ReportQueue.Enqueue(New ReportElement With {.ID = "9606", .Name = "Sales result", .SQL = ResultSql})
        ' Cleared so the Null check below sees only errors from this launch.
        ErrorReport.LastError = Nothing
        Dim timer As Timer = Answer(Of ReportsResultForm)(
            Sub(window)
                Dim bar As ToolBar = CType(Find(window, "MiDataGridViewer1"), MIDataGridViewer).ReportToolBar
                ' The toolbar's fourth button (index 3) is clicked through the protected
                ' OnButtonClick, which raises the toolbar's ButtonClick handlers. Docking is then
                ' judged by the MDI child it leaves.
                GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(bar, {New ToolBarButtonClickEventArgs(bar.Buttons(3))})
            End Sub)
        Try
            ' Runs the element queued above, at index 0. The Answer timer docks the result window
            ' while it is shown.
            launcher.LaunchReport(0)
            Dim docked As Form = Assert.Single(main.MdiChildren)
            Assert.Null(ErrorReport.LastError)
            ' The docked window must keep the task pane it was loaded with (five frames) and its
            ' data.
            Assert.Equal(5, CType(Find(docked, "MiDataGridViewer1"), MIDataGridViewer).TaskPane.TaskFrames.Count)
            Assert.Equal(4, CType(Grid(docked).DataSource, DataView).Count)      ' three rows and the totals
        Finally
            timer.Dispose()
            main.Dispose()
        End Try
    End Sub

#End Region

#Region "Export"

    <Fact>
    Public Sub ExportOfTheWindowsGridToEveryFormat()
        ' A folder unique to this run, removed recursively in Finally together with every file
        ' exported into it.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "telbebex-export-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim config As Telbebex.Setup.Configuration = NewConfig()
        Try
            ' the call the window's Export_Click makes once the file is chosen
            InWindow(config, {},
                     Sub(window)
                         For Each extension As String In {".xls", ".xlsx", ".doc", ".txt", ".csv", ".pdf", ".xml", ".html", ".ods"}
                             Dim file As String = Path.Combine(folder, "result" & extension)
                             ' Cleared before each format, so a failure names the extension that
                             ' caused it.
                             ErrorReport.LastError = Nothing
                             ' The same call Export_Click makes, given its own Database and the
                             ' window's live grid.
                             ExportReport.Export(TestDb.Open(), file, "Sales result", Grid(window), config)
                             Assert.True(ErrorReport.LastError Is Nothing, extension & ": " & ErrorReport.LastError?.ToString())
                             ' ReadBack gives one string array per row. Contains on an array
                             ' matches a whole cell, so a cell must equal "Apples" exactly.
                             Dim rows As List(Of String()) = ResultExportTests.ReadBack(file)
                             Assert.True(rows.Any(Function(r) r.Contains("Apples")), extension & " has no Apples row")
                             Assert.True(rows.Any(Function(r) r.Contains("Plums")), extension & " has no Plums row")
                             ' OperTypeInvisible is hidden in the grid, and its header must not
                             ' reach any file.
                             Assert.False(rows.Any(Function(r) r.Contains("OperTypeInvisible")), extension & " holds a hidden column")
                             ' header, three rows, totals: no empty row (Mono's grid shows one more, bound to nothing)
                             If extension = ".csv" OrElse extension = ".html" OrElse extension = ".ods" Then Assert.Equal(5, rows.Count)
                             ' Covers both .xls and .xlsx, which WorkbookFactory reads alike.
                             If extension.StartsWith(".xls") Then
                                 ' the grid's columns take their data's types, so quantities and prices are number cells
                                 Using stream As FileStream = IO.File.OpenRead(file)
                                     ' The null-conditional skips rows without a first cell.
                                     ' Single requires exactly one Apples row.
                                     Dim apples As IRow = WorkbookFactory.Create(stream).GetSheetAt(0).Cast(Of IRow)().Single(Function(r) r.GetCell(0)?.ToString() = "Apples")
                                     Dim numbers As List(Of Double) = apples.Cells.Where(Function(c) c.CellType = CellType.Numeric).Select(Function(c) c.NumericCellValue).ToList()
                                     ' 2.5 and 1.25 are Apples' Qtty and PriceOut in ResultSql,
                                     ' and must be stored as numeric cells.
                                     Assert.Contains(2.5, numbers)
                                     Assert.Contains(1.25, numbers)
                                 End Using
                             End If
                         Next
                     End Sub)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

#End Region

#Region "Print"

    <Fact>
    Public Sub PrintShowsThePreviewOrSaysThereIsNoPrinter()
        Dim config As Telbebex.Setup.Configuration = NewConfig()
        Dim filters As New DataTable()
        ' One filter row with Name, Value1 and Value2 is handed to the window. Assert.Same below
        ' checks the print document holds this very table.
        filters.Columns.Add("Name") : filters.Columns.Add("Value1") : filters.Columns.Add("Value2")
        filters.Rows.Add("Date", "2024-01-01", "2024-01-31")
        Dim previewed As MIPrintDataGridView = Nothing
        Dim pages As Integer = 0
        ' A second timer, separate from InWindow's, waits for the preview dialog. The preview's
        ' modal loop runs inside the work of the result window.
        Dim timer As Timer = Answer(Of MIPrintPreviewDialog)(
            Sub(dialog)
                previewed = CType(dialog.Document, MIPrintDataGridView)
                ' the pages the preview shows, rendered once more into a preview controller
                Dim controller As New System.Drawing.Printing.PreviewPrintController()
                previewed.PrintController = controller
                previewed.Print()
                pages = controller.GetPreviewPageInfo().Length
                ' Closing the dialog lets the print button's handler return, and with it the work.
                dialog.Close()
            End Sub)
        Try
            InWindow(config, {},
                     Sub(window)
                         Click(window, "rbPrintOrientationLandscape")
                         CType(Find(window, "chbPrintFilters"), CheckBox).Checked = True
                         ' Cleared so the no-printer check reads a message from this click only.
                         MIMessageBox.LastText = Nothing
                         ' The first Button inside the tfPrint frame is the one clicked.
                         ClickOn(Find(window, "tfPrint").Controls.OfType(Of Button)().First())
                     End Sub, filters)
            ' With a printer, the preview must carry the orientation and filters. Without one, no
            ' preview opens and the no-printer message is shown instead.
            If IsPrinterAvailable() Then
                Assert.NotNull(previewed)
                Assert.True(previewed.LandscapeOrientation)
                Assert.Same(filters, previewed.FilterTable)
                Assert.NotEqual(0, pages)
            Else
                Assert.Null(previewed)
                Assert.Equal(Dictionary.GetResource("strNoPrinter"), MIMessageBox.LastText)
            End If
            ' Both choices are written to the configuration whether or not a printer exists.
            Assert.True(config.PrintLandscape)
            Assert.True(config.ReportPrintFilters)
        Finally
            timer.Dispose()
        End Try
    End Sub

#End Region

#Region "E-mail"

    ''' <summary>Starts stubs/SmtpSink on a free port, as the README says; gives the process and its folder.</summary>
    Private Shared Function StartSink(ByRef port As Integer, ByRef folder As String) As Process
        ' The path to the built sink under the repository root; the assert names the missing file
        ' if it is not built.
        Dim sink As String = Path.Combine(TestDb.RepositoryRoot, "stubs", "SmtpSink", "bin", "Debug", "SmtpSink.exe")
        Assert.True(File.Exists(sink), sink & " is not built")
        ' Port 0 lets the system pick a free loopback port. The listener is stopped again so the
        ' sink can bind to that port.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        ' A fresh folder for this run's messages, deleted by the caller.
        folder = Path.Combine(Path.GetTempPath(), "telbebex-mail-" & Guid.NewGuid().ToString("N"))
        ' The sink runs under mono with its port and folder; both paths are quoted so spaces
        ' survive.
        Dim info As New ProcessStartInfo("mono", String.Format("""{0}"" --port {1} --dir ""{2}""", sink, port, folder)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True}
        Dim started As Process = Process.Start(info)
        ' ReadLine blocks until the sink prints its first line. This ensures it is listening
        ' before any mail is sent.
        Dim line As String = started.StandardOutput.ReadLine()
        Assert.StartsWith("SmtpSink listening", line)
        Return started
    End Function

    ''' <summary>The attachments (file name, bytes) of a saved message.</summary>
    Private Shared Function Attachments(ByVal message As String) As Dictionary(Of String, Byte())
        Dim result As New Dictionary(Of String, Byte())
        ' The first "boundary=" parameter in the message, with or without quotes, ends at a quote,
        ' a semicolon or a line break.
        Dim boundary As String = Regex.Match(message, "boundary=""?([^"";\r\n]+)""?", RegexOptions.IgnoreCase).Groups(1).Value
        ' The message is split on "--" plus the boundary. Only parts carrying a filename are
        ' taken.
        For Each part As String In message.Split({"--" & boundary}, StringSplitOptions.None)
            Dim name As Match = Regex.Match(part, "filename=""?([^"";\r\n]+)""?", RegexOptions.IgnoreCase)
            If Not name.Success Then Continue For
            ' The body starts after the first blank line (CR LF CR LF, 4 characters) and is
            ' decoded as base64. An attachment whose name was already seen replaces the earlier
            ' one.
            Dim body As String = part.Substring(part.IndexOf(vbCrLf & vbCrLf) + 4).Trim()
            result(name.Groups(1).Value) = Convert.FromBase64String(body)
        Next
        Return result
    End Function

    <Fact>
    Public Sub EmailPreviewWritesTheAttachmentAndOpensIt()
        Dim file As String = Path.Combine(GetApplicationDataPath(), "TelbebexReport.xls")
        ' Deleted first, so the workbook read below must have been written by this preview.
        If IO.File.Exists(file) Then IO.File.Delete(file)
        ErrorReport.LastError = Nothing
        ' EmailProperties is shared, so it is reset here so that no earlier test's fields carry
        ' over.
        EmailProperties = New EmailFields()
        InWindow(NewConfig(), {}, Sub(window) Click(window, "btnPreview"))
        Assert.Null(ErrorReport.LastError)
        Using stream As FileStream = IO.File.OpenRead(file)
            Dim sheet As ISheet = WorkbookFactory.Create(stream).GetSheetAt(0)
            ' Row 0 is the header and row 1 Apples, so row 2 holds Pears, in ResultSql's order.
            Assert.Equal("Pears", sheet.GetRow(2).GetCell(0).StringCellValue)
        End Using
    End Sub

    <Theory>
    <InlineData(EmailBox.FormatExcel, "TelbebexReport.xls")>
    <InlineData(EmailBox.FormatPDF, "TelbebexReport.pdf")>
    Public Sub EmailToTheSinkCarriesTheResult(ByVal format As String, ByVal fileName As String)
        Dim port As Integer, folder As String = Nothing
        Dim sink As Process = StartSink(port, folder)
        Dim config As Telbebex.Setup.Configuration = NewConfig()
        ' The SMTP settings point at the sink on the loopback address and the port StartSink
        ' chose.
        config.EmailSetup.SmtpServer = "127.0.0.1"
        config.EmailSetup.SmtpPort = port
        config.EmailSetup.SenderAddress = "reports@telbebex.test"
        Dim savedConfig As Telbebex.Setup.Configuration = Telbebex.Setup.Config.Current
        ' The send reads Config.Current, so it is swapped for this configuration and restored in
        ' Finally.
        Telbebex.Setup.Config.Current = config
        EmailProperties = New EmailFields()
        Dim timer As Timer = Answer(Of EmailBox)(
            Sub(box)
                ' The format, the subject and OK are set in the mail box, which the Send button
                ' opens modally.
                CType(box.Controls("cmbFormat"), ComboBox).SelectedItem = format
                box.SubjectFieldText = "Sales of January"
                CType(box.Controls("btnOK"), Button).PerformClick()
            End Sub)
        Try
            InWindow(config, {},
                     Sub(window)
                         Find(window, "tbEmail").Text = "boss@example.com"
                         ' Send must be enabled once an address has been typed.
                         Assert.True(Find(window, "btnSend").Enabled)
                         Click(window, "btnSend")
                     End Sub)
            Assert.Equal(Dictionary.GetResource("strEmailSuccess"), MIMessageBox.LastText)

            ' The sink may write the .eml after the send has returned. So the folder is polled
            ' every 100 ms for up to 10 seconds; if nothing arrives, Assert.Single fails on zero
            ' files.
            Dim saved As String() = Directory.GetFiles(folder, "*.eml")
            Dim deadline As Date = Date.Now.AddSeconds(10)
            While saved.Length = 0 AndAlso Date.Now < deadline
                Threading.Thread.Sleep(100)
                saved = Directory.GetFiles(folder, "*.eml")
            End While
            Dim message As String = File.ReadAllText(Assert.Single(saved))
            Assert.Contains("To: boss@example.com", message)
            Assert.Contains("Subject: Sales of January", message)
            Dim attached As Dictionary(Of String, Byte()) = Attachments(message)
            Assert.True(attached.ContainsKey(fileName), "no attachment " & fileName)
            If fileName.EndsWith(".xls") Then
                Using stream As New MemoryStream(attached(fileName))
                    Dim sheet As ISheet = WorkbookFactory.Create(stream).GetSheetAt(0)
                    ' The first cell of each row from 0 to LastRowNum is read; the
                    ' null-conditionals cover rows or cells that do not exist.
                    Dim names As List(Of String) = Enumerable.Range(0, sheet.LastRowNum + 1).Select(Function(r) sheet.GetRow(r)?.GetCell(0)?.ToString()).ToList()
                    Assert.Contains("Apples", names)
                    Assert.Contains("Plums", names)
                    ' LastRowNum is zero-based, so 4 means five rows: header, three data rows and
                    ' totals.
                    Assert.Equal(4, sheet.LastRowNum)                       ' header, three rows, totals
                End Using
            Else
                ' Code page 28591 maps every byte to one character, so the binary PDF can be
                ' searched as a string without any decoding failure.
                Dim pdf As String = Text.Encoding.GetEncoding(28591).GetString(attached(fileName))
                Assert.StartsWith("%PDF", pdf)
                Assert.Contains("Apples", pdf)
            End If
        Finally
            timer.Dispose()
            Telbebex.Setup.Config.Current = savedConfig
            ' The sink does not exit on its own here, so it is killed if still running. Its folder
            ' is then removed.
            If Not sink.HasExited Then sink.Kill()
            sink.Dispose()
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        End Try
    End Sub

#End Region

End Class
