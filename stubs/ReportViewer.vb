' Stand-in for the ReportViewer control (Microsoft.Reporting.WinForms): not available here. The viewer shows a plain
' text rendering of its local report's parameters and data sources in a read-only text box; Render gives the same
' rendering as PDF, as an xls workbook (EXCEL), as a PNG picture (Image) or as text. When the embedded .rdlc named by
' ReportEmbeddedResource is found in the calling assembly, its parameters and data sets (with their fields) decide what
' is shown, as in the real viewer: parameters it does not declare are refused, data sources it does not name are left
' out and a data set with no data source says so.
Imports System.Collections.ObjectModel
Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Xml.Linq
Imports StandIns

Namespace Microsoft.Reporting.WinForms

    Public Enum ZoomMode
        Percent
        PageWidth
    End Enum

    Public Enum DisplayMode
        PrintLayout
    End Enum

    Public Class ReportViewer
        Inherits UserControl

        ' Set by the program through reflection (BaseReportViewer.PrintReport) to give the page settings.
        Private m_pageSettings As PageSettings
        Private ReadOnly m_text As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both,
                                                     .WordWrap = False, .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9)}
        Private m_zoomPercent As Integer = 100

        Public Sub New()
            Controls.Add(m_text)
            LocalReport = New LocalReport(Me)
        End Sub

        Public ReadOnly Property LocalReport As LocalReport
        Public Property ShowToolBar As Boolean = True
        Public Property ZoomMode As ZoomMode

        Public Property ZoomPercent As Integer
            Get
                Return m_zoomPercent
            End Get
            Set(ByVal value As Integer)
                m_zoomPercent = value
                m_text.Font = New Font(FontFamily.GenericMonospace, 9.0F * Math.Max(value, 10) / 100)
            End Set
        End Property

        Public Sub RefreshReport()
            m_text.Lines = LocalReport.ToText().ToArray()
        End Sub

        Public Sub Reset()
            _LocalReport = New LocalReport(Me)
            m_text.Clear()
        End Sub

        ''' <summary>The plain rendering has one layout.</summary>
        Public Sub SetDisplayMode(ByVal mode As DisplayMode)
        End Sub

        Friend ReadOnly Property PageSettings As PageSettings
            Get
                Return m_pageSettings
            End Get
        End Property
    End Class

    Public Class LocalReport
        Private ReadOnly m_viewer As ReportViewer
        Private ReadOnly m_parameters As New List(Of ReportParameter)
        Private m_resource As String = ""
        Private m_assembly As Assembly
        Private m_definition As XElement

        Friend Sub New(ByVal viewer As ReportViewer)
            m_viewer = viewer
        End Sub

        Public ReadOnly Property DataSources As New Collection(Of ReportDataSource)

        ''' <summary>The manifest resource name of the .rdlc, looked up in the assembly that sets it.</summary>
        Public Property ReportEmbeddedResource As String
            Get
                Return m_resource
            End Get
            <MethodImpl(MethodImplOptions.NoInlining)>
            Set(ByVal value As String)
                m_resource = If(value, "")
                m_assembly = Assembly.GetCallingAssembly()
                m_definition = Nothing
            End Set
        End Property

        ''' <summary>The report definition (the .rdlc's Report element), or Nothing when it can't be found.</summary>
        Private ReadOnly Property Definition As XElement
            Get
                If m_definition Is Nothing AndAlso m_assembly IsNot Nothing AndAlso m_resource <> "" Then
                    Dim name As String = m_assembly.GetManifestResourceNames().FirstOrDefault(
                        Function(n) n = m_resource OrElse n.EndsWith("." & m_resource, StringComparison.Ordinal))
                    If name IsNot Nothing Then
                        Using stream As System.IO.Stream = m_assembly.GetManifestResourceStream(name)
                            m_definition = XDocument.Load(stream).Root
                        End Using
                    End If
                End If
                Return m_definition
            End Get
        End Property

        ''' <summary>The names of the parameters the definition declares.</summary>
        Private Function GetParameterNames() As List(Of String)
            If Definition Is Nothing Then Return New List(Of String)
            Return (From e In Definition.Descendants() Where e.Name.LocalName = "ReportParameter" Select CStr(e.Attribute("Name"))).ToList()
        End Function

        ''' <summary>The definition's data sets: name, then the names of its fields.</summary>
        Private Function GetDataSets() As List(Of KeyValuePair(Of String, List(Of String)))
            Dim sets As New List(Of KeyValuePair(Of String, List(Of String)))
            If Definition Is Nothing Then Return sets
            For Each ds As XElement In Definition.Descendants().Where(Function(e) e.Name.LocalName = "DataSet")
                sets.Add(New KeyValuePair(Of String, List(Of String))(CStr(ds.Attribute("Name")),
                    (From f In ds.Descendants() Where f.Name.LocalName = "Field" Select CStr(f.Attribute("Name"))).ToList()))
            Next
            Return sets
        End Function

        Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
            Dim declared As List(Of String) = GetParameterNames()
            For Each p As ReportParameter In parameters
                If Definition IsNot Nothing AndAlso Not declared.Contains(p.Name) Then
                    Throw New InvalidOperationException("An attempt was made to set a report parameter '" & p.Name & "' that is not defined in this report.")
                End If
                m_parameters.RemoveAll(Function(old) old.Name = p.Name)
                m_parameters.Add(p)
            Next
        End Sub

        ''' <summary>The page settings the viewer was given, else A4 with half-inch margins.</summary>
        Public Function GetDefaultPageSettings() As ReportPageSettings
            Dim given As PageSettings = m_viewer.PageSettings
            Try
                If given IsNot Nothing Then Return New ReportPageSettings(given.PaperSize, given.Margins)
            Catch ex As InvalidPrinterException
                ' Settings of a printer that is not installed: the default below.
            End Try
            Return New ReportPageSettings(New PaperSize("A4", 827, 1169), New Margins(50, 50, 50, 50))
        End Function

        ''' <summary>The plain rendering: report name, parameters, then each data set's rows (each data source's
        ''' rows when there is no definition).</summary>
        Friend Function ToText() As List(Of String)
            Dim lines As New List(Of String) From {"Report: " & ReportEmbeddedResource}
            If ReportEmbeddedResource <> "" AndAlso Definition Is Nothing Then lines.Add("(report definition not found)")
            lines.AddRange(m_parameters.Select(Function(p) p.Name & " = " & p.Value))
            For Each pair In Tables()
                lines.Add("")
                lines.Add("[" & pair.Key & "]")
                If pair.Value Is Nothing Then
                    lines.Add("A data source instance has not been supplied for the data source '" & pair.Key & "'.")
                Else
                    lines.AddRange(PlainOutput.TableLines(pair.Value))
                End If
            Next
            Return lines
        End Function

        ''' <summary>Each data set with its rows in the definition's fields (Nothing when no data source of that name was
        ''' added); without a definition, each data source as it is.</summary>
        Private Function Tables() As List(Of KeyValuePair(Of String, DataTable))
            Dim result As New List(Of KeyValuePair(Of String, DataTable))
            If Definition Is Nothing Then
                For Each source As ReportDataSource In DataSources
                    result.Add(New KeyValuePair(Of String, DataTable)(source.Name, PlainOutput.ToTable(source.Value)))
                Next
                Return result
            End If
            For Each ds In GetDataSets()
                Dim source As ReportDataSource = DataSources.LastOrDefault(Function(d) d.Name = ds.Key)
                If source Is Nothing Then
                    result.Add(New KeyValuePair(Of String, DataTable)(ds.Key, Nothing))
                    Continue For
                End If
                Dim data As DataTable = PlainOutput.ToTable(source.Value)
                Dim table As New DataTable(ds.Key)
                For Each field As String In ds.Value
                    table.Columns.Add(field, GetType(Object))
                Next
                For Each row As DataRow In data.Rows
                    If row.RowState = DataRowState.Deleted Then Continue For
                    table.Rows.Add(ds.Value.Select(Function(f) If(data.Columns.Contains(f), row(f), Nothing)).ToArray())
                Next
                result.Add(New KeyValuePair(Of String, DataTable)(ds.Key, table))
            Next
            Return result
        End Function

        ''' <summary>Renders "PDF", "EXCEL" (an xls workbook), "Image" (PNG) or anything else as UTF-8 text.</summary>
        Public Function Render(ByVal format As String, ByVal deviceInfo As String, ByRef mimeType As String, ByRef encoding As String,
                               ByRef fileNameExtension As String, ByRef streams As String(), ByRef warnings As Object()) As Byte()
            encoding = ""
            Select Case UCase(format)
                Case "PDF"
                    mimeType = "application/pdf" : fileNameExtension = "pdf"
                    Return PlainOutput.PdfBytes(ToText())
                Case "EXCEL"
                    mimeType = "application/vnd.ms-excel" : fileNameExtension = "xls"
                    Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook()
                    Dim sheet As NPOI.SS.UserModel.ISheet = book.CreateSheet("Report")
                    Dim row As Integer = 0
                    NpoiBooks.SetValue(NpoiBooks.GetCell(sheet, row, 0), ReportEmbeddedResource)
                    For Each p As ReportParameter In m_parameters
                        row += 1
                        NpoiBooks.SetValue(NpoiBooks.GetCell(sheet, row, 0), p.Name)
                        NpoiBooks.SetValue(NpoiBooks.GetCell(sheet, row, 1), p.Value)
                    Next
                    For Each pair In Tables()
                        NpoiBooks.SetValue(NpoiBooks.GetCell(sheet, row + 2, 0), pair.Key)
                        row = NpoiBooks.WriteTable(sheet, row + 3, If(pair.Value, New DataTable()))
                    Next
                    Return NpoiBooks.BookBytes(book)
                Case "IMAGE"
                    ' A page picture in the device info's page size at 100 dots an inch (A4 across when not given).
                    mimeType = "image/png" : fileNameExtension = "png"
                    Return PlainOutput.PngBytes(ToText(), DeviceSize(deviceInfo, "PageWidth", 1170), DeviceSize(deviceInfo, "PageHeight", 827))
                Case Else
                    mimeType = "text/plain" : fileNameExtension = "txt" : encoding = "utf-8"
                    Return System.Text.Encoding.UTF8.GetBytes(String.Join(vbCrLf, ToText()))
            End Select
        End Function

        ''' <summary>A size of the device info ("8.27in") in hundredths of an inch, else the default.</summary>
        Private Shared Function DeviceSize(ByVal deviceInfo As String, ByVal element As String, ByVal defaultValue As Integer) As Integer
            Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(If(deviceInfo, ""), "<" & element & ">\s*([0-9.]+)\s*in\s*</" & element & ">")
            Dim inches As Double
            If m.Success AndAlso Double.TryParse(m.Groups(1).Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, inches) AndAlso inches > 0 Then
                Return CInt(inches * 100)
            End If
            Return defaultValue
        End Function
    End Class

    Public Class ReportDataSource
        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            Me.Name = name
            Me.Value = value
        End Sub

        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class ReportParameter
        Public Sub New(ByVal name As String, ByVal value As String)
            Me.Name = name
            Me.Value = value
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As String
    End Class

    Public Class ReportPageSettings
        Friend Sub New(ByVal paperSize As PaperSize, ByVal margins As Margins)
            Me.PaperSize = paperSize
            Me.Margins = margins
        End Sub

        Public ReadOnly Property PaperSize As PaperSize
        Public ReadOnly Property Margins As Margins
    End Class

End Namespace
