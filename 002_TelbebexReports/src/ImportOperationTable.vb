Imports Telbebex.Common.CommonModule

''' <summary>
''' The lines of an operation the result window creates from selected report rows (command
''' CreateOperation): one ImportOperationRow per goods line.
''' </summary>
<System.ComponentModel.DesignerCategory("code")> _
Public Class ImportOperationTable
    Inherits DataTable

    ''' <summary>
    ''' The table is named "ImportOperation" and has sixteen columns: seven Integer, three Double,
    ''' four String and two Date. ImportOperationRow reads and writes each of them by its exact
    ''' name, so renaming or retyping a column here also means changing the matching row property.
    ''' </summary>
    Public Sub New()
        MyBase.New("ImportOperation")
        Columns.Add("PartnerID", GetType(Integer))
        Columns.Add("LocationID", GetType(Integer))
        Columns.Add("OperatorID", GetType(Integer))
        Columns.Add("ItemID", GetType(Integer))
        Columns.Add("LotID", GetType(Integer))
        Columns.Add("DocNumber", GetType(Integer))
        Columns.Add("OperType", GetType(Integer))
        Columns.Add("Quantity", GetType(Double))
        Columns.Add("PriceIn", GetType(Double))
        Columns.Add("PriceOut", GetType(Double))
        Columns.Add("Lot", GetType(String))
        Columns.Add("SerialNo", GetType(String))
        Columns.Add("LotLocation", GetType(String))
        Columns.Add("Note", GetType(String))
        Columns.Add("EndDate", GetType(Date))
        Columns.Add("ProductionDate", GetType(Date))
    End Sub

    ''' <summary>
    ''' NewRow builds its row through NewRowFromBuilder below, so this cast cannot fail. The row
    ''' stays detached, with every column null, until the caller adds it to Rows.
    ''' </summary>
    Public Function NewImportOperationRow() As ImportOperationRow
        Return CType(NewRow(), ImportOperationRow)
    End Function

    ''' <summary>
    ''' DataTable calls this for every row it creates, so every row of this table is an
    ''' ImportOperationRow.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return New ImportOperationRow(builder)
    End Function

    ''' <summary>
    ''' Tells DataTable which row type it holds, matching the type NewRowFromBuilder creates.
    ''' </summary>
    Protected Overrides Function GetRowType() As System.Type
        Return GetType(ImportOperationRow)
    End Function

End Class

''' <summary>
''' One line of ImportOperationTable. Unset numbers read as 0, unset text as "", unset dates as
''' Date.MinValue.
''' </summary>
Public Class ImportOperationRow
    Inherits DataRow

    ''' <summary>
    ''' Friend, so code outside this assembly gets rows only through the table's NewRow or
    ''' NewImportOperationRow.
    ''' </summary>
    Friend Sub New(ByVal builder As DataRowBuilder)
        MyBase.New(builder)
    End Sub

    ''' <summary>
    ''' IsNull is true for a column that was never set, such as a fresh row's PartnerID, so the
    ''' getter returns 0 instead of failing on DBNull.
    ''' </summary>
    Private Function GetInteger(ByVal column As String) As Integer
        If IsNull(column) Then Return 0
        Return CInt(Me(column))
    End Function

    ''' <summary>
    ''' Same null rule as GetInteger. Quantity and the two prices are 0 until set.
    ''' </summary>
    Private Function GetDouble(ByVal column As String) As Double
        If IsNull(column) Then Return 0
        Return CDbl(Me(column))
    End Function

    ''' <summary>
    ''' A null text column reads as String.Empty, so callers cannot tell an unset Note from an empty
    ''' one.
    ''' </summary>
    Private Function GetText(ByVal column As String) As String
        If IsNull(column) Then Return String.Empty
        Return CStr(Me(column))
    End Function

    ''' <summary>
    ''' Date.MinValue stands for an unset date, so a row whose date was explicitly set to
    ''' Date.MinValue reads the same as an unset one.
    ''' </summary>
    Private Function GetDate(ByVal column As String) As Date
        If IsNull(column) Then Return Date.MinValue
        Return CDate(Me(column))
    End Function

    Public Property PartnerID() As Integer
        Get
            Return GetInteger("PartnerID")
        End Get
        Set(ByVal value As Integer)
            ' The setters write a typed value and never DBNull, so a column set through these
            ' properties cannot go back to reading as unset.
            Me("PartnerID") = value
        End Set
    End Property

    Public Property LocationID() As Integer
        Get
            Return GetInteger("LocationID")
        End Get
        Set(ByVal value As Integer)
            Me("LocationID") = value
        End Set
    End Property

    Public Property OperatorID() As Integer
        Get
            Return GetInteger("OperatorID")
        End Get
        Set(ByVal value As Integer)
            Me("OperatorID") = value
        End Set
    End Property

    Public Property ItemID() As Integer
        Get
            Return GetInteger("ItemID")
        End Get
        Set(ByVal value As Integer)
            Me("ItemID") = value
        End Set
    End Property

    Public Property LotID() As Integer
        Get
            Return GetInteger("LotID")
        End Get
        Set(ByVal value As Integer)
            Me("LotID") = value
        End Set
    End Property

    Public Property DocNumber() As Integer
        Get
            Return GetInteger("DocNumber")
        End Get
        Set(ByVal value As Integer)
            Me("DocNumber") = value
        End Set
    End Property

    ''' <summary>
    ''' OperType is stored as its Integer value and cast back on read. An unset row reads as the
    ''' enum's value 0.
    ''' </summary>
    Public Property OperType() As TOperType
        Get
            Return CType(GetInteger("OperType"), TOperType)
        End Get
        Set(ByVal value As TOperType)
            ' The Integer form goes into the column because the table declares OperType as Integer
            ' and not as TOperType.
            Me("OperType") = CInt(value)
        End Set
    End Property

    Public Property Quantity() As Double
        Get
            Return GetDouble("Quantity")
        End Get
        Set(ByVal value As Double)
            Me("Quantity") = value
        End Set
    End Property

    Public Property PriceIn() As Double
        Get
            Return GetDouble("PriceIn")
        End Get
        Set(ByVal value As Double)
            Me("PriceIn") = value
        End Set
    End Property

    Public Property PriceOut() As Double
        Get
            Return GetDouble("PriceOut")
        End Get
        Set(ByVal value As Double)
            Me("PriceOut") = value
        End Set
    End Property

    Public Property Lot() As String
        Get
            Return GetText("Lot")
        End Get
        Set(ByVal value As String)
            Me("Lot") = value
        End Set
    End Property

    Public Property SerialNo() As String
        Get
            Return GetText("SerialNo")
        End Get
        Set(ByVal value As String)
            Me("SerialNo") = value
        End Set
    End Property

    Public Property LotLocation() As String
        Get
            Return GetText("LotLocation")
        End Get
        Set(ByVal value As String)
            Me("LotLocation") = value
        End Set
    End Property

    Public Property Note() As String
        Get
            Return GetText("Note")
        End Get
        Set(ByVal value As String)
            Me("Note") = value
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return GetDate("EndDate")
        End Get
        Set(ByVal value As Date)
            Me("EndDate") = value
        End Set
    End Property

    Public Property ProductionDate() As Date
        Get
            Return GetDate("ProductionDate")
        End Get
        Set(ByVal value As Date)
            Me("ProductionDate") = value
        End Set
    End Property

End Class
