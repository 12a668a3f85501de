Option Strict Off
Option Explicit On

Partial Public Class DocumentData
    Inherits Global.System.Data.DataSet
    
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class OperationDetailsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnNo As Global.System.Data.DataColumn
        
        Private columnQtty As Global.System.Data.DataColumn
        
        Private columnActualQtty As Global.System.Data.DataColumn
        
        Private columnQttyDiff As Global.System.Data.DataColumn
        
        Private columnPrice As Global.System.Data.DataColumn
        
        Private columnDiscountedPrice As Global.System.Data.DataColumn
        
        Private columnCurrencyPrice As Global.System.Data.DataColumn
        
        Private columnCurrencyDiscountedPrice As Global.System.Data.DataColumn
        
        Private columnInvoicePrice As Global.System.Data.DataColumn
        
        Private columnPriceIn As Global.System.Data.DataColumn
        
        Private columnPriceOut As Global.System.Data.DataColumn
        
        Private columnVatIn As Global.System.Data.DataColumn
        
        Private columnVatOut As Global.System.Data.DataColumn
        
        Private columnDiscount As Global.System.Data.DataColumn
        
        Private columnLot As Global.System.Data.DataColumn
        
        Private columnSerialNo As Global.System.Data.DataColumn
        
        Private columnEndDate As Global.System.Data.DataColumn
        
        Private columnProductionDate As Global.System.Data.DataColumn
        
        Private columnLocation As Global.System.Data.DataColumn
        
        Private columnSign As Global.System.Data.DataColumn
        
        Private columnCurrencyName As Global.System.Data.DataColumn
        
        Private columnCurrencyRate As Global.System.Data.DataColumn
        
        Private columnUserRealTime As Global.System.Data.DataColumn
        
        Private columnGoodsCode As Global.System.Data.DataColumn
        
        Private columnGoodsName As Global.System.Data.DataColumn
        
        Private columnGoodsDisplayName As Global.System.Data.DataColumn
        
        Private columnGoodsDescription As Global.System.Data.DataColumn
        
        Private columnBarcode1 As Global.System.Data.DataColumn
        
        Private columnBarcode2 As Global.System.Data.DataColumn
        
        Private columnBarcode3 As Global.System.Data.DataColumn
        
        Private columnCatalog1 As Global.System.Data.DataColumn
        
        Private columnCatalog2 As Global.System.Data.DataColumn
        
        Private columnCatalog3 As Global.System.Data.DataColumn
        
        Private columnMeasure1 As Global.System.Data.DataColumn
        
        Private columnMeasure2 As Global.System.Data.DataColumn
        
        Private columnRatio As Global.System.Data.DataColumn
        
        Private columnGoodsPriceIn As Global.System.Data.DataColumn
        
        Private columnGoodsPriceOut1 As Global.System.Data.DataColumn
        
        Private columnGoodsPriceOut2 As Global.System.Data.DataColumn
        
        Private columnGoodsPriceOut3 As Global.System.Data.DataColumn
        
        Private columnGoodsPriceOut4 As Global.System.Data.DataColumn
        
        Private columnGoodsPriceOut5 As Global.System.Data.DataColumn
        
        Private columnGoodsPriceOut6 As Global.System.Data.DataColumn
        
        Private columnGoodsPriceOut7 As Global.System.Data.DataColumn
        
        Private columnGoodsPriceOut8 As Global.System.Data.DataColumn
        
        Private columnGoodsPriceOut9 As Global.System.Data.DataColumn
        
        Private columnGoodsPriceOut10 As Global.System.Data.DataColumn
        
        Private columnMinQtty As Global.System.Data.DataColumn
        
        Private columnNominalQtty As Global.System.Data.DataColumn
        
        Private columnNote As Global.System.Data.DataColumn
        
        Private columnOperType As Global.System.Data.DataColumn
        
        Private columnOperationName As Global.System.Data.DataColumn
        
        Private columnVATCode As Global.System.Data.DataColumn
        
        Private columnVATPercent As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "OperationDetails"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property QttyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQtty
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ActualQttyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActualQtty
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property QttyDiffColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQttyDiff
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrice
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DiscountedPriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDiscountedPrice
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrencyPriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrencyPrice
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrencyDiscountedPriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrencyDiscountedPrice
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property InvoicePriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvoicePrice
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PriceInColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceIn
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PriceOutColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceOut
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VatInColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVatIn
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VatOutColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVatOut
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DiscountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDiscount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LotColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLot
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SerialNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSerialNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EndDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ProductionDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductionDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLocation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SignColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSign
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrencyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrencyName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrencyRateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrencyRate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property UserRealTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUserRealTime
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GoodsCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodsCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GoodsNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodsName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GoodsDisplayNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodsDisplayName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GoodsDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodsDescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Barcode1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBarcode1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Barcode2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBarcode2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Barcode3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBarcode3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Catalog1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCatalog1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Catalog2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCatalog2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Catalog3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCatalog3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Measure1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasure1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Measure2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasure2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RatioColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRatio
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GoodsPriceInColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodsPriceIn
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GoodsPriceOut1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodsPriceOut1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GoodsPriceOut2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodsPriceOut2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GoodsPriceOut3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodsPriceOut3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GoodsPriceOut4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodsPriceOut4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GoodsPriceOut5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodsPriceOut5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GoodsPriceOut6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodsPriceOut6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GoodsPriceOut7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodsPriceOut7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GoodsPriceOut8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodsPriceOut8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GoodsPriceOut9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodsPriceOut9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GoodsPriceOut10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodsPriceOut10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MinQttyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMinQtty
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NominalQttyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNominalQtty
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNote
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property OperTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property OperationNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperationName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VATCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVATCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VATPercentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVATPercent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As OperationDetailsRow
            Get
                Return CType(Me.Rows(index),OperationDetailsRow)
            End Get
        End Property
    End Class
    
End Class
