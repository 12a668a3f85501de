Imports Telbebex.Common.CommonModule

''' <summary>
''' The report enums the data layers and filter forms name under Telbebex.Reports. Operation
''' types go into SQL as numbers (operations.OperType = n), so they are the numbers of the
''' framework's TOperType, the operationtype rows in db/ and the test data.
''' </summary>

''' <summary>
''' Operation types of the consignment and transfer reports.
''' </summary>
Public Enum OperType
    Consignment = TOperType.Consignation
    ConsignmentEnd = TOperType.ConsignationAccounting
    ConsignmentBack = TOperType.ReturnConsignation
    Consign_Buy = TOperType.ConsignationBySupplier
    Consign_BuyEnd = TOperType.ReceiveConsignationBySupplier
    Consign_BuyBack = TOperType.ReceiveConsignationReturnBySupplier
    ''' <summary>Transfer, the row leaving the source location.</summary>
    Transfer = TOperType.StoreTransfer
    ''' <summary>Transfer, the row arriving at the target location (same Acct).</summary>
    InternalTransfer = TOperType.StoreReceipt
End Enum

''' <summary>
''' Operation types under the names the analysis, goods-move, delivery and production reports
''' use. Several names stand for one type.
''' </summary>
Public Enum OperationType
    Delivery = TOperType.Delivery
    Sale = TOperType.Sale
    otSale = TOperType.Sale
    SoldGoodsAndServices = TOperType.Sale
    ''' <summary>Consignment accounting, counted with Sale in every sales report (2 or 16).</summary>
    otScrap_Sale = TOperType.ConsignationAccounting
    ReturnsFromBuyers = TOperType.ConsignationAccounting
    Waste = TOperType.Waste
    Revision = TOperType.Revision
    op_InventoryInitial = TOperType.Revision
    op_InventoryAdd = TOperType.Revision
    op_InventorySubstract = TOperType.Revision
    op_InventoryAbsence = TOperType.Revision
    op_SurplusOfGoods = TOperType.Revision
    op_SurplusOfGoodsWarranty = TOperType.Revision
    op_LackOfGoods = TOperType.Revision
    op_LackOfGoodsWarranty = TOperType.Revision
    op_Repair = TOperType.Revision
    op_RepairWarranty = TOperType.Revision
    ''' <summary>
    ''' Production "in" is the materials put into production (5), "out" the products (6), as
    ''' the labels strProductionIn/Out and the documents list (which prices the product side) read
    ''' them; likewise complex production 24 in, 25 out. The goods-status filter looks at the product.
    ''' </summary>
    ProduceIN = TOperType.Materials
    toProductionIn = TOperType.Materials
    ProduceOut = TOperType.Production
    toProductionOut = TOperType.Production
    toPriceCalc = TOperType.Production
    TransferOut = TOperType.StoreTransfer
    TransferIn = TOperType.StoreReceipt
    GiveOnTrust = TOperType.Consignation
    AcctOnTrust = TOperType.ConsignationAccounting
    ReturnByCustomer = TOperType.ReturnConsignation
    WriteOut = TOperType.WriteOut
    ComplexProduceIN = TOperType.ProductionMaterials
    ComplexProduceOUT = TOperType.ProductionProducts
    DebitGoods = TOperType.DebitNote
    CreditGoods = TOperType.CreditNote
    GiveBySupplier = TOperType.ConsignationBySupplier
    AcctBySupplier = TOperType.ReceiveConsignationBySupplier
    ReturnBySupplier = TOperType.ReceiveConsignationReturnBySupplier
    Refund = TOperType.Refund
    DebitNote = TOperType.ReceivedDebitNote
    CreditNote = TOperType.ReceivedCreditNote
End Enum

''' <summary>
''' The six consignment operation types (given / received from a supplier).
''' </summary>
Public Enum OperationTypes
    optSaleConsignment = TOperType.Consignation
    optClientDevolutionFromConsignment = TOperType.ConsignationAccounting
    optReturnFromSaleConsignment = TOperType.ReturnConsignation
    optSupplierConsignment = TOperType.ConsignationBySupplier
    optSaleFromSupplierConsignment = TOperType.ReceiveConsignationBySupplier
    optReturnFromSupplierConsignment = TOperType.ReceiveConsignationReturnBySupplier
End Enum

Public Enum OperationTypeID
    ReceivedCreditNote = TOperType.ReceivedCreditNote
End Enum

Public Enum DBOperationType
    Proforma = TOperType.ProformaInvoice
End Enum

''' <summary>
''' Complex recipe: the entry (22) and the exit (23); the goods-status filter looks at the exit.
''' </summary>
Public Enum enumOperationType
    ORT_RECIPE_COMPL_ENTRY = TOperType.ComplexRecipeIn
    ORT_RECIPE_COMPL_EXIT = TOperType.ComplexRecipeOut
    ORT_COMPOUNDED_RECIPE = TOperType.ComplexRecipeOut
End Enum

''' <summary>
''' Primary document kinds of the operations-grouping report's first items (deliveries, sales, revision).
''' </summary>
Public Enum ePrimaryDocumentType
    Purchase = TOperType.Delivery
    Sale = TOperType.Sale
    Revision = TOperType.Revision
    ProductionOutcome = TOperType.Materials
    ProductionIncome = TOperType.Production
End Enum

''' <summary>
''' Item types (goods.Type) of the goods-moves report. The data layers write them into SQL with
''' String.Format, so they are integer constants, not an Enum (an Enum would format as its name).
''' Product and Packing are the codes of Configuration.GoodTypes (Products 0, Packing 8); the
''' other kinds come from another version and have codes of their own that no item type of this
''' program uses.
''' </summary>
Public NotInheritable Class GoodsType
    Public Const Product As Integer = 0
    Public Const Packing As Integer = 8
    Public Const Material As Integer = 10
    Public Const ComplexGood As Integer = 11
    Public Const Container As Integer = 12
    Public Const Fuel As Integer = 13
    Public Const Taxes As Integer = 14
    Public Const Commission As Integer = 15
    Public Const Temporary As Integer = 16
    Public Const mtTrademark As Integer = 17

    Private Sub New()
    End Sub
End Class

''' <summary>
''' Item types of the goods-quantity report, with the codes of Configuration.GoodTypes.
''' </summary>
Public NotInheritable Class TGoodType
    Public Enum glExtendedodsType
        gtStandard = 0
        gtExcise = 1
        gtService = 3
        gtBeerExcise = 4
        gtStandardWithMatch = 6
        gtPayment = 7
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
''' Grouping of the visual report's diagrams: the index of VisualReport's group list (index 7 is its
''' trailing empty entry, no grouping); BaseReportViewer groups by goods .. users below Date_by_day.
''' </summary>
Public Enum ReportGroupBy
    Goods = 0
    Objects = 1
    Partners = 2
    Users = 3
    Date_by_day = 4
    Date_by_week = 5
    Date_by_month = 6
    [Nothing] = 7
End Enum

''' <summary>
''' What a visual report diagram is about: the index of VisualReport's category list.
''' </summary>
Public Enum ReportCategory
    Goods = 0
    Partners = 1
    Objects = 2
    Users = 3
    Period = 4
End Enum

''' <summary>
''' The data a visual report diagram reads: the index of VisualReport's theme list (sales,
''' deliveries, payments, due, profits, expenses, profit).
''' </summary>
Public Enum ReportOperType
    MasterDetails = 0
    Goods = 1
    Payments = 2
    Opened_Unpaid_Checks_Orders = 3
    Closed_Receipts_Payments = 4
    Returns_Paymetns = 5
    Returns_Payments_ForReceip = 6
End Enum
