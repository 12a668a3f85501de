Partial Public Class DocumentData
    Inherits DataSet
    
    Partial Public Class OperationHeaderRow
        Inherits DataRow
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property Reason() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.ReasonColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Reason' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.ReasonColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property Description() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.DescriptionColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Description' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.DescriptionColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property Place() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.PlaceColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Place' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.PlaceColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property ReceiptsInfo() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.ReceiptsInfoColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ReceiptsInfo' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.ReceiptsInfoColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property Picture() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.PictureColumn),Byte())
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Picture' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.PictureColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property OperDescription() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.OperDescriptionColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'OperDescription' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.OperDescriptionColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property VATToWords() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.VATToWordsColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'VATToWords' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.VATToWordsColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property OperationName() As String
            Get
                Try 
                    Return CType(Me(Me.tableOperationHeader.OperationNameColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'OperationName' in table 'OperationHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOperationHeader.OperationNameColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsOperTypeNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.OperTypeColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetOperTypeNull()
            Me(Me.tableOperationHeader.OperTypeColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsReceiptNoNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.ReceiptNoColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReceiptNoNull()
            Me(Me.tableOperationHeader.ReceiptNoColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsReceiptDateNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.ReceiptDateColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReceiptDateNull()
            Me(Me.tableOperationHeader.ReceiptDateColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsNoteNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.NoteColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNoteNull()
            Me(Me.tableOperationHeader.NoteColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsObjectCodeNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.ObjectCodeColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetObjectCodeNull()
            Me(Me.tableOperationHeader.ObjectCodeColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsObjectNameNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.ObjectNameColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetObjectNameNull()
            Me(Me.tableOperationHeader.ObjectNameColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsOperatorCodeNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.OperatorCodeColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetOperatorCodeNull()
            Me(Me.tableOperationHeader.OperatorCodeColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsOperatorNameNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.OperatorNameColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetOperatorNameNull()
            Me(Me.tableOperationHeader.OperatorNameColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsSrcDocIDNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.SrcDocIDColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSrcDocIDNull()
            Me(Me.tableOperationHeader.SrcDocIDColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsTotalNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.TotalColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTotalNull()
            Me(Me.tableOperationHeader.TotalColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsToWordsNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.ToWordsColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetToWordsNull()
            Me(Me.tableOperationHeader.ToWordsColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsToWordsNoDiscountNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.ToWordsNoDiscountColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetToWordsNoDiscountNull()
            Me(Me.tableOperationHeader.ToWordsNoDiscountColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsToWordsEnglishNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.ToWordsEnglishColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetToWordsEnglishNull()
            Me(Me.tableOperationHeader.ToWordsEnglishColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsInvoiceNoNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.InvoiceNoColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetInvoiceNoNull()
            Me(Me.tableOperationHeader.InvoiceNoColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsInvoiceDateNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.InvoiceDateColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetInvoiceDateNull()
            Me(Me.tableOperationHeader.InvoiceDateColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsTaxDateNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.TaxDateColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTaxDateNull()
            Me(Me.tableOperationHeader.TaxDateColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsToInvoiceDocNoNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.ToInvoiceDocNoColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetToInvoiceDocNoNull()
            Me(Me.tableOperationHeader.ToInvoiceDocNoColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsToInvoiceDateNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.ToInvoiceDateColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetToInvoiceDateNull()
            Me(Me.tableOperationHeader.ToInvoiceDateColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsRecipientNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.RecipientColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRecipientNull()
            Me(Me.tableOperationHeader.RecipientColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsEGNNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.EGNColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEGNNull()
            Me(Me.tableOperationHeader.EGNColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsIssuedByNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.IssuedByColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIssuedByNull()
            Me(Me.tableOperationHeader.IssuedByColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsReasonNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.ReasonColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReasonNull()
            Me(Me.tableOperationHeader.ReasonColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.DescriptionColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDescriptionNull()
            Me(Me.tableOperationHeader.DescriptionColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsPlaceNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.PlaceColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPlaceNull()
            Me(Me.tableOperationHeader.PlaceColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsReceiptsInfoNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.ReceiptsInfoColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReceiptsInfoNull()
            Me(Me.tableOperationHeader.ReceiptsInfoColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsPictureNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.PictureColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPictureNull()
            Me(Me.tableOperationHeader.PictureColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsOperDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.OperDescriptionColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetOperDescriptionNull()
            Me(Me.tableOperationHeader.OperDescriptionColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsVATToWordsNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.VATToWordsColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVATToWordsNull()
            Me(Me.tableOperationHeader.VATToWordsColumn) = System.Convert.DBNull
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Function IsOperationNameNull() As Boolean
            Return Me.IsNull(Me.tableOperationHeader.OperationNameColumn)
        End Function
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Sub SetOperationNameNull()
            Me(Me.tableOperationHeader.OperationNameColumn) = System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class PartnerRow
        Inherits DataRow
        
        Private tablePartner As PartnerDataTable
        
        <DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tablePartner = CType(Me.Table,PartnerDataTable)
        End Sub
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property Code() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.CodeColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Code' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.CodeColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property Company() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.CompanyColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Company' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.CompanyColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property DisplayCompany() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.DisplayCompanyColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'DisplayCompany' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.DisplayCompanyColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property City() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.CityColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'City' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.CityColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property DisplayCity() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.DisplayCityColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'DisplayCity' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.DisplayCityColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property MOL() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.MOLColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'MOL' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.MOLColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property DisplayMOL() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.DisplayMOLColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'DisplayMOL' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.DisplayMOLColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property Address() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.AddressColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Address' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.AddressColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property DisplayAddress() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.DisplayAddressColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'DisplayAddress' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.DisplayAddressColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property Phone() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.PhoneColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Phone' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.PhoneColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property DisplayPhone() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.DisplayPhoneColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'DisplayPhone' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.DisplayPhoneColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property Fax() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.FaxColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Fax' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.FaxColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property Email() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.EmailColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Email' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.EmailColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property Bulstat() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.BulstatColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Bulstat' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.BulstatColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property VatID() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.VatIDColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'VatID' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.VatIDColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property BankCode() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.BankCodeColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'BankCode' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.BankCodeColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property BankName() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.BankNameColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'BankName' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.BankNameColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property BankAccount() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.BankAccountColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'BankAccount' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.BankAccountColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute()>  _
        Public Property BankVATAcct() As String
            Get
                Try 
                    Return CType(Me(Me.tablePartner.BankVATAcctColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'BankVATAcct' in table 'Partner' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePartner.BankVATAcctColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
