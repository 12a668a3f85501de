Imports System.Globalization

Namespace BaseClasses

    ''' <summary>
    ''' One filter value of a report, as a filter form hands it to a data layer (BaseDBLayer.p*).
    ''' The form passes the control's text or Tag, the type the value stands for and whether the
    ''' matching column is shown (InSELECT). The data layer writes ParameterText into its SQL, so
    ''' the text comes out in the form SQL takes: dates as ISO yyyy-MM-dd (yyyy-MM-dd HH:mm:ss
    ''' when the value has a time), numbers with a decimal point.
    ''' </summary>
    Public Class ReportParameterClass
        Implements IParameter

        ''' <summary>
        ''' The comparison signs in the order the compare combo boxes list them
        ''' (BaseReportsFilterForm.CompareComboFill fills them in this order), so a selected index
        ''' picks the sign: 0 "=", 1 "&gt;", 2 "&gt;=", 3 "&lt;", 4 "&lt;=", 5 "&lt;&gt;".
        ''' </summary>
        Public Shared ReadOnly Signs() As String = {"=", ">", ">=", "<", "<=", "<>"}

        Protected m_text As String
        Protected m_value As Object
        Protected m_type As Type
        Protected m_inSelect As Boolean

        ''' <summary>
        ''' A filter whose column is not shown.
        ''' </summary>
        Public Sub New(ByVal value As Object, ByVal valueType As Type)
            Me.New(value, valueType, False)
        End Sub

        Public Sub New(ByVal value As Object, ByVal valueType As Type, ByVal inSelect As Boolean)
            m_type = If(valueType, GetType(String))
            m_inSelect = inSelect
            SetValue(value)
        End Sub

        ''' <summary>
        ''' The comparison sign for a compare combo box index (see Signs). An index outside the
        ''' list (-1 when nothing is selected) gives "=".
        ''' </summary>
        Public Shared Function RestrictSign(ByVal index As Integer) As String
            If index >= 0 AndAlso index < Signs.Length Then Return Signs(index)
            Return "="
        End Function

        ''' <summary>
        ''' The value converted to the parameter's type; Nothing when the text is empty or is no
        ''' value of that type.
        ''' </summary>
        Public ReadOnly Property Parameter() As Object Implements IParameter.Parameter
            Get
                Return m_value
            End Get
        End Property

        ''' <summary>
        ''' The value as text for the SQL (ISO dates, invariant numbers, strings as typed).
        ''' </summary>
        Public ReadOnly Property ParameterText() As String Implements IParameter.ParameterText
            Get
                If m_value Is Nothing Then Return m_text
                Return FormatValue(m_value)
            End Get
        End Property

        ''' <summary>
        ''' True when the column of this filter is to be shown in the result.
        ''' </summary>
        Public ReadOnly Property InSELECT() As Boolean Implements IParameter.InSELECT
            Get
                Return m_inSelect
            End Get
        End Property

        ''' <summary>
        ''' True when there is nothing to filter by: no text, or text that is no value of the
        ''' parameter's type (so it never reaches the SQL).
        ''' </summary>
        Public ReadOnly Property Empty() As Boolean Implements IParameter.Empty
            Get
                If String.IsNullOrEmpty(m_text) OrElse m_text.Trim().Length = 0 Then Return True
                Return m_value Is Nothing AndAlso Not m_type Is GetType(String)
            End Get
        End Property

        ''' <summary>
        ''' For group filters (Tag of a group box): empty as for Empty.
        ''' </summary>
        Public ReadOnly Property EmptyGroup() As Boolean Implements IParameter.EmptyGroup
            Get
                Return Empty
            End Get
        End Property

        ''' <summary>
        ''' Sets the value from text and a type name ("System.Int32", "Integer", "Date", ...).
        ''' </summary>
        Public Sub ConvertType(ByVal sText As String, ByVal sType As String) Implements IParameter.ConvertType
            Dim t As Type = Nothing
            If Not String.IsNullOrEmpty(sType) Then
                t = Type.GetType(sType, False, True)
                If t Is Nothing Then t = Type.GetType("System." & sType, False, True)
                If t Is Nothing Then
                    Select Case sType.ToLowerInvariant()
                        Case "integer", "int" : t = GetType(Integer)
                        Case "long" : t = GetType(Long)
                        Case "date", "datetime" : t = GetType(Date)
                        Case "float" : t = GetType(Double)
                    End Select
                End If
            End If
            m_type = If(t, GetType(String))
            SetValue(sText)
        End Sub

        Public Overrides Function ToString() As String
            Return ParameterText
        End Function

        Protected Sub SetValue(ByVal value As Object)
            If value Is Nothing OrElse TypeOf value Is DBNull Then
                m_text = String.Empty
            ElseIf TypeOf value Is Date Then
                m_text = FormatValue(value)
            ElseIf TypeOf value Is IFormattable AndAlso Not TypeOf value Is [Enum] Then
                m_text = DirectCast(value, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
            Else
                m_text = value.ToString()
            End If
            m_value = ConvertValue(value)
        End Sub

        ''' <summary>
        ''' Converts the given value to the parameter's type. Text is read in the current culture
        ''' first (what the user typed), then in the invariant one; Nothing when neither fits.
        ''' </summary>
        Protected Function ConvertValue(ByVal value As Object) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return Nothing
            Dim text As String = m_text.Trim()
            If text.Length = 0 Then Return Nothing
            Try
                If m_type Is GetType(String) Then
                    Return m_text
                ElseIf m_type Is GetType(Date) Then
                    If TypeOf value Is Date Then Return value
                    Dim d As Date
                    If Date.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, d) OrElse _
                       Date.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
                    Return Nothing
                ElseIf m_type Is GetType(Boolean) Then
                    Dim b As Boolean
                    If Boolean.TryParse(text, b) Then Return b
                    Dim n As Double
                    If Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, n) Then Return n <> 0
                    Return Nothing
                ElseIf IsNumericType(m_type) Then
                    If TypeOf value Is IConvertible AndAlso Not TypeOf value Is String Then
                        Return Convert.ChangeType(value, m_type, CultureInfo.InvariantCulture)
                    End If
                    Dim n As Decimal
                    If ParseNumber(text, n) Then
                        If m_type Is GetType(Integer) OrElse m_type Is GetType(Long) OrElse m_type Is GetType(Short) OrElse _
                           m_type Is GetType(Byte) Then
                            If n <> Decimal.Truncate(n) Then Return Nothing
                        End If
                        Return Convert.ChangeType(n, m_type, CultureInfo.InvariantCulture)
                    End If
                    Return Nothing
                Else
                    Return Convert.ChangeType(value, m_type, CultureInfo.InvariantCulture)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Reads a typed number: in the current culture, else with either "." or "," as the
        ''' decimal separator. No thousands separators.
        ''' </summary>
        Protected Shared Function ParseNumber(ByVal text As String, ByRef n As Decimal) As Boolean
            Return Decimal.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, n) OrElse _
                   Decimal.TryParse(text.Replace(","c, "."c), NumberStyles.Float, CultureInfo.InvariantCulture, n)
        End Function

        Protected Shared Function IsNumericType(ByVal t As Type) As Boolean
            Select Case Type.GetTypeCode(t)
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, _
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' SQL text of a typed value: a date without time as yyyy-MM-dd, with time as
        ''' yyyy-MM-dd HH:mm:ss; numbers in the invariant culture.
        ''' </summary>
        Protected Shared Function FormatValue(ByVal value As Object) As String
            If TypeOf value Is Date Then
                Dim d As Date = CDate(value)
                If d.TimeOfDay = TimeSpan.Zero Then Return d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
                Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            ElseIf TypeOf value Is Boolean Then
                Return If(CBool(value), "-1", "0")
            ElseIf TypeOf value Is IFormattable Then
                Return DirectCast(value, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
            End If
            Return value.ToString()
        End Function

    End Class

End Namespace
