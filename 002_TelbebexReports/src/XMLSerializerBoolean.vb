' Wraps a Boolean so XmlSerializer can read and write it as plain element text. Implicit
' conversions to and from Boolean, plus Not, let ChartFields assign literals such as False to
' these properties and test them like ordinary Booleans.
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Public Class XMLSerializerBoolean
    Implements IXmlSerializable

    Sub New()
    End Sub

    Private value As Boolean

    Public Shared Widening Operator CType(_value As Boolean) As XMLSerializerBoolean
        Dim xmlBool As New XMLSerializerBoolean
        xmlBool.value = _value

        Return xmlBool
    End Operator

    Public Shared Widening Operator CType(xml As XMLSerializerBoolean) As Boolean
        Return xml.value
    End Operator

    Public Shared Operator Not(xml As XMLSerializerBoolean) As Boolean
        Return Not xml.value
    End Operator

    Private Function IXmlSerializable_GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Private Sub IXmlSerializable_ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        Dim strValue As String = reader.ReadElementContentAsString()

        ' Matching is case-insensitive, so "True" and "TRUE" both give True; any other text,
        ' including "1", gives False.
        Me.value = (strValue.ToLower.Equals("true"))
    End Sub

    Private Sub IXmlSerializable_WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        ' Only the text is written here; the enclosing element named by the property's XmlElement
        ' attribute is written by the serializer.
        writer.WriteString(IIf(Me.value, "True", "False"))
    End Sub
End Class
