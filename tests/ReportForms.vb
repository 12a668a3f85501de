' Report filter dialogs of 002 driven the way the start opens them: New <form>(db, db, config), ReportID and task-pane
' commands set (as ReportsLauncher.LaunchReport does), ShowDialog, the filter boxes set, OK; the result window
' (ReportsResultForm) or the text window is read and closed. The rows are those of ReportsData (March 2031).
Imports System.Data
Imports System.IO
Imports System.Linq
Imports System.Windows.Forms
Imports Telbebex.Common
Imports Telbebex.Common.CommonModule
Imports Telbebex.Controls
Imports Telbebex.Reports
Imports Telbebex.Reports.BaseClasses
Imports Xunit

''' <summary>
''' Drives a modal filter dialog: a timer sets its boxes and clicks OK once it is shown, then reads and closes the
''' result window it opens.
''' </summary>
Public NotInheritable Class ReportFormDriver
    Public Shared ReadOnly Commands() As ReportResultsCommands = {ReportResultsCommands.EditOperation, ReportResultsCommands.ReprintOperation}

    ''' <summary>What the result grid held (rows incl. the totals row), or Nothing when no result window opened.</summary>
    Public Result As DataTable
    ''' <summary>The text of the text result window (ResultView = TextString).</summary>
    Public Text As String
    Public ResultCaption As String
    Public ResultForm As ReportsResultForm

    Private ReadOnly m_setup As Action(Of Form)
    Private ReadOnly m_inspect As Action(Of ReportsResultForm)
    Private m_dialogDone As Boolean
    Private m_started As Date

    Public Sub New(Optional setup As Action(Of Form) = Nothing, Optional inspect As Action(Of ReportsResultForm) = Nothing)
        m_setup = setup
        m_inspect = inspect
    End Sub

    Public Shared Function NewConfig() As Telbebex.Setup.Configuration
        Dim config As New Telbebex.Setup.Configuration(ReportsData.Db())
        ' User 9001 has no location of his own.
        config.ActiveUserID = 9001
        Telbebex.Setup.Config.Current = config
        Serialization.SerializationFolder = Path.Combine(Path.GetTempPath(), "telbebex-reportforms-" & Process.GetCurrentProcess().Id)
        MIMessageBox.Interactive = False
        ErrorReport.LastError = Nothing
        Return config
    End Function

    ''' <summary>A filter box of the dialog by name.</summary>
    Public Shared Function Box(Of T As Control)(form As Control, name As String) As T
        Return CType(form.Controls.Find(name, True).First(), T)
    End Function

    ''' <summary>Sets the March 2031 period in the dialog's date boxes (dates are read from Tag).</summary>
    Public Shared Sub SetPeriod(form As Control)
        For Each pair In {({"tbDateFrom", "2031-03-01"}), ({"tbDateTo", "2031-03-31"})}
            Dim found As Control() = form.Controls.Find(pair(0), True)
            If found.Length > 0 Then
                found(0).Text = pair(1)
                found(0).Tag = pair(1)
            End If
        Next
    End Sub

    ''' <summary>Runs show (a ShowDialog of the filter dialog, directly or through the launcher) with the driver.</summary>
    Public Sub Run(show As Action)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, AddressOf Tick
            m_started = Date.Now
            timer.Start()
            show()
            timer.Stop()
        End Using
    End Sub

    ''' <summary>The usual path: ReportID and commands as the launcher sets them, ShowDialog, then the table.</summary>
    Public Shared Function RunForm(form As BaseReportsFilterForm, reportId As ReportType, Optional setup As Action(Of Form) = Nothing,
                                   Optional inspect As Action(Of ReportsResultForm) = Nothing) As ReportFormDriver
        Dim driver As New ReportFormDriver(setup, inspect)
        form.ReportID = CStr(CInt(reportId))
        form.TaskPaneResultCommands = Commands
        driver.Run(Sub() form.ShowDialog())
        form.Dispose()
        Return driver
    End Function

    Private Sub Tick(sender As Object, e As EventArgs)
        Dim timer As Timer = CType(sender, Timer)
        If (Date.Now - m_started).TotalSeconds > 60 Then
            ' Give up: close whatever is open so the test ends (and fails on the missing result).
            timer.Stop()
            For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                open.Close()
            Next
            Return
        End If
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not open.Visible Then Continue For
            Dim resultForm As ReportsResultForm = TryCast(open, ReportsResultForm)
            If resultForm IsNot Nothing Then
                Dim grid As DataGridView = Box(Of MIDataGridViewer)(resultForm, "MiDataGridViewer1").Grid
                Dim view As DataView = TryCast(grid.DataSource, DataView)
                If view IsNot Nothing Then Result = view.ToTable()
                ResultCaption = resultForm.Text
                ResultForm = resultForm
                If m_inspect IsNot Nothing Then m_inspect(resultForm)
                resultForm.Close()
                Return
            End If
            If open.Name = "TextResultForm" Then
                Text = Box(Of TextBox)(open, "tbResult").Text
                open.Close()
                Return
            End If
            Dim dialog As BaseReportsFilterForm = TryCast(open, BaseReportsFilterForm)
            If dialog IsNot Nothing AndAlso Not m_dialogDone Then
                m_dialogDone = True
                SetPeriod(dialog)
                If m_setup IsNot Nothing Then m_setup(dialog)
                ' Posted, not called: Mono does not fire a timer again while its Tick handler runs, and OK opens the
                ' (modal) result window.
                Dim ok As Button = Box(Of Button)(dialog, "btnOK")
                dialog.BeginInvoke(New MethodInvoker(AddressOf ok.PerformClick))
                Return
            End If
        Next
    End Sub

    ''' <summary>Raises Click on a control (task-pane links have no PerformClick).</summary>
    Public Shared Sub Click(ctrl As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ctrl, {EventArgs.Empty})
    End Sub

    ''' <summary>A control of the result window's task pane by name.</summary>
    Public Shared Function PaneControl(Of T As Control)(viewer As MIDataGridViewer, name As String) As T
        Return CType(viewer.TaskPane.Controls.Find(name, True).First(), T)
    End Function

    ''' <summary>The data rows (without the totals row).</summary>
    Public Function Rows() As DataRow()
        Assert.True(Result IsNot Nothing, "no result window: " & If(ErrorReport.LastError?.ToString(), MIMessageBox.LastText))
        If Not Result.Columns.Contains("IsTotal") Then Return Result.Select()
        Return Result.Select("IsTotal = 0")
    End Function

    ''' <summary>The totals row the result window added.</summary>
    Public Function Totals() As DataRow
        Rows()
        Return Result.Select("IsTotal = 1").Single()
    End Function
