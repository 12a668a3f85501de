Partial Public Class DocumentData
    Inherits Global.System.Data.DataSet
    
    Partial Public Class OperationDetailsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Sign() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.SignColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Sign' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.SignColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CurrencyName() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.CurrencyNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CurrencyName' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.CurrencyNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CurrencyRate() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.CurrencyRateColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CurrencyRate' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.CurrencyRateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property UserRealTime() As Date
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.UserRealTimeColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UserRealTime' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.UserRealTimeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GoodsCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.GoodsCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoodsCode' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.GoodsCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GoodsName() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.GoodsNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoodsName' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.GoodsNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GoodsDisplayName() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.GoodsDisplayNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoodsDisplayName' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.GoodsDisplayNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GoodsDescription() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.GoodsDescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoodsDescription' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.GoodsDescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Barcode1() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.Barcode1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Barcode1' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.Barcode1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Barcode2() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.Barcode2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Barcode2' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.Barcode2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Barcode3() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.Barcode3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Barcode3' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.Barcode3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Catalog1() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.Catalog1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Catalog1' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.Catalog1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Catalog2() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.Catalog2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Catalog2' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.Catalog2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Catalog3() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.Catalog3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Catalog3' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.Catalog3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Measure1() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.Measure1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Measure1' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.Measure1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Measure2() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.Measure2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Measure2' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.Measure2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Ratio() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.RatioColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ratio' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.RatioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GoodsPriceIn() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.GoodsPriceInColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoodsPriceIn' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.GoodsPriceInColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GoodsPriceOut1() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.GoodsPriceOut1Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoodsPriceOut1' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.GoodsPriceOut1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GoodsPriceOut2() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.GoodsPriceOut2Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoodsPriceOut2' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.GoodsPriceOut2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GoodsPriceOut3() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.GoodsPriceOut3Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoodsPriceOut3' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.GoodsPriceOut3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GoodsPriceOut4() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.GoodsPriceOut4Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoodsPriceOut4' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.GoodsPriceOut4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GoodsPriceOut5() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.GoodsPriceOut5Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoodsPriceOut5' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.GoodsPriceOut5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GoodsPriceOut6() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.GoodsPriceOut6Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoodsPriceOut6' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.GoodsPriceOut6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GoodsPriceOut7() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.GoodsPriceOut7Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoodsPriceOut7' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.GoodsPriceOut7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GoodsPriceOut8() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.GoodsPriceOut8Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoodsPriceOut8' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.GoodsPriceOut8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GoodsPriceOut9() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.GoodsPriceOut9Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoodsPriceOut9' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.GoodsPriceOut9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GoodsPriceOut10() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.GoodsPriceOut10Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoodsPriceOut10' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.GoodsPriceOut10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MinQtty() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.MinQttyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinQtty' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.MinQttyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NominalQtty() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.NominalQttyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NominalQtty' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.NominalQttyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Note() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.NoteColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Note' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.NoteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OperType() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.OperTypeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperType' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.OperTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OperationName() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.OperationNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperationName' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.OperationNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VATCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.VATCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VATCode' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.VATCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VATPercent() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOperationDetails.VATPercentColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VATPercent' in table 'OperationDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationDetails.VATPercentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsQttyNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.QttyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetQttyNull()
            Me(Me.tableOperationDetails.QttyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsActualQttyNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.ActualQttyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetActualQttyNull()
            Me(Me.tableOperationDetails.ActualQttyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsQttyDiffNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.QttyDiffColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetQttyDiffNull()
            Me(Me.tableOperationDetails.QttyDiffColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPriceNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.PriceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPriceNull()
            Me(Me.tableOperationDetails.PriceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDiscountedPriceNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.DiscountedPriceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDiscountedPriceNull()
            Me(Me.tableOperationDetails.DiscountedPriceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCurrencyPriceNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.CurrencyPriceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCurrencyPriceNull()
            Me(Me.tableOperationDetails.CurrencyPriceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCurrencyDiscountedPriceNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.CurrencyDiscountedPriceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCurrencyDiscountedPriceNull()
            Me(Me.tableOperationDetails.CurrencyDiscountedPriceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsInvoicePriceNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.InvoicePriceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetInvoicePriceNull()
            Me(Me.tableOperationDetails.InvoicePriceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPriceInNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.PriceInColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPriceInNull()
            Me(Me.tableOperationDetails.PriceInColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPriceOutNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.PriceOutColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPriceOutNull()
            Me(Me.tableOperationDetails.PriceOutColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatInNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.VatInColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatInNull()
            Me(Me.tableOperationDetails.VatInColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatOutNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.VatOutColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatOutNull()
            Me(Me.tableOperationDetails.VatOutColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDiscountNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.DiscountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDiscountNull()
            Me(Me.tableOperationDetails.DiscountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLotNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.LotColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLotNull()
            Me(Me.tableOperationDetails.LotColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSerialNoNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.SerialNoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSerialNoNull()
            Me(Me.tableOperationDetails.SerialNoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEndDateNull() As Boolean
            Return Me.IsNull(Me.tableOperationDetails.EndDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEndDateNull()
            Me(Me.tableOperationDetails.EndDateColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
