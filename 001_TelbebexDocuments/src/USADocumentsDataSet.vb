' Defines typed rows for vendor contact and ship-to data, document headers, document detail lines
' and tax rates. Each row class keeps a reference to its owning typed table and reaches every cell
' through that table's column objects, not by column name. Reading a property casts the stored
' cell to the property's type. A failed cast, such as one caused by DBNull, becomes a
' StrongTypingException. Writing a property stores the value straight into the cell, and the
' matching IsXxxNull and SetXxxNull methods test for an empty cell and create one.
Imports System.Data.SqlClient
Imports System.Text
Partial Class USADocumentsDataSet
    Inherits DataSet

    Partial Public Class VendorRow
        Inherits DataRow

        ''' <summary>
        ''' Gets or sets the vendor's ShipToZip cell through the column object held by tableVendor,
        ''' so no lookup by column name happens on each access.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property ShipToZip() As String
            Get
                ' A DBNull cell can't be cast to String, so the InvalidCastException is rewrapped
                ' as StrongTypingException naming the column and table, with the original kept as
                ' the inner exception; any other failed cast lands in the same handler with the
                ' same message.
                Try
                    Return CType(Me(Me.tableVendor.ShipToZipColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ShipToZip' in table 'Vendor' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                ' The cell takes Value as given and the DataColumn applies its own type and
                ' constraint checks; SetShipToZipNull is the method that writes DBNull explicitly.
                Me(Me.tableVendor.ShipToZipColumn) = Value
            End Set
        End Property
        ''' <summary>
        ''' Telephone uses the same guarded read and plain write as ShipToZip; an empty telephone
        ''' cell makes the getter throw, so code showing optional contact fields should test
        ''' IsTelephoneNull first.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property Telephone() As String
            Get
                Try
                    Return CType(Me(Me.tableVendor.TelephoneColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Telephone' in table 'Vendor' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableVendor.TelephoneColumn) = Value
            End Set
        End Property
        ''' <summary>
        ''' Fax is optional in the same way; reading it while the cell holds DBNull raises
        ''' StrongTypingException rather than returning Nothing or an empty string.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property Fax() As String
            Get
                Try
                    Return CType(Me(Me.tableVendor.FaxColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Fax' in table 'Vendor' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableVendor.FaxColumn) = Value
            End Set
        End Property
        ''' <summary>
        ''' Email is returned exactly as stored; nothing in this row checks its format, so any
        ''' validation has to happen before the value is assigned.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property Email() As String
            Get
                Try
                    Return CType(Me(Me.tableVendor.EmailColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Email' in table 'Vendor' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableVendor.EmailColumn) = Value
            End Set
        End Property
        ''' <summary>
        ''' ShipToName and the other ShipTo properties keep the delivery contact in cells of their
        ''' own, separate from the vendor's own contact cells in the same row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property ShipToName() As String
            Get
                Try
                    Return CType(Me(Me.tableVendor.ShipToNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ShipToName' in table 'Vendor' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableVendor.ShipToNameColumn) = Value
            End Set
        End Property
        ''' <summary>
        ''' ShipToCompany reads through the same guarded cast; IsShipToCompanyNull tells an absent
        ''' company apart from one stored as text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property ShipToCompany() As String
            Get
                Try
                    Return CType(Me(Me.tableVendor.ShipToCompanyColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ShipToCompany' in table 'Vendor' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableVendor.ShipToCompanyColumn) = Value
            End Set
        End Property
        ''' <summary>
        ''' ShipToCity is a cell of its own, whereas the vendor's own location is tested as the
        ''' single CityStateZip cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property ShipToCity() As String
            Get
                Try
                    Return CType(Me(Me.tableVendor.ShipToCityColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ShipToCity' in table 'Vendor' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableVendor.ShipToCityColumn) = Value
            End Set
        End Property
        ''' <summary>
        ''' Outside a BeginEdit block, assigning through this setter on an accepted row changes its
        ''' RowState from Unchanged to Modified, as any DataRow cell write does.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property ShipToAddress() As String
            Get
                Try
                    Return CType(Me(Me.tableVendor.ShipToAddressColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ShipToAddress' in table 'Vendor' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableVendor.ShipToAddressColumn) = Value
            End Set
        End Property
        ''' <summary>
        ''' ShipToTelephone is kept apart from Telephone, so emptying one with its SetXxxNull method
        ''' leaves the other cell untouched.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property ShipToTelephone() As String
            Get
                Try
                    Return CType(Me(Me.tableVendor.ShipToTelephoneColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ShipToTelephone' in table 'Vendor' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableVendor.ShipToTelephoneColumn) = Value
            End Set
        End Property
        ''' <summary>
        ''' DataRow.IsNull returns True only while the Name cell holds DBNull; an empty string
        ''' counts as a value and gives False.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsNameNull() As Boolean
            Return Me.IsNull(Me.tableVendor.NameColumn)
        End Function

        ''' <summary>
        ''' Convert.DBNull is DBNull.Value, so IsNameNull returns True after this call.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetNameNull()
            Me(Me.tableVendor.NameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' True when the Company cell holds DBNull.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsCompanyNull() As Boolean
            Return Me.IsNull(Me.tableVendor.CompanyColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in Company; a column that disallows DBNull rejects this with an exception
        ''' from the DataColumn.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetCompanyNull()
            Me(Me.tableVendor.CompanyColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Tests only the combined CityStateZip cell; ShipToCity and ShipToZip are checked by their
        ''' own methods.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsCityStateZipNull() As Boolean
            Return Me.IsNull(Me.tableVendor.CityStateZipColumn)
        End Function

        ''' <summary>
        ''' Clears the combined CityStateZip cell only, leaving the ship-to cells as they are.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetCityStateZipNull()
            Me(Me.tableVendor.CityStateZipColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Tests the vendor's own Address cell, which is independent of ShipToAddress.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsAddressNull() As Boolean
            Return Me.IsNull(Me.tableVendor.AddressColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in Address; ShipToAddress keeps its value.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetAddressNull()
            Me(Me.tableVendor.AddressColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' True while ShipToState holds DBNull.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsShipToStateNull() As Boolean
            Return Me.IsNull(Me.tableVendor.ShipToStateColumn)
        End Function

        ''' <summary>
        ''' Empties ShipToState without touching ShipToCity or ShipToZip.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetShipToStateNull()
            Me(Me.tableVendor.ShipToStateColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Call before reading ShipToZip: a True result means the getter would throw
        ''' StrongTypingException.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsShipToZipNull() As Boolean
            Return Me.IsNull(Me.tableVendor.ShipToZipColumn)
        End Function

        ''' <summary>
        ''' After this call, reading ShipToZip throws until a new value is assigned.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetShipToZipNull()
            Me(Me.tableVendor.ShipToZipColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Guards the Telephone getter; True means the cell holds DBNull.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsTelephoneNull() As Boolean
            Return Me.IsNull(Me.tableVendor.TelephoneColumn)
        End Function

        ''' <summary>
        ''' Empties Telephone; ShipToTelephone keeps its own value.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetTelephoneNull()
            Me(Me.tableVendor.TelephoneColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Guards the Fax getter against a DBNull cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsFaxNull() As Boolean
            Return Me.IsNull(Me.tableVendor.FaxColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in Fax, after which IsFaxNull returns True.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetFaxNull()
            Me(Me.tableVendor.FaxColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Guards the Email getter; an empty string still returns False here.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsEmailNull() As Boolean
            Return Me.IsNull(Me.tableVendor.EmailColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in Email so the address reads as absent rather than blank.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetEmailNull()
            Me(Me.tableVendor.EmailColumn) = System.Convert.DBNull
        End Sub
        ''' <summary>
        ''' Guards the ShipToName getter against a DBNull cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsShipToNameNull() As Boolean
            Return Me.IsNull(Me.tableVendor.ShipToNameColumn)
        End Function

        ''' <summary>
        ''' Empties ShipToName; the other ship-to cells are unaffected.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetShipToNameNull()
            Me(Me.tableVendor.ShipToNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' True while ShipToCompany holds DBNull.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsShipToCompanyNull() As Boolean
            Return Me.IsNull(Me.tableVendor.ShipToCompanyColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in ShipToCompany.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetShipToCompanyNull()
            Me(Me.tableVendor.ShipToCompanyColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Guards the ShipToCity getter against a DBNull cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsShipToCityNull() As Boolean
            Return Me.IsNull(Me.tableVendor.ShipToCityColumn)
        End Function

        ''' <summary>
        ''' Empties ShipToCity without touching CityStateZip.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetShipToCityNull()
            Me(Me.tableVendor.ShipToCityColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Guards the ShipToAddress getter against a DBNull cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsShipToAddressNull() As Boolean
            Return Me.IsNull(Me.tableVendor.ShipToAddressColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in ShipToAddress; Address keeps its value.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetShipToAddressNull()
            Me(Me.tableVendor.ShipToAddressColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Guards the ShipToTelephone getter against a DBNull cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsShipToTelephoneNull() As Boolean
            Return Me.IsNull(Me.tableVendor.ShipToTelephoneColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in ShipToTelephone, after which reading it throws until it is set again.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetShipToTelephoneNull()
            Me(Me.tableVendor.ShipToTelephoneColumn) = System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class DocumentHeaderRow
        Inherits DataRow

        ''' <summary>
        ''' The owning table in its typed form, cached once by the constructor; every accessor below
        ''' reads its column objects from here.
        ''' </summary>
        Private tableDocumentHeader As DocumentHeaderDataTable

        ''' <summary>
        ''' Friend keeps outside code from calling this constructor; the DataRowBuilder comes from
        ''' the owning DataTable when it creates a row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The base constructor has already attached the row to its table, so Me.Table can be
            ' cast here; a row built for any other table type makes this CType throw
            ' InvalidCastException.
            Me.tableDocumentHeader = CType(Me.Table, DocumentHeaderDataTable)
        End Sub

        ''' <summary>
        ''' DocNumber is an Integer, so an empty cell can't read back as 0: the cast of DBNull fails
        ''' and StrongTypingException is raised, while IsDocNumberNull tells an absent number from a
        ''' real 0.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property DocNumber() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableDocumentHeader.DocNumberColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'DocNumber' in table 'DocumentHeader' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                ' value is the setter's implicit parameter; it is stored as given, and the
                ' DataColumn converts or rejects it according to its DataType.
                Me(Me.tableDocumentHeader.DocNumberColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The date is held and returned as text, so this row does no parsing or date validation,
        ''' and callers get back whatever format was stored.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property DocDate() As String
            Get
                Try 
                    Return CType(Me(Me.tableDocumentHeader.DocDateColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'DocDate' in table 'DocumentHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDocumentHeader.DocDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Comments is free text; an empty string and DBNull are different states, and only DBNull
        ''' makes this getter throw.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property Comments() As String
            Get
                Try 
                    Return CType(Me(Me.tableDocumentHeader.CommentsColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Comments' in table 'DocumentHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDocumentHeader.CommentsColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' FromStore and ToStore are separate text cells; nothing here checks that they differ or
        ''' match any known store.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property FromStore() As String
            Get
                Try 
                    Return CType(Me(Me.tableDocumentHeader.FromStoreColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'FromStore' in table 'DocumentHeader' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableDocumentHeader.FromStoreColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' ToStore has the same read and write path as FromStore and its own null test and setter
        ''' below.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property ToStore() As String
            Get
                Try 
                    Return CType(Me(Me.tableDocumentHeader.ToStoreColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ToStore' in table 'DocumentHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDocumentHeader.ToStoreColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Currency is plain text; this row uses it for no conversion or rounding of any amount.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property Currency() As String
            Get
                Try 
                    Return CType(Me(Me.tableDocumentHeader.CurrencyColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Currency' in table 'DocumentHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDocumentHeader.CurrencyColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True while DocNumber holds DBNull; checking this first avoids the exception from the
        ''' DocNumber getter.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsDocNumberNull() As Boolean
            Return Me.IsNull(Me.tableDocumentHeader.DocNumberColumn)
        End Function

        ''' <summary>
        ''' Empties DocNumber; a later read of DocNumber throws until a number is assigned again.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetDocNumberNull()
            Me(Me.tableDocumentHeader.DocNumberColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Guards the DocDate getter against a DBNull cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsDocDateNull() As Boolean
            Return Me.IsNull(Me.tableDocumentHeader.DocDateColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in DocDate, which differs from storing an empty string.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetDocDateNull()
            Me(Me.tableDocumentHeader.DocDateColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Guards the Comments getter; blank comments stored as text give False.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsCommentsNull() As Boolean
            Return Me.IsNull(Me.tableDocumentHeader.CommentsColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in Comments.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetCommentsNull()
            Me(Me.tableDocumentHeader.CommentsColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' True while FromStore holds DBNull.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsFromStoreNull() As Boolean
            Return Me.IsNull(Me.tableDocumentHeader.FromStoreColumn)
        End Function

        ''' <summary>
        ''' Empties FromStore; ToStore is not affected.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetFromStoreNull()
            Me(Me.tableDocumentHeader.FromStoreColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' True while ToStore holds DBNull.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsToStoreNull() As Boolean
            Return Me.IsNull(Me.tableDocumentHeader.ToStoreColumn)
        End Function

        ''' <summary>
        ''' Empties ToStore; FromStore is not affected.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetToStoreNull()
            Me(Me.tableDocumentHeader.ToStoreColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Guards the Currency getter against a DBNull cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsCurrencyNull() As Boolean
            Return Me.IsNull(Me.tableDocumentHeader.CurrencyColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in Currency.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetCurrencyNull()
            Me(Me.tableDocumentHeader.CurrencyColumn) = System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class DocumentDetailsRow
        Inherits DataRow

        ''' <summary>
        ''' The owning detail table in its typed form, set once by the constructor and used by every
        ''' accessor in this row.
        ''' </summary>
        Private tableDocumentDetails As DocumentDetailsDataTable

        ''' <summary>
        ''' Called only with a DataRowBuilder from the owning table, so a detail row always belongs
        ''' to a table.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' Casting Me.Table fails with InvalidCastException if the row's table is not a
            ' DocumentDetailsDataTable.
            Me.tableDocumentDetails = CType(Me.Table, DocumentDetailsDataTable)
        End Sub

        ''' <summary>
        ''' OperType is read as an Integer, so DBNull can't come back as 0; OperName is a separate
        ''' text cell that this row does not keep in step with OperType.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property OperType() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableDocumentDetails.OperTypeColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'OperType' in table 'DocumentDetails' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableDocumentDetails.OperTypeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Code identifies the line as text; lines without a code need IsCodeNull checked before
        ''' this getter is used.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property Code() As String
            Get
                Try 
                    Return CType(Me(Me.tableDocumentDetails.CodeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Code' in table 'DocumentDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDocumentDetails.CodeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Description is returned as stored, with no trimming or length check.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property Description() As String
            Get
                Try 
                    Return CType(Me(Me.tableDocumentDetails.DescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Description' in table 'DocumentDetails' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDocumentDetails.DescriptionColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Unit is free text and is not used by this row to scale Qty or Price.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property Unit() As String
            Get
                Try 
                    Return CType(Me(Me.tableDocumentDetails.UnitColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Unit' in table 'DocumentDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDocumentDetails.UnitColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Qty is a Double, so fractional quantities such as 1.5 are held; a DBNull cell fails the
        ''' cast just as in the integer and string columns.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property Qty() As Double
            Get
                Try 
                    Return CType(Me(Me.tableDocumentDetails.QtyColumn), Double)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Qty' in table 'DocumentDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDocumentDetails.QtyColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Price is a Double and is stored as given; this row does no rounding to currency
        ''' precision.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property Price() As Double
            Get
                Try 
                    Return CType(Me(Me.tableDocumentDetails.PriceColumn), Double)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Price' in table 'DocumentDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDocumentDetails.PriceColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Total is a stored cell of its own: nothing in this row derives it from Qty and Price, so
        ''' with Qty 3 and Price 2.5, Total keeps its old value until 7.5 is assigned through this
        ''' setter.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property Total() As Double
            Get
                Try 
                    Return CType(Me(Me.tableDocumentDetails.TotalColumn), Double)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Total' in table 'DocumentDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDocumentDetails.TotalColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' OperName is read through the same guarded cast; IsOperNameNull tells a missing name
        ''' apart from one stored as text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property OperName() As String
            Get
                Try 
                    Return CType(Me(Me.tableDocumentDetails.OperNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'OperName' in table 'DocumentDetails' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableDocumentDetails.OperNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' SerialNo is optional per line; IsSerialNoNull should be tested before reading it on
        ''' lines that carry no serial.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property SerialNo() As String
            Get
                Try 
                    Return CType(Me(Me.tableDocumentDetails.SerialNoColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'SerialNo' in table 'DocumentDetails' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableDocumentDetails.SerialNoColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' WarrantyPeriod is text, not a count of days or months, so any arithmetic on it needs
        ''' parsing by the caller.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Property WarrantyPeriod() As String
            Get
                Try 
                    Return CType(Me(Me.tableDocumentDetails.WarrantyPeriodColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'WarrantyPeriod' in table 'DocumentDetails' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDocumentDetails.WarrantyPeriodColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Guards the OperType getter; True means no operation number is stored.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsOperTypeNull() As Boolean
            Return Me.IsNull(Me.tableDocumentDetails.OperTypeColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in OperType; OperName keeps its value.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetOperTypeNull()
            Me(Me.tableDocumentDetails.OperTypeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' True while Code holds DBNull.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsCodeNull() As Boolean
            Return Me.IsNull(Me.tableDocumentDetails.CodeColumn)
        End Function

        ''' <summary>
        ''' Empties Code for this line only.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetCodeNull()
            Me(Me.tableDocumentDetails.CodeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Guards the Description getter against a DBNull cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableDocumentDetails.DescriptionColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in Description.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetDescriptionNull()
            Me(Me.tableDocumentDetails.DescriptionColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Guards the Unit getter against a DBNull cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsUnitNull() As Boolean
            Return Me.IsNull(Me.tableDocumentDetails.UnitColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in Unit.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetUnitNull()
            Me(Me.tableDocumentDetails.UnitColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' True while Qty holds DBNull, which is distinct from a stored quantity of 0.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsQtyNull() As Boolean
            Return Me.IsNull(Me.tableDocumentDetails.QtyColumn)
        End Function

        ''' <summary>
        ''' Empties Qty; Total is left unchanged, since nothing here recomputes it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetQtyNull()
            Me(Me.tableDocumentDetails.QtyColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' True while Price holds DBNull, as opposed to a stored price of 0.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsPriceNull() As Boolean
            Return Me.IsNull(Me.tableDocumentDetails.PriceColumn)
        End Function

        ''' <summary>
        ''' Empties Price without touching Qty or Total.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetPriceNull()
            Me(Me.tableDocumentDetails.PriceColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' True while Total holds DBNull; Qty and Price may still hold values.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsTotalNull() As Boolean
            Return Me.IsNull(Me.tableDocumentDetails.TotalColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in Total.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetTotalNull()
            Me(Me.tableDocumentDetails.TotalColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Guards the OperName getter against a DBNull cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsOperNameNull() As Boolean
            Return Me.IsNull(Me.tableDocumentDetails.OperNameColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in OperName; OperType is not affected.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetOperNameNull()
            Me(Me.tableDocumentDetails.OperNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' True when this line carries no serial number.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsSerialNoNull() As Boolean
            Return Me.IsNull(Me.tableDocumentDetails.SerialNoColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in SerialNo.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetSerialNoNull()
            Me(Me.tableDocumentDetails.SerialNoColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Guards the WarrantyPeriod getter against a DBNull cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Function IsWarrantyPeriodNull() As Boolean
            Return Me.IsNull(Me.tableDocumentDetails.WarrantyPeriodColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in WarrantyPeriod.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub SetWarrantyPeriodNull()
            Me(Me.tableDocumentDetails.WarrantyPeriodColumn) = System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class TaxRatesRow
        Inherits DataRow

        ''' <summary>
        ''' As with the other rows, only the owning table supplies the DataRowBuilder for this
        ''' constructor.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' Caches the owning table as TaxRatesDataTable so later cell access can use its typed
            ' column objects; the cast throws if the row belongs to another table type.
            Me.tableTaxRates = CType(Me.Table, TaxRatesDataTable)
        End Sub

    End Class

End Class
