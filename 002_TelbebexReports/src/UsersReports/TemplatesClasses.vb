Namespace UsersReports
Public Class ComponentDetailsClass

    ''' <summary>
    ''' Defaults kept by the parameterless constructor: an empty name and the TextBox type.
    ''' </summary>
    Private m_name As String = String.Empty
    Private m_itemType As TItemType = TItemType.TextBox

    Public Property Name() As String
        Get
            Return m_name
        End Get
        Set(ByVal value As String)
            m_name = value
        End Set
    End Property

    Public Property ItemType() As TItemType
        Get
            Return m_itemType
        End Get
        Set(ByVal value As TItemType)
            m_itemType = value
        End Set
    End Property

    Public Sub New()
    End Sub

    Public Sub New(ByVal name As String, ByVal itemType As TItemType)
        m_name = name
        m_itemType = itemType
    End Sub
End Class

Public Class ControlDetailsClass
    ''' <summary>
    ''' Defaults kept by the parameterless constructor: SetExpresion1 behavior with no value.
    ''' </summary>
    Private m_behavior As ControlBehavior = ControlBehavior.SetExpresion1
    Private m_value As Object = Nothing

    Public Property Behavior() As ControlBehavior
        Get
            Return m_behavior
        End Get
        Set(ByVal value As ControlBehavior)
            m_behavior = value
        End Set
    End Property

    Public Property Value() As Object
        Get
            Return m_value
        End Get
        Set(ByVal value As Object)
            m_value = value
        End Set
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' When value is omitted, Value stays Nothing, the same as after the parameterless constructor.
    ''' </summary>
    Public Sub New(ByVal behavior As ControlBehavior, Optional ByVal value As Object = Nothing)
        m_behavior = behavior
        m_value = value
    End Sub

End Class

''' <summary>
''' One item of a filter component, with its text and the expression that goes with it.
''' </summary>
Public Class MetaItem
    Private m_iID As Integer = 0
    Private m_sText As String = ""
    Private m_sExpression As String = ""


    ' Gets or Sets unique Component text id
    Public Property ComponentID() As Integer
        Get
            Return m_iID
        End Get
        Set(ByVal value As Integer)
            m_iID = value
        End Set
    End Property

    ' Gets or Sets unique Component text
    Public Property Text() As String
        Get
            Return m_sText
        End Get
        Set(ByVal value As String)
            m_sText = value
        End Set
    End Property

    ' Gets or Sets the Component expression
    Public Property Expression() As String
        Get
            Return m_sExpression
        End Get
        Set(ByVal value As String)
            m_sExpression = value
        End Set
    End Property

    Public Sub New()
    End Sub
End Class

