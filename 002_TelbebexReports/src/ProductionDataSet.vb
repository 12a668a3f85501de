''' <summary>
''' Typed DataSet of the nested production report (ProductionNestedReport_DBL): the own company
''' header (MyCompany) and the indented production lines (Production). Written by hand with the
''' members the data layer uses, in the shape the DataSet designer gives.
''' </summary>
<System.ComponentModel.DesignerCategory("code")> _
Public Class ProductionDataSet
    Inherits DataSet

    ''' <summary>
    ''' Created once in the constructor and exposed through the MyCompany and Production properties.
    ''' The set holds the same instances in its Tables collection, so rows a caller adds through
    ''' these properties are the rows the set carries.
    ''' </summary>
    Private m_tableMyCompany As MyCompanyDataTable
    Private m_tableProduction As ProductionDataTable

    Public Sub New()
        ' Only the set itself is named here. Each table gets its name, "MyCompany" or
        ' "Production", from its own constructor, and Tables can be searched by that name.
        MyBase.New("ProductionDataSet")
        m_tableMyCompany = New MyCompanyDataTable()
        m_tableProduction = New ProductionDataTable()
        ' Both tables join the set in the constructor, so a new ProductionDataSet always has
        ' exactly these two tables, both empty.
        Tables.Add(m_tableMyCompany)
        Tables.Add(m_tableProduction)
    End Sub

    Public ReadOnly Property MyCompany() As MyCompanyDataTable
        Get
            Return m_tableMyCompany
        End Get
    End Property

    Public ReadOnly Property Production() As ProductionDataTable
        Get
            Return m_tableProduction
        End Get
    End Property

    ''' <summary>
    ''' The company header: the columns of registration the report prints.
    ''' </summary>
    Public Class MyCompanyDataTable
        Inherits DataTable

        ''' <summary>
        ''' Each name both defines a String column and is the key that GetText and the row
        ''' properties look up. Renaming an entry without its property makes that property throw
        ''' ArgumentException on first use, because the row indexer finds no such column.
        ''' </summary>
        Friend Shared ReadOnly ColumnNames() As String = {"Company", "MOL", "Bulstat", "City", "Address", "Phone", "Fax", _
            "Email", "VatID", "BankCode", "BankName", "BankAccount", "Note1", "Note2"}

        Public Sub New()
            MyBase.New("MyCompany")
            ' All columns are String and have no default, so a new row holds DBNull in every
            ' column until a property setter fills it.
            For Each name As String In ColumnNames
                Columns.Add(name, GetType(String))
            Next
        End Sub

        ''' <summary>
        ''' NewRow goes through NewRowFromBuilder, which builds a MyCompanyRow, so the cast holds.
        ''' The row stays detached from the table until AddMyCompanyRow is called.
        ''' </summary>
        Public Function NewMyCompanyRow() As MyCompanyRow
            Return CType(NewRow(), MyCompanyRow)
        End Function

        ''' <summary>
        ''' Rows.Add throws if the row is already in a table, so one row cannot be added twice.
        ''' </summary>
        Public Sub AddMyCompanyRow(ByVal row As MyCompanyRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Without this override, NewRow would build a plain DataRow and the casts in
        ''' NewMyCompanyRow would fail.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New MyCompanyRow(builder)
        End Function

        ''' <summary>
        ''' Returns the row type the table creates and stores, which must match the class that
        ''' NewRowFromBuilder builds.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(MyCompanyRow)
        End Function
    End Class

    Public Class MyCompanyRow
        Inherits DataRow

        ''' <summary>
        ''' Friend, so outside code gets rows only through NewMyCompanyRow, which hands over the
        ''' DataRowBuilder.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Maps DBNull to String.Empty, so a header field never filled prints as blank instead of
        ''' throwing InvalidCastException in CStr. For example, a row with only Company set returns
        ''' "" for Fax.
        ''' </summary>
        Private Function GetText(ByVal column As String) As String
            If IsNull(column) Then Return String.Empty
            Return CStr(Me(column))
        End Function

        Public Property Company() As String
            Get
                Return GetText("Company")
            End Get
            Set(ByVal value As String)
                ' Each setter writes the column by the same literal name its getter reads, and
                ' that name must be in ColumnNames.
                Me("Company") = value
            End Set
        End Property

        Public Property MOL() As String
            Get
                Return GetText("MOL")
            End Get
            Set(ByVal value As String)
                Me("MOL") = value
            End Set
        End Property

        Public Property Bulstat() As String
            Get
                Return GetText("Bulstat")
            End Get
            Set(ByVal value As String)
                Me("Bulstat") = value
            End Set
        End Property

        Public Property City() As String
            Get
                Return GetText("City")
            End Get
            Set(ByVal value As String)
                Me("City") = value
            End Set
        End Property

        Public Property Address() As String
            Get
                Return GetText("Address")
            End Get
            Set(ByVal value As String)
                Me("Address") = value
            End Set
        End Property

        Public Property Phone() As String
            Get
                Return GetText("Phone")
            End Get
            Set(ByVal value As String)
                Me("Phone") = value
            End Set
        End Property

        Public Property Fax() As String
            Get
                Return GetText("Fax")
            End Get
            Set(ByVal value As String)
                Me("Fax") = value
            End Set
        End Property

        Public Property Email() As String
            Get
                Return GetText("Email")
            End Get
            Set(ByVal value As String)
                Me("Email") = value
            End Set
        End Property

        Public Property VatID() As String
            Get
                Return GetText("VatID")
            End Get
            Set(ByVal value As String)
                Me("VatID") = value
            End Set
        End Property

        Public Property BankCode() As String
            Get
                Return GetText("BankCode")
            End Get
            Set(ByVal value As String)
                Me("BankCode") = value
            End Set
        End Property

        Public Property BankName() As String
            Get
                Return GetText("BankName")
            End Get
            Set(ByVal value As String)
                Me("BankName") = value
            End Set
        End Property

        Public Property BankAccount() As String
            Get
                Return GetText("BankAccount")
            End Get
            Set(ByVal value As String)
                Me("BankAccount") = value
            End Set
        End Property

        Public Property Note1() As String
            Get
                Return GetText("Note1")
            End Get
            Set(ByVal value As String)
                Me("Note1") = value
            End Set
        End Property

        Public Property Note2() As String
            Get
                Return GetText("Note2")
            End Get
            Set(ByVal value As String)
                Me("Note2") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One line of a production document; IndentValue shifts the lines of a nested recipe.
    ''' </summary>
    Public Class ProductionDataTable
        Inherits DataTable

        Public Sub New()
            ' Unlike MyCompany, the columns here are typed one by one, and the getters below turn
            ' DBNull into String.Empty, 0 or False according to the column type.
            MyBase.New("Production")
            Columns.Add("LocationName", GetType(String))
            Columns.Add("ItemName", GetType(String))
            ' The nesting depth of a line. The report shifts the lines of a nested recipe by this
            ' value.
            Columns.Add("IndentValue", GetType(Integer))
            Columns.Add("IsNestedRecipe", GetType(Boolean))
            Columns.Add("Quantity", GetType(Double))
            Columns.Add("Price", GetType(Double))
            ' Total is a stored column with no expression, so it is not derived from Quantity and
            ' Price. A row filled with Quantity 2 and Price 1.5 reads Total 0 until whoever fills
            ' it also sets Total to 3.
            Columns.Add("Total", GetType(Double))
        End Sub

        Public Function NewProductionRow() As ProductionRow
            ' Same cast rule as NewMyCompanyRow: NewRowFromBuilder returns a ProductionRow, and
            ' the row stays detached until AddProductionRow.
            Return CType(NewRow(), ProductionRow)
        End Function

        Public Sub AddProductionRow(ByVal row As ProductionRow)
            Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            ' Makes NewRow and the Rows collection carry ProductionRow objects, as GetRowType
            ' states.
            Return New ProductionRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(ProductionRow)
        End Function
    End Class

    Public Class ProductionRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property LocationName() As String
            Get
                ' A missing location or item name reads as String.Empty, so the report gets text
                ' even for a partly filled line.
                If IsNull("LocationName") Then Return String.Empty
                Return CStr(Me("LocationName"))
            End Get
            Set(ByVal value As String)
                Me("LocationName") = value
            End Set
        End Property

        Public Property ItemName() As String
            Get
                If IsNull("ItemName") Then Return String.Empty
                Return CStr(Me("ItemName"))
            End Get
            Set(ByVal value As String)
                Me("ItemName") = value
            End Set
        End Property

        Public Property IndentValue() As Integer
            Get
                ' An unset depth reads as 0, so the line prints unindented, at the top level.
                If IsNull("IndentValue") Then Return 0
                Return CInt(Me("IndentValue"))
            End Get
            Set(ByVal value As Integer)
                Me("IndentValue") = value
            End Set
        End Property

        Public Property IsNestedRecipe() As Boolean
            Get
                ' An unset flag reads as False, so a line is treated as a nested recipe only when
                ' the flag is set explicitly.
                If IsNull("IsNestedRecipe") Then Return False
                Return CBool(Me("IsNestedRecipe"))
            End Get
            Set(ByVal value As Boolean)
                Me("IsNestedRecipe") = value
            End Set
        End Property

        Public Property Quantity() As Double
            Get
                ' Unset amounts read as 0, so sums over the table skip empty cells instead of
                ' failing on DBNull.
                If IsNull("Quantity") Then Return 0
                Return CDbl(Me("Quantity"))
            End Get
            Set(ByVal value As Double)
                Me("Quantity") = value
            End Set
        End Property

        Public Property Price() As Double
            Get
                If IsNull("Price") Then Return 0
                Return CDbl(Me("Price"))
            End Get
            Set(ByVal value As Double)
                Me("Price") = value
            End Set
        End Property

        Public Property Total() As Double
            Get
                If IsNull("Total") Then Return 0
                Return CDbl(Me("Total"))
            End Get
            Set(ByVal value As Double)
                ' Writes the stored total as given. Nothing here checks it against Quantity times
                ' Price.
                Me("Total") = value
            End Set
        End Property
    End Class

End Class
