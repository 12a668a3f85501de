' Reports over payments, stock, nomenclatures and logs, the direct data-layer reports (currencies,
' goods list, duplicates, owner's dashboard) and the report parameter classes, on MariaDB over the
' rows of ReportsData.
Imports System.Data
Imports Telbebex.Reports
Imports Telbebex.Reports.BaseClasses
Imports Xunit

''' <summary>
''' xUnit does not run test classes of one collection in parallel. This class therefore never
''' overlaps another in TestDb.Collection while Run swaps the shared Setup.Config.Current, or while
''' OwnerDashboard inserts and deletes payments.
''' </summary>
<Collection(TestDb.Collection)>
Public Class ReportsListsTests

    ''' <summary>
    ''' Resolves "Telbebex.Reports." &amp; typeName in the assembly that declares BaseDBLayer. An
    ''' unknown name returns Nothing and makes CreateInstance throw. The type needs a public
    ''' parameterless constructor.
    ''' </summary>
    Private Shared Function Make(typeName As String) As BaseDBLayer
        Return CType(Activator.CreateInstance(GetType(BaseDBLayer).Assembly.GetType("Telbebex.Reports." & typeName)), BaseDBLayer)
    End Function

    ''' <summary>PaymentsReport_Form: all operations, all payment types, all columns.</summary>
    <Theory>
    <InlineData("PaymentsReport_PaymentsByDocuments_DBL", "Remaining", 5.2)>
    <InlineData("PaymentsReport_PaymentsByPartners_DBL", "Remaining", 5.2)>
    <InlineData("PaymentsReport_PaymentsChronology_DBL", "Sum", 44.8)>
    <InlineData("PaymentsReport_Incomes_DBL", "InternalSum", 108.0)>
    Public Sub Payments(typeName As String, column As String, total As Double)
        ' Every sort index from 0 to 6 must give the same total, so sorting may reorder rows but
        ' never drop or repeat them. The 5.2 matches 25.2 less 20 on document 9102, while the two
        ' rows of 38 on 9101 cancel out.
        For sort As Integer = 0 To 6
            ' A fresh Prep on each pass means no filter or sort carries over from the previous
            ' index.
            Dim dbl As BaseDBLayer = ReportsData.Prep(Make(typeName))
            ReportsData.SetP(dbl, "pExtra", "0")
            ReportsData.SetP(dbl, "pExtra2", "0")
            ReportsData.SetP(dbl, "pSortBy", sort.ToString())
            ' PartnerID >= 9001 keeps only the rows of the script's partners, 9001 and 9002, out
            ' of whatever else the database holds.
            Assert.Equal(total, ReportsData.Sum(ReportsData.Run(dbl), column, "PartnerID >= 9001"))
        Next
    End Sub

    ''' <summary>Sorting by due / remaining (ordinal columns before) with only the fixed columns.</summary>
    <Fact>
    Public Sub PaymentsByDocumentsSortsByDueWithFewColumns()
        ' With inSelect:=False, every filter and both dates are hidden from the select. pExtra2 is
        ' hidden too, leaving the fixed columns, so sort 5 must still find its columns by ordinal.
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("PaymentsReport_PaymentsByDocuments_DBL"), inSelect:=False)
        ReportsData.SetP(dbl, "pExtra", "0")
        ReportsData.SetP(dbl, "pExtra2", "0", False)
        ReportsData.SetP(dbl, "pSortBy", "5")
        Dim table As DataTable = ReportsData.Run(dbl)
        ' Both scripted payment documents, 9101 and 9102, must appear exactly once under this
        ' sort.
        Assert.Equal(2, table.Select("Acct >= 9101 AND Acct <= 9102").Length)
    End Sub

    <Fact>
    Public Sub PaymentDates()
        ' PaymentsDates_DBL reads a due-date limit from pInvoiceNoTo.
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("PaymentsDates_DBL"))
        ReportsData.SetP(dbl, "pExtra", "0")
        ' This constructor takes no inSelect argument. The limit of 9 March includes both scripted
        ' end dates, 8 and 9 March.
        dbl.pInvoiceNoTo = New ReportParameterRestrictClass(New Date(2031, 3, 9), GetType(Date), "<=")
        Dim table As DataTable = ReportsData.Run(dbl)
        Assert.Equal(5.2, ReportsData.Sum(table, "Remaining", "Acct = 9102"))
        ' 63.2 is the 25.2 of document 9102 plus the 38 of 9101.
        Assert.Equal(63.2, ReportsData.Sum(table, "DUEDOC"))
    End Sub

    <Fact>
    Public Sub AdvancePayments()
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("AdvancePaymentReport_DBL"))
        ReportsData.SetP(dbl, "pSortBy", "1")
        Dim table As DataTable = ReportsData.Run(dbl)
        ' 50 matches the single advance payment (type 36, Acct 9130) of partner 9001.
        Assert.Equal(50.0, ReportsData.Sum(table, "sum", "PartnerID = 9001"))
    End Sub

    <Fact>
    Public Sub CashBook()
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("CashBook_DBL"))
        ReportsData.SetP(dbl, "pExtra", "0")
        Dim table As DataTable = ReportsData.Run(dbl)
        ' The cash book has one row with Sign 1 and Profit 300 (takings) and one with Sign -1 and
        ' Profit 100 (rent).
        Assert.Equal(300.0, ReportsData.Sum(table, "Incoming"))
        Assert.Equal(100.0, ReportsData.Sum(table, "Expense"))
        ' Expense type 2 only, expense of at least 50.
        ReportsData.SetP(dbl, "pExtra", "2")
        ' The last argument is the position of ">=" in ReportParameterClass.Signs, not the sign's
        ' text. Together with pExtra 2 this keeps expenses of type 2 of at least 50, so only the
        ' rent is left.
        dbl.pGoodPrice = New ReportParameterRestrictClass("50", GetType(Double), True, ReportParameterClass.Signs.ToList().IndexOf(">="))
        table = ReportsData.Run(dbl)
        Assert.Equal(1, table.Rows.Count)
        Assert.Equal("RPT rent", table.Rows(0)("Description"))
        ' Sorted by incoming, by expense and by type, with the location, group and user columns shown too.
        dbl = ReportsData.Prep(Make("CashBook_DBL"))
        ReportsData.SetP(dbl, "pExtra", "0")
        ' Each array holds a sort index followed by the expected Description order. Sort 2 puts
        ' the rent first; sorts 3 and 5 put the takings first.
        For Each sort In {({"2", "RPT rent", "RPT takings"}), ({"3", "RPT takings", "RPT rent"}), ({"5", "RPT takings", "RPT rent"})}
            ReportsData.SetP(dbl, "pSortBy", sort(0))
            ' Assert.Equal compares the two sequences element by element, in order.
            Assert.Equal(sort.Skip(1), ReportsData.Run(dbl).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Description"))))
        Next
    End Sub

    ''' <summary>ECRReceiptReport_Form: the date and the hour of the day are joined.</summary>
    <Fact>
    Public Sub EcrReceipts()
        ' The date range narrows to 2 March alone, and the time window of 08:00 to 12:00 is
        ' applied within that day. Receipt 1 at 10:30 stays; receipt 2 at 18:00 drops out, leaving
        ' a total of 25.2.
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("ECRReceiptsReport_DBL"))
        dbl.pDateFrom = New ReportParameterRestrictClass(New Date(2031, 3, 2), GetType(Date), True, ">=")
        dbl.pDateTo = New ReportParameterRestrictClass(New Date(2031, 3, 2), GetType(Date), True, "<=")
        dbl.pTimeFrom = New ReportParameterRestrictClass("08:00:00", GetType(String), True, ">=")
        dbl.pTimeTo = New ReportParameterRestrictClass("12:00:00", GetType(String), True, "<=")
        Dim table As DataTable = ReportsData.Run(dbl)
        Assert.Equal(1, table.Rows.Count)
        Assert.Equal(25.2, ReportsData.Sum(table, "Total"))
    End Sub

    <Fact>
    Public Sub ApplicationLog()
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("ApplicationLogReport_DBL"))
        ' "RPT" is both the message source and the start of each message of the two scripted log
        ' rows.
        dbl.pExtra = New ReportParameterClass("RPT", GetType(String), True)
        Dim table As DataTable = ReportsData.Run(dbl)
        Assert.Equal(2, table.Rows.Count)
        ' The first row's user name comes from user 9001, which both log rows carry.
        Assert.Equal("RPT Clerk", table.Rows(0)("UserName"))
    End Sub

    ''' <summary>QuantityReport_Form: goods under their minimum per location, and the minimum list.</summary>
    <Fact>
    Public Sub MinimumQuantities()
        ' The apple's minimum is 20, and the store holds 3 of it, so it is listed there. The
        ' pear's minimum is 0, so it never appears.
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("QuantityReport_GoodMinQtty_DBL"))
        dbl.pGoodName = New ReportParameterClass("RPT", GetType(String))
        ReportsData.SetP(dbl, "pExtra3", "0")
        Dim table As DataTable = ReportsData.Run(dbl)
        Assert.Equal(3.0, ReportsData.Sum(table, "Qtty", "ObjectName = 'RPT Store'"))
        Assert.Empty(table.Select("ItemID = 9002"))

        dbl = ReportsData.Prep(Make("QuantityReport_MinQtty_DBL"))
        dbl.pGoodName = New ReportParameterClass("RPT", GetType(String))
        ReportsData.SetP(dbl, "pExtra3", "0")
        ' Only the apple has a non-zero minimum: 20.
        Assert.Equal(20.0, ReportsData.Sum(ReportsData.Run(dbl), "MinQtty"))
    End Sub

    ''' <summary>GoodsQuantity: stock per location in the column the form builds for the location.</summary>
    <Fact>
    Public Sub StockByLocation()
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("GoodsQuantity_DBL"))
        dbl.pGoodName = New ReportParameterClass("RPT", GetType(String))
        ' In this report pObjectName carries a SQL column fragment, as the form builds one per
        ' location, not a name. The alias becomes the result column summed below.
        dbl.pObjectName = New ReportParameterClass("SUM(CASE objects.ID WHEN 9001 THEN CASE WHEN goods.Type IN (0, 1, 3, 4, 6, 7, 9) " &
                                                   "THEN store.Qtty ELSE 0 END ELSE 0 END) AS [qttyand'RPT Store'], ", GetType(String))
        ' pExtra2 holds the location ID, 9001.
        dbl.pExtra2 = New ReportParameterClass("9001", GetType(String))
        For Each name As String In {"pExtra", "pGoodType", "pPartnerPriceGroup", "pExtra3"}
            ReportsData.SetP(dbl, name, "0")
        Next
        Dim table As DataTable = ReportsData.Run(dbl)
        ' Location 9001 stores 3 apples and 4 pears. 3 + 4 = 7.
        Assert.Equal(7.0, ReportsData.Sum(table, "qttyand'RPT Store'"))
        ' 3 × 2 + 4 × 3 = 18, the store quantities at their store prices.
        Assert.Equal(18.0, ReportsData.Sum(table, "DeliverySum"))
    End Sub

    ''' <summary>
    ''' QttyReports_Form (QttyBalance_DBL, in Nested_Production_Reports_Form.vb): quantities of one operation
    ''' kind (index 1: sales) against the stock of the goods.
    ''' </summary>
    <Fact>
    Public Sub GoodsBalance()
        ' Built directly, not through Make. pOperationType index 1 selects sales, per the summary.
        Dim dbl As BaseDBLayer = ReportsData.Prep(New QttyBalance_DBL())
        dbl.pGoodName = New ReportParameterClass("RPT", GetType(String))
        ReportsData.SetP(dbl, "pOperationType", "1")
        Dim table As DataTable = ReportsData.Run(dbl)
        Assert.Equal(7.0, ReportsData.Sum(table, "Qtty"))
        Assert.Equal(-4.0, CDbl(table.Select("ItemID = 9001")(0)("Availability")))
        ' Sorted by location: the first column sorted on is the location's name.
        ReportsData.SetP(dbl, "pSortBy", "1")
        table = ReportsData.Run(dbl)
        ' Reads the first ordinal after ORDER BY. It is 1-based, hence the minus 1 for the
        ' DataTable index. SQL without an ORDER BY gives an empty match, and CInt throws on it.
        Dim sortedOn As Integer = CInt(Text.RegularExpressions.Regex.Match(dbl.SQL, "ORDER BY\s+(\d+)").Groups(1).Value)
        Assert.Equal("Object", table.Columns(sortedOn - 1).ColumnName)
    End Sub

    ''' <summary>GoodsQuantityOnDate: stock at one location on a date, at recalculated prices.</summary>
    <Fact>
    Public Sub StockOnDate()
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("GoodsQuantityOnDate_DBL"))
        ' A single date, 2 March, with an empty sign. The stock is taken as of that day.
        dbl.pDateFrom = New ReportParameterRestrictClass(New Date(2031, 3, 2), GetType(Date), "")
        dbl.pGoodName = New ReportParameterClass("RPT", GetType(String))
        ' Unlike StockByLocation, here pObjectName is the location's plain name.
        dbl.pObjectName = New ReportParameterClass("RPT Store", GetType(String))
        For Each name As String In {"pGoodType", "pExtra3"}
            ReportsData.SetP(dbl, name, "0")
        Next
        ReportsData.SetP(dbl, "pExtra", "2")
        Dim table As DataTable = ReportsData.Run(dbl)
        ' By 2 March the store took in 10 apples and 5 pears and sold 3 and 1. 7 + 4 = 11.
        Assert.Equal(11.0, ReportsData.Sum(table, "Qtty"))
        ' 7 × 2 + 4 × 3 = 26, the remaining quantities at their delivery prices.
        Assert.Equal(26.0, ReportsData.Sum(table, "DeliverySum"))
    End Sub

    ''' <summary>GoodsReport: the type label is the text of the type (CONCAT), not 0.</summary>
    <Fact>
    Public Sub GoodsList()
        Dim dbl As BaseDBLayer = ReportsData.Prep(Make("GoodsReport_DBL"))
        dbl.pGoodName = New ReportParameterClass("RPT", GetType(String))
        For Each name As String In {"pExtra", "pExtra2", "pExtra3", "pGoodType", "pGoodIsVeryUsed"}
            ReportsData.SetP(dbl, name, "0")
        Next
        Dim table As DataTable = ReportsData.Run(dbl)
        ' The three scripted goods.
        Assert.Equal(3, table.Rows.Count)
        Assert.Equal(Telbebex.Resources.Dictionary.GetResource("strTypeStandard"), table.Select("ItemID = 9001")(0)("Type"))
        ' The pie's row (Type 8 in the script) must carry the packing label, not a number.
        Assert.Equal(Telbebex.Resources.Dictionary.GetResource("strTypePacking"), table.Select("ItemID = 9003")(0)("Type"))
        ' Type filter: index 9 of the box is Packing.
        ReportsData.SetP(dbl, "pGoodType", "9")
        ' Index 9 keeps the pie alone.
        Assert.Equal(1, ReportsData.Run(dbl).Rows.Count)
    End Sub

    <Fact>
    Public Sub PartnersObjectsUsersLists()
        Dim partners As BaseDBLayer = ReportsData.Prep(Make("PartnersReport_DBL"))
        partners.pPartnerCompany = New ReportParameterClass("RPT", GetType(String))
        For Each name As String In {"pPartnerIsVeryUsed", "pPartnerType", "pPartnerPriceGroup"}
            ReportsData.SetP(partners, name, "0")
        Next
        ' The client and the supplier.
        Assert.Equal(2, ReportsData.Run(partners).Rows.Count)

        Dim objects As BaseDBLayer = ReportsData.Prep(Make("ObjectsReport_DBL"))
        objects.pObjectName = New ReportParameterClass("RPT", GetType(String))
        ReportsData.SetP(objects, "pObjectIsVeryUsed", "0")
        ReportsData.SetP(objects, "pExtra3", "0")
        ' The store and the shop.
        Assert.Equal(2, ReportsData.Run(objects).Rows.Count)

        Dim users As BaseDBLayer = ReportsData.Prep(Make("UsersReport_DBL"))
        users.pUserName = New ReportParameterClass("RPT", GetType(String))
        ' pUserIsVeryUsed at index 1, with level 0, still finds the one scripted user.
        ReportsData.SetP(users, "pUserIsVeryUsed", "1")
        ReportsData.SetP(users, "pUserLevel", "0")
        Dim table As DataTable = ReportsData.Run(users)
        Assert.Equal(1, table.Rows.Count)
        Assert.Equal("RPT Clerk", table.Rows(0)("UserName"))
    End Sub

    ''' <summary>The direct data-layer reports: currencies, goods list, duplicated goods.</summary>
    <Fact>
    Public Sub DirectReports()
        Dim table As DataTable = ReportsData.Run(ReportsData.Prep(Make("CurrenciesReport_DBL")))
        ' The rows script inserts no currencies, so this rate comes from the test database itself.
        Assert.Equal(1.95583, ReportsData.Sum(table, "ExchangeRate", "Currency = 'EUR'"))

        table = ReportsData.Run(ReportsData.Prep(Make("GoodsList_DBL")))
        Assert.Equal(3, table.Select("GoodName LIKE 'RPT*'").Length)

        ' The post-processor runs inside Run, after the query.
        table = ReportsData.Run(ReportsData.Prep(Make("DublicatedNomeclatures_DBL")), New DublicatedNomenclatures_PostProcessor())
        ' The apple and the pie share a print name; the pear shares nothing and is dropped.
        Assert.Equal(2, table.Select("GoodName LIKE 'RPT*'").Length)
        Assert.Empty(table.Select("ItemID = 9002"))
        ' The pie is marked as a duplicate by its print name, which it shares with the apple. The
        ' column name is used as the report spells it.
        Assert.Contains(Telbebex.Resources.Dictionary.GetResource("strGoodPrintName"), CStr(table.Select("ItemID = 9003")(0)("DubplicateProperties")))
    End Sub

    ' The third barcode field lists codes: each later row sharing one of them is a duplicate.
    <Fact>
    Public Sub DuplicatesOfEachCodeOfTheThirdBarcode()
        ' An in-memory table with only the columns the post-processor reads; no database is
        ' involved.
        Dim table As New DataTable()
        For Each column As String In {"GoodName", "GoodName2", "Code", "Barcode1", "Barcode2", "Barcode3"}
            table.Columns.Add(column, GetType(String))
        Next
        ' Juice's third barcode lists two codes. Water's first barcode matches 111 and Milk's
        ' matches 222. Bread's 333 matches nothing.
        table.Rows.Add("Juice", "", "1", "", "", "111, 222")
        table.Rows.Add("Water", "", "2", "111", "", "")
        table.Rows.Add("Milk", "", "3", "222", "", "")
        table.Rows.Add("Bread", "", "4", "333", "", "")
        Dim processor As New DublicatedNomenclatures_PostProcessor()
        processor.Process(table)
        ' Bread is removed, and the rows that stay keep their order.
        Assert.Equal({"Juice", "Water", "Milk"}, table.Select().Select(Function(r) CStr(r("GoodName"))))
    End Sub

    ''' <summary>Owner's dashboard: every figure runs; today's cash; the unpaid documents' columns.</summary>
    <Fact>
    Public Sub OwnerDashboard()
        Dim db As Telbebex.Data.Database = ReportsData.Db()
        Dim owner As BaseDBLayer = ReportsData.Prep(Make("OwnerReport_DBL"))
        ' pExtra is set on every call because the loop below changes it.
        Dim cash As Func(Of Double) = Function()
                                          ReportsData.SetP(owner, "pExtra", CInt(OwnerReport_DBL.OwnerReports.InCaseOnDay).ToString())
                                          Return ReportsData.Sum(ReportsData.Run(owner), "Sum")
                                      End Function
        ' A baseline is taken first, because the database may already hold payments dated today.
        Dim before As Double = cash()
        ' Document 9901 gets 12.5 with Mode 1 and 20 with Mode -1, both dated today.
        TestDb.Execute("INSERT INTO payments (Acct, OperType, PartnerID, Qtty, Mode, Sign, `Date`, UserID, ObjectID, Type) VALUES (9901, 2, 9001, 12.5, 1, 1, ?, 9001, 9001, 1), (9901, 2, 9001, 20, -1, 1, ?, 9001, 9001, 1)",
                       Date.Today, Date.Today)
        Try
            ' Only the 12.5 enters today's cash. The sum is rounded to 4 places so before + 12.5
            ' compares without float drift.
            Assert.Equal(Math.Round(before + 12.5, 4), cash())
            ' Each figure of the enum must build SQL and return a table; Run asserts both.
            For Each figure As OwnerReport_DBL.OwnerReports In [Enum].GetValues(GetType(OwnerReport_DBL.OwnerReports))
                ReportsData.SetP(owner, "pExtra", CInt(figure).ToString())
                ReportsData.Run(owner)
            Next
            ReportsData.SetP(owner, "pExtra", CInt(OwnerReport_DBL.OwnerReports.UnPayedDocsOnDay).ToString())
            Dim table As DataTable = ReportsData.Run(owner)
            Dim row As DataRow = table.Select("Acct = 9901")(0)
            ' 20 − 12.5 = 7.5 is left unpaid on document 9901.
            Assert.Equal(7.5, CDbl(row("Remaining")))
            Assert.Equal(12.5, CDbl(row("Incoming")))
        Finally
            ' The rows are deleted in the Finally, so they never stay behind even when an
            ' assertion fails.
            TestDb.Execute("DELETE FROM payments WHERE Acct = 9901")
        End Try
    End Sub
End Class