''' <summary>
''' A filter component of a report template as the user fills it in, with its two expression and
''' value pairs, its items and its field names.
''' </summary>
Public Class MetaComponent
    Private m_iID As Integer = 0
    Private m_sName As String = ""
    Private m_sCaption As String = ""
    Private m_Type As TItemType = TItemType.TextBox
    Private m_sExpression1 As String = ""
    Private m_sExpression2 As String = ""
    Private m_sValue1 As String = ""
    Private m_sValue2 As String = ""
    ''' <summary>
    ''' Items and Fields start as empty instances, so callers can add to them straight away. Their
    ''' setters accept Nothing, and after that this no longer holds. Items is a Visual Basic
    ''' Collection, so its indexes start at 1.
    ''' </summary>
    Private m_colItems As Collection = New Collection
    Private m_lstFields As List(Of String) = New List(Of String)
    Private m_checkbox As Boolean = False
    ''' <summary>
    ''' This flag has no initializer, so it starts False like the other flags. Checked is kept apart
    ''' from ShowCheckbox; nothing here clears or ignores it when the checkbox is hidden.
    ''' </summary>
    Private m_checked As Boolean

    ' Gets or Sets unique id of the Component
    Public Property ID() As Integer
        Get
            Return m_iID
        End Get
        Set(ByVal value As Integer)
            m_iID = value
        End Set
    End Property

    ' Gets or Sets unique name of the Component
    Public Property Name() As String
        Get
            Return m_sName
        End Get
        Set(ByVal value As String)
            m_sName = value
        End Set
    End Property

    ' Gets or Sets unique caption of the Component
    Public Property Caption() As String
        Get
            Return m_sCaption
        End Get
        Set(ByVal value As String)
            m_sCaption = value
        End Set
    End Property

    ' Gets or Sets unique type of the Component
    Public Property Type() As TItemType
        Get
            Return m_Type
        End Get
        Set(ByVal value As TItemType)
            m_Type = value
        End Set
    End Property

    ' Gets or Sets unique expression of the Component
    Public Property Expression1() As String
        Get
            Return m_sExpression1
        End Get
        Set(ByVal value As String)
            m_sExpression1 = value
        End Set
    End Property

    ' Gets or Sets unique expression of the Component
    Public Property Expression2() As String
        Get
            Return m_sExpression2
        End Get
        Set(ByVal value As String)
            m_sExpression2 = value
        End Set
    End Property

    ' Gets or Sets unique items of the Component
    Public Property Items() As Collection
        Get
            Return m_colItems
        End Get
        Set(ByVal value As Collection)
            m_colItems = value
        End Set
    End Property

    ' Gets or Sets the fields of the Component
    Public Property Fields() As List(Of String)
        Get
            Return m_lstFields
        End Get
        Set(ByVal value As List(Of String))
            m_lstFields = value
        End Set
    End Property

    Public Property Value1() As String
        Get
            Return m_sValue1
        End Get
        Set(ByVal value As String)
            m_sValue1 = value
        End Set
    End Property

    Public Property Value2() As String
        Get
            Return m_sValue2
        End Get
        Set(ByVal value As String)
            m_sValue2 = value
        End Set
    End Property

    Public Property ShowCheckbox() As Boolean
        Get
            Return m_checkbox
        End Get
        Set(ByVal value As Boolean)
            m_checkbox = value
        End Set
    End Property

    Public Property Checked() As Boolean
        Get
            Return m_checked
        End Get
        Set(ByVal value As Boolean)
            m_checked = value
        End Set
    End Property

    Public Sub New()
    End Sub

    Public Function Empty() As Boolean
        ' String comparison with = in Visual Basic treats Nothing as equal to String.Empty, so a
        ' Name set to Nothing also counts as empty. Only Name is checked: a component with a
        ' caption, items or values but no name still counts as empty.
        If m_sName = String.Empty Then
            Return True
        Else
            Return False
        End If
    End Function
End Class

''' <summary>
''' One column of the printed report: the source column, its caption, alignment, format, total and
''' visibility.
''' </summary>
Public Class MetaColumn
    Private m_name As String = ""
    Private m_caption As String = ""
    Private m_aligment As ColumnAligment = ColumnAligment.Left
    Private m_format As String = ""
    Private m_nullvalue As String = ""
    Private m_isSumColumn As Boolean = False
    ''' <summary>
    ''' A new column is visible and left aligned, with no format, null text, total or translation
    ''' until these are set.
    ''' </summary>
    Private m_visible As Boolean = True
    Private m_translate As Boolean = False

    ' Gets or Sets name of the database column from where the data will be taken
    Public Property Name() As String
        Get
            Return m_name
        End Get
        Set(ByVal value As String)
            m_name = value
        End Set
    End Property

    ' Gets or Sets the caption of the report column
    Public Property Caption() As String
        Get
            Return m_caption
        End Get
        Set(ByVal value As String)
            m_caption = value
        End Set
    End Property

    ' Gets or Sets the text aligment in this column
    Public Property Aligment() As ColumnAligment
        Get
            Return m_aligment
        End Get
        Set(ByVal value As ColumnAligment)
            m_aligment = value
        End Set
    End Property

    ' Gets or Sets the format which will be used to format data in the report
    Public Property Format() As String
        Get
            Return m_format
        End Get
        Set(ByVal value As String)
            m_format = value
        End Set
    End Property

    ' Gets or Sets the NullValue string for the empty columns
    Public Property NullValue() As String
        Get
            Return m_nullvalue
        End Get
        Set(ByVal value As String)
            m_nullvalue = value
        End Set
    End Property

    ' If TRUE and the column is a numeric type its automaticaly will be summed
    Public Property IsSumColumn() As Boolean
        Get
            Return m_isSumColumn
        End Get
        Set(ByVal value As Boolean)
            m_isSumColumn = value
        End Set
    End Property

    ' Visibility of the column
    Public Property Visible() As Boolean
        Get
            Return m_visible
        End Get
        Set(ByVal value As Boolean)
            m_visible = value
        End Set
    End Property

    ' Translates the column values using enumerator
    Public Property Translate() As Boolean
        Get
            Return m_translate
        End Get
        Set(ByVal value As Boolean)
            m_translate = value
        End Set
    End Property

    ''' <summary>
    ''' The members carry explicit numbers, so reordering them does not change the number behind an
    ''' alignment.
    ''' </summary>
    Public Enum ColumnAligment
        Left = 0
        Right = 1
        Center = 2
    End Enum

    Public Sub New()
    End Sub

    Public Sub DefaultTextColumn()
    End Sub

    Public Sub DefaultCurrencyColumn()
    End Sub
End Class
End Namespace
