''' <summary>
''' The report enums the data layers and filter forms name under Telbebex.Reports. Operation
''' types go into SQL as numbers (operations.OperType = n), so they are the numbers of the
''' framework's TOperType, the operationtype rows in db/ and the test data.
''' </summary>

''' <summary>
''' Operation types of the consignment and transfer reports.
''' </summary>
Public Enum OperType
    Consignment = 15
    ConsignmentEnd = 16
    ConsignmentBack = 17
    Consign_Buy = 41
    Consign_BuyEnd = 42
    Consign_BuyBack = 43
    ''' <summary>Transfer, the row leaving the source location.</summary>
    Transfer = 7
    ''' <summary>Transfer, the row arriving at the target location (same Acct).</summary>
    InternalTransfer = 8
End Enum

''' <summary>
''' Operation types under the names the analysis, goods-move, delivery and production reports
''' use. Several names stand for one type.
''' </summary>
Public Enum OperationType
    Delivery = 1
    Sale = 2
    otSale = 2
    SoldGoodsAndServices = 2
    ''' <summary>Consignment accounting, counted with Sale in every sales report (2 or 16).</summary>
    otScrap_Sale = 16
    ReturnsFromBuyers = 16
    Waste = 3
    Revision = 4
    op_InventoryInitial = 4
    op_InventoryAdd = 4
    op_InventorySubstract = 4
    op_InventoryAbsence = 4
    op_SurplusOfGoods = 4
    op_SurplusOfGoodsWarranty = 4
    op_LackOfGoods = 4
    op_LackOfGoodsWarranty = 4
    op_Repair = 4
    op_RepairWarranty = 4
    ''' <summary>Production: materials going into production (5) and the product (6).</summary>
    ProduceIN = 5
    toProductionIn = 5
    ProduceOut = 6
    toProductionOut = 6
    toPriceCalc = 6
    TransferOut = 7
    TransferIn = 8
    GiveOnTrust = 15
    AcctOnTrust = 16
    ReturnByCustomer = 17
    WriteOut = 11
    ComplexProduceIN = 24
    ComplexProduceOUT = 25
    DebitGoods = 26
    CreditGoods = 27
    GiveBySupplier = 41
    AcctBySupplier = 42
    ReturnBySupplier = 43
    Refund = 34
    DebitNote = 37
    CreditNote = 38
End Enum

''' <summary>
''' The six consignment operation types (given / received from a supplier).
''' </summary>
Public Enum OperationTypes
    optSaleConsignment = 15
    optClientDevolutionFromConsignment = 16
    optReturnFromSaleConsignment = 17
    optSupplierConsignment = 41
    optSaleFromSupplierConsignment = 42
    optReturnFromSupplierConsignment = 43
End Enum

Public Enum OperationTypeID
    ReceivedCreditNote = 38
End Enum

Public Enum DBOperationType
    Proforma = 14
End Enum

''' <summary>
''' Complex recipe: the materials entry (22) and the exit (23), which carries the product.
''' </summary>
Public Enum enumOperationType
    ORT_RECIPE_COMPL_ENTRY = 22
    ORT_RECIPE_COMPL_EXIT = 23
    ORT_COMPOUNDED_RECIPE = 23
End Enum

''' <summary>
''' Primary document kinds of the operations-grouping report.
''' </summary>
Public Enum ePrimaryDocumentType
    Purchase = 1
    Delivery = 1
    Sale = 2
    RetailSale = 16
    ServiceSale = 16
    CancelledSale = 34
    Destruction = 3
    Revision = 4
    ProductionOutcome = 5
    ProductionIncome = 6
    TransferOut = 7
    TransferIn = 8
    ServiceOut = 15
    ServiceIn = 41
    Decommission = 11
    Engagement = 5
    Harvesting = 6
    Assembling = 24
    Disassembling = 25
    Revaluation = 39
End Enum

''' <summary>
''' Item types (goods.Type). The data layers write them into SQL with String.Format, so they are
''' integer constants, not an Enum (an Enum would format as its name).
''' </summary>
Public NotInheritable Class GoodsType
    Public Const Product As Integer = 0
    Public Const Material As Integer = 1
    Public Const ComplexGood As Integer = 2
    Public Const Packing As Integer = 8
    Public Const Container As Integer = 9
    Public Const Fuel As Integer = 10
    Public Const Taxes As Integer = 11
    Public Const Commission As Integer = 12
    Public Const Temporary As Integer = 13
    Public Const mtTrademark As Integer = 14

    Private Sub New()
    End Sub
End Class

''' <summary>
''' Item types of the extended goods-type list (GoodsQuantity).
''' </summary>
Public NotInheritable Class TGoodType
    Public Enum glExtendedodsType
        gtStandard = 0
        gtExcise = 1
        gtService = 3
        gtBeerExcise = 4
        gtStandardWithMatch = 6
        gtPayment = 8
        gtNonTypified = 9
    End Enum

    Private Sub New()
    End Sub
