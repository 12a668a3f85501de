' The print settings window and the document selection window used the way the main menu opens them:
' an entry point's document set to preview, a second document (an Excel template) added through the selection
' window with two copies, saved; then the print centre produces that entry point's documents with those settings
' (both previewed, so nothing goes to a printer).
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq
Imports Telbebex.Common.CommonModule
Imports Telbebex.Controls
Imports Telbebex.Documents
Imports Xunit

<Collection(TestDb.Collection)>
Public Class DocumentsWindowsTests
    Implements IDisposable

    Private ReadOnly m_data As New DocumentsData()

    Public Sub Dispose() Implements IDisposable.Dispose
        m_data.Dispose()
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>Picks a value in a combo cell as the user does (the cell's list opened, an item chosen).</summary>
    Private Shared Sub Choose(ByVal grid As DataGridView, ByVal row As DataGridViewRow, ByVal column As String, ByVal value As String)
        grid.CurrentCell = row.Cells(column)
        grid.BeginEdit(True)
        CType(grid.EditingControl, ComboBox).SelectedValue = value
        grid.EndEdit()
    End Sub

    ''' <summary>A double click on the documents' first empty row, as the user gives it: the mouse pressed twice there, then
    ''' the double click on the row under it; or, withF4, the mouse pressed once there and F4.</summary>
    Private Shared Sub ChooseEmptyRow(ByVal documents As DataGridView, Optional ByVal withF4 As Boolean = False)
        Dim newRow As DataGridViewRow = documents.Rows.Cast(Of DataGridViewRow)().First(Function(r) String.IsNullOrEmpty(CStr(r.Cells("clnDocumentName").FormattedValue)))
        Dim cell As Rectangle = documents.GetCellDisplayRectangle(0, newRow.Index, False)
        Dim press As New MouseEventArgs(MouseButtons.Left, 1, cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2, 0)
        For Each clicks As Integer In If(withF4, {1}, {1, 2})
            GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(documents, {press})
        Next
        If withF4 Then
            GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(documents, {New KeyEventArgs(Keys.F4)})
            Return
        End If
        Dim hit As DataGridView.HitTestInfo = documents.HitTest(press.X, press.Y)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(documents, {New DataGridViewCellEventArgs(hit.ColumnIndex, hit.RowIndex)})
    End Sub

    ''' <summary>Opens the print settings window, lets steps work in it (answer answers the other windows) and saves, or,
    ''' when steps throw, closes it without its question. Returns what was thrown.</summary>
    Private Function InSettings(ByVal steps As Action(Of Form), Optional ByVal answer As Action(Of Form) = Nothing) As Exception
        Dim failure As Exception = Nothing
        Using dialogs As New DocumentsDialogs(
            Sub(form)
                If Not TypeOf form Is PrintController Then
                    If answer IsNot Nothing Then answer(form)
                    Return
                End If
                Try
                    steps(form)
                Catch ex As Exception
                    failure = ex
                    Find(Of Button)(form, "btnApply").Enabled = False
                    Return
                End Try
                Find(Of Button)(form, "btnSave").PerformClick()
            End Sub)
            Using settings As New PrintController(m_data.Db, m_data.Config)
                settings.ShowDialog()
            End Using
        End Using
        Return failure
    End Function

    ''' <summary>The print settings window on Sale, documents chosen on its empty row in turn (Nothing: the selection
    ''' window cancelled) by a double click or withF4, Sale's last row chosen and then Purchase (which has fewer documents),
    ''' then Save. Returns what the grids threw.</summary>
    Private Function AddOnEmptyRow(ByVal withF4 As Boolean, ByVal ParamArray picks() As String) As Exception
        Dim left As New Queue(Of String)(picks)
        Return InSettings(
            Sub(form)
                Dim operations As DataGridView = Find(Of DataGridView)(form, "dgOperations")
                Dim documents As DataGridView = Find(Of DataGridView)(form, "dgDocuments")
                operations.CurrentCell = operations.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("clnKey").Value) = "Sale").Cells("clnOperationName")
                Application.DoEvents()
                For Each pick As String In picks
                    ChooseEmptyRow(documents, withF4)
                Next
                documents.CurrentCell = documents.Rows(documents.NewRowIndex - 1).Cells("clnDocumentName")
                operations.CurrentCell = operations.Rows(0).Cells("clnOperationName")
            End Sub,
            Sub(form)
                If Not TypeOf form Is DocumentSelectionForm Then Return
                Dim pick As String = left.Dequeue()
                If pick Is Nothing Then
                    Find(Of Button)(form, "btnCancel").PerformClick()
                    Return
                End If
                Dim tree As TreeView = Find(Of TreeView)(form, "tvDocuments")
                tree.SelectedNode = tree.Nodes.Cast(Of TreeNode)().First(Function(node) node.Text = pick)
                Find(Of Button)(form, "btnLoad").PerformClick()
            End Sub)
    End Function

    ''' <summary>The saved documents of an entry point, their files ("-" for none).</summary>
    Private Function SavedDocuments(ByVal entryID As Integer) As String
        Dim saved As New DataSet()
        saved.ReadXml(Path.Combine(m_data.DataFolder, "PrintCenterConfigBG.xml"))
        Return String.Join(", ", saved.Tables("Document").Select("EntryID = '" & entryID & "'").Select(Function(r) If(IsDBNull(r("FilePath")), "-", CStr(r("FilePath")))))
    End Function

    <Fact>
    Public Sub EntryPointConfiguredInTheSettingsWindowPrintsAsConfigured()
        Dim shown As New List(Of String)
        Dim grids As String = Nothing
        Using dialogs As New DocumentsDialogs(
            Sub(form)
                If TypeOf form Is DocumentSelectionForm Then
                    Dim tree As TreeView = Find(Of TreeView)(form, "tvDocuments")
                    tree.SelectedNode = tree.Nodes.Cast(Of TreeNode)().First(Function(node) node.Text = "Sale template")
                    Find(Of Button)(form, "btnLoad").PerformClick()
                    Return
                End If
                If Not TypeOf form Is PrintController Then Return
                Dim operations As DataGridView = Find(Of DataGridView)(form, "dgOperations")
                Dim documents As DataGridView = Find(Of DataGridView)(form, "dgDocuments")
                Dim printers As DataGridView = Find(Of DataGridView)(form, "dgPrinters")
                operations.CurrentCell = operations.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("clnKey").Value) = "Sale").Cells("clnOperationName")
                Application.DoEvents()
                Choose(documents, documents.Rows(0), "clnAction", CStr(CInt(PrintCenter.TDocumentAction.Preview)))
                ' A double click on the empty row opens the selection window; its pick is added to the operation.
                ChooseEmptyRow(documents)
                Dim added As DataGridViewRow = documents.Rows.Cast(Of DataGridViewRow)().Last(Function(r) Not r.IsNewRow)
                printers.CurrentCell = printers.Rows(0).Cells("clnCopies")
                printers.BeginEdit(True)
                printers.EditingControl.Text = "2"
                printers.EndEdit()
                grids = String.Join(" | ", documents.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(
                    Function(r) r.Cells("clnDocumentName").FormattedValue.ToString() & ", " & r.Cells("clnAction").FormattedValue.ToString())) &
                    " | " & printers.Rows(0).Cells("clnPrinterName").FormattedValue.ToString() & " x " & printers.Rows(0).Cells("clnCopies").Value.ToString()
                Find(Of Button)(form, "btnSave").PerformClick()
            End Sub)
            Using settings As New PrintController(m_data.Db, m_data.Config)
                settings.ShowDialog()
            End Using
            shown.AddRange(dialogs.Seen)
        End Using
        Assert.Equal("Goods receipt, Preview | Sale template, Preview | Default x 2", grids)
        Assert.Equal(2, shown.Count)

        ' The saved settings as the print centre of an operation reads them.
        Dim saved As New DataSet()
        saved.ReadXml(Path.Combine(m_data.DataFolder, "PrintCenterConfigBG.xml"))
        Dim template As DataRow = saved.Tables("Document").Select("FilePath = 'Sale.xls'").Single()
        Assert.Equal({"2", "1", "1"}, {CStr(template("EntryID")), CStr(template("Type")), CStr(template("Action"))})
        Assert.Equal("2", CStr(saved.Tables("Printer").Select("Document_Id = " & CStr(template("Document_Id"))).Single()("Copies")))
        Dim sale As DataSet = New DocumentsSource(m_data.Db, m_data.Config).GetReceiptData(TOperType.Sale, DocumentsData.SaleAcct)
        Using center As New PrintCenter(sale, m_data.Db, m_data.Config), dialogs As New DocumentsDialogs()
            center.Print("Sale")
            Assert.Equal(1, dialogs.Seen.Count)
            Assert.StartsWith("CrystalReportsForm: Goods receipt", dialogs.Seen(0))
            Assert.Contains("Doc Apples", dialogs.Seen(0))
        End Using
    End Sub

    ''' <summary>Copies typed in the printer grid and Tab pressed on through its empty row, then the documents' empty row
    ''' chosen and left (Mono's grids add such rows to the data and the printers grid's list empties under its
    ''' current row), then Save: only the filled rows are saved.</summary>
    <Fact>
    Public Sub RowsPassedThroughAreNotSaved()
        Assert.Null(InSettings(
            Sub(form)
                Dim printers As DataGridView = Find(Of DataGridView)(form, "dgPrinters")
                Dim documents As DataGridView = Find(Of DataGridView)(form, "dgDocuments")
                printers.CurrentCell = printers.Rows(0).Cells("clnCopies")
                printers.BeginEdit(True)
                printers.EditingControl.Text = "3"
                For Each key As Keys In {Keys.Tab, Keys.Tab}
                    GetType(DataGridView).GetMethod("ProcessTabKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(printers, {key})
                Next
                documents.CurrentCell = documents.Rows(documents.NewRowIndex).Cells("clnAction")
                documents.CurrentCell = documents.Rows(0).Cells("clnAction")
            End Sub))
        Dim saved As New DataSet()
        saved.ReadXml(Path.Combine(m_data.DataFolder, "PrintCenterConfigBG.xml"))
        Assert.Equal(1, saved.Tables("Printer").Select("Copies = 3").Length)
        Assert.Empty(saved.Tables("Printer").Select("Path IS NULL"))
        Assert.Empty(saved.Tables("Document").Select("FilePath IS NULL"))
    End Sub

    ''' <summary>Default chosen on a document below the entry's first (Mono kept that row for the default's shorter list
    ''' and threw "list position").</summary>
    <Fact>
    Public Sub DefaultChosenOnALaterDocument()
        Dim failure As Exception = Nothing
        Using dialogs As New DocumentsDialogs(
            Sub(form)
                If Not TypeOf form Is PrintController Then Return
                Dim documents As DataGridView = Find(Of DataGridView)(form, "dgDocuments")
                Try
                    documents.CurrentCell = documents.Rows(documents.NewRowIndex).Cells("clnAction")
                    Find(Of Button)(form, "btnDefault").PerformClick()
                Catch ex As Exception
                    failure = ex
                End Try
                Find(Of Button)(form, "btnApply").Enabled = False
            End Sub)
            Using settings As New PrintController(m_data.Db, m_data.Config)
                settings.ShowDialog()
            End Using
        End Using
        Assert.Null(failure)
    End Sub

    ''' <summary>Documents added in turn on the empty row of an entry point, and then another entry point chosen (Mono's new
    ''' row showed no data, and a pick replaced the file's first document, Purchase's; Mono then kept its row for
    ''' Purchase's one document and threw "list position").</summary>
    <Fact>
    Public Sub DocumentAddedBesideAnEntrysTwoDocuments()
        Assert.Null(AddOnEmptyRow(False, "Sale template", "Payment"))
        Assert.Equal("Receipt.rpt, Sale.xls, Payment.rpt", SavedDocuments(2))
        Assert.Equal("Receipt.rpt", SavedDocuments(1))
    End Sub

    ''' <summary>A click on the empty row of an entry point and F4, which the window takes for a double click (Mono's new row
    ''' showed no data, and the pick replaced Purchase's document).</summary>
    <Fact>
    Public Sub DocumentAddedWithF4OnTheEmptyRow()
        Assert.Null(AddOnEmptyRow(True, "Payment"))
        Assert.Equal("Receipt.rpt, Payment.rpt", SavedDocuments(2))
        Assert.Equal("Receipt.rpt", SavedDocuments(1))
    End Sub

    ''' <summary>An entry's document opened twice in the selection window, which was left in its tree view the first time:
    ''' the document is the one chosen in the tree the second time (the saved view rebuilt the tree after the choice).</summary>
    <Fact>
    Public Sub DocumentOpenedAgainIsChosenInTheTreeView()
        Dim chosen As New List(Of String)
        Assert.Null(InSettings(
            Sub(form)
                Dim documents As DataGridView = Find(Of DataGridView)(form, "dgDocuments")
                For Each pass As Integer In {1, 2}
                    GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(documents, {New DataGridViewCellEventArgs(0, 0)})
                Next
            End Sub,
            Sub(form)
                If Not TypeOf form Is DocumentSelectionForm Then Return
                Dim node As TreeNode = Find(Of TreeView)(form, "tvDocuments").SelectedNode
                chosen.Add(If(node Is Nothing, "-", node.Text))
                Find(Of CheckBox)(form, "chbTreeView").Checked = True
                Find(Of Button)(form, "btnCancel").PerformClick()
            End Sub))
        Assert.Equal(2, chosen.Count)
        Assert.NotEqual("-", chosen(0))
        Assert.Equal(chosen(0), chosen(1))
    End Sub

    ''' <summary>The selection window cancelled on the empty row of an entry point that holds two documents, then Save: no
    ''' document without a file is saved (the settings then could not be opened and nothing printed).</summary>
    <Fact>
    Public Sub CancelledChoiceSavesNoDocumentWithoutFile()
        Assert.Null(AddOnEmptyRow(False, "Sale template", "Payment"))
        Assert.Null(AddOnEmptyRow(False, New String() {Nothing}))
        Assert.Equal("Receipt.rpt, Sale.xls, Payment.rpt", SavedDocuments(2))
    End Sub

    ''' <summary>Preview on the empty row left by a cancelled choice (no document yet) previews nothing.</summary>
    <Fact>
    Public Sub PreviewOfTheEmptyRowShowsNothing()
        Assert.Null(InSettings(
            Sub(form)
                ChooseEmptyRow(Find(Of DataGridView)(form, "dgDocuments"))
                Find(Of Button)(form, "btnPreview").PerformClick()
            End Sub,
            Sub(form) If TypeOf form Is DocumentSelectionForm Then Find(Of Button)(form, "btnCancel").PerformClick()))
    End Sub

    ''' <summary>Escape in the print settings window closes it.</summary>
    <Fact>
    Public Sub EscapeClosesTheSettingsWindow()
        Dim closing As Boolean
        Assert.Null(InSettings(
            Sub(form)
                AddHandler form.FormClosing, Sub() closing = True
                GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {New KeyEventArgs(Keys.Escape)})
                Assert.True(closing)
            End Sub))
    End Sub

    ''' <summary>The catalogue of documents the selection window lists (DocumentDetailsCache), saved and read again: a
    ''' template saved with a description and no group gives its description back, and one whose saved time can't be
    ''' read is read again while the catalogue is still built.</summary>
    <Fact>
    Public Sub CatalogueKeepsDescriptionsAndOutlivesAnUnreadableTime()
        Dim cacheFile As String
        Using first As New DocumentDetailsCache()
            cacheFile = first.DocumentDetailsCacheFilePath
        End Using
        Dim saved As XDocument = XDocument.Load(cacheFile)
        Dim rows = saved.Root.Elements("Documents").ToList()
        rows.First(Function(r) r.Element("Path").Value = "Sale.xls").Element("Group").Value = ""
        rows.First(Function(r) r.Element("Path").Value.EndsWith(".rpt")).Element("LastChange").Value = "no time"
        saved.Save(cacheFile)
        Dim cache As DocumentDetailsCache = Nothing
        Dim building As Task = Task.Run(Sub() cache = New DocumentDetailsCache())
        Assert.True(building.Wait(30000), "the catalogue was not built")
        Assert.Equal("A sale filled by its macro", cache.DocumentDetails("Sale.xls").Description)
        cache.Dispose()

        ' Times saved in a culture with another time separator are read back.
        File.Delete(cacheFile)
        ErrorReport.LastError = Nothing
        Dim culture As CultureInfo = CultureInfo.CurrentCulture
        CultureInfo.CurrentCulture = New CultureInfo("fi-FI")
        Try
            For Each build As Integer In {1, 2}
                cache = New DocumentDetailsCache()
                cache.Dispose()
            Next
        Finally
            CultureInfo.CurrentCulture = culture
        End Try
        Assert.Null(ErrorReport.LastError)
    End Sub

End Class
