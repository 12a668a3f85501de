' Wraps ChartReportType so it is written to XML as the member name, and read back from either a
' name or a number. Implicit conversions go both ways. The = and <> operators compare against a
' plain ChartReportType, with the wrapper on the left. These operators are what let ChartFields
' run Select Case over ChartType with Case ChartReportType values.
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Public Class XMLSerializerChartReportType
    Implements IXmlSerializable


    Sub New()

    End Sub

    Private chartType As ChartReportType

    Public Shared Widening Operator CType(_value As ChartReportType) As XMLSerializerChartReportType
        Dim xmlReportType As New XMLSerializerChartReportType
        xmlReportType.chartType = _value
        Return xmlReportType
    End Operator

    Public Shared Widening Operator CType(xml As XMLSerializerChartReportType) As ChartReportType
        Return xml.chartType
    End Operator

    Public Overloads Shared Operator =(firstValue As XMLSerializerChartReportType, secondValue As ChartReportType) As Boolean
        Return (firstValue.chartType = secondValue)
    End Operator

    Public Overloads Shared Operator <>(firstValue As XMLSerializerChartReportType, secondValue As ChartReportType) As Boolean
        Return (firstValue.chartType <> secondValue)
    End Operator

    Public Overrides Function ToString() As String
        Return chartType.ToString()
    End Function

    Private Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Private Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        Dim value As String = reader.ReadElementContentAsString()
        Dim result As Int32

        ' A number is taken only if it is a defined member: "4" gives Bar, but "7" fails here and
        ' fails the name test too. Name matching is case-sensitive, so "pie" does not match Pie.
        If Int32.TryParse(value, result) AndAlso [Enum].IsDefined(GetType(ChartReportType), result) Then
            Me.chartType = CType(result, ChartReportType)
        ElseIf [Enum].IsDefined(GetType(ChartReportType), value) Then
            Me.chartType = CType([Enum].Parse(GetType(ChartReportType), value), ChartReportType)
        Else
            ' Text that is neither a defined number nor an exact member name falls back to Column
            ' instead of raising an error.
            Me.chartType = ChartReportType.Column
        End If
    End Sub

    Private Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        writer.WriteString(chartType.ToString())
    End Sub
End Class
