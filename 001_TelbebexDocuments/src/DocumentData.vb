' Defines typed DataTable classes nested in the DocumentData DataSet: a Payment table with eight
' columns, a VatGroups table with four, and an XML schema hook for MyCompanyDataTable. A freshly
' constructed table builds its columns in InitClass, while deserialization and cloning rebuild the
' columns in the base class and then call InitVars to rebind the column fields by name. Column
' properties, typed indexers and the Add, New and Remove row helpers all work through those fields
' and the base Rows collection. Base row notifications are rewrapped as typed events that carry
' the typed row. GetTypedTableSchema gives XML serialization a schema type that expects DiffGram
' content, and it registers the DocumentData schema in the caller's set unless a byte-identical
' copy is already there.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml


Partial Public Class DocumentData
    Inherits DataSet
    
    Partial Public Class MyCompanyDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable
        
        ''' <summary>
        ''' Builds the XML schema type for this table and makes sure the DocumentData schema is in
        ''' the set passed in, reusing a byte-identical copy if one is already registered under the
        ''' same target namespace.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
            Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
            ' A throwaway DocumentData instance is created only to read its Namespace and its
            ' serializable schema.
            Dim ds As DocumentData = New DocumentData()
            ' The first wildcard accepts any number of XML Schema elements, including zero, so an
            ' inline schema may come before the data.
            Dim any1 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            ' In the schema object model Decimal.MaxValue stands for an unbounded maxOccurs.
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            ' The second wildcard must appear exactly once and takes content from the DiffGram
            ' namespace, so the table's data is expected in DiffGram form.
            Dim any2 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            ' Both attributes carry fixed values: the DataSet namespace and the table's type name,
            ' which lets a reader tie the element back to this table class.
            Dim attribute1 As System.Xml.Schema.XmlSchemaAttribute = New System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As System.Xml.Schema.XmlSchemaAttribute = New System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "MyCompanyDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' Comparison is needed only when the set already holds schemas for this target
            ' namespace; otherwise the schema is added directly below.
            If xs.Contains(dsSchema.TargetNamespace) Then
                ' The dataset schema is written once into s1, and each candidate schema is written
                ' into s2 so the two can be compared byte by byte.
                Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
                Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
                Try 
                    Dim schema As System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,System.Xml.Schema.XmlSchema)
                        ' s2 is reused for every candidate, so it is truncated first; otherwise
                        ' bytes left from a longer earlier schema would distort its length and
                        ' contents.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Schemas with different serialized lengths cannot match, so the byte loop
                        ' is skipped for them.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Reads paired bytes until s1 is used up or a pair differs; for
                            ' example, with two 1200-byte streams that first differ at byte 37,
                            ' the loop stops with s1.Position at 37 or 38, short of 1200, so that
                            ' candidate is not treated as a match.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 counts as a match, so the type is returned at
                            ' once and the set gets no duplicate schema.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' Because this runs in a Finally block, both memory streams are closed on
                    ' every exit path, including the early Return from inside the loop.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when the namespace was absent or no registered schema matched, so the
            ' dataset schema is added before the type is returned.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class PaymentDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable
        
        ''' <summary>
        ''' Column fields are filled by InitClass for a new table and by InitVars after cloning or
        ''' deserialization; each column property simply returns its field.
        ''' </summary>
        Private columnPaidAmount As DataColumn
        
        Private columnBalance As DataColumn
        
        Private columnPaymentType As DataColumn
        
        ''' <summary>
        ''' DueDate is held as a String column, not a date type, so any date formatting or parsing
        ''' happens outside this table.
        ''' </summary>
        Private columnDueDate As DataColumn
        
        Private columnAdvancePayment As DataColumn
        
        Private columnPartnerAdvanceBalance As DataColumn
        
        ''' <summary>
        ''' Sign is the only Integer column in the table; every other column is Decimal or String.
        ''' </summary>
        Private columnSign As DataColumn
        
        Private columnPaidAmountToWords As DataColumn
        
        ''' <summary>
        ''' Creates an empty Payment table; BeginInit and EndInit wrap InitClass so the columns are
        ''' added as one initialization step.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Payment"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies table-level settings from an existing table but creates no columns, so the column
        ''' fields stay Nothing until InitVars runs.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only when the source table overrides
            ' its DataSet's value, so settings the source inherited stay inherited here.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared through their names, so two culture objects with the same name
            ' count as equal and nothing is copied.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            ' This constructor reads table.DataSet, so the source table must belong to a DataSet
            ' or these comparisons raise a NullReferenceException.
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' The base serialization constructor restores the columns from the serialized data, and
        ''' InitVars then binds the typed fields to them by name.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PaidAmountColumn() As DataColumn
            Get
                Return Me.columnPaidAmount
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BalanceColumn() As DataColumn
            Get
                Return Me.columnBalance
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PaymentTypeColumn() As DataColumn
            Get
                Return Me.columnPaymentType
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DueDateColumn() As DataColumn
            Get
                Return Me.columnDueDate
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AdvancePaymentColumn() As DataColumn
            Get
                Return Me.columnAdvancePayment
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PartnerAdvanceBalanceColumn() As DataColumn
            Get
                Return Me.columnPartnerAdvanceBalance
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SignColumn() As DataColumn
            Get
                Return Me.columnSign
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PaidAmountToWordsColumn() As DataColumn
            Get
                Return Me.columnPaidAmountToWords
            End Get
        End Property
        
        ''' <summary>
        ''' Browsable(false) hides Count from property grids and designers; it simply reports
        ''' Rows.Count.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Rows come from NewRowFromBuilder, so the cast to PaymentRow holds for rows in this
        ''' table; an index outside the Rows range throws from the Rows collection.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As PaymentRow
            Get
                Return CType(Me.Rows(index),PaymentRow)
            End Get
        End Property
        
        ''' <summary>
        ''' These four typed events are raised from the OnRow overrides below, after the base
        ''' handling and only when a handler is attached.
        ''' </summary>
        Public Event PaymentRowChanging As PaymentRowChangeEventHandler
        
        Public Event PaymentRowChanged As PaymentRowChangeEventHandler
        
        Public Event PaymentRowDeleting As PaymentRowChangeEventHandler
        
        Public Event PaymentRowDeleted As PaymentRowChangeEventHandler
        
        ''' <summary>
        ''' Adds a row made by NewPaymentRow; a row created by another table cannot be added here.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddPaymentRow(ByVal row As PaymentRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Builds, fills and adds a row in one call and returns it so the caller can keep working
        ''' with it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddPaymentRow( _
                    ByVal PaidAmount As Decimal,  _
                    ByVal Balance As Decimal,  _
                    ByVal PaymentType As String,  _
                    ByVal DueDate As String,  _
                    ByVal AdvancePayment As Decimal,  _
                    ByVal PartnerAdvanceBalance As Decimal,  _
                    ByVal Sign As Integer,  _
                    ByVal PaidAmountToWords As String) As PaymentRow
            Dim rowPaymentRow As PaymentRow = CType(Me.NewRow,PaymentRow)
            ' Array positions must follow the column order set in InitClass; AddPaymentRow(100,
            ' 20, "Cash", due, 0, 0, 1, words) puts 100 in PaidAmount at index 0 and 1 in Sign at
            ' index 6.
            Dim columnValuesArray() As Object = New Object() {PaidAmount, Balance, PaymentType, DueDate, AdvancePayment, PartnerAdvanceBalance, Sign, PaidAmountToWords}
            ' ItemArray assigns the values in column order and converts them to each column's
            ' type.
            rowPaymentRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowPaymentRow)
            Return rowPaymentRow
        End Function
        
        ''' <summary>
        ''' Enumerates the base Rows collection, so each item comes back typed as an Object and must
        ''' be cast to PaymentRow.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' The base Clone creates the copy through CreateInstance and copies the schema, so
        ''' InitVars then rebinds the copy's fields to the columns it actually holds.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As DataTable
            Dim cln As PaymentDataTable = CType(MyBase.Clone,PaymentDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Returning the typed class keeps clones and copies made by the base class as
        ''' PaymentDataTable instances.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As DataTable
            Return New PaymentDataTable
        End Function
        
        ''' <summary>
        ''' Looks up each column by name; a name not found in Columns leaves its field Nothing, so a
        ''' later rename must be matched in InitClass and here.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnPaidAmount = MyBase.Columns("PaidAmount")
            Me.columnBalance = MyBase.Columns("Balance")
            Me.columnPaymentType = MyBase.Columns("PaymentType")
            Me.columnDueDate = MyBase.Columns("DueDate")
            Me.columnAdvancePayment = MyBase.Columns("AdvancePayment")
            Me.columnPartnerAdvanceBalance = MyBase.Columns("PartnerAdvanceBalance")
            Me.columnSign = MyBase.Columns("Sign")
            Me.columnPaidAmountToWords = MyBase.Columns("PaidAmountToWords")
        End Sub
        
        ''' <summary>
        ''' The order of Columns.Add calls fixes the column positions that AddPaymentRow's value
        ''' array depends on.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            ' Each column has no expression, and MappingType.Element makes it serialize as a child
            ' element in XML.
            Me.columnPaidAmount = New DataColumn("PaidAmount", GetType(Decimal), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPaidAmount)
            Me.columnBalance = New DataColumn("Balance", GetType(Decimal), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalance)
            Me.columnPaymentType = New DataColumn("PaymentType", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPaymentType)
            Me.columnDueDate = New DataColumn("DueDate", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDueDate)
            Me.columnAdvancePayment = New DataColumn("AdvancePayment", GetType(Decimal), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdvancePayment)
            Me.columnPartnerAdvanceBalance = New DataColumn("PartnerAdvanceBalance", GetType(Decimal), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPartnerAdvanceBalance)
            Me.columnSign = New DataColumn("Sign", GetType(Integer), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSign)
            Me.columnPaidAmountToWords = New DataColumn("PaidAmountToWords", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPaidAmountToWords)
        End Sub
        
        ''' <summary>
        ''' Returns a detached row with this table's schema; it is not part of Rows until passed to
        ''' AddPaymentRow.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewPaymentRow() As PaymentRow
            Return CType(Me.NewRow,PaymentRow)
        End Function
        
        ''' <summary>
        ''' DataTable.NewRow calls this to build rows, which is why rows of this table are
        ''' PaymentRow instances and the casts elsewhere succeed.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New PaymentRow(builder)
        End Function
        
        ''' <summary>
        ''' Tells the base class which row type this table creates.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(PaymentRow)
        End Function
        
        ''' <summary>
        ''' Runs the base handling first so DataTable's own RowChanged subscribers are notified
        ''' before the typed event.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            ' The event field is checked first so that no wrapper object is built when nobody has
            ' subscribed.
            If (Not (Me.PaymentRowChangedEvent) Is Nothing) Then
                RaiseEvent PaymentRowChanged(Me, New PaymentRowChangeEvent(CType(e.Row,PaymentRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised before a change is committed, carrying the same action the base event reported.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.PaymentRowChangingEvent) Is Nothing) Then
                RaiseEvent PaymentRowChanging(Me, New PaymentRowChangeEvent(CType(e.Row,PaymentRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised after a delete, carrying the row and the action reported by the base event.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.PaymentRowDeletedEvent) Is Nothing) Then
                RaiseEvent PaymentRowDeleted(Me, New PaymentRowChangeEvent(CType(e.Row,PaymentRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised before the delete takes effect, after the base RowDeleting handlers have run.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.PaymentRowDeletingEvent) Is Nothing) Then
                RaiseEvent PaymentRowDeleting(Me, New PaymentRowChangeEvent(CType(e.Row,PaymentRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Rows.Remove takes the row out of the collection entirely, so unlike Delete it leaves no
        ''' deleted row behind for change tracking.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovePaymentRow(ByVal row As PaymentRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Same schema procedure as MyCompanyDataTable: DiffGram wildcards, fixed namespace and
        ''' type-name attributes, and adding the DocumentData schema only when no identical copy is
        ''' registered.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
            Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DocumentData = New DocumentData()
            Dim any1 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As System.Xml.Schema.XmlSchemaAttribute = New System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As System.Xml.Schema.XmlSchemaAttribute = New System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            ' This fixed value is the only difference from the other GetTypedTableSchema methods
            ' in this file.
            attribute2.FixedValue = "PaymentDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' Payment and MyCompany share one dataset schema, so whichever runs second normally
            ' finds the schema added by the first and returns here without adding it again.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
                Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
                Try 
                    Dim schema As System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Adds the schema when the namespace was new or none of the registered schemas matched
            ' byte for byte.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class VatGroupsDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable
        
        ''' <summary>
        ''' Name is a String column and the other three VatGroups columns are Decimal; InitClass and
        ''' InitVars fill these fields as in the Payment table.
        ''' </summary>
        Private columnName As DataColumn
        
        Private columnVATPercent As DataColumn
        
        Private columnSubTotal As DataColumn
        
        Private columnVATSubTotal As DataColumn
        
        ''' <summary>
        ''' Creates an empty VatGroups table, adding its four columns between BeginInit and EndInit.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "VatGroups"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies only table-level settings, and only those that differ from the source table's
        ''' DataSet, so the source must belong to a DataSet; columns are not created here.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As DataTable)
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
        
        ''' <summary>
        ''' After the base class restores the columns from the serialized data, InitVars rebinds the
        ''' four fields by name.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NameColumn() As DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VATPercentColumn() As DataColumn
            Get
                Return Me.columnVATPercent
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SubTotalColumn() As DataColumn
            Get
                Return Me.columnSubTotal
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VATSubTotalColumn() As DataColumn
            Get
                Return Me.columnVATSubTotal
            End Get
        End Property
        
        ''' <summary>
        ''' Hidden from designers; returns the number of rows in the Rows collection.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' The cast succeeds because NewRowFromBuilder makes every row a VatGroupsRow.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As VatGroupsRow
            Get
                Return CType(Me.Rows(index),VatGroupsRow)
            End Get
        End Property
        
        ''' <summary>
        ''' The typed events wrap the base row notifications and are raised only when a handler is
        ''' attached.
        ''' </summary>
        Public Event VatGroupsRowChanging As VatGroupsRowChangeEventHandler
        
        Public Event VatGroupsRowChanged As VatGroupsRowChangeEventHandler
        
        Public Event VatGroupsRowDeleting As VatGroupsRowChangeEventHandler
        
        Public Event VatGroupsRowDeleted As VatGroupsRowChangeEventHandler
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddVatGroupsRow(ByVal row As VatGroupsRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Values go in InitClass order: AddVatGroupsRow("A", 20, 100, 20) puts "A" in Name, 20 in
        ''' VATPercent, 100 in SubTotal and 20 in VATSubTotal; nothing here computes one value from
        ''' another.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddVatGroupsRow(ByVal Name As String, ByVal VATPercent As Decimal, ByVal SubTotal As Decimal, ByVal VATSubTotal As Decimal) As VatGroupsRow
            Dim rowVatGroupsRow As VatGroupsRow = CType(Me.NewRow,VatGroupsRow)
            Dim columnValuesArray() As Object = New Object() {Name, VATPercent, SubTotal, VATSubTotal}
            rowVatGroupsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowVatGroupsRow)
            Return rowVatGroupsRow
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' InitVars rebinds the copy's fields to the columns the clone actually holds, which the
        ''' base Clone does not do.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As DataTable
            Dim cln As VatGroupsDataTable = CType(MyBase.Clone,VatGroupsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As DataTable
            Return New VatGroupsDataTable
        End Function
        
        ''' <summary>
        ''' Looks up the four columns by name; a missing name leaves that field Nothing.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnName = MyBase.Columns("Name")
            Me.columnVATPercent = MyBase.Columns("VATPercent")
            Me.columnSubTotal = MyBase.Columns("SubTotal")
            Me.columnVATSubTotal = MyBase.Columns("VATSubTotal")
        End Sub
        
        ''' <summary>
        ''' The order of Columns.Add calls here sets the positions that AddVatGroupsRow's value
        ''' array relies on.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnName = New DataColumn("Name", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnVATPercent = New DataColumn("VATPercent", GetType(Decimal), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVATPercent)
            Me.columnSubTotal = New DataColumn("SubTotal", GetType(Decimal), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubTotal)
            Me.columnVATSubTotal = New DataColumn("VATSubTotal", GetType(Decimal), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVATSubTotal)
        End Sub
        
        ''' <summary>
        ''' Returns a detached row, which becomes part of the table only through AddVatGroupsRow.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewVatGroupsRow() As VatGroupsRow
            Return CType(Me.NewRow,VatGroupsRow)
        End Function
        
        ''' <summary>
        ''' Called by NewRow, so every row this table creates is a VatGroupsRow.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New VatGroupsRow(builder)
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(VatGroupsRow)
        End Function
        
        ''' <summary>
        ''' Calls the base class first, then raises the typed event only if it has subscribers.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.VatGroupsRowChangedEvent) Is Nothing) Then
                RaiseEvent VatGroupsRowChanged(Me, New VatGroupsRowChangeEvent(CType(e.Row,VatGroupsRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.VatGroupsRowChangingEvent) Is Nothing) Then
                RaiseEvent VatGroupsRowChanging(Me, New VatGroupsRowChangeEvent(CType(e.Row,VatGroupsRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.VatGroupsRowDeletedEvent) Is Nothing) Then
                RaiseEvent VatGroupsRowDeleted(Me, New VatGroupsRowChangeEvent(CType(e.Row,VatGroupsRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.VatGroupsRowDeletingEvent) Is Nothing) Then
                RaiseEvent VatGroupsRowDeleting(Me, New VatGroupsRowChangeEvent(CType(e.Row,VatGroupsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Removes the row from Rows outright instead of marking it deleted.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveVatGroupsRow(ByVal row As VatGroupsRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
