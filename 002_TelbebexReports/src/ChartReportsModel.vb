Imports System.Security
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Xml
Imports System.Xml.Serialization
Imports Telbebex.Common.CommonModule

''' <summary>
''' Class containing information needed for generating chart reports accordingly user filters
''' </summary>
''' <remarks>
''' Contains information fully necessary for completely describing cells for the chart reports
''' </remarks>
<Serializable, XmlRoot("Report")>
Public Class ChartReportsModel

    ''' <summary>
    ''' Default constructor
    ''' </summary>
    Sub New()
    End Sub

#Region "Properties"

    <XmlElement("Caption")>
    Public Property Caption As String

    <XmlElement("Description")>
    Public Property Description As String = String.Empty

    <XmlElement("UserLevel")>
    Public Property UserLevel As Integer = -1

    ''' <summary>
    ''' The wrapper lets the country be written by name. Assigning a TCountry converts implicitly,
    ''' and AnotherCountry remains when the element is absent.
    ''' </summary>
    <XmlElement("Country")>
    Public Property Country As XmlSerializerTCountryEnum = TCountry.AnotherCountry

    <XmlElement("Author")>
    Public Property Author As String = String.Empty

    ''' <summary>
    ''' Starts as an empty list, so a report without a Charts element still gives a list to iterate.
    ''' </summary>
    <XmlArray("Charts"), XmlArrayItem("Chart")>
    Public Property Charts As New List(Of ChartFields)

#End Region

End Class
