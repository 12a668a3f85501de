' Wraps TCountry so ChartReportsModel.Country is written to report XML as a member name and read
' back from a name or an integer. The implicit conversion from TCountry lets the model assign
' TCountry.AnotherCountry as its default. The conversion back returns the stored value to callers.
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports Telbebex.Common.CommonModule

Public Class XmlSerializerTCountryEnum
    Implements IXmlSerializable

    Sub New()

    End Sub

    Private country As TCountry

    Public Shared Widening Operator CType(_country As TCountry) As XmlSerializerTCountryEnum
        Dim serializedCountry As New XmlSerializerTCountryEnum
        serializedCountry.country = _country
        Return serializedCountry
    End Operator

    Public Shared Widening Operator CType(xml As XmlSerializerTCountryEnum) As TCountry
        Return xml.country
    End Operator

    Private Function IXmlSerializable_GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Private Sub IXmlSerializable_ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        Dim value As String = reader.ReadElementContentAsString()
        Dim result As Int32

        ' Integer text is cast to TCountry directly, so a file holding numbers still loads, even
        ' though WriteXml writes names.
        If Int32.TryParse(value, result) Then
            Me.country = CType(result, TCountry)
        ElseIf [Enum].IsDefined(GetType(TCountry), value) Then
            Me.country = CType([Enum].Parse(GetType(TCountry), value), TCountry)
        Else
            ' Unrecognised text, such as a misspelt name, falls back to AnotherCountry, the same
            ' value ChartReportsModel starts with.
            Me.country = TCountry.AnotherCountry
        End If
    End Sub

    Private Sub IXmlSerializable_WriteXml(write As XmlWriter) Implements IXmlSerializable.WriteXml
        write.WriteString(country.ToString())
    End Sub
End Class