End Class

<Collection(TestDb.Collection)>
Public Class ReportFormsTests

    ' Operations family: sales of March 2031 (OperType 2 and 16), one line per goods row.
    <Fact>
    Public Sub OperationsSalesThroughTheDialog()
        Dim config = ReportFormDriver.NewConfig()
        Dim run = ReportFormDriver.RunForm(New OperationsReport_Form(ReportsData.Db(), ReportsData.Db(), config), ReportType.dbOperations_Sales)
        Dim rows = run.Rows()
        ' 9102 (two lines), 9103 and the consignment accounting 9113 (OperType 16 counts as a sale).
        Assert.Equal(4, rows.Length)
        Assert.All(rows, Sub(r) Assert.Contains(CInt(r("OperTypeInvisible")), {2, 16}))
        Assert.Equal(7.0, ReportsData.Sum(run.Result, "Qtty", "IsTotal = 0"))
        Assert.Equal(7.0, CDbl(run.Totals()("Qtty")))
        Assert.Equal(Telbebex.Resources.Dictionary.GetResource("strHelpSell"), run.ResultCaption)
    End Sub

    ' The revision types of OperationsReport_Form ran into a NullReferenceException (pExtraRestrict/2 never set).
    <Fact>
    Public Sub OperationsRevisionsRunFromTheOperationsDialog()
        Dim config = ReportFormDriver.NewConfig()
        Dim run = ReportFormDriver.RunForm(New OperationsReport_Form(ReportsData.Db(), ReportsData.Db(), config), ReportType.dbOperations_Revisions)
        Assert.NotNull(run.Result)
        Assert.Null(ErrorReport.LastError)
    End Sub

    ' The document-number filter of the dialog reaches the SQL.
    <Fact>
    Public Sub OperationsDeliveriesFilteredByDocumentNumber()
        Dim config = ReportFormDriver.NewConfig()
        Dim run = ReportFormDriver.RunForm(New OperationsReport_Form(ReportsData.Db(), ReportsData.Db(), config), ReportType.dbOperations_Deliveries,
                                           Sub(f)
                                               ReportFormDriver.Box(Of TextBox)(f, "tbDocFrom").Text = "9101"
                                               ReportFormDriver.Box(Of TextBox)(f, "tbDocTo").Text = "9101"
                                           End Sub)
        Assert.Equal(2, run.Rows().Length)
        Assert.All(run.Rows(), Sub(r) Assert.Equal(9101, CInt(r("Acct"))))
    End Sub

    ' Analysis, general operations, documents and payments: the dialog of each family with one of its types.
    <Fact>
    Public Sub AnalysisGoodsByProfit()
        Dim config = ReportFormDriver.NewConfig()
        Dim run = ReportFormDriver.RunForm(New AnalysisReport_Form(ReportsData.Db(), ReportsData.Db(), config), ReportType.GoodProfitReport)
        Assert.NotEmpty(run.Rows())
    End Sub

    ' The VAT column of sales and of deliveries: header and total from ColumnMapping.xml (VATIn1 is the per-unit
    ' VAT of the line reports, so it has no total). The dialog's lists are owner-drawn (OwnerDrawVariable):
    ' MIComboBox draws the chosen value's text.
    <Theory>
    <InlineData(ReportType.GeneralOperationsReportSellsByPartners, "VAT1", "VAT sum", 7.2)>
    <InlineData(ReportType.GeneralOperationsReportDeliveriesByPartners, "VATIn1", "VAT", Nothing)>
    Public Sub GeneralOperationsByPartners(reportId As ReportType, column As String, header As String, total As Object)
        Dim config = ReportFormDriver.NewConfig()
        Dim headerText As String = Nothing
        Dim inked As Boolean
        Dim run = ReportFormDriver.RunForm(New GeneralOperationsReport_Form(ReportsData.Db(), ReportsData.Db(), config), reportId,
            Sub(f)
                Dim combo = ReportFormDriver.Box(Of MIComboBox)(f, "cmbOperation")
                Using bmp As New Drawing.Bitmap(combo.Width, combo.ItemHeight), g = Drawing.Graphics.FromImage(bmp)
                    g.Clear(Drawing.Color.White)
                    GetType(ComboBox).GetMethod("OnDrawItem", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(combo,
                        {New DrawItemEventArgs(g, combo.Font, New Drawing.Rectangle(Drawing.Point.Empty, bmp.Size), combo.SelectedIndex, DrawItemState.None)})
                    inked = Enumerable.Range(0, bmp.Width * bmp.Height).Any(Function(i) bmp.GetPixel(i Mod bmp.Width, i \ bmp.Width).R < 128)
                End Using
            End Sub,
            Sub(resultForm) headerText = ReportFormDriver.Box(Of MIDataGridViewer)(resultForm, "MiDataGridViewer1").Grid.Columns(column).HeaderText)
        Assert.True(inked)
        Assert.Equal(header, headerText)
        If total Is Nothing Then
            Assert.True(IsDBNull(run.Totals()(column)))
        Else
            Assert.Equal(CDbl(total), CDbl(run.Totals()(column)), 6)
        End If
    End Sub

    <Fact>
    Public Sub DocumentsPublishedInvoices()
        Dim config = ReportFormDriver.NewConfig()
        Dim run = ReportFormDriver.RunForm(New DocumentsReport_Form(ReportsData.Db(), ReportsData.Db(), config), ReportType.rtPublishedInvoices)
        Assert.NotEmpty(run.Rows())
    End Sub

    <Fact>
    Public Sub PaymentsByDocuments()
        Dim config = ReportFormDriver.NewConfig()
        Dim run = ReportFormDriver.RunForm(New PaymentsReport_Form(ReportsData.Db(), ReportsData.Db(), config), ReportType.PaymentsReport_PaymentsByDocuments)
        Assert.NotEmpty(run.Rows())
    End Sub

    ' Payments by partners of Supplier consignment accounting (42), Refund (34) and Advance payment (36), each with a due
    ' of its own: each item of the operation list gives its own type (the list gave them ComplexSale, OUTCurrencyPayment
    ' and IncomeCurrencyPayment).
    <Fact>
    Public Sub PaymentsOfEachOperation()
        Dim config = ReportFormDriver.NewConfig()
        ReportsData.Db().ExecuteNonQuery("INSERT INTO payments (Acct, OperType, PartnerID, Qtty, Mode, Sign, `Date`, UserID, ObjectID, Type) VALUES " &
            "(9216, 42, 9002, 14.4, -1, -1, '2031-03-10', 9001, 9001, 1), (9216, 42, 9002, 4.4, 1, -1, '2031-03-10', 9001, 9001, 1), " &
            "(9207, 34, 9001, 2, -1, -1, '2031-03-07', 9001, 9001, 1), (9230, 36, 9001, 10, -1, 1, '2031-03-05', 9001, 9001, 1)")
        Try
            Dim dues As New List(Of String)
            For Each item As Integer In {5, 10, 11}
                Dim run = ReportFormDriver.RunForm(New PaymentsReport_Form(ReportsData.Db(), ReportsData.Db(), config), ReportType.PaymentsReport_PaymentsByPartners,
                                                   Sub(f) ReportFormDriver.Box(Of ComboBox)(f, "cmbOperation").SelectedIndex = item)
                dues.Add(String.Join(", ", run.Rows().Select(Function(r) r("Partner") & " " & CDbl(r("DUEDOC")).ToString(Globalization.CultureInfo.InvariantCulture))))
            Next
            Assert.Equal({"RPT Supplier 14.4", "RPT Client 2", "RPT Client 10"}, dues)
        Finally
            ReportsData.Db().ExecuteNonQuery("DELETE FROM payments WHERE Acct IN (9216, 9207, 9230)")
        End Try
    End Sub

    ' Operations grouping of Waste, Write-off, Orders, Supplier consignment accounting and Claims with an amount over 0:
    ' each item of the operation list gives its own operation type's rows (the data layer read the position as another
    ' version's codes), and the amount is compared with the item's prices.
    <Fact>
    Public Sub OperationsGroupingOfEachOperation()
        Dim config = ReportFormDriver.NewConfig()
        Dim rows As New List(Of String)
        For Each item As Integer In {3, 4, 14, 12, 15}
            Dim run = ReportFormDriver.RunForm(New OperationsGrouping(ReportsData.Db(), ReportsData.Db(), config), ReportType.rpt_AllDocuments,
                                               Sub(f)
                                                   ReportFormDriver.Box(Of ComboBox)(f, "cbOperation").SelectedIndex = item
                                                   ReportFormDriver.Box(Of ComboBox)(f, "cbPrice").SelectedIndex = 1
                                                   ReportFormDriver.Box(Of Control)(f, "tbPrice").Text = "0"
                                               End Sub)
            Assert.True(run.Result IsNot Nothing, If(ErrorReport.LastError?.ToString(), MIMessageBox.LastText))
            rows.Add(String.Join(", ", run.Rows().Where(Function(r) CStr(r("Name")).StartsWith("RPT")).Select(Function(r) r("Name") & " " & CDbl(r("Qtty")))))
        Next
        Assert.Equal({"RPT Apple 1", "RPT Pear 1", "RPT Apple 2", "RPT Pear 2", "RPT Apple 1"}, rows)
    End Sub

    ' Payment due dates by operation: the list's text is matched with the start of the operation type's name
    ' (operationtype.EN LIKE 'text%'), so each entry but All begins its type's name; the deliveries' entry lists
    ' the delivery 9101 (due 38, paid).
    <Fact>
    Public Sub PaymentDueDatesOfTheDeliveries()
        Dim config = ReportFormDriver.NewConfig()
        Dim texts As New List(Of String)
        Dim run = ReportFormDriver.RunForm(New PaymentsDates_Form(ReportsData.Db(), ReportsData.Db(), config), CType(321, ReportType),
            Sub(f)
                Dim combo = ReportFormDriver.Box(Of MIComboBox)(f, "cmbOperation")
                texts.AddRange(combo.Items.Cast(Of String)().Skip(1))
                combo.SelectedIndex = 1
            End Sub)
        Dim row As DataRow = Assert.Single(run.Rows())
        Assert.Equal(9101, CInt(row("Acct")))
        Assert.Equal(38.0, CDbl(row("DUEDOC")))
        Assert.Equal(0.0, CDbl(row("Remaining")))
        Assert.All(texts, Sub(text) Assert.True(CInt(ReportsData.Db().ExecuteScalar("SELECT COUNT(*) FROM operationtype WHERE EN LIKE ?", text & "%")) > 0, text))
    End Sub

    ' Dialogs chosen by a constructor flag.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub RevisionDialogBothVersions(isOld As Boolean)
        Dim config = ReportFormDriver.NewConfig()
        Dim run = ReportFormDriver.RunForm(New RevisionReport_Form(ReportsData.Db(), ReportsData.Db(), config, isOld), ReportType.dbOperations_Revisions)
        Assert.NotNull(run.Result)
        Assert.Null(ErrorReport.LastError)
    End Sub

    <Fact>
    Public Sub ConsignmentsDue()
        Dim config = ReportFormDriver.NewConfig()
        Dim run = ReportFormDriver.RunForm(New ConsignmentDueReport(ReportsData.Db(), ReportsData.Db(), config, False), ReportType.dbOperations_Consignment)
        Assert.NotNull(run.Result)
        Assert.Null(ErrorReport.LastError)
    End Sub

    ' From the start's menu: Consignments given offers OpenConsignation, which hands the selected consignation over.
    <Fact>
    Public Sub ConsignmentsGivenFromTheMenuHandTheConsignationOver()
        Dim handed As New List(Of ReportsResultStructure)
        Dim saved As Object() = {Delegates.CreateOperationFromReportResult, Delegates.PrintAgainOperation, Delegates.PrintAgainInvoice}
        Delegates.CreateOperationFromReportResult = Sub(r) handed.Add(CType(r, ReportsResultStructure))
        Try
            Using main As New Telbebex.App.MainForm(ReportsData.Db(), ReportFormDriver.NewConfig())
                Dim item As ToolStripMenuItem = Nothing
                Dim items As ToolStripItemCollection = main.MainMenuStrip.Items
                For Each text As String In {"&Reports", "Operations", "Consignments given"}
                    item = items.OfType(Of ToolStripMenuItem)().First(Function(i) i.Text = text)
                    items = item.DropDownItems
                Next
                Dim driver As New ReportFormDriver(inspect:=Sub(window)
                                                                Dim viewer = ReportFormDriver.Box(Of MIDataGridViewer)(window, "MiDataGridViewer1")
                                                                viewer.Grid.ClearSelection()
                                                                viewer.Grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(CType(r.DataBoundItem, DataRowView)("Acct")) = 9113).Selected = True
                                                                For Each link As Control In viewer.TaskPane.Controls.Find("lblConsignation", True)
                                                                    ReportFormDriver.Click(link)
                                                                Next
                                                            End Sub)
                driver.Run(AddressOf item.PerformClick)
            End Using
        Finally
            Delegates.CreateOperationFromReportResult = CType(saved(0), Delegates.CreateOperationFromReportResultHandler)
            Delegates.PrintAgainOperation = CType(saved(1), Delegates.PrintAgainHandler)
            Delegates.PrintAgainInvoice = CType(saved(2), Delegates.PrintAgainHandler)
        End Try
        Dim result As ReportsResultStructure = Assert.Single(handed)
        Assert.Equal(ReportResultsCommands.OpenConsignation, result.CommandID)
        Assert.Equal(9113, result.DocumentNumber)
    End Sub

    ' From the start's menu the consignment flow offers only Create operation (its rows carry goods but no operation
    ' type, which the other commands read), the consignments due (partners and sums) no command.
    <Fact>
    Public Sub ConsignmentFlowAndDueFromTheMenuOfferOnlyWhatTheirRowsServe()
        Dim names As String() = {"llEditOperation", "llReprintOperation", "llCreateOperationFromSelection", "lblConsignation", "llCreatePayment"}
        Dim offered As New Dictionary(Of String, String())
        Using main As New Telbebex.App.MainForm(ReportsData.Db(), ReportFormDriver.NewConfig())
            For Each report As String In {"Consignment flow", "Consignments due"}
                Dim item As ToolStripMenuItem = Nothing
                Dim items As ToolStripItemCollection = main.MainMenuStrip.Items
                For Each text As String In {"&Reports", "Other reports", report}
                    item = items.OfType(Of ToolStripMenuItem)().First(Function(i) i.Text = text)
                    items = item.DropDownItems
                Next
                Dim driver As New ReportFormDriver(inspect:=Sub(window)
                                                                Dim pane = ReportFormDriver.Box(Of MIDataGridViewer)(window, "MiDataGridViewer1").TaskPane
                                                                offered(report) = names.Where(Function(n) pane.Controls.Find(n, True).Length > 0).ToArray()
                                                            End Sub)
                driver.Run(AddressOf item.PerformClick)
                Assert.NotEmpty(driver.Rows())
            Next
        End Using
        Assert.Equal({"llCreateOperationFromSelection"}, offered("Consignment flow"))
        Assert.Empty(offered("Consignments due"))
    End Sub

    ' Single-purpose dialogs: every one opens, runs and shows its grid without an error.
    <Theory>
    <InlineData("AdvancePaymentReport")>
    <InlineData("ApplicationLogReport_Form")>
    <InlineData("CashBook_Form")>
    <InlineData("ECRReceiptReport_Form")>
    <InlineData("GoodsInvoice_Form")>
    <InlineData("GoodsMovesReport_Form")>
    <InlineData("GoodsQuantity")>
    <InlineData("GoodsQuantityOnDate")>
    <InlineData("GoodsReport")>
    <InlineData("ObjectsReport")>
    <InlineData("PartnersReport")>
    <InlineData("UsersReport")>
    <InlineData("OperationsGrouping")>
    <InlineData("OperationsPeriod_Form")>
    <InlineData("PaymentsDates_Form")>
    <InlineData("QttyReports_Form")>
    <InlineData("TransferGrouping")>
    <InlineData("TransferReport_Form")>
    <InlineData("TransformationReport_Form")>
    <InlineData("ConsigmentFlowReport")>
    <InlineData("DocumentsBySumReport_Form")>
    <InlineData("QuantityReport_Form")>
    Public Sub SinglePurposeDialogRuns(formName As String)
        Dim config = ReportFormDriver.NewConfig()
        Dim db = ReportsData.Db()
        Dim type As Type = GetType(ReportsLauncher).Assembly.GetType("Telbebex.Reports." & formName)
        Dim args As Object() = If(type.GetConstructors().Any(Function(c) c.GetParameters().Length = 4),
                                  New Object() {db, db, config, False}, New Object() {db, db, config})
        Dim form As BaseReportsFilterForm = CType(Activator.CreateInstance(type, args), BaseReportsFilterForm)
        Dim id As ReportType = ReportType.rpt_AllDocuments
        Select Case formName
            Case "DocumentsBySumReport_Form" : id = ReportType.SellsBySum
            Case "QuantityReport_Form" : id = ReportType.GoodsMinQtty
        End Select
        Dim run = ReportFormDriver.RunForm(form, id)
        Assert.True(run.Result IsNot Nothing, formName & ": " & If(ErrorReport.LastError?.ToString(), MIMessageBox.LastText))
        Assert.Null(ErrorReport.LastError)
    End Sub

    ' Document transformations with the dialog's defaults: "All" of each operation list, so each transformation of the period.
    <Fact>
    Public Sub TransformationsOfAllOperationsByDefault()
        Dim config = ReportFormDriver.NewConfig()
        Dim run = ReportFormDriver.RunForm(New TransformationReport_Form(ReportsData.Db(), ReportsData.Db(), config), CType(325, ReportType))
        Assert.Equal(2, run.Rows().Count(Function(r) CInt(r("RootDocNumber")) = 9108))
    End Sub

    ' The all-documents report's operation list: "Received debit notes" gives the received debit notes.
    <Fact>
    Public Sub AllDocumentsOfTheChosenOperation()
        Dim config = ReportFormDriver.NewConfig()
        Dim run = ReportFormDriver.RunForm(New OperationsReport_Form(ReportsData.Db(), ReportsData.Db(), config), ReportType.rpt_AllDocuments,
            Sub(f)
                Dim list = ReportFormDriver.Box(Of MICheckedComboBox)(f, "ccbOperation")
                For i As Integer = 0 To list.Items.Count - 1
                    list.SetItemChecked(i, CType(list.Items(i), ComboItem).Name = "Received debit notes", True)
                Next
            End Sub)
        Assert.NotEmpty(run.Rows())
        Assert.All(run.Rows(), Sub(r) Assert.Equal(CInt(TOperType.ReceivedDebitNote), CInt(r("OperTypeInvisible"))))
    End Sub

    ' The application log sorted by message with the user column off: the sort list is Date, Message, Source and the
    ' data layer numbers Date 1, User 2, Message 3 (the dialog sent 2 = user before).
    <Fact>
    Public Sub ApplicationLogSortsByTheChosenColumn()
        Dim config = ReportFormDriver.NewConfig()
        Dim form As New ApplicationLogReport_Form(ReportsData.Db(), ReportsData.Db(), config)
        Dim run = ReportFormDriver.RunForm(form, ReportType.rpt_AllDocuments,
                                           Sub(f)
                                               ReportFormDriver.Box(Of CheckBox)(f, "chbUser").Checked = False
                                               ReportFormDriver.Box(Of ComboBox)(f, "cmbSort").SelectedIndex = 1
                                           End Sub)
        Assert.Contains("ORDER BY al.Message", form.ExecutedSQL)
        Dim messages = run.Rows().Select(Function(r) CStr(r("Message"))).Where(Function(m) m.StartsWith("RPT")).ToList()
        Assert.Equal(messages.OrderBy(Function(m) m, StringComparer.Ordinal).ToList(), messages)
    End Sub

    ' The nested production dialog gives text, not a grid.
    <Fact>
    Public Sub NestedProductionShowsText()
        Dim config = ReportFormDriver.NewConfig()
        Dim run = ReportFormDriver.RunForm(New ProductionNestedReport_Form(ReportsData.Db(), config), ReportType.rpt_AllDocuments)
        Assert.Null(run.Result)
        Assert.Null(ErrorReport.LastError)
        Assert.Contains("Production", run.Text)
    End Sub

    ' Cancel runs nothing and leaves no SQL (so the launcher records no history entry).
    <Fact>
    Public Sub CancelRunsNothing()
        Dim config = ReportFormDriver.NewConfig()
        Dim form As New OperationsReport_Form(ReportsData.Db(), ReportsData.Db(), config)
        form.ReportID = CStr(CInt(ReportType.dbOperations_Sales))
        Dim driver As New ReportFormDriver()
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       If form.Visible Then timer.Stop() : ReportFormDriver.Box(Of Button)(form, "btnCancel").PerformClick()
                                   End Sub
            timer.Start()
            Assert.Equal(DialogResult.Cancel, form.ShowDialog())
        End Using
        Assert.Equal(String.Empty, form.ExecutedSQL)
        form.Dispose()
    End Sub

    ' The launcher: the dialog path records the run with its commands, and a replay (menu index) opens the grid again;
    ' an index one past the end (the old off-by-one) does nothing.
    <Fact>
    Public Sub LauncherRecordsAndReplays()
        Dim config = ReportFormDriver.NewConfig()
        Dim db = ReportsData.Db()
        Dim launcher As New ReportsLauncher(db, db, config)
        Dim first As New ReportFormDriver()
        first.Run(Sub() launcher.LaunchReport(New OperationsReport_Form(db, db, config), ReportType.dbOperations_Sales, ReportFormDriver.Commands))
        Assert.Equal(4, first.Rows().Length)
        Assert.Equal(1, launcher.ReportQueue.Count)
        Dim entry As ReportElement = CType(launcher.ReportQueue.Peek(), ReportElement)
        Assert.Equal(ReportFormDriver.Commands, entry.TaskPaneResultCommands)

        Dim replay As New ReportFormDriver()
        replay.Run(Sub() launcher.LaunchReport(0))
        Assert.Equal(4, replay.Rows().Length)
        Assert.Equal(2, launcher.ReportQueue.Count)

        ErrorReport.LastError = Nothing
        Dim none As New ReportFormDriver()
        none.Run(Sub() launcher.LaunchReport(launcher.ReportQueue.Count))
        Assert.Null(none.Result)
        Assert.Null(ErrorReport.LastError)
    End Sub

    ' The result window: quick filter (the totals follow the filtered rows), hide zeros, layout save/restore, refresh.
    <Fact>
    Public Sub ResultWindowFilterTotalsAndLayout()
        Dim config = ReportFormDriver.NewConfig()
        Dim filtered As DataTable = Nothing
        Dim hidden As Boolean
        Dim orderAfterRestore As String = Nothing
        Dim restoredFirst As Boolean
        Dim afterRefresh As Integer
        Dim run = ReportFormDriver.RunForm(New OperationsReport_Form(ReportsData.Db(), ReportsData.Db(), config), ReportType.dbOperations_Sales, Nothing,
            Sub(resultForm)
                Dim viewer = ReportFormDriver.Box(Of MIDataGridViewer)(resultForm, "MiDataGridViewer1")
                ' quick filter on the goods name, all columns
                ReportFormDriver.PaneControl(Of TextBox)(viewer, "tbFilter").Text = "RPT Pear"
                Dim filterFrame = ReportFormDriver.PaneControl(Of Control)(viewer, "tfFilter")
                filterFrame.Controls.OfType(Of Button)().First().PerformClick()
                filtered = CType(viewer.Grid.DataSource, DataView).ToTable()
                ' hide zero values
                ReportFormDriver.PaneControl(Of CheckBox)(viewer, "chbHideZeroValues").Checked = True
                hidden = viewer.HideZeroValues
                ' layout: move the first column to the end, then load the saved layout back
                Dim firstVisible = viewer.Grid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).First()
                Dim firstName = firstVisible.Name
                firstVisible.DisplayIndex = viewer.Grid.Columns.Count - 1
                ReportFormDriver.Click(ReportFormDriver.PaneControl(Of Control)(viewer, "llLoadColumnsState"))
                orderAfterRestore = viewer.Grid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).First().Name
                restoredFirst = (firstName = orderAfterRestore)
                ' refresh runs the query again
                ReportFormDriver.Click(ReportFormDriver.PaneControl(Of Control)(viewer, "llRefresh"))
                afterRefresh = CType(viewer.Grid.DataSource, DataView).Count
            End Sub)
        Dim pearRows = filtered.Select("IsTotal = 0")
        Assert.Single(pearRows)
        Assert.Equal("RPT Pear", CStr(pearRows(0)("GoodName")))
        Assert.Equal(1.0, CDbl(filtered.Select("IsTotal = 1").Single()("Qtty")))
        Assert.True(hidden)
        Assert.True(restoredFirst, orderAfterRestore)
        Assert.Equal(5, afterRefresh) ' 4 rows + totals
    End Sub

    ' ColumnMapping.xml: headers, formats and the hidden technical columns of the result grid.
    <Fact>
    Public Sub ResultGridUsesTheColumnMapping()
        Dim config = ReportFormDriver.NewConfig()
        Dim columns As New Dictionary(Of String, DataGridViewColumn)(StringComparer.OrdinalIgnoreCase)
        ReportFormDriver.RunForm(New OperationsReport_Form(ReportsData.Db(), ReportsData.Db(), config), ReportType.dbOperations_Sales, Nothing,
            Sub(resultForm)
                For Each column As DataGridViewColumn In ReportFormDriver.Box(Of MIDataGridViewer)(resultForm, "MiDataGridViewer1").Grid.Columns
                    columns(column.Name) = column
                Next
            End Sub)
        For Each name In {"OperTypeInvisible", "ItemID", "IsTotal", "CodeSort"}
            If columns.ContainsKey(name) Then Assert.False(columns(name).Visible, name)
        Next
        Assert.True(columns("Acct").Visible)
        Assert.True(columns("GoodName").Visible)
        Assert.Equal("Item", columns("GoodName").HeaderText)
        Assert.Equal(DataGridViewContentAlignment.MiddleRight, columns("Qtty").DefaultCellStyle.Alignment)
    End Sub

End Class
