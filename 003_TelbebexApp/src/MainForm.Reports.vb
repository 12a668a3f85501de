Imports Telbebex.Reports
Imports Telbebex.Reports.BaseClasses
Imports RT = Telbebex.Common.CommonModule.ReportType
Imports RC = Telbebex.Common.CommonModule.ReportResultsCommands

''' <summary>
''' The Reports part on the main menu, as the host offered it: each report form with each report
''' type it handles, the direct data-layer reports and the recent reports.
''' </summary>
Partial Public Class MainForm

    ''' <summary>
    ''' Created at the start of BuildReportsMenu, before any item can be clicked. Every report item
    ''' launches through it, and its ReportQueue is what FillRecentReports lists.
    ''' </summary>
    Private m_launcher As ReportsLauncher
    ''' <summary>
    ''' The Recent reports item. FillRecentReports rebuilds its drop-down each time it opens.
    ''' </summary>
    Private m_recent As ToolStripMenuItem
    ''' <summary>
    ''' The User reports item. FillUserReports rebuilds its drop-down from the definition files on
    ''' disk each time it opens.
    ''' </summary>
    Private m_userReports As ToolStripMenuItem

    ''' <summary>
    ''' The command set for forms whose result windows get no commands. It holds one element,
    ''' RC.empty, rather than being an empty array.
    ''' </summary>
    Private Shared ReadOnly NoCommands() As RC = {RC.empty}
    ''' <summary>
    ''' The Operations form's default command set. Two of its jobs swap it for one of the two sets
    ''' below.
    ''' </summary>
    Private Shared ReadOnly OperationCommands() As RC = {RC.EditOperation, RC.ReprintOperation, RC.CreateOperation, RC.CreatePayment}
    ''' <summary>
    ''' These two sets keep the four operation commands in the same order and add one consignment
    ''' command before CreatePayment. Given consignments get OpenConsignation; received ones get
    ''' CreateConsignationAccountingFromInvoice.
    ''' </summary>
    Private Shared ReadOnly ConsignmentCommands() As RC = {RC.EditOperation, RC.ReprintOperation, RC.CreateOperation, RC.OpenConsignation, RC.CreatePayment}
    Private Shared ReadOnly SupplierConsignmentCommands() As RC = {RC.EditOperation, RC.ReprintOperation, RC.CreateOperation, RC.CreateConsignationAccountingFromInvoice, RC.CreatePayment}

    ''' <summary>
    ''' Fills the Reports menu in display order. m_launcher is assigned first because every item
    ''' below launches through it; MainForm.BuildMenu calls this before BuildDocumentsMenu.
    ''' </summary>
    Private Sub BuildReportsMenu()
        ' The same database serves as both database arguments, as LaunchDirect does with
        ' DBApplication and DBReplication.
        m_launcher = New ReportsLauncher(m_db, m_db, m_config)
        Dim reports As ToolStripMenuItem = AddItem(m_menu.Items, "&Reports")

        ' Each array after the command set is one job: menu text, report type and, optionally, its
        ' own commands. The lambda builds a new filter form on every click. For example,
        ' {"Consignments given", RT.dbOperations_Consignment, ConsignmentCommands} has three
        ' elements, so AddForms passes ConsignmentCommands instead of OperationCommands.
        AddForms(AddItem(reports.DropDownItems, "Operations"), Function() New OperationsReport_Form(m_db, m_db, m_config), OperationCommands,
            {"Sales", RT.dbOperations_Sales}, {"Deliveries", RT.dbOperations_Deliveries}, {"Recipes", RT.Materials_Recipes},
            {"Production", RT.dbMat_Productions}, {"Complex recipes", RT.Document_ComplexRecipe},
            {"Complex production", RT.dbComplexProduction}, {"Waste", RT.dbOperations_Waste}, {"Write-outs", RT.dbOperations_WriteOuts},
            {"Refunds", RT.dbOperations_SalesReturn}, {"Revisions", RT.dbOperations_Revisions},
            {"Revisions (old)", RT.dbOperations_Revisions_Old}, {"Debit notes", RT.dbOperations_DebitNotes},
            {"Credit notes", RT.dbOperations_CreditNotes}, {"Received debit notes", RT.dbOperations_ReceivedDebitNotes},
            {"Received credit notes", RT.dbOperations_ReceivedCreditNotes}, {"All operations", RT.dbOperations_All},
            {"Consignments given", RT.dbOperations_Consignment, ConsignmentCommands},
            {"Consignments received", RT.dbOperations_ConsignmentIn, SupplierConsignmentCommands},
            {"Orders", RT.Document_Orders}, {"Offers", RT.Document_Offers}, {"Proformas", RT.Document_Proforms},
            {"Requests", RT.Document_Inquiries}, {"Guarantee cards", RT.dbOperations_GuaranteeCards},
            {"Documents list", RT.DocumentsList}, {"Input control", RT.dbOperations_InputControl})
        AddForms(AddItem(reports.DropDownItems, "Analysis"), Function() New AnalysisReport_Form(m_db, m_db, m_config), NoCommands,
            {"Best goods by profit", RT.GoodProfitReport}, {"Best goods by sales value", RT.GoodSaledValueReport},
            {"Best goods by sold quantity", RT.GoodSaledQttyReport}, {"Partners by profit", RT.PartnersByProfit},
            {"Partners by turnover", RT.PartnersByTurnover}, {"Locations by profit", RT.ObjectsByProfit},
            {"Locations by turnover", RT.ObjectsByTurnover}, {"Users by profit", RT.UsersProfitReport},
            {"Users by turnover", RT.UsersSaleQttyReport})
        AddForms(AddItem(reports.DropDownItems, "General operations"), Function() New GeneralOperationsReport_Form(m_db, m_db, m_config), NoCommands,
            {"Goods operations", RT.GeneralOperationsReportGoodsOperations}, {"Sales by partners", RT.GeneralOperationsReportSellsByPartners},
            {"Deliveries by partners", RT.GeneralOperationsReportDeliveriesByPartners}, {"Sales by locations", RT.GeneralOperationsReportSellsByObjects},
            {"Deliveries by locations", RT.GeneralOperationsReportDeliveriesByObjects}, {"Sales by users", RT.GeneralOperationsReportSellsByUsers},
            {"Deliveries by users", RT.GeneralOperationsReportDeliveriesByUsers})
        ' The invoice reports offer only ReprintInvoice, and the payment reports below offer only
        ' CreatePayment; the other groups pass NoCommands.
        AddForms(AddItem(reports.DropDownItems, "Documents"), Function() New DocumentsReport_Form(m_db, m_db, m_config), {RC.ReprintInvoice},
            {"Issued invoices", RT.rtPublishedInvoices}, {"Received invoices", RT.rtReceivedInvoices}, {"Debit notes", RT.rtDebitNotes},
            {"Credit notes", RT.rtCreditNotes}, {"Received debit notes", RT.rtReceivedDebitNotes},
            {"Received credit notes", RT.rtReceivedCreditNotes}, {"Proformas", RT.rtProforms})
        AddForms(AddItem(reports.DropDownItems, "Documents by sum"), Function() New DocumentsBySumReport_Form(m_db, m_db, m_config), NoCommands,
            {"Sales by sum", RT.SellsBySum}, {"Deliveries by sum", RT.DeliveryBySum})
        AddForms(AddItem(reports.DropDownItems, "Payments"), Function() New PaymentsReport_Form(m_db, m_db, m_config), {RC.CreatePayment},
            {"Payments by documents", RT.PaymentsReport_PaymentsByDocuments}, {"Payments by partners", RT.PaymentsReport_PaymentsByPartners},
            {"Payments chronology", RT.PaymentsReport_PaymentsChronology}, {"Incomes", RT.PaymentReport_Incomes})
        AddForms(AddItem(reports.DropDownItems, "Minimum quantities"), Function() New QuantityReport_Form(m_db, m_db, m_config), NoCommands,
            {"Goods under minimum per location", RT.GoodsMinQtty}, {"Minimum quantity list", RT.MinQtty})

        Dim other As ToolStripMenuItem = AddItem(reports.DropDownItems, "Other reports")
        ' Each of these forms handles one report, so each gets a fixed number from 301 to 326,
        ' which AddForm casts to RT. CType does not check that the number is a declared member of
        ' the enum. Forms taking a Boolean appear twice, once with each value.
        AddForm(other, "Stock revision", 301, Function() New RevisionReport_Form(m_db, m_db, m_config, False), NoCommands)
        AddForm(other, "Stock revision (old)", 302, Function() New RevisionReport_Form(m_db, m_db, m_config, True), NoCommands)
        ' The two consignment-flow items are the only ones in this group with a command,
        ' CreateOperation.
        AddForm(other, "Consignment flow", 303, Function() New ConsigmentFlowReport(m_db, m_db, m_config, False), {RC.CreateOperation})
        AddForm(other, "Consignment flow by supplier", 304, Function() New ConsigmentFlowReport(m_db, m_db, m_config, True), {RC.CreateOperation})
        AddForm(other, "Consignments due", 305, Function() New ConsignmentDueReport(m_db, m_db, m_config, False), NoCommands)
        AddForm(other, "Consignments due by supplier", 306, Function() New ConsignmentDueReport(m_db, m_db, m_config, True), NoCommands)
        AddForm(other, "Advance payments", 307, Function() New AdvancePaymentReport(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Application log", 308, Function() New ApplicationLogReport_Form(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Cash book", 309, Function() New CashBook_Form(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Cash register receipts", 310, Function() New ECRReceiptReport_Form(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Invoiced goods", 311, Function() New GoodsInvoice_Form(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Goods moves", 312, Function() New GoodsMovesReport_Form(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Stock per location", 313, Function() New GoodsQuantity(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Stock on a date", 314, Function() New GoodsQuantityOnDate(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Goods list", 315, Function() New GoodsReport(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Locations list", 316, Function() New ObjectsReport(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Partners list", 317, Function() New PartnersReport(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Users list", 318, Function() New UsersReport(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Operations grouping", 319, Function() New OperationsGrouping(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Goods operations by period", 320, Function() New OperationsPeriod_Form(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Payment due dates", 321, Function() New PaymentsDates_Form(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Goods balance by operation", 322, Function() New QttyReports_Form(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Transfers grouped", 323, Function() New TransferGrouping(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Transfers", 324, Function() New TransferReport_Form(m_db, m_db, m_config), NoCommands)
        AddForm(other, "Document transformations", 325, Function() New TransformationReport_Form(m_db, m_db, m_config), NoCommands)
        ' This form takes the database once, unlike the others.
        AddForm(other, "Nested production", 326, Function() New ProductionNestedReport_Form(m_db, m_config), NoCommands)

        Dim direct As ToolStripMenuItem = AddItem(reports.DropDownItems, "Lists")
        ' The lists run a data layer directly through LaunchDirect, numbered 331 to 333. A new
        ' data-layer object is built on each click, and only the duplicated-nomenclatures list
        ' gets a post-processor.
        AddItem(direct.DropDownItems, "Currencies", Sub() LaunchDirect(331, "Currencies", New CurrenciesReport_DBL(), Nothing))
        AddItem(direct.DropDownItems, "Goods codes", Sub() LaunchDirect(332, "Goods codes", New GoodsList_DBL(), Nothing))
        AddItem(direct.DropDownItems, "Duplicated nomenclatures", Sub() LaunchDirect(333, "Duplicated nomenclatures",
            New DublicatedNomeclatures_DBL(), New DublicatedNomenclatures_PostProcessor()))
        Dim owner As ToolStripMenuItem = AddItem(reports.DropDownItems, "Owner's day")
        ' There is one item per value of OwnerReports, numbered from 340. A value whose integer is
        ' 2 gets report number 342, its enum name as both menu text and report name, and pExtra
        ' "2" typed as Integer.
        For Each figure As OwnerReport_DBL.OwnerReports In [Enum].GetValues(GetType(OwnerReport_DBL.OwnerReports))
            ' A copy declared inside the loop body, so each item's lambda keeps its own value.
            Dim current As OwnerReport_DBL.OwnerReports = figure
            AddItem(owner.DropDownItems, figure.ToString(), Sub()
                Dim own As New OwnerReport_DBL()
                own.pExtra = New ReportParameterClass(CStr(CInt(current)), GetType(Integer))
                LaunchDirect(340 + CInt(current), current.ToString(), own, Nothing)
            End Sub)
        Next

        ' Opens the Operations form on the sales report through the launcher overload that takes a
        ' .rpt file name, instead of a report type and commands. ReportID is the report type's
        ' number as text.
        AddItem(reports.DropDownItems, "Sales document", Sub()
            Dim sales As New OperationsReport_Form(m_db, m_db, m_config)
            sales.ReportID = CStr(CInt(RT.dbOperations_Sales))
            m_launcher.LaunchReport(sales, "Sales.rpt")
        End Sub)
        ' These three windows get Me as owner and are opened directly, without m_launcher.
        AddItem(reports.DropDownItems, "Chart reports", Sub() Call New ChartReport(Me, m_db, Color.FromArgb(177, 179, 200), m_config).Show())
        AddItem(reports.DropDownItems, "Visual report", Sub() Call New VisualReport(Me, m_db).Show())
        AddItem(reports.DropDownItems, "Raport de gestiune", Sub() Call New RaportDeGestiuneForm(Me, m_db, m_config).Show())

        m_userReports = AddItem(reports.DropDownItems, "User reports")
        AddHandler m_userReports.DropDownOpening, AddressOf FillUserReports
        ' A placeholder, so the item has a drop-down at all; a menu item with no drop-down items
        ' opens none, and DropDownOpening would not be raised.
        m_userReports.DropDownItems.Add("-")

        m_recent = AddItem(reports.DropDownItems, "Recent reports")
        AddHandler m_recent.DropDownOpening, AddressOf FillRecentReports
        ' The same placeholder, for the same reason as User reports.
        m_recent.DropDownItems.Add("-")
    End Sub

    ''' <summary>A menu item per report type of one filter form; a job's third element, when given, is its own commands.</summary>
    Private Sub AddForms(ByVal parent As ToolStripMenuItem, ByVal create As Func(Of StandartReportsFilterForm), ByVal commands() As RC, ByVal ParamArray jobs()() As Object)
        ' job(1) holds a boxed RT, which CInt turns into the number that AddForm casts back. A
        ' third element, when present, must be an RC array, or the cast throws while the menu is
        ' built.
        For Each job() As Object In jobs
            AddForm(parent, CStr(job(0)), CInt(job(1)), create, If(job.Length > 2, CType(job(2), RC()), commands))
        Next
    End Sub

    Private Sub AddForm(ByVal parent As ToolStripMenuItem, ByVal text As String, ByVal reportID As Integer, ByVal create As Func(Of StandartReportsFilterForm), ByVal commands() As RC)
        ' create() runs on each click, not here, so each launch gets a new form. The report type
        ' and commands are fixed when the menu is built.
        AddItem(parent.DropDownItems, text, Sub() m_launcher.LaunchReport(create(), CType(reportID, RT), commands))
    End Sub

    ''' <summary>
    ''' Gives the data layer the configuration and the same database as both its application and
    ''' replication database before launching, always with NoCommands.
    ''' </summary>
    Private Sub LaunchDirect(ByVal reportID As Integer, ByVal name As String, ByVal dbl As BaseDBLayer, ByVal postProcessor As IDataTablePostProcessor)
        dbl.Config = m_config
        dbl.DBApplication = m_db
        dbl.DBReplication = m_db
        m_launcher.LaunchReport(CType(reportID, RT), name, dbl, NoCommands, postProcessor)
    End Sub

    ''' <summary>
    ''' The report definitions of the user-reports folder, each run with its filter dialog or at once.
    ''' </summary>
    Private Sub FillUserReports(ByVal sender As Object, ByVal e As EventArgs)
        ' Clearing also removes the placeholder. The folder is read on every opening, so files
        ' added or removed while the program runs show up the next time.
        m_userReports.DropDownItems.Clear()
        ' The definitions live in the UsersReports folder under the application path; a missing
        ' folder just leaves the list empty.
        Dim folder As String = IO.Path.Combine(m_config.ApplicationPath, "UsersReports")
        Dim files As New List(Of String)
        If IO.Directory.Exists(folder) Then
            ' Both kinds of definition go into one list, sorted by full path. Within one folder
            ' that orders by file name whatever the extension, so a.mur comes before b.xml.
            files.AddRange(IO.Directory.GetFiles(folder, "*.xml"))
            files.AddRange(IO.Directory.GetFiles(folder, "*.mur"))
            files.Sort()
        End If
        For Each file As String In files
            ' A per-iteration copy that the two lambdas below capture.
            Dim path As String = file
            ' The text drops the extension, so a.xml and a.mur both show as "a", each with its own
            ' sub-menu.
            Dim definition As ToolStripMenuItem = AddItem(m_userReports.DropDownItems, IO.Path.GetFileNameWithoutExtension(path))
            ' Both items build a new MetaDocument from the file on each click. The second passes
            ' True as a third argument, which selects the run without filters.
            AddItem(definition.DropDownItems, "With filters", Sub() m_launcher.LaunchReport(New UsersReports.MetaDocument(path, m_config), path))
            AddItem(definition.DropDownItems, "Without filters", Sub() m_launcher.LaunchReport(New UsersReports.MetaDocument(path, m_config), path, True))
        Next
        ' Puts the placeholder back when no definition was found, so the item can still open.
        If files.Count = 0 Then m_userReports.DropDownItems.Add("-")
    End Sub

    ''' <summary>The launcher's history, oldest first; a click runs the report again.</summary>
    Private Sub FillRecentReports(ByVal sender As Object, ByVal e As EventArgs)
        m_recent.DropDownItems.Clear()
        Dim index As Integer = 0
        ' The click passes back each element's position in ReportQueue, taken when the menu opens,
        ' so the launcher finds the report by that index.
        For Each element As ReportElement In m_launcher.ReportQueue
            ' A per-iteration copy, so each item keeps its own index while index keeps counting.
            Dim current As Integer = index
            AddItem(m_recent.DropDownItems, element.Name, Sub() m_launcher.LaunchReport(current))
            index += 1
        Next
        ' Puts the placeholder back for an empty history, so the item can still open.
        If index = 0 Then m_recent.DropDownItems.Add("-")
    End Sub

End Class
