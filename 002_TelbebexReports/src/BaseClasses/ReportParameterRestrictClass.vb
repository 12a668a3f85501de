Imports System.Globalization

Namespace BaseClasses

    ''' <summary>
    ''' A filter value compared with a sign (date and number ranges, "quantity &gt;= n"). The sign
    ''' comes as text (">=") or as the selected index of a compare combo box
    ''' (ReportParameterClass.Signs). A number typed into a box the form hands over as String is
    ''' still written with a decimal point, because the data layers put it into the SQL unquoted.
    ''' </summary>
    Public Class ReportParameterRestrictClass
        Inherits ReportParameterClass

        Private m_sign As String

        Public Sub New(ByVal value As Object, ByVal valueType As Type, ByVal sign As String)
            Me.New(value, valueType, False, sign)
        End Sub

        Public Sub New(ByVal value As Object, ByVal valueType As Type, ByVal inSelect As Boolean, ByVal sign As String)
            MyBase.New(value, valueType, inSelect)
            m_sign = If(String.IsNullOrEmpty(sign), "=", sign.Trim())
            NormalizeNumberText()
        End Sub

        Public Sub New(ByVal value As Object, ByVal valueType As Type, ByVal inSelect As Boolean, ByVal signIndex As Integer)
            Me.New(value, valueType, inSelect, RestrictSign(signIndex))
        End Sub

        ''' <summary>
        ''' The comparison sign ("=", "&gt;", "&gt;=", "&lt;", "&lt;=", "&lt;&gt;").
        ''' </summary>
        Public ReadOnly Property Sign() As String
            Get
                Return m_sign
            End Get
        End Property

        ''' <summary>
        ''' A String-typed value that reads as a number in the current culture ("1,5" in
        ''' Bulgarian) is kept as that number, so ParameterText gives "1.5".
        ''' </summary>
        Private Sub NormalizeNumberText()
            If Not m_type Is GetType(String) OrElse String.IsNullOrEmpty(m_text) Then Exit Sub
            Dim n As Decimal
            If ParseNumber(m_text.Trim(), n) Then
                m_value = n.ToString(CultureInfo.InvariantCulture)
            End If
        End Sub

    End Class

End Namespace
