' Stand-in for the ReportViewer control (Microsoft.Reporting.WinForms): not available here. The viewer shows a plain
' text rendering of its local report's parameters and data sources in a read-only text box; Render gives the same
' rendering as PDF, as an xls workbook (EXCEL), as a PNG picture (Image) or as text.
Imports System.Collections.ObjectModel
Imports System.Drawing.Printing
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
        Public ReadOnly Property DisplayMode As DisplayMode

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

        Public Sub SetDisplayMode(ByVal mode As DisplayMode)
            _DisplayMode = mode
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

        Friend Sub New(ByVal viewer As ReportViewer)
            m_viewer = viewer
        End Sub

        Public ReadOnly Property DataSources As New Collection(Of ReportDataSource)
        Public Property ReportEmbeddedResource As String = ""

        Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
            For Each p As ReportParameter In parameters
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

        ''' <summary>The plain rendering: report name, parameters, then each data source's rows.</summary>
        Public Function ToText() As List(Of String)
            Dim lines As New List(Of String) From {"Report: " & ReportEmbeddedResource}
            lines.AddRange(m_parameters.Select(Function(p) p.Name & " = " & p.Value))
            For Each source As ReportDataSource In DataSources
                lines.Add("")
                lines.Add("[" & source.Name & "]")
                lines.AddRange(PlainOutput.TableLines(PlainOutput.ToTable(source.Value)))
            Next
            Return lines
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
                    For Each source As ReportDataSource In DataSources
                        NpoiBooks.SetValue(NpoiBooks.GetCell(sheet, row + 2, 0), source.Name)
                        row = NpoiBooks.WriteTable(sheet, row + 3, PlainOutput.ToTable(source.Value))
                    Next
                    Return NpoiBooks.BookBytes(book)
                Case "IMAGE"
                    mimeType = "image/png" : fileNameExtension = "png"
                    Return PlainOutput.PngBytes(ToText(), 1170, 827)
                Case Else
                    mimeType = "text/plain" : fileNameExtension = "txt" : encoding = "utf-8"
                    Return System.Text.Encoding.UTF8.GetBytes(String.Join(vbCrLf, ToText()))
            End Select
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
