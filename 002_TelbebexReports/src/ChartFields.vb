Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Xml.Serialization

''' <summary>
''' Class containing information needed for generating separate chart data, table fields names from the database,
''' specifing the chart Name, XValue and YValue chart signatures
''' </summary>
<Serializable>
Public Class ChartFields

    ''' <summary>
    ''' XmlSerializer requires a public parameterless constructor. ChartType has no initial value,
    ''' so it is Nothing until assigned or read from XML.
    ''' </summary>
    Sub New()
    End Sub

    ''' <summary>
    ''' <dt>Represents the name of the chart</dt>
    ''' </summary>
    <XmlElement("ChartName")>
    Public Property ChartName As String

    ''' <summary>
    ''' <dt>Represents the type of chart report for creating the data point series</dt>
    ''' </summary>
    <XmlElement("ChartType")>
    Public Property ChartType As XMLSerializerChartReportType

    ''' <summary>
    ''' <dt>Represents the custom color scheme is used for the report</dt>
    ''' </summary>
    <XmlElement("ColorSchema")>
    Public Property ColorSchema As Integer = 0

    ''' <summary>
    ''' <dt>Represent the way of populate the series data points</dt>
    ''' <para>
    ''' Values 'true'/ 'false' describe the way of retrieving data from the database.
    ''' Value 'true' will represent the in case the data retrieved in a way where each chart series will represent one control field and shall look like a standard data row.
    ''' Value 'false' will represent the in case the data shall be retrieved as a columns in the DataTable, where the control field will be retrieved as a signatures for the column names.
    ''' </para>
    ''' </summary>
    <XmlElement("IsMultiSeries")>
    Public Property IsMultiSeries As XMLSerializerBoolean = False

    ''' <summary>
    ''' <dt>Will describe the visibility of the data chart Legend (that is the names and color scheme of the chart data series)</dt>
    ''' </summary>
    <XmlElement("LegendVisible")>
    Public Property LegendVisible As XMLSerializerBoolean
        Get
            ' The default depends on ChartType and is stored on first read, so changing ChartType
            ' afterwards does not change it. ChartType must be set before this read, because
            ' comparing a Nothing ChartType reads its wrapped value and throws. Serializing also
            ' calls this getter, so the derived default is written out.
            If _legendVisible Is Nothing Then
                ' Every ChartReportType member has a case, so a set ChartType always yields a
                ' value. Assigning True or False creates a new wrapper through the widening
                ' operator.
                Select Case ChartType
                    Case ChartReportType.Column, ChartReportType.Bar
                        _legendVisible = False
                    Case ChartReportType.Line, ChartReportType.Spline
                        _legendVisible = False
                    Case ChartReportType.Pie
                        _legendVisible = True
                End Select
            End If
            Return _legendVisible

        End Get
        Set(value As XMLSerializerBoolean)
            ' Assigning Nothing clears the stored value, and the next read derives it again from
            ' ChartType.
            _legendVisible = value
        End Set
    End Property

    ''' <summary>
    ''' <dt>Will describe the position of the data chart Legend (that is the names and color scheme of the chart data series)</dt>
    ''' </summary>
    <XmlElement("LegendDocking")>
    Public Property LegendDocking As XmlSerializerChartDocking
        Get
            ' Same lazy rule as LegendVisible: Bottom for Column, Bar, Line and Spline, Right for
            ' Pie, fixed at first read.
            If _legendDocking Is Nothing Then
                Select Case ChartType
                    Case ChartReportType.Column, ChartReportType.Bar
                        _legendDocking = Docking.Bottom
                    Case ChartReportType.Line, ChartReportType.Spline
                        _legendDocking = Docking.Bottom
                    Case ChartReportType.Pie
                        _legendDocking = Docking.Right
                End Select
            End If
            Return _legendDocking

        End Get
        Set(value As XmlSerializerChartDocking)
            ' Setting Nothing lets the getter derive the docking again.
            _legendDocking = value
        End Set
    End Property

    ''' <summary>
    ''' <dt>Will describe the visibility of the data chart Labels</dt>
    ''' </summary>
    <XmlElement("LabelsVisibility")>
    Public Property LabelsVisibility As XMLSerializerBoolean
        Get
            ' Same lazy rule: labels are shown for Column, Bar, Line and Spline, and hidden for
            ' Pie.
            If _labelsVisibility Is Nothing Then
                Select Case ChartType
                    Case ChartReportType.Column, ChartReportType.Bar
                        _labelsVisibility = True
                    Case ChartReportType.Line, ChartReportType.Spline
                        _labelsVisibility = True
                    Case ChartReportType.Pie
                        _labelsVisibility = False
                End Select
            End If
            Return _labelsVisibility

        End Get
        Set(value As XMLSerializerBoolean)
            _labelsVisibility = value
        End Set
    End Property

    ''' <summary>
    ''' <dt>Will describe the visibility value of the data chart Labels</dt>
    ''' </summary>
    <XmlElement("DataVisibility")>
    Public Property DataVisibility As XMLSerializerBoolean
        Get
            ' Same lazy rule, but every chart type yields False, so only an explicit value turns
            ' data display on.
            If _dataVisibility Is Nothing Then
                Select Case ChartType
                    Case ChartReportType.Column, ChartReportType.Bar
                        _dataVisibility = False
                    Case ChartReportType.Line, ChartReportType.Spline
                        _dataVisibility = False
                    Case ChartReportType.Pie
                        _dataVisibility = False
                End Select
            End If
            Return _dataVisibility

        End Get
        Set(value As XMLSerializerBoolean)
            _dataVisibility = value
        End Set
    End Property

    ''' <summary>
    ''' <dt>
    ''' Indicates what kind of values will represent the data of the chart
    ''' <para>If TRUE then the values will be percentage otherwise the values will be numeric and the chart will not be described as 100% one</para>
    ''' </dt>
    ''' </summary>
    <XmlElement("IsPercentage")>
    Public Property IsPercentage As XMLSerializerBoolean = False

    ''' <summary>
    ''' <dt> Represents the X axis lables for the chart data</dt>
    ''' </summary>
    <XmlElement("XAxisSignature")>
    Public Property XAxisSignature As String = String.Empty

    ''' <summary>
    ''' <dt> Represents the Y axis lables for the chart data</dt>
    ''' </summary>
    <XmlElement("YAxisSignature")>
    Public Property YAxisSignature As String = String.Empty

    ''' <summary>
    ''' <dt>Represents the SQL query which will return the data</dt>
    ''' </summary>
    ''' <remarks>
    ''' SQL query presented in the "generic" SQL language, that will be converted into other SQL dialects if necessary during the runtime
    ''' </remarks>
    <XmlElement("SQL")>
    Public Property [SQL] As String

    ''' <summary>
    ''' <dt> Represents the SQL query retrieving data for the reports if the SQL Server will be used</dt>
    ''' </summary>
    <XmlElement("SQLServer")>
    Public Property [SQLServer] As String

    ''' <summary>
    ''' <dt> Represents the SQL query retrieving data for the reports if the MySQL will be used</dt>
    ''' </summary>
    <XmlElement("MySQL")>
    Public Property [MySQL] As String

    ''' <summary>
    ''' <dt> Represents the filters the user can use over different tables</dt>
    ''' </summary>
    <XmlElement("Filters")>
    Public Property Filters As New DataFilters
#Region "Private members"
    ''' <summary>
    ''' <dt>Represents the visibility of the data chart Legend (that is the names and color scheme of the chart data series)</dt>
    ''' </summary>
    Private _legendVisible As XMLSerializerBoolean

    ''' <summary>
    ''' <dt>Represents the position of the data chart Legend (that is the names and color scheme of the chart data series)</dt>
    ''' </summary>
    Private _legendDocking As XmlSerializerChartDocking

    ''' <summary>
    ''' <dt>Represents the visibility of the data chart Labels</dt>
    ''' </summary>
    Private _labelsVisibility As XMLSerializerBoolean

    ''' <summary>
    ''' <dt>Represents the visibility of the data above the chart Labels</dt>
    ''' </summary>
    Private _dataVisibility As XMLSerializerBoolean
#End Region
End Class
