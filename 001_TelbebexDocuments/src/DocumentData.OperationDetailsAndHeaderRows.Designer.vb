Option Strict Off
Option Explicit On

Partial Public Class DocumentData
    Inherits Global.System.Data.DataSet
    
    Partial Public Class OperationDetailsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsProductionDateNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.ProductionDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetProductionDateNull()
            Me(Me.tableOperationDetails.ProductionDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLocationNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.LocationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLocationNull()
            Me(Me.tableOperationDetails.LocationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSignNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.SignColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSignNull()
            Me(Me.tableOperationDetails.SignColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCurrencyNameNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.CurrencyNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCurrencyNameNull()
            Me(Me.tableOperationDetails.CurrencyNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCurrencyRateNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.CurrencyRateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCurrencyRateNull()
            Me(Me.tableOperationDetails.CurrencyRateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUserRealTimeNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.UserRealTimeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUserRealTimeNull()
            Me(Me.tableOperationDetails.UserRealTimeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGoodsCodeNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.GoodsCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGoodsCodeNull()
            Me(Me.tableOperationDetails.GoodsCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGoodsNameNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.GoodsNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGoodsNameNull()
            Me(Me.tableOperationDetails.GoodsNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGoodsDisplayNameNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.GoodsDisplayNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGoodsDisplayNameNull()
            Me(Me.tableOperationDetails.GoodsDisplayNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGoodsDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.GoodsDescriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGoodsDescriptionNull()
            Me(Me.tableOperationDetails.GoodsDescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBarcode1Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.Barcode1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBarcode1Null()
            Me(Me.tableOperationDetails.Barcode1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBarcode2Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.Barcode2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBarcode2Null()
            Me(Me.tableOperationDetails.Barcode2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBarcode3Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.Barcode3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBarcode3Null()
            Me(Me.tableOperationDetails.Barcode3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCatalog1Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.Catalog1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCatalog1Null()
            Me(Me.tableOperationDetails.Catalog1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCatalog2Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.Catalog2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCatalog2Null()
            Me(Me.tableOperationDetails.Catalog2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCatalog3Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.Catalog3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCatalog3Null()
            Me(Me.tableOperationDetails.Catalog3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMeasure1Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.Measure1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMeasure1Null()
            Me(Me.tableOperationDetails.Measure1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMeasure2Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.Measure2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMeasure2Null()
            Me(Me.tableOperationDetails.Measure2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRatioNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.RatioColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRatioNull()
            Me(Me.tableOperationDetails.RatioColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGoodsPriceInNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.GoodsPriceInColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGoodsPriceInNull()
            Me(Me.tableOperationDetails.GoodsPriceInColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGoodsPriceOut1Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.GoodsPriceOut1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGoodsPriceOut1Null()
            Me(Me.tableOperationDetails.GoodsPriceOut1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGoodsPriceOut2Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.GoodsPriceOut2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGoodsPriceOut2Null()
            Me(Me.tableOperationDetails.GoodsPriceOut2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGoodsPriceOut3Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.GoodsPriceOut3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGoodsPriceOut3Null()
            Me(Me.tableOperationDetails.GoodsPriceOut3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGoodsPriceOut4Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.GoodsPriceOut4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGoodsPriceOut4Null()
            Me(Me.tableOperationDetails.GoodsPriceOut4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGoodsPriceOut5Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.GoodsPriceOut5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGoodsPriceOut5Null()
            Me(Me.tableOperationDetails.GoodsPriceOut5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGoodsPriceOut6Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.GoodsPriceOut6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGoodsPriceOut6Null()
            Me(Me.tableOperationDetails.GoodsPriceOut6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGoodsPriceOut7Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.GoodsPriceOut7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGoodsPriceOut7Null()
            Me(Me.tableOperationDetails.GoodsPriceOut7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGoodsPriceOut8Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.GoodsPriceOut8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGoodsPriceOut8Null()
            Me(Me.tableOperationDetails.GoodsPriceOut8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGoodsPriceOut9Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.GoodsPriceOut9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGoodsPriceOut9Null()
            Me(Me.tableOperationDetails.GoodsPriceOut9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGoodsPriceOut10Null() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.GoodsPriceOut10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGoodsPriceOut10Null()
            Me(Me.tableOperationDetails.GoodsPriceOut10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMinQttyNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.MinQttyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMinQttyNull()
            Me(Me.tableOperationDetails.MinQttyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNominalQttyNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.NominalQttyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNominalQttyNull()
            Me(Me.tableOperationDetails.NominalQttyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNoteNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.NoteColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNoteNull()
            Me(Me.tableOperationDetails.NoteColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsOperTypeNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.OperTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetOperTypeNull()
            Me(Me.tableOperationDetails.OperTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsOperationNameNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.OperationNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetOperationNameNull()
            Me(Me.tableOperationDetails.OperationNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVATCodeNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.VATCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVATCodeNull()
            Me(Me.tableOperationDetails.VATCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVATPercentNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.VATPercentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVATPercentNull()
            Me(Me.tableOperationDetails.VATPercentColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class OperationHeaderRow
        Inherits Global.System.Data.DataRow
        
        Private tableOperationHeader As OperationHeaderDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableOperationHeader = CType(Me.Table,OperationHeaderDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OperType() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.OperTypeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperType' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.OperTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReceiptNo() As Long
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.ReceiptNoColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReceiptNo' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.ReceiptNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReceiptDate() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.ReceiptDateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReceiptDate' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.ReceiptDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Note() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.NoteColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Note' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.NoteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ObjectCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.ObjectCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ObjectCode' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.ObjectCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ObjectName() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.ObjectNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ObjectName' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.ObjectNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OperatorCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.OperatorCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatorCode' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.OperatorCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OperatorName() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.OperatorNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatorName' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.OperatorNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SrcDocID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.SrcDocIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SrcDocID' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.SrcDocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Total() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.TotalColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Total' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.TotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ToWords() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.ToWordsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ToWords' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.ToWordsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ToWordsNoDiscount() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.ToWordsNoDiscountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ToWordsNoDiscount' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.ToWordsNoDiscountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ToWordsEnglish() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.ToWordsEnglishColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ToWordsEnglish' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.ToWordsEnglishColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property InvoiceNo() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.InvoiceNoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvoiceNo' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.InvoiceNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property InvoiceDate() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.InvoiceDateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvoiceDate' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.InvoiceDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TaxDate() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.TaxDateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TaxDate' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.TaxDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ToInvoiceDocNo() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.ToInvoiceDocNoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ToInvoiceDocNo' in table 'OperationHeader' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.ToInvoiceDocNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ToInvoiceDate() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.ToInvoiceDateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ToInvoiceDate' in table 'OperationHeader' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.ToInvoiceDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Recipient() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.RecipientColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Recipient' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.RecipientColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EGN() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.EGNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EGN' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.EGNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IssuedBy() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.IssuedByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IssuedBy' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.IssuedByColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
