' Reports over operations: the data layers of the operations, analysis, general operations,
' documents, consignment, revision, transfer, grouping and production reports, run on MariaDB over
' the rows of ReportsData (March 2031).
Imports System.Data
Imports Telbebex.Reports
Imports Telbebex.Reports.BaseClasses
Imports Xunit

''' <summary>
''' Builds each report data layer from its type name, passes it through ReportsData.Prep, and
''' overrides parameters with SetP or by assigning parameter objects directly. It then runs the
''' layer and checks row counts, column presence and column sums against fixed fixture rows. Several
''' tests re-run one layer after changing a parameter, so a parameter set earlier stays in force
''' unless it is replaced. Belonging to the TestDb collection keeps these tests from running in
''' parallel with the other classes of that collection, which use the same database.
''' </summary>
<Collection(TestDb.Collection)>
Public Class ReportsOperationsTests

    ''' <summary>
    ''' Looks the class up by its simple name in the assembly that defines BaseDBLayer and calls the
    ''' constructor that matches args; with no args the ParamArray is empty and the parameterless
    ''' constructor is used. A misspelt name makes GetType return Nothing, and CreateInstance then
    ''' throws, so a bad InlineData entry fails instead of passing silently.
    ''' </summary>
    Private Shared Function Make(typeName As String, ParamArray args As Object()) As BaseDBLayer
        Return CType(Activator.CreateInstance(GetType(BaseDBLayer).Assembly.GetType("Telbebex.Reports." & typeName), args), BaseDBLayer)
    End Function

    ''' <summary>OperationsReport_Form: operations "0" (all), variant and status 0.</summary>
    <Theory>
    <InlineData("OperationsReport_Sales_DBL", 4, "SaleSum", 36.0)>
    <InlineData("OperationsReport_Deliveries_DBL", 3, "deliverysum", 41.0)>
    <InlineData("OperationsReport_Recipe_DBL", 2, "SumDelivery", 6.0)>
    <InlineData("OperationsReport_Production_DBL", 2, "SumDelivery", 8.0)>
    <InlineData("OperationsReport_ComplexRecipe_DBL", 2, "SumDelivery", 6.0)>
    <InlineData("OperationsReport_ComplexProduction_DBL", 2, "SumDelivery", 14.0)>
    <InlineData("OperationsReport_Waste_DBL", 1, "SumDelivery", 2.0)>
    <InlineData("OperationsReport_WriteOuts_DBL", 1, "SumDelivery", 3.0)>
    <InlineData("OperationsReport_Refund_DBL", 1, "Sum", 5.0)>
    <InlineData("OperationsReport_DebitNotes_DBL", 1, "Sum", 5.0)>
    <InlineData("OperationsReport_CreditNotes_DBL", 1, "Sum", 5.0)>
    <InlineData("OperationsReport_ReceivedDebitNotes_DBL", 1, "sum", 3.0)>
    <InlineData("OperationsReport_ReceivedCreditNotes_DBL", 1, "sum", 3.0)>
    <InlineData("OperationsReport_Orders_DBL", 1, "Sum", 10.0)>
    <InlineData("OperationsReport_Offers_DBL", 1, "Sum", 10.0)>
    <InlineData("OperationsReport_Proforms_DBL", 1, "Sum", 10.0)>
    <InlineData("OperationsReport_Requests_DBL", 1, "SumDelivery", 12.0)>
    <InlineData("OperationsReport_Guarantees_DBL", 1, "Qtty", 1.0)>
    <InlineData("OperationsReport_InputControl_DBL", 1, "Qtty", 5.0)>
    <InlineData("OperationsReport_DocumentsList", 33, "Sum", 237.6)>
    Public Sub OperationsReports(typeName As String, rows As Integer, column As String, total As Double)
        ' Each layer gets the same three parameter values as text, and only the row count and one
        ' column's sum are checked; for example, DocumentsList must return 33 rows whose Sum
        ' column adds to 237.6.
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make(typeName))
        ReportsData.SetP(dbl, "pOperationType", "0")
        ReportsData.SetP(dbl, "pExtra", "0")
        ReportsData.SetP(dbl, "pExtra3", "0")
        Dim table As DataTable = ReportsData.Run(dbl)
        Assert.Equal(rows, table.Rows.Count)
        ' Assert.Equal on two doubles has no tolerance, so a total such as 237.6 passes only if
        ' the summed doubles come out exactly that value.
        Assert.Equal(total, ReportsData.Sum(table, column))
    End Sub

    ''' <summary>
    ''' With prices entered with VAT, no Total column, and nothing selected after the user: the
    ''' select list must still end cleanly (the trailing-comma trim).
    ''' </summary>
    <Theory>
    <InlineData("OperationsReport_Orders_DBL", -1)>
    <InlineData("OperationsReport_Offers_DBL", -1)>
    <InlineData("OperationsReport_Proforms_DBL", 2)>
    <InlineData("OperationsReport_Requests_DBL", 1)>
    <InlineData("OperationsReport_Sales_DBL", 2)>
    Public Sub VatPriceVariantsEndTheSelectList(typeName As String, reportVariant As Integer)
        ' Only the shape of the result is checked: at least one row shows the built query ran, and
        ' the missing Total column shows the VAT-price switch left it out. The variant number is
        ' sent as pExtra text, -1 for orders and offers.
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make(typeName), inSelect:=False, vatPrice:=True)
        ReportsData.SetP(dbl, "pOperationType", "0")
        ReportsData.SetP(dbl, "pExtra", reportVariant.ToString())
        ReportsData.SetP(dbl, "pExtra3", "0")
        Dim table As DataTable = ReportsData.Run(dbl)
        Assert.True(table.Rows.Count >= 1)
        Assert.False(table.Columns.Contains("Total"))
    End Sub

    ''' <summary>Recipes with lots on and lot columns shown: lots is joined.</summary>
    <Theory>
    <InlineData("OperationsReport_Recipe_DBL")>
    <InlineData("OperationsReport_ComplexRecipe_DBL")>
    Public Sub RecipesShowLotColumns(typeName As String)
        ' Unlike OperationsReports, pOperationType is not set here, so it keeps whatever value
        ' Prep leaves. The expected two rows equal the unlotted count for both recipe layers, so
        ' showing lots adds the SerialNo column without changing the number of rows.
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make(typeName), lot:=True)
        ReportsData.SetP(dbl, "pExtra", "0")
        ReportsData.SetP(dbl, "pExtra3", "0")
        Dim table As DataTable = ReportsData.Run(dbl)
        Assert.Equal(2, table.Rows.Count)
        Assert.True(table.Columns.Contains("SerialNo"))
    End Sub

    <Fact>
    Public Sub AllOperationsByOperationList()
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("OperationsReport_AllOperations_DBL"))
        ' The operation filter is assigned directly as a ReportParameterClass holding a
        ' comma-separated list of codes. The expected 36.0 equals the Sales layer's total in
        ' OperationsReports.
        dbl.pOperationType = New ReportParameterClass("2, 16", GetType(String), True)
        Assert.Equal(36.0, ReportsData.Sum(ReportsData.Run(dbl), "SaleSum"))
        ' Re-runs the same layer after replacing the list with a single code; the earlier value is
        ' no longer used.
        ReportsData.SetP(dbl, "pOperationType", "5")
        Assert.Equal(2, ReportsData.Run(dbl).Rows.Count)
    End Sub

    ''' <summary>AnalysisReport_Form: sort 0 (standard) ranks by the figure.</summary>
    <Theory>
    <InlineData("AnalysisReport_GoodProfit_DBL", "Profit", 21.0)>
    <InlineData("AnalysisReport_GoodSaleQtty_DBL", "SaleQtty", 7.0)>
    <InlineData("AnalysisReport_GoodSaleValue_DBL", "SaleSum", 36.0)>
    <InlineData("AnalysisReport_ParnersByProfit_DBL", "Profit", 21.0)>
    <InlineData("AnalysisReport_PartnersByTurnover_DBL", "SaleSum", 36.0)>
    <InlineData("AnalysisReport_ObjectsByProfit_DBL", "Profit", 21.0)>
    <InlineData("AnalysisReport_ObjectsByTurnover_DBL", "SaleSum", 36.0)>
    <InlineData("AnalysisReport_UsersByProfit_DBL", "Profit", 21.0)>
    <InlineData("AnalysisReport_UsersByTurnover_DBL", "SaleSum", 36.0)>
    Public Sub AnalysisReports(typeName As String, column As String, total As Double)
        ' With inSelect off and pExtra "0", every layer is checked against the total of one figure
        ' column: 21 for profit, 36 for turnover, 7 for quantity.
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make(typeName), inSelect:=False)
        ReportsData.SetP(dbl, "pExtra", "0")
        Dim table As DataTable = ReportsData.Run(dbl)
        Assert.Equal(total, ReportsData.Sum(table, column))
        ' Only the first two rows are compared, and only when there are at least two, so a one-row
        ' result is checked by its sum alone.
        If table.Rows.Count > 1 Then Assert.True(CDbl(table.Rows(0)(column)) >= CDbl(table.Rows(1)(column)))
    End Sub

    ''' <summary>GeneralOperationsReport_Form: totals per partner / location / user and operation.</summary>
    <Theory>
    <InlineData("GeneralOperationsReport_PartnersSales_DBL", "Sum", 36.0)>
    <InlineData("GeneralOperationsReport_ObjectsSales_DBL", "Sum", 36.0)>
    <InlineData("GeneralOperationsReport_UsersSales_DBL", "Sum", 36.0)>
    <InlineData("GeneralOperationsReport_PartnersDeliveries_DBL", "DeliverySum", 41.0)>
    <InlineData("GeneralOperationsReport_ObjectsDeliveries_DBL", "DeliverySum", 41.0)>
    <InlineData("GeneralOperationsReport_UsersDeliveries_DBL", "DeliverySum", 41.0)>
    Public Sub GeneralOperationsReports(typeName As String, column As String, total As Double)
        ' Each of the six layers must give two rows, and their sums (36 for sales, 41 for
        ' deliveries) equal the Sales and Deliveries totals in OperationsReports, so grouping by
        ' partner, location or user keeps the same amount.
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make(typeName), inSelect:=False)
        ReportsData.SetP(dbl, "pOperationType", "0")
        Dim table As DataTable = ReportsData.Run(dbl)
        Assert.Equal(2, table.Rows.Count)
        Assert.Equal(total, ReportsData.Sum(table, column))
    End Sub

    <Fact>
    Public Sub GeneralGoodsOperationsSortsByGoods()
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("GeneralOperationsReport_GoodOperations_DBL"))
        ReportsData.SetP(dbl, "pOperationType", "0")
        ' The enum member is sent as its integer value in text, the same form SetP takes
        ' elsewhere; only the Qtty column's presence is checked.
        ReportsData.SetP(dbl, "pSortBy", CInt(GeneralOperationsReport.enmSortBy.SortByGood).ToString())
        Dim table As DataTable = ReportsData.Run(dbl)
        Assert.True(table.Columns.Contains("Qtty"))
    End Sub

    ''' <summary>DocumentsReport_Form: one row per document with its sums.</summary>
    <Theory>
    <InlineData("DocumentsReport_PublishedInvoices_DBL", "InvoiceSum", 25.2)>
    <InlineData("DocumentsReport_ReceivedInvoices_DBL", "InvoiceSum", 42.0)>
    <InlineData("DocumentsReport_DebitNotes_DBL", "SaleTotal", 6.0)>
    <InlineData("DocumentsReport_CreditNotes_DBL", "SaleTotal", 6.0)>
    <InlineData("DocumentsReport_ReceivedDebitNotes_DBL", "DeliveryTotal", 3.6)>
    <InlineData("DocumentsReport_ReceivedCreditNotes_DBL", "DeliveryTotal", 3.6)>
    <InlineData("DocumentsReport_Invoices_DBL", "InvoiceSum", 10.0)>
    Public Sub DocumentsReports(typeName As String, column As String, total As Double)
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make(typeName), inSelect:=False)
        ' Sets a restriction on the invoice number with ">=" and the text "9000" typed as Integer.
        ' Each of the seven layers must then return exactly one document carrying the expected
        ' sum.
        dbl.pInvoiceNoFrom = New ReportParameterRestrictClass("9000", GetType(Integer), True, ">=")
        Dim table As DataTable = ReportsData.Run(dbl)
        Assert.Equal(1, table.Rows.Count)
        Assert.Equal(total, ReportsData.Sum(table, column))
    End Sub

    ''' <summary>DocumentsBySumReport_Form: one row per document with its sum, by date.</summary>
    <Theory>
    <InlineData("DocumentsBySumReport_SellsBySum_DBL", "Sum", 3, 36.0)>
    <InlineData("DocumentsBySumReport_DeliveriesBySum_DBL", "DeliverySum", 2, 41.0)>
    Public Sub DocumentsBySum(typeName As String, column As String, rows As Integer, total As Double)
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make(typeName), inSelect:=False)
        ' pSortBy "1" orders by date. The two layers return 3 and 2 rows, and their totals match
        ' the Sales and Deliveries sums of OperationsReports, so listing one row per document
        ' keeps the same totals.
        ReportsData.SetP(dbl, "pSortBy", "1")
        Dim table As DataTable = ReportsData.Run(dbl)
        Assert.Equal(rows, table.Rows.Count)
        Assert.Equal(total, ReportsData.Sum(table, column))
    End Sub

    ''' <summary>Consignments given (False) and received from a supplier (True).</summary>
    <Theory>
    <InlineData(False, 4, 0.0)>
    <InlineData(True, 3, 10.8)>
    Public Sub Consignments(bySupplier As Boolean, rows As Integer, due As Double)
        ' bySupplier reaches the constructor through Make's ParamArray, so the overload taking a
        ' Boolean is chosen. Given consignments give 4 rows with nothing due (0.0); a supplier's
        ' give 3 rows with 10.8 due.
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("OperationsReport_Consigments_DBL", bySupplier))
        ReportsData.SetP(dbl, "pOperationType", "0")
        ReportsData.SetP(dbl, "pExtra", "0")
        Dim consigned As DataTable = ReportsData.Run(dbl)
        Assert.Equal(rows, consigned.Rows.Count)
        ' A supplier's consignment is totalled at its purchase prices, as its price and sum.
        If bySupplier Then Assert.Equal(32.4, ReportsData.Sum(consigned, "Total"), 6)

        ' The flow report is built with the same bySupplier switch, and its RestSUM total must
        ' equal the due amount checked again on the due report below, so the two reports agree.
        Dim flow As BaseDBLayer = ReportsData.Prep(Make("ConsigmentFlowReport_DBL", bySupplier), inSelect:=False)
        ReportsData.SetP(flow, "pExtra", "0")
        Dim table As DataTable = ReportsData.Run(flow)
        Assert.Equal(due, ReportsData.Sum(table, "RestSUM"))
        ' One kind only (given), sorted by its quantity.
        ReportsData.SetP(flow, "pExtra", "1")
        ReportsData.SetP(flow, "pSortBy", "2")
        ' With one kind selected and sorting by quantity, exactly one row is left.
        Assert.Equal(1, ReportsData.Run(flow).Rows.Count)

        ' Unlike the flow report, the due report is prepared with Prep's default inSelect.
        Dim dueReport As BaseDBLayer = ReportsData.Prep(Make("ConsignmentDueReport_DBL", bySupplier))
        Assert.Equal(due, ReportsData.Sum(ReportsData.Run(dueReport), "RestSUM"))
    End Sub

    ''' <summary>RevisionReport_Form: new and old revision reports, all prices.</summary>
    <Fact>
    Public Sub Revisions()
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("OperationsReport_Revisions_DBL"))
        ' Both parameters are integer values of enums nested in OperationsReport_Revisions, sent
        ' as text. The expected totals are -1.0 for Difference and -3.0 for Profit.
        ReportsData.SetP(dbl, "pExtra", CInt(OperationsReport_Revisions.TRevSaleOptions.Sales).ToString())
        ReportsData.SetP(dbl, "pSortBy", CInt(OperationsReport_Revisions.TReportFinancialSortBy.Name).ToString())
        Dim table As DataTable = ReportsData.Run(dbl)
        Assert.Equal(-1.0, ReportsData.Sum(table, "Difference"))
        Assert.Equal(-3.0, ReportsData.Sum(table, "Profit"))

        ' The old layer takes pExtra as the plain text "1" and must return one row with 8 in stock
        ' and a Total of -3.6.
        Dim old As BaseDBLayer = ReportsData.Prep(Make("OperationsReport_Revisions_Old_DBL"))
        ReportsData.SetP(old, "pExtra", "1")
        table = ReportsData.Run(old)
        Assert.Equal(1, table.Rows.Count)
        Assert.Equal(8.0, CDbl(table.Rows(0)("QttyInStock")))
        Assert.Equal(-3.6, ReportsData.Sum(table, "Total"))
    End Sub

    <Fact>
    Public Sub TransfersAndTransferGrouping()
        ' Runs with Prep's defaults only. One transfer row is expected, carrying its destination
        ' location's name and a DeliverySum of 4.0.
        Dim table As DataTable = ReportsData.Run(ReportsData.Prep(Make("TransferReport_DBL")))
        Assert.Equal(1, table.Rows.Count)
        Assert.Equal("RPT Shop", table.Rows(0)("ObjectTo"))
        Assert.Equal(4.0, ReportsData.Sum(table, "DeliverySum"))

        ' The grouping layer is read through its own column name, deliveryTotal, and totals 4.8
        ' for the same single row.
        table = ReportsData.Run(ReportsData.Prep(Make("TransferGrouping_DBL")))
        Assert.Equal(1, table.Rows.Count)
        Assert.Equal(4.8, ReportsData.Sum(table, "deliveryTotal"))
    End Sub

    <Fact>
    Public Sub Transformations()
        ' The only Run call here with a second argument, Nothing. Two result rows must have
        ' RootDocNumber 9108.
        Dim table As DataTable = ReportsData.Run(ReportsData.Prep(Make("TransformationReport_DBL")), Nothing)
        Assert.Equal(2, table.Select("RootDocNumber = 9108").Length)
    End Sub

    <Fact>
    Public Sub NestedProduction()
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("ProductionNestedReport_DBL"))
        dbl.pGoodName = New ReportParameterClass("RPT", GetType(String))
        ' Calls GetResultDataSet directly instead of Run, because both the MyCompany table and the
        ' Production table are needed.
        Dim data As DataSet = dbl.GetResultDataSet(ReportsData.Db())
        Assert.Equal("Telbebex Ltd", data.Tables("MyCompany").Rows(0)("Company"))
        Dim lines As DataTable = data.Tables("Production")
        ' Lines are checked by position, so the order in which the layer returns them matters: the
        ' second row must hold Total 4 and IndentValue 5.
        Assert.Equal("RPT Pie", lines.Rows(0)("ItemName"))
        Assert.Equal(4.0, CDbl(lines.Rows(1)("Total")))
        Assert.Equal(5, CInt(lines.Rows(1)("IndentValue")))
    End Sub

    ''' <summary>OperationsGrouping: all outgoing operations grouped by goods, partner, location, user.</summary>
    <Fact>
    Public Sub OperationsGrouping()
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("OperationsGrouping_DBL"))
        ReportsData.SetP(dbl, "pOperationType", "1")
        Dim table As DataTable = ReportsData.Run(dbl)
        ' The third argument of Sum filters the rows with a DataTable expression; LIKE 'RPT*'
        ' keeps names beginning with RPT, and the expected 31 is written as its two parts, 21 and
        ' 10.
        Assert.Equal(21.0 + 10.0, ReportsData.Sum(table, "Sum", "Name LIKE 'RPT*'"))
        ' Sorted by quantity (4) and by amount (5), with the goods' and the location's columns shown.
        For Each sort As String In {"4|Qtty", "5|Sum"}
            ' Each item is "code|column": the code goes to pSortBy, and the column's values from
            ' the non-total rows must already be in ascending order. For "4|Qtty" the quantities
            ' are compared with a sorted copy; equal values pass because OrderBy keeps them in
            ' place.
            ReportsData.SetP(dbl, "pSortBy", sort.Split("|"c)(0))
            Dim values = ReportsData.Run(dbl).Select("IsTotal = 0").Select(Function(r) CDbl(r(sort.Split("|"c)(1)))).ToArray()
            Assert.Equal(values.OrderBy(Function(v) v).ToArray(), values)
        Next
    End Sub

    ''' <summary>OperationsPeriod_Form without lots: deliveries of March 2031 in a month column.</summary>
    <Fact>
    Public Sub OperationsPeriod()
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("OperationsPeriod_DBL"))
        ' pExtra is cleared to Nothing rather than given a value, so the layer runs without that
        ' parameter.
        dbl.pExtra = Nothing
        ReportsData.SetP(dbl, "pOperationType", "0")
        ReportsData.SetP(dbl, "pExtra2", "0")
        Dim table As DataTable = ReportsData.Run(dbl)
        ' The month column is found as the second-to-last column because its name changes with the
        ' period. Its total is 15.0.
        Dim month As DataColumn = table.Columns(table.Columns.Count - 2)
        Assert.Equal(15.0, ReportsData.Sum(table, month.ColumnName))
        ' From mid-February to the 10th of March: March still has its column.
        dbl.pDateFrom = New ReportParameterRestrictClass(New Date(2031, 2, 15), GetType(Date), True, ">=")
        dbl.pDateTo = New ReportParameterRestrictClass(New Date(2031, 3, 10), GetType(Date), True, "<=")
        ' Re-running with the new bounds must still give the month column, at the same position,
        ' the same total of 15.0.
        table = ReportsData.Run(dbl)
        Assert.Equal(15.0, ReportsData.Sum(table, table.Columns(table.Columns.Count - 2).ColumnName))
    End Sub

    ''' <summary>GoodsMovesReport_Form: stock moves per goods and location; goods type 2 is Product.</summary>
    <Fact>
    Public Sub GoodsMoves()
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("GoodsMoves_DBL"))
        ReportsData.SetP(dbl, "pGoodType", "2")
        Dim table As DataTable = ReportsData.Run(dbl)
        ' Select returns an array, and indexing (0) throws if no row matches, so a missing goods
        ' and location pair fails here.
        Dim apple As DataRow = table.Select("ItemID = 9001 AND LocationID = 9001")(0)
        Assert.Equal(10.0, CDbl(apple("DeliveryQtty")))
        Assert.Equal(3.0, CDbl(apple("SaleQtty")))
        Assert.Equal(2.0, CDbl(apple("TransferOutQtty")))
        Assert.Equal(-4.0, CDbl(apple("Qtty")))
        ' With goods type 2, goods 9003 must not appear at all.
        Assert.Empty(table.Select("ItemID = 9003"))
    End Sub

    ''' <summary>GoodsInvoice_Form: goods of the invoices of the range.</summary>
    <Fact>
    Public Sub InvoicedGoods()
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("GoodsInvoice_DBL"))
        ' Both bounds are set to 9101, with ">=" and "<=", so only one invoice is in range; its
        ' two goods lines must add to 35.0.
        dbl.pInvoiceNoFrom = New ReportParameterRestrictClass("9101", GetType(Integer), True, ">=")
        dbl.pInvoiceNoTo = New ReportParameterRestrictClass("9101", GetType(Integer), True, "<=")
        Dim table As DataTable = ReportsData.Run(dbl)
        Assert.Equal(2, table.Rows.Count)
        Assert.Equal(35.0, ReportsData.Sum(table, "DeliverySum"))
    End Sub
End Class
