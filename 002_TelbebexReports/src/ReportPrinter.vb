Imports System.Drawing.Printing
Imports System.IO

''' <summary>
''' Prints a local report without the viewer's own print dialog: the report is rendered as a page picture
''' in the size of the printer's page and each picture is drawn into the margins of one printed page.
''' </summary>
Public Class ReportPrinter

    Private pages As List(Of Image)
    Private currentPage As Integer

    ''' <summary>
    ''' Renders the report and sends it to the printer, paper and copies of printerSettings.
    ''' </summary>
    Public Sub Print(ByVal report As Microsoft.Reporting.WinForms.LocalReport, ByVal printerSettings As PrinterSettings)
        Dim pageSettings As Microsoft.Reporting.WinForms.ReportPageSettings = report.GetDefaultPageSettings()

        ' Paper size and margins are given in hundredths of an inch.
        Dim deviceInfo As String = String.Format(Globalization.CultureInfo.InvariantCulture, _
                                                 "<DeviceInfo><OutputFormat>EMF</OutputFormat><PageWidth>{0}in</PageWidth><PageHeight>{1}in</PageHeight>" + _
                                                 "<MarginTop>{2}in</MarginTop><MarginLeft>{3}in</MarginLeft><MarginRight>{4}in</MarginRight><MarginBottom>{5}in</MarginBottom></DeviceInfo>", _
                                                 pageSettings.PaperSize.Width / 100, pageSettings.PaperSize.Height / 100, _
                                                 pageSettings.Margins.Top / 100, pageSettings.Margins.Left / 100, _
                                                 pageSettings.Margins.Right / 100, pageSettings.Margins.Bottom / 100)

        Dim mimeType As String = String.Empty
        Dim encoding As String = String.Empty
        Dim extension As String = String.Empty
        Dim pageBytes As Byte() = report.Render("Image", deviceInfo, mimeType, encoding, extension, Nothing, Nothing)

        pages = New List(Of Image)
        pages.Add(Image.FromStream(New MemoryStream(pageBytes)))
        currentPage = 0

        Try
            Using document As New PrintDocument
                document.DocumentName = report.ReportEmbeddedResource
                document.PrinterSettings = printerSettings
                AddHandler document.PrintPage, AddressOf PrintPage
                document.Print()
            End Using
        Finally
            For Each page As Image In pages
                page.Dispose()
            Next
            pages.Clear()
        End Try
    End Sub

    Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim page As Image = pages(currentPage)
        ' The picture keeps its proportions inside the margins.
        Dim scale As Double = Math.Min(e.MarginBounds.Width / page.Width, e.MarginBounds.Height / page.Height)
        e.Graphics.DrawImage(page, e.MarginBounds.Left, e.MarginBounds.Top, CInt(page.Width * scale), CInt(page.Height * scale))

        currentPage += 1
        e.HasMorePages = currentPage < pages.Count
        ' The next copy starts again from the first page.
        If Not e.HasMorePages Then currentPage = 0
    End Sub

End Class
