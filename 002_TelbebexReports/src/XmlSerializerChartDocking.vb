' Wraps the charting library's Docking enum so a legend position is stored in report XML by name.
' The implicit conversion from Docking lets ChartFields.LegendDocking assign values such as
' Docking.Bottom directly. ReadXml accepts either an integer or a member name.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Public Class XmlSerializerChartDocking
    Implements IXmlSerializable

    Private chartPosition As Docking

    Public Sub New()
    End Sub

    Public Shared Widening Operator CType(location As Docking) As XmlSerializerChartDocking
        Dim serializerChartDocking As New XmlSerializerChartDocking
        serializerChartDocking.chartPosition = location

        Return serializerChartDocking
    End Operator

    Public Shared Widening Operator CType(xml As XmlSerializerChartDocking) As Docking
        Return xml.chartPosition
    End Operator

    Private Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Private Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        Dim value As String = reader.ReadElementContentAsString()
        Dim result As Int32

        ' Any integer text is cast straight to Docking; unlike the chart type reader, it does not
        ' check that the number is a defined member.
        If Int32.TryParse(value, result) Then
            Me.chartPosition = CType(result, Docking)
        ElseIf [Enum].IsDefined(GetType(Docking), value) Then
            Me.chartPosition = CType([Enum].Parse(GetType(Docking), value), Docking)
        Else
            ' Text that is neither an integer nor an exact, case-sensitive member name yields
            ' Right.
            Me.chartPosition = Docking.Right
        End If
    End Sub

    Private Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        writer.WriteString(chartPosition.ToString)
    End Sub


End Class