End Class

''' <summary>
''' Sort order of the goods-moves report (the index of its sort box).
''' </summary>
Public Enum SortBy
    ByName = 0
    ByCode = 1
End Enum

''' <summary>
''' Sort order of the operations reports (the index of OperationsReport_Form's sort box when it
''' lists ID, document number, name, code, partner, location, user).
''' </summary>
Public Enum OperationsSortBy
    Number = 0
    DocumentNumber = 1
    Name = 2
    Code = 3
    Partner = 4
    [Object] = 5
    User = 6
End Enum

''' <summary>
''' Sort by ID, the first entry of the complex recipe report's sort box.
''' </summary>
Public Enum enumSortBy
    SortBy_CodeID = 0
End Enum

Namespace Parameters

    ''' <summary>
    ''' Report variant of the operations reports (cmbReportType index): sale prices only, or
    ''' purchase prices as well.
    ''' </summary>
    Public Enum OperationsSelectedColumns
        ExcludeBuyPrices = 0
        IncludeBuyPrices = 1
    End Enum

    ''' <summary>
    ''' State filter of the users report (cbIsVeryUsed index; 0 is all).
    ''' </summary>
    Public Enum UserSelectedColumns
        Unfiltered = 1
        IsOftenUsed = 2
        IncludeLockedGoods = 3
    End Enum

End Namespace

''' <summary>
''' Holder of the general operations report's sort enum (GeneralOperationsReport_Form's sort box:
''' date, goods code, goods name, partner, location, user).
''' </summary>
Public NotInheritable Class GeneralOperationsReport
    Public Enum enmSortBy
        SortByDate = 0
        SortByCode = 1
        SortByGood = 2
        SortByPartner = 3
        SortByObject = 4
        SortByUser = 5
    End Enum

    Private Sub New()
    End Sub
End Class

''' <summary>
''' Holder of the revision report's enums (RevisionReport_Form).
''' </summary>
Public NotInheritable Class OperationsReport_Revisions
    ''' <summary>
    ''' The report variant (cmbReportType index): standard (one price, by
    ''' Config.RevisionPaymentType), all prices, all prices with the profit.
    ''' </summary>
    Public Enum TRevSaleOptions
        WithProfit = 0
        SalesWithoutProfit = 1
        Sales = 2
    End Enum

    ''' <summary>
    ''' The sort box: ID, document number, goods name, goods code; location and user follow when
    ''' the list offers them.
    ''' </summary>
    Public Enum TReportFinancialSortBy
        [Date] = 0
        Acct = 1
        Name = 2
        Code = 3
        [Object] = 4
        OperatorID = 5
    End Enum

    Private Sub New()
    End Sub
End Class

''' <summary>
''' Grouping of the visual report's diagrams (BaseReportViewer).
''' </summary>
Public Enum ReportGroupBy
    [Nothing] = 0
    Goods = 1
    Partners = 2
    Objects = 3
    Users = 4
    Date_by_day = 5
    Date_by_week = 6
    Date_by_month = 7
End Enum

''' <summary>
''' What a visual report diagram is about (BaseReportViewer).
''' </summary>
Public Enum ReportCategory
    Period = 0
    Goods = 1
    Partners = 2
    Objects = 3
    Users = 4
End Enum

''' <summary>
''' The data a visual report diagram reads (BaseReportViewer).
''' </summary>
Public Enum ReportOperType
    Goods = 0
    Payments = 1
    MasterDetails = 2
    Closed_Receipts_Payments = 3
    Opened_Unpaid_Checks_Orders = 4
    Returns_Paymetns = 5
    Returns_Payments_ForReceip = 6
End Enum
