' Supplies the strongly typed row classes, row-change event arguments and handler delegates for
' the DocumentData DataSet's operation header, operation details, partner, MyCompany, payment, VAT
' group and configuration tables. Each row class with a constructor here takes its owning typed
' table once, in that constructor, and every property or null helper then goes through that
' table's column objects and the DataRow indexer. Nullable columns come in IsXNull/SetXNull pairs,
' because a typed getter on a DBNull cell throws StrongTypingException instead of returning a
' default. Each event argument class pairs one typed row with the DataRowAction that affected it,
' and the matching delegate gives handlers a signature that receives that class instead of a plain
' DataRowChangeEventArgs.
Partial Public Class DocumentData
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Event data for a change to an OperationHeaderRow. It bundles the affected row with the
    ''' DataRowAction (Add, Change, Delete, Commit, Rollback and so on), so a handler of
    ''' OperationHeaderRowChangeEventHandler can use the row without casting from DataRow.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class OperationHeaderRowChangeEvent
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Assigned only by the constructor. The class has no setter for it, so the event keeps
        ''' describing the row it was created for.
        ''' </summary>
        Private eventRow As OperationHeaderRow

        ''' <summary>
        ''' Action recorded at construction. A handler uses it to tell, for example,
        ''' DataRowAction.Add from DataRowAction.Delete. This matters because reading current values
        ''' of a deleted row throws DeletedRowInaccessibleException.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Stores both arguments exactly as given. No null check is made, so a Nothing row reaches
        ''' handlers as Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New(ByVal row As OperationHeaderRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        ''' <summary>
        ''' Returns the stored reference, not a copy. Edits made through it change the row in its
        ''' table and raise that table's change events again.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Row() As OperationHeaderRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Tells the handler what happened to Row. It is read-only, so every handler for the same
        ''' event sees the same action.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for an OperationDetailsRow change. It has the same shape as the header variant:
    ''' one typed row plus its DataRowAction, both fixed at construction.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class OperationDetailsRowChangeEvent
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Typed detail row the event refers to. Nothing in this class replaces it after
        ''' construction.
        ''' </summary>
        Private eventRow As OperationDetailsRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Takes the row and action without validation. A handler should not assume Row is
        ''' non-Nothing unless the caller guarantees it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New(ByVal row As OperationDetailsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Row() As OperationDetailsRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' For DataRowAction.Delete, the row's current values are no longer readable, so check this
        ''' before touching Row's columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for PartnerRow changes, raised with a PartnerRowChangeEventHandler. It carries
    ''' the partner row and the action, and neither can change after construction.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class PartnerRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As PartnerRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Plain field assignment, so building this object has no side effects on the row or its
        ''' table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New(ByVal row As PartnerRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Row() As PartnerRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for MyCompanyRow changes. As with the other event classes here, it only carries
    ''' the row reference and the action and computes nothing itself.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class MyCompanyRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As MyCompanyRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Stores the row and action unchanged. Whoever raises the event decides which
        ''' DataRowAction is reported.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New(ByVal row As MyCompanyRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Row() As MyCompanyRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for PaymentRow changes. A handler gets the typed PaymentRow, so it can read
    ''' PaidAmount or Balance directly after testing the matching IsXNull method.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class PaymentRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As PaymentRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Copies the two references into private fields. The row itself is shared, not cloned.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New(ByVal row As PaymentRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Row() As PaymentRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for VatGroupsRow changes. It pairs the VAT group row with the action that
    ''' affected it.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class VatGroupsRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As VatGroupsRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' No validation, just field assignment, as in the other event argument constructors.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New(ByVal row As VatGroupsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Row() As VatGroupsRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for ConfigurationRow changes. It is the same pattern: a read-only typed row and a
    ''' read-only DataRowAction.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class ConfigurationRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As ConfigurationRow

        Private eventAction As Global.System.Data.DataRowAction

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New(ByVal row As ConfigurationRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        ''' <summary>
        ''' Returns the configuration row as passed to the constructor. Writing its properties
        ''' inside a handler changes the live table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Row() As ConfigurationRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Partial Public Class MyCompanyRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Clears BankAccount by writing DBNull through the row indexer. This is an ordinary column
        ''' change, so the table's column-change events run and an Unchanged row becomes Modified.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBankAccountNull()
            Me(Me.tableMyCompany.BankAccountColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Uses DataRow.IsNull on the current value. Call this before reading BankVatAcct through a
        ''' typed accessor, so a DBNull cell is caught as True instead of as an exception.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBankVatAcctNull() As Boolean
            Return Me.IsNull(Me.tableMyCompany.BankVatAcctColumn)
        End Function

        ''' <summary>
        ''' Writes DBNull rather than Nothing, which makes IsBankVatAcctNull report True afterwards.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBankVatAcctNull()
            Me(Me.tableMyCompany.BankVatAcctColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' True when Note1 holds DBNull. A stored string of any content, including one with no
        ''' characters, is not null for this test.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsNote1Null() As Boolean
            Return Me.IsNull(Me.tableMyCompany.Note1Column)
        End Function

        ''' <summary>
        ''' Sets Note1 to DBNull. If the column does not allow nulls, the indexer assignment throws
        ''' instead of clearing it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetNote1Null()
            Me(Me.tableMyCompany.Note1Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same DBNull test as IsNote1Null, applied to the Note2 column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsNote2Null() As Boolean
            Return Me.IsNull(Me.tableMyCompany.Note2Column)
        End Function

        ''' <summary>
        ''' Clears Note2 independently of Note1. Each note column has its own null state.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetNote2Null()
            Me(Me.tableMyCompany.Note2Column) = Global.System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' Typed row of the Payment table. Each column is exposed as a property whose getter turns a
    ''' DBNull cell into StrongTypingException, paired with IsXNull/SetXNull methods for testing and
    ''' clearing it.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class PaymentRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Owning typed table, cached by the constructor. Every property uses it to reach a column
        ''' object, such as PaidAmountColumn, without casting Me.Table again.
        ''' </summary>
        Private tablePayment As PaymentDataTable

        ''' <summary>
        ''' Friend constructor, so code outside the assembly cannot build a PaymentRow directly. The
        ''' DataRowBuilder is supplied by the DataTable when it creates a row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Assumes the row belongs to a PaymentDataTable. If Me.Table were any other DataTable,
            ' CType would throw InvalidCastException here and the row would not be built.
            Me.tablePayment = CType(Me.Table, PaymentDataTable)
        End Sub

        ''' <summary>
        ''' Reading a DBNull cell makes CType throw InvalidCastException, which is rethrown as
        ''' StrongTypingException with the original as inner exception. For example, a stored 150.25
        ''' reads back as 150.25D, but after SetPaidAmountNull, IsPaidAmountNull returns True and
        ''' reading PaidAmount throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PaidAmount() As Decimal
            Get
                Try
                    Return CType(Me(Me.tablePayment.PaidAmountColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    ' The message names both column and table, so the failing field can be found
                    ' from the exception text alone.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PaidAmount' in table 'Payment' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                ' Boxes the Decimal into the cell. A value the column cannot store makes the
                ' indexer throw ArgumentException, and a successful write raises the table's
                ' column-change events.
                Me(Me.tablePayment.PaidAmountColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same read pattern as PaidAmount. Guard with IsBalanceNull when the payment may have no
        ''' balance recorded.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Balance() As Decimal
            Get
                Try
                    Return CType(Me(Me.tablePayment.BalanceColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Balance' in table 'Payment' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tablePayment.BalanceColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The String getter also fails on DBNull, because converting DBNull to String with CType
        ''' throws InvalidCastException instead of yielding Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PaymentType() As String
            Get
                Try
                    Return CType(Me(Me.tablePayment.PaymentTypeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PaymentType' in table 'Payment' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablePayment.PaymentTypeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text, not a DateTime. No parsing or format check happens here, so the stored
        ''' string is returned as is and comparisons on it are textual.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property DueDate() As String
            Get
                Try
                    Return CType(Me(Me.tablePayment.DueDateColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DueDate' in table 'Payment' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Any string is accepted by this setter. Date validation, if needed, has to happen
                ' before the assignment.
                Me(Me.tablePayment.DueDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Decimal accessor with the same DBNull-to-StrongTypingException translation as the other
        ''' amount columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property AdvancePayment() As Decimal
            Get
                Try
                    Return CType(Me(Me.tablePayment.AdvancePaymentColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AdvancePayment' in table 'Payment' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tablePayment.AdvancePaymentColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes only this column. The setter does not touch Balance or AdvancePayment.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PartnerAdvanceBalance() As Decimal
            Get
                Try
                    Return CType(Me(Me.tablePayment.PartnerAdvanceBalanceColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PartnerAdvanceBalance' in table 'Payment' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tablePayment.PartnerAdvanceBalanceColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Integer column. The getter unboxes the cell to Integer and, on DBNull, throws
        ''' StrongTypingException rather than returning 0.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Sign() As Integer
            Get
                Try
                    Return CType(Me(Me.tablePayment.SignColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Sign' in table 'Payment' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tablePayment.SignColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Stored in its own column. The PaidAmount setter writes only PaidAmount, so this text is
        ''' not updated by it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PaidAmountToWords() As String
            Get
                Try
                    Return CType(Me(Me.tablePayment.PaidAmountToWordsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PaidAmountToWords' in table 'Payment' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablePayment.PaidAmountToWordsColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns True when PaidAmount holds DBNull, the one case in which the PaidAmount getter
        ''' throws for a null cell.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsPaidAmountNull() As Boolean
            Return Me.IsNull(Me.tablePayment.PaidAmountColumn)
        End Function

        ''' <summary>
        ''' Puts DBNull into PaidAmount. Afterwards IsPaidAmountNull is True until a Decimal is
        ''' assigned again.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetPaidAmountNull()
            Me(Me.tablePayment.PaidAmountColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Null test for Balance. It reads the row's current version, so on a detached or deleted
        ''' row it follows DataRow.IsNull's rules for that state.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBalanceNull() As Boolean
            Return Me.IsNull(Me.tablePayment.BalanceColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBalanceNull()
            Me(Me.tablePayment.BalanceColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Check this before reading PaymentType, since the String getter throws on DBNull just
        ''' like the Decimal ones.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsPaymentTypeNull() As Boolean
            Return Me.IsNull(Me.tablePayment.PaymentTypeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetPaymentTypeNull()
            Me(Me.tablePayment.PaymentTypeColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' DBNull test for DueDate. It is distinct from an empty date string, which this method
        ''' does not treat as null.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsDueDateNull() As Boolean
            Return Me.IsNull(Me.tablePayment.DueDateColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetDueDateNull()
            Me(Me.tablePayment.DueDateColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Null test for AdvancePayment. Pair it with the getter so a payment with no advance does
        ''' not raise an exception.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsAdvancePaymentNull() As Boolean
            Return Me.IsNull(Me.tablePayment.AdvancePaymentColumn)
        End Function

        ''' <summary>
        ''' Clears AdvancePayment with DBNull. The column must allow nulls or the assignment throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetAdvancePaymentNull()
            Me(Me.tablePayment.AdvancePaymentColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Null test for PartnerAdvanceBalance, using the column object cached through
        ''' tablePayment.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsPartnerAdvanceBalanceNull() As Boolean
            Return Me.IsNull(Me.tablePayment.PartnerAdvanceBalanceColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetPartnerAdvanceBalanceNull()
            Me(Me.tablePayment.PartnerAdvanceBalanceColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' True when Sign is DBNull. The Integer getter cannot represent that state, so this is the
        ''' only way to detect it without an exception.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsSignNull() As Boolean
            Return Me.IsNull(Me.tablePayment.SignColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetSignNull()
            Me(Me.tablePayment.SignColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Null test for the PaidAmountToWords text column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsPaidAmountToWordsNull() As Boolean
            Return Me.IsNull(Me.tablePayment.PaidAmountToWordsColumn)
        End Function

        ''' <summary>
        ''' Clears PaidAmountToWords alone. PaidAmount keeps its value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetPaidAmountToWordsNull()
            Me(Me.tablePayment.PaidAmountToWordsColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' Typed row of the VatGroups table. It exposes the name, VAT percent and two subtotal columns
    ''' with DBNull-checked getters and IsXNull/SetXNull helpers.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class VatGroupsRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Owning VatGroupsDataTable, cached once so each accessor resolves its column object
        ''' directly.
        ''' </summary>
        Private tableVatGroups As VatGroupsDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Fails with InvalidCastException if the row's table is not a VatGroupsDataTable,
            ' which keeps tableVatGroups valid for all the properties below.
            Me.tableVatGroups = CType(Me.Table, VatGroupsDataTable)
        End Sub

        ''' <summary>
        ''' Returns the group's name. A DBNull cell surfaces as StrongTypingException, so test
        ''' IsNameNull first.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Name() As String
            Get
                Try
                    Return CType(Me(Me.tableVatGroups.NameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'VatGroups' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableVatGroups.NameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Decimal read of VATPercent. This class stores it only and computes nothing from it,
        ''' including neither subtotal.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property VATPercent() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableVatGroups.VATPercentColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VATPercent' in table 'VatGroups' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableVatGroups.VATPercentColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Stored Decimal for SubTotal. The setter writes just this cell, with no recalculation of
        ''' VATSubTotal.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property SubTotal() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableVatGroups.SubTotalColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SubTotal' in table 'VatGroups' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableVatGroups.SubTotalColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Stored Decimal for VATSubTotal, read and written independently of SubTotal and
        ''' VATPercent.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property VATSubTotal() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableVatGroups.VATSubTotalColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VATSubTotal' in table 'VatGroups' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableVatGroups.VATSubTotalColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when Name holds DBNull, which lets callers skip an unnamed group safely.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsNameNull() As Boolean
            Return Me.IsNull(Me.tableVatGroups.NameColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetNameNull()
            Me(Me.tableVatGroups.NameColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Null test for VATPercent. A stored 0 is a value, not null, so it returns False for 0.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsVATPercentNull() As Boolean
            Return Me.IsNull(Me.tableVatGroups.VATPercentColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetVATPercentNull()
            Me(Me.tableVatGroups.VATPercentColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsSubTotalNull() As Boolean
            Return Me.IsNull(Me.tableVatGroups.SubTotalColumn)
        End Function

        ''' <summary>
        ''' Clears SubTotal to DBNull. Reading SubTotal then throws until a value is set again.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetSubTotalNull()
            Me(Me.tableVatGroups.SubTotalColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsVATSubTotalNull() As Boolean
            Return Me.IsNull(Me.tableVatGroups.VATSubTotalColumn)
        End Function

        ''' <summary>
        ''' Clears VATSubTotal only. The other VAT group columns keep their values.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetVATSubTotalNull()
            Me(Me.tableVatGroups.VATSubTotalColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' Typed row of the Configuration table. Its flag-like columns are stored as Integer, each with
    ''' DBNull-checked accessors and IsXNull/SetXNull helpers.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class ConfigurationRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Owning ConfigurationDataTable, cached by the constructor for the column lookups below.
        ''' </summary>
        Private tableConfiguration As ConfigurationDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The cast to ConfigurationDataTable must succeed, or construction throws
            ' InvalidCastException.
            Me.tableConfiguration = CType(Me.Table, ConfigurationDataTable)
        End Sub

        ''' <summary>
        ''' Integer, not Boolean, so callers compare numbers. A DBNull cell throws
        ''' StrongTypingException instead of reading as 0.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property IsVATIncluded() As Integer
            Get
                Try
                    Return CType(Me(Me.tableConfiguration.IsVATIncludedColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsVATIncluded' in table 'Configuration' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableConfiguration.IsVATIncludedColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Integer flag read like IsVATIncluded. Only the raw number is returned, and no mapping to
        ''' True/False happens here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property IsPriceInHidden() As Integer
            Get
                Try
                    Return CType(Me(Me.tableConfiguration.IsPriceInHiddenColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsPriceInHidden' in table 'Configuration' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableConfiguration.IsPriceInHiddenColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Integer user identifier, read through CType. It throws StrongTypingException when no
        ''' user is stored.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property CurrentUserID() As Integer
            Get
                Try
                    Return CType(Me(Me.tableConfiguration.CurrentUserIDColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CurrentUserID' in table 'Configuration' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableConfiguration.CurrentUserIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Integer setting with the same DBNull behaviour as the other configuration columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property IsLotsEnabled() As Integer
            Get
                Try
                    Return CType(Me(Me.tableConfiguration.IsLotsEnabledColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsLotsEnabled' in table 'Configuration' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableConfiguration.IsLotsEnabledColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Integer value read from IsOriginalColumn. Any integer the column holds is returned
        ''' unchanged.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property IsOriginal() As Integer
            Get
                Try
                    Return CType(Me(Me.tableConfiguration.IsOriginalColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsOriginal' in table 'Configuration' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableConfiguration.IsOriginalColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The doubled "Is" comes from prefixing the column name IsVATIncluded. It returns True
        ''' when that column holds DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsIsVATIncludedNull() As Boolean
            Return Me.IsNull(Me.tableConfiguration.IsVATIncludedColumn)
        End Function

        ''' <summary>
        ''' Writes DBNull into IsVATIncluded, after which the IsVATIncluded getter throws until a
        ''' number is assigned.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetIsVATIncludedNull()
            Me(Me.tableConfiguration.IsVATIncludedColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsIsPriceInHiddenNull() As Boolean
            Return Me.IsNull(Me.tableConfiguration.IsPriceInHiddenColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetIsPriceInHiddenNull()
            Me(Me.tableConfiguration.IsPriceInHiddenColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Null test for CurrentUserID. Use it to tell "no user recorded" apart from a stored ID.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsCurrentUserIDNull() As Boolean
            Return Me.IsNull(Me.tableConfiguration.CurrentUserIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetCurrentUserIDNull()
            Me(Me.tableConfiguration.CurrentUserIDColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Null test for IsLotsEnabled. As with the other Integer columns, it is the only way to
        ''' detect DBNull without catching an exception.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsIsLotsEnabledNull() As Boolean
            Return Me.IsNull(Me.tableConfiguration.IsLotsEnabledColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetIsLotsEnabledNull()
            Me(Me.tableConfiguration.IsLotsEnabledColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsIsOriginalNull() As Boolean
            Return Me.IsNull(Me.tableConfiguration.IsOriginalColumn)
        End Function

        ''' <summary>
        ''' Clears IsOriginal to DBNull. The column must allow nulls or the indexer throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetIsOriginalNull()
            Me(Me.tableConfiguration.IsOriginalColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' Handler signature for OperationHeaderRow change events. Since sender is typed Object, a
    ''' handler must cast it to reach the raising table.
    ''' </summary>
    Public Delegate Sub OperationHeaderRowChangeEventHandler(ByVal sender As Object, ByVal e As OperationHeaderRowChangeEvent)

    ''' <summary>
    ''' Handler signature receiving OperationDetailsRowChangeEvent, whose Row is already typed, so
    ''' no cast from DataRow is needed.
    ''' </summary>
    Public Delegate Sub OperationDetailsRowChangeEventHandler(ByVal sender As Object, ByVal e As OperationDetailsRowChangeEvent)

    ''' <summary>
    ''' Handler signature for PartnerRow changes. Its e parameter carries both the row and the
    ''' DataRowAction.
    ''' </summary>
    Public Delegate Sub PartnerRowChangeEventHandler(ByVal sender As Object, ByVal e As PartnerRowChangeEvent)

    ''' <summary>
    ''' Handler signature for MyCompanyRow changes.
    ''' </summary>
    Public Delegate Sub MyCompanyRowChangeEventHandler(ByVal sender As Object, ByVal e As MyCompanyRowChangeEvent)

    ''' <summary>
    ''' Handler signature for PaymentRow changes. Check e.Action before reading payment amounts,
    ''' since a deleted row's values are not readable.
    ''' </summary>
    Public Delegate Sub PaymentRowChangeEventHandler(ByVal sender As Object, ByVal e As PaymentRowChangeEvent)

    ''' <summary>
    ''' Handler signature for VatGroupsRow changes.
    ''' </summary>
    Public Delegate Sub VatGroupsRowChangeEventHandler(ByVal sender As Object, ByVal e As VatGroupsRowChangeEvent)

    ''' <summary>
    ''' Handler signature for ConfigurationRow changes. Its e parameter exposes the typed
    ''' configuration row and the action.
    ''' </summary>
    Public Delegate Sub ConfigurationRowChangeEventHandler(ByVal sender As Object, ByVal e As ConfigurationRowChangeEvent)
End Class
