''' <summary>
''' Holds the data for a stock-management report: per-item price-change lines with their signed
''' value gap, the report header with its balance totals, and operation rows that carry partner and
''' balance amounts. Each value is set by the caller. Only the two gap properties compute anything,
''' and they follow the revaluation flag fixed at construction. Nothing here links the start
''' balance, revaluation, change and end balance figures to one another.
''' </summary>
Public Class ItemAmountChangeModel
    Private m_isRevaluation As Boolean

    Public Sub New(ByVal isRevaluation As Boolean)
        m_isRevaluation = isRevaluation
    End Sub

    Public ReadOnly Property IsRevaluation() As Boolean
        Get
            Return m_isRevaluation
        End Get
    End Property

    Public Property OperNumber() As Int64 = 0
    Public Property ItemId() As Integer = 0
    Public Property ItemName() As String = String.Empty
    Public Property QuantityItems() As Double = 0
    Public Property QuantityItemsPacking() As Double = 0
    Public Property OldPriceItems() As Double = 0
    Public Property OldPriceItemsPacking() As Double = 0
    Public Property NewPriceItems() As Double = 0
    Public Property NewPriceItemsPacking() As Double = 0

    ''' <summary>
    ''' The price difference is multiplied by the quantity, and the result is negated when the line
    ''' is not a revaluation. For example, new 12, old 10 and quantity 5 give 10 for a revaluation
    ''' and -10 otherwise.
    ''' </summary>
    Public ReadOnly Property AmountGapItems As Double
        Get
            Return (NewPriceItems - OldPriceItems) * QuantityItems * CInt(IIf(IsRevaluation, 1, -1))
        End Get
    End Property

    ''' <summary>
    ''' This uses the same formula as AmountGapItems, applied to the packing prices and packing
    ''' quantity.
    ''' </summary>
    Public ReadOnly Property AmountGapItemsPacking As Double
        Get
            Return (NewPriceItemsPacking - OldPriceItemsPacking) * QuantityItemsPacking * CInt(IIf(IsRevaluation, 1, -1))
        End Get
    End Property

End Class

Public Class RaportDeGestiuneModel
    Public Property CompanyName() As String = String.Empty
    Public Property Address() As String = String.Empty
    Public Property City() As String = String.Empty
    Public Property TaxNumber() As String = String.Empty
    Public Property Region() As String = String.Empty

    Public Property ObjectId() As Integer = 0
    Public Property ObjectName() As String = String.Empty
    ''' <summary>
    ''' The default is the current date and time when the object is created, so callers usually set
    ''' it.
    ''' </summary>
    Public Property ReportDate() As Date = Date.Now

    Public Property StartDayBalanceItems() As Double = 0
    Public Property StartDayBalanceItemsPacking() As Double = 0
    Public Property RevaluationItems() As Double = 0
    Public Property RevaluationItemsPacking() As Double = 0

    Public Property IncreaseDecreaseAmountItems() As Double = 0
    Public Property IncreaseDecreaseAmountItemsPacking() As Double = 0
    Public Property EndDayBalanceItems() As Double = 0
    Public Property EndDayBalanceItemsPacking() As Double = 0

End Class

Public Class OperationModel
    Public Property OperNumber() As Int64 = 0
    Public Property InvoiceNumber() As Int64 = 0
    Public Property PartnerName() As String = String.Empty
    Public Property BalanceItems() As Double = 0
    Public Property BalanceItemsPacking() As Double = 0

End Class
