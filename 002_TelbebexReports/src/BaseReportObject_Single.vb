''' <summary>
''' Holds one report data point, a category label with a Double value and a group name, which the
''' constructor sets and the read-write properties expose without validation, so null or empty
''' strings are stored as given; although group is passed ByRef, the constructor only reads it.
''' </summary>
Public Class BaseReportObject_Single

#Region "+ Constructor +"
    Public Sub New(ByVal category As String, ByVal value As Double, ByRef group As String)
        r_category = category
        r_value = value
        r_group = group
    End Sub
#End Region
#Region "+ Properties +"
    Private r_category As String
    Public Property Category() As String
        Get
            Return r_category
        End Get
        Set(ByVal value As String)
            r_category = value
        End Set
    End Property

    Private r_value As Double
    Public Property Value() As Double
        Get
            Return r_value
        End Get
        Set(ByVal value As Double)
            r_value = value
        End Set
    End Property

    Private r_group As String
    Public Property Group() As String
        Get
            Return r_group
        End Get
        Set(ByVal value As String)
            r_group = value
        End Set
    End Property
#End Region

End Class
