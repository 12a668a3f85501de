' The print centre through the stand-ins: an entry point configured with a Crystal template
' (previewed), an Excel template (printed through its macro) and an external program (a script that logs its
' arguments), the user's choice, the PDF streams, e-mail to the local SMTP sink, the settings file and the
' upgrade of old settings. Printing goes to a printer that is not installed, so no test needs one.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Telbebex.Common
Imports Telbebex.Common.CommonModule
Imports Telbebex.Documents
Imports Xunit

''' <summary>
''' xUnit builds a new instance for each test, so every test gets its own DocumentsData with freshly
''' seeded rows and temp folders, removed again in Dispose.
''' </summary>
<Collection(TestDb.Collection)>
Public Class DocumentsPrintTests
    Implements IDisposable

    ''' <summary>
    ''' The entry point whose documents Configure replaces before Print("Invoice") runs them.
    ''' </summary>
    Private Const InvoiceEntry As Integer = 19

    Private ReadOnly m_data As New DocumentsData()

    Public Sub Dispose() Implements IDisposable.Dispose
        m_data.Dispose()
    End Sub

    Private Function InvoiceData() As DataSet
        Return New DocumentsSource(m_data.Db, m_data.Config).GetInvoiceData(TOperType.Sale, DocumentsData.InvoiceNumber, False)
    End Function

    ''' <summary>Replaces the documents of an entry point: (file, type, action, printer, copies) each.</summary>
    Private Shared Sub Configure(ByVal center As PrintCenter, ByVal entryID As Integer, ByVal ParamArray documents()() As String)
        ' Documents and printers are two tables joined by Document_Id. The entry's old documents
        ' and their printer rows go first, and ToList copies the view because deleting rows
        ' changes the filtered view while it is walked.
        Dim docs As DataTable = center.ConfigurationDataSet.Tables("Document")
        Dim printers As DataTable = center.ConfigurationDataSet.Tables("Printer")
        Dim view As New DataView(docs) With {.RowFilter = "EntryID = " & entryID}
        For Each row As DataRowView In view.Cast(Of DataRowView)().ToList()
            For Each printer As DataRow In printers.Select("Document_Id = " & CStr(row("Document_Id")))
                printer.Delete()
            Next
            row.Delete()
        Next
        For Each spec As String() In documents
            Dim doc As DataRow = docs.NewRow()
            doc("EntryID") = CStr(entryID) : doc("FilePath") = spec(0) : doc("Type") = spec(1) : doc("Action") = spec(2) : doc("UserID") = "0"
            docs.Rows.Add(doc)
            Dim printer As DataRow = printers.NewRow()
            ' The printer row is tied to the new document through its Document_Id.
            printer("Document_Id") = doc("Document_Id") : printer("Path") = spec(3) : printer("Copies") = spec(4)
            printers.Rows.Add(printer)
        Next
    End Sub

    <Fact>
    Public Sub ConfiguredEntryPointPrintsItsDocumentsWithTheirCopiesAndNumber()
        Dim log As String = Path.Combine(m_data.AppFolder, "program.log")
        ' The script appends its arguments in brackets on one line of the log, so the line shows
        ' exactly what the print centre passed.
        Dim program As String = m_data.ExternalProgram(log)
        Using center As New PrintCenter(InvoiceData(), m_data.Db, m_data.Config)
            ' Type 0 is an .rpt template, 1 an Excel template and 2 the external program. Action 1
            ' previews the invoice, and action 0 prints the others to named printers; a Seen count
            ' of 2 shows neither opens a window.
            Configure(center, InvoiceEntry,
                      {"Invoice.rpt", "0", "1", "0", "1"},
                      {"Sale.xls", "1", "0", "Test printer", "2"},
                      {program, "2", "0", "Office printer", "3"})
            center.DocumentCopies = PrintCenter.TDocumentCopies.OriginalAndCopy
            Using dialogs As New DocumentsDialogs()
                center.Print("Invoice")
                ' The copy mode applies to the first document: the original, then the copy.
                Assert.Equal(2, dialogs.Seen.Count)
                Assert.All(dialogs.Seen, Sub(seen) Assert.StartsWith("CrystalReportsForm: Invoice", seen))
                Assert.Contains("Doc Client Ltd", dialogs.Seen(0))
                Assert.Contains("Doc Pears", dialogs.Seen(0))
                Assert.Contains("@acct = 9501", dialogs.Seen(0))
                ' The original carries IsOriginal 1 and the copy 0, read from the Configuration
                ' table in the viewer's text.
                Assert.Equal("1", IsOriginal(dialogs.Seen(0)))
                Assert.Equal("0", IsOriginal(dialogs.Seen(1)))
            End Using
            ' The external program: document number, operation type, printer, copies.
            Assert.Equal("[" & DocumentsData.InvoiceNumber & "][2][Office printer][3]", DocumentsData.WaitForLine(log).Trim())
        End Using
        ' DocumentsData clears the last error when it starts, so any error reported while printing
        ' fails the test here.
        Assert.Null(Telbebex.Controls.ErrorReport.LastError)
    End Sub

    ''' <summary>The IsOriginal value the print centre gave a rendered document (last column of its Configuration table).</summary>
    Private Shared Function IsOriginal(ByVal rendering As String) As String
        ' Carriage returns are dropped so lines compare exactly. The rendering needs a
        ' [Configuration] line, a header ending in IsOriginal, then a value line whose last
        ' space-separated token is returned; a value line ending in 1 gives "1".
        Dim lines As String() = rendering.Replace(vbCr, "").Split({vbLf}, StringSplitOptions.None)
        Dim index As Integer = Array.IndexOf(lines, "[Configuration]")
        Assert.True(index >= 0, "no Configuration table")
        Assert.EndsWith("IsOriginal", lines(index + 1))
        Return lines(index + 2).Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Last()
    End Function

    <Fact>
    Public Sub DocumentsLeftToTheUserAreChosenInTheChooseWindow()
        Dim log As String = Path.Combine(m_data.AppFolder, "chosen.log")
        Dim program As String = m_data.ExternalProgram(log)
        Using center As New PrintCenter(InvoiceData(), m_data.Db, m_data.Config)
            ' Action 2 on both documents leaves the choice to the user, so the choose window opens
            ' before anything runs.
            Configure(center, InvoiceEntry,
                      {"Invoice.rpt", "0", "2", "0", "1"},
                      {program, "2", "2", "Office printer", "1"})
            Using dialogs As New DocumentsDialogs(
                Sub(form)
                    If TypeOf form Is ChooseDocumentForm Then
                        ' Leave the Crystal invoice out, print the program's document.
                        Dim grid As DataGridView = CType(form.Controls("dgDocuments"), DataGridView)
                        Assert.Equal(2, grid.Rows.Count)
                        ' Row 0 is the .rpt invoice, so clearing its first cell and pressing Print
                        ' leaves only the program's document.
                        grid.Rows(0).Cells(0).Value = False
                        CType(form.Controls("btnPrint"), Button).PerformClick()
                    End If
                End Sub)
                center.Print("Invoice")
                ' Only the choose window is seen, so the invoice was not previewed.
                Assert.Equal(1, dialogs.Seen.Count)
                Assert.Equal("ChooseDocumentForm: Invoice", dialogs.Seen(0))
            End Using
        End Using
        Assert.Equal("[" & DocumentsData.InvoiceNumber & "][2][Office printer][1]", DocumentsData.WaitForLine(log).Trim())
    End Sub

    ''' <summary>
    ''' A user report document in the program's UsersReports folder: the definition SaleLines.xml (the goods lines of
    ''' the sale, no filter boxes, shown through its template) and the template SaleLines.rpt of the same name.
    ''' </summary>
    Private Sub WriteUserReportDocument()
        Dim folder As String = Path.Combine(m_data.AppFolder, "UsersReports")
        Directory.CreateDirectory(folder)
        ' The query returns the sale's two goods lines, 4 of Doc Apples and 2 of Doc Pears,
        ' ordered by name. The template shares the base name SaleLines in the same folder.
        File.WriteAllText(Path.Combine(folder, "SaleLines.xml"),
            "<UserReport><Report><Caption>Sale lines</Caption><ReportCaption>Sale lines</ReportCaption><Description>The goods of sale 9501</Description>" &
            "<Type>Tests</Type><Author>Telbebex tests</Author><DatabaseType>-1</DatabaseType><ResultViewType>3</ResultViewType><UserLevel>0</UserLevel>" &
            "<SQL>SELECT g.Name AS LineGood, o.Qtty AS LineQtty FROM operations o INNER JOIN goods g ON g.ID = o.GoodID WHERE o.OperType = 2 AND o.Acct = 9501 ORDER BY g.Name</SQL>" &
            "</Report></UserReport>")
        File.WriteAllText(Path.Combine(folder, "SaleLines.rpt"),
            "<Report><Table Name=""SourceTable""/><Section Name=""ReportHeaderSection1""><Text Name=""ReportTitle"" Suppress=""true"">Sale lines</Text>" &
            "<Text Name=""txtTitle"">SALE LINES</Text></Section><Section Name=""DetailSection1""><Field Name=""LineQtty""/></Section></Report>")
    End Sub

    ''' <summary>Clicks OK in a user report's filter window.</summary>
    Private Shared Sub FilterOk(ByVal form As Form)
        ' Only the filter window is answered here; DocumentsDialogs closes any window still
        ' visible once this returns.
        If TypeOf form Is Telbebex.Reports.BaseClasses.UsersReportsFilterForm Then
            CType(form.Controls.Find("btnOK", True).Single(), Button).PerformClick()
        End If
    End Sub

    <Fact>
    Public Sub UserReportDocumentRunsItsQueryAfterItsFilterWindow()
        WriteUserReportDocument()
        Using center As New PrintCenter(InvoiceData(), m_data.Db, m_data.Config), dialogs As New DocumentsDialogs(AddressOf FilterOk)
            Configure(center, InvoiceEntry, {"SaleLines.xml", "3", "1", "0", "1"})
            center.Print("Invoice")
            ' The filter window comes first and the preview of the query result second; quantities
            ' 4 and 2 match the seeded operations.
            Assert.Equal(2, dialogs.Seen.Count)
            Assert.StartsWith("UsersReportsFilterForm", dialogs.Seen(0))
            Assert.StartsWith("CrystalReportsForm", dialogs.Seen(1))
            Assert.Contains("SALE LINES", dialogs.Seen(1))
            Assert.Matches("Doc Apples\s+4", dialogs.Seen(1))
            Assert.Matches("Doc Pears\s+2", dialogs.Seen(1))
        End Using
        Assert.Null(Telbebex.Controls.ErrorReport.LastError)
    End Sub

    <Fact>
    Public Sub StreamsAreOnePdfPerCrystalDocumentAndCopy()
        Using center As New PrintCenter(InvoiceData(), m_data.Db, m_data.Config)
            Configure(center, InvoiceEntry,
                      {"Invoice.rpt", "0", "1", "0", "1"},
                      {"Sale.xls", "1", "0", "Test printer", "1"},
                      {"Payment.rpt", "0", "-1", "0", "1"})
            ' The three streams must all come from Invoice.rpt: one PDF each for the original and
            ' two copies, while the Excel document and Payment.rpt with action -1 add none.
            center.DocumentCopies = PrintCenter.TDocumentCopies.OriginalAndTwoCopies
            Dim streams As Microsoft.VisualBasic.Collection = center.GetDocumentStreamCollection("Invoice")
            Assert.Equal(3, streams.Count)
            For Each stream As MemoryStream In streams
                ' ASCII decoding is enough to check the PDF header and the plain-text report
                ' marker.
                Dim pdf As String = System.Text.Encoding.ASCII.GetString(stream.ToArray())
                Assert.StartsWith("%PDF", pdf)
                Assert.Contains("(Report: Invoice.rpt)", pdf)
            Next
        End Using
    End Sub

    <Theory>
    <InlineData("Invoice.rpt", "0", 1)>
    <InlineData("SaleLines.xml", "3", 1)>
    Public Sub SendModeQueuesTheDocumentAsPdfToTheSmtpSink(ByVal document As String, ByVal type As String, ByVal windows As Integer)
        Dim sink As String = Path.Combine(TestDb.RepositoryRoot, "stubs", "SmtpSink", "bin", "Debug", "SmtpSink.exe")
        Assert.True(File.Exists(sink), sink & " is not built")
        ' Port 0 lets the system pick a free port, and the listener stops at once so the sink can
        ' bind it.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim mail As String = Path.Combine(m_data.DataFolder, "mail")
        Dim info As New ProcessStartInfo("mono", String.Format("""{0}"" --port {1} --dir ""{2}""", sink, port, mail)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .CreateNoWindow = True}
        Using process As Process = Process.Start(info)
            Try
                ' ReadLine waits for the sink's first output line, so nothing is sent before it is
                ' listening.
                Assert.StartsWith("SmtpSink listening", process.StandardOutput.ReadLine())
                ' The e-mail setup points at the sink on loopback, and EmailProperties supplies
                ' the recipient the message must carry.
                m_data.Config.EmailSetup.SmtpServer = "127.0.0.1"
                m_data.Config.EmailSetup.SmtpPort = port
                m_data.Config.EmailSetup.SenderAddress = "documents@telbebex.test"
                EmailProperties = New EmailFields With {.To = "client@example.com"}
                ' A template with parameter fields is shown before its export, so they can be filled in; a user
                ' report document asks for its filter.
                WriteUserReportDocument()
                Using center As New PrintCenter(InvoiceData(), m_data.Db, m_data.Config), dialogs As New DocumentsDialogs(AddressOf FilterOk)
                    Configure(center, InvoiceEntry, {document, type, "0", "Test printer", "1"})
                    ' Send mode mails the document as a PDF. Each case opens one window: the shown
                    ' template for Invoice.rpt, the filter window for SaleLines.xml.
                    center.Print("Invoice", PrintAndSendEmail.Send)
                    Assert.Equal(windows, dialogs.Seen.Count)
                End Using
                Dim message As String = Nothing
                Dim started As Date = Date.Now
                ' The sink leaves each message as an .eml file in the mail folder; this polls
                ' every 100 ms for up to 20 seconds and reads the first found.
                Do While message Is Nothing AndAlso (Date.Now - started).TotalSeconds < 20
                    If Directory.Exists(mail) AndAlso Directory.GetFiles(mail, "*.eml").Length > 0 Then
                        message = File.ReadAllText(Directory.GetFiles(mail, "*.eml")(0))
                    Else
                        Threading.Thread.Sleep(100)
                    End If
                Loop
                Assert.NotNull(message)
                Assert.Contains("client@example.com", message)
                ' The attachment name is the word Invoice, a space and the invoice number.
                Assert.Contains("Invoice 0000009501.pdf", message)
            Finally
                process.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SettingsAreWrittenAndReadBackWithTheDocumentsAddedInTheEditor()
        Dim editor As New PrintCenter(m_data.Db, m_data.Config)
        ' The file lives in the data folder, and its name ends in BG because DocumentsData sets
        ' the country to Bulgaria.
        editor.Load()
        ' No settings file yet: the country's defaults are taken and written.
        Assert.True(File.Exists(editor.ConfigFileName))
        Assert.Equal(Path.Combine(m_data.DataFolder, "PrintCenterConfigBG.xml"), editor.ConfigFileName)
        Dim details As New PrintCenter.DocumentDetails With {.Path = "Sale.xls", .DocumentType = PrintCenter.TExternalElementType.ExcelDocument}
        editor.AddDocument(details, InvoiceEntry)
        Dim added As DataRow = editor.ConfigurationDataSet.Tables("Document").Select("FilePath = 'Sale.xls'")(0)
        ' The name comes from the Excel template: DocumentsData wrote "Sale template" to row index
        ' 3, column index 25, which is cell Z4, the caption cell.
        Assert.Equal("Sale template", added("DocumentName"))
        editor.ConfigurationDataSet.Tables("Printer").Select("Document_Id = " & CStr(added("Document_Id")))(0)("Copies") = 4
        editor.Save()
        Dim saved As String = File.ReadAllText(editor.ConfigFileName)
        ' DocumentName is kept in memory but not saved, and no Entry elements reach the file.
        Assert.DoesNotContain("DocumentName", saved)
        Assert.DoesNotContain("<Entry>", saved)

        ' A second instance reads the file back: the entry, the Available flag, the copies set
        ' above and the running assembly's version.
        Dim again As New PrintCenter(m_data.Db, m_data.Config)
        again.Load()
        Dim docs As DataTable = again.ConfigurationDataSet.Tables("Document")
        Dim read As DataRow = docs.Select("FilePath = 'Sale.xls'")(0)
        Assert.Equal(CStr(InvoiceEntry), CStr(read("EntryID")))
        Assert.True(CBool(read("Available")))
        Assert.Equal("4", CStr(again.ConfigurationDataSet.Tables("Printer").Select("Document_Id = " & CStr(read("Document_Id")))(0)("Copies")))
        Assert.Equal(Conversion.AssemblyVersion(), CStr(again.ConfigurationDataSet.Tables("Properties").Rows(0)("Version")))
        ' Back to the defaults: the added document is gone (until saved, the file keeps it).
        again.RestoreDefaultConfig()
        Assert.Empty(again.ConfigurationDataSet.Tables("Document").Select("FilePath = 'Sale.xls'"))
        Assert.Contains("Sale.xls", File.ReadAllText(again.ConfigFileName))
    End Sub

    <Fact>
    Public Sub OldPrintSettingsAreConvertedOnFirstLoad()
        ' The old setting of operation type 2 (sales): printer OldPrinter with 2 copies, an Excel and a Crystal template.
        m_data.Config.SaveSetting("PrintController", "<1><Sum>0</Sum></1><2><OldPrinter>2</OldPrinter><Value>Sale.xls</Value><CustomRpt>Payment.rpt</CustomRpt></2>")
        ' These configuration keys are deleted by the DocumentsData cleanup, so the old settings
        ' do not outlive the test.
        m_data.Config.SaveSetting("PrintPreview", "-1")
        ' Without an existing dataset the conversion starts from the defaults and merges the old
        ' settings into them.
        Dim converter As New Conversion(Nothing, m_data.Config)
        converter.Convert()
        Assert.True(converter.Changed)
        Dim config As DataSet = converter.ConfigDataset
        Dim saleDocs As DataRow() = config.Tables("Document").Select("EntryID = '2'")
        ' The default Receipt.rpt stays first, followed by the old Excel template and then the old
        ' custom .rpt.
        Assert.Equal({"Receipt.rpt", "Sale.xls", "Payment.rpt"}, saleDocs.Select(Function(r) CStr(r("FilePath"))).ToArray())
        ' Print preview on: the defaults' preview documents stay previewed.
        Assert.Equal("1", CStr(saleDocs(0)("Action")))
        Dim receiptPrinter As DataRow = config.Tables("Printer").Select("Document_Id = " & CStr(saleDocs(0)("Document_Id")))(0)
        ' The old element name becomes the printer path and its value the number of copies.
        Assert.Equal("OldPrinter", CStr(receiptPrinter("Path")))
        Assert.Equal("2", CStr(receiptPrinter("Copies")))
        Assert.Equal(Conversion.AssemblyVersion(), CStr(config.Tables("Properties").Rows(0)("Version")))

        ' A settings file of version 3.07.032 gets the received debit and credit notes of 3.07.033.
        Dim old As New DataSet()
        old.ReadXml(New StringReader("<PrintCenter><Document><EntryID>19</EntryID><FilePath>Invoice.rpt</FilePath><Type>0</Type><Action>0</Action><UserID>0</UserID>" &
                                     "<Printer><Path>0</Path><Copies>1</Copies></Printer></Document><Properties><Version>3.07.032</Version></Properties></PrintCenter>"))
        ' Given an old dataset, the upgrade works on it instead of the defaults and adds exactly
        ' one document to each new entry.
        Dim upgrade As New Conversion(old, m_data.Config)
        upgrade.Convert()
        Assert.True(upgrade.Changed)
        Assert.Equal(1, upgrade.ConfigDataset.Tables("Document").Select("EntryID = '32' AND FilePath = 'ReceivedDebitCreditNoteClassic.rpt'").Length)
        Assert.Equal(1, upgrade.ConfigDataset.Tables("Document").Select("EntryID = '33'").Length)
        Assert.Equal(Conversion.AssemblyVersion(), CStr(upgrade.ConfigDataset.Tables("Properties").Rows(0)("Version")))
    End Sub

    <Fact>
    Public Sub PreviewShowsATemplateWithTheSampleData()
        Dim editor As New PrintCenter(m_data.Db, m_data.Config)
        editor.Load()
        Using dialogs As New DocumentsDialogs()
            ' Without invoice data the preview fills the template with the editor's sample data,
            ' as the viewer text shows.
            editor.Preview("Invoice.rpt", PrintCenter.TExternalElementType.CrystalDocument)
            Assert.Equal(1, dialogs.Seen.Count)
            Assert.Contains("Sample Customer Ltd", dialogs.Seen(0))
            Assert.Contains("Sample goods B", dialogs.Seen(0))
        End Using
    End Sub

    ''' <summary>An invoice without a number (its header's InvoiceNo blank) still prints; its e-mail file goes without one.</summary>
    <Fact>
    Public Sub InvoiceWithoutANumberStillPrints()
        Dim data As DataSet = InvoiceData()
        ' Blanking InvoiceNo must not stop the preview; one window still opens.
        data.Tables("OperationHeader").Rows(0)("InvoiceNo") = DBNull.Value
        Using center As New PrintCenter(data, m_data.Db, m_data.Config), dialogs As New DocumentsDialogs()
            Configure(center, InvoiceEntry, {"Invoice.rpt", "0", "1", "0", "1"})
            center.Print("Invoice")
            Assert.Equal(1, dialogs.Seen.Count)
        End Using
        ' The attachment name is set even without sending, and here it has no number: Invoice.pdf,
        ' where the send test gets Invoice followed by the number.
        Assert.Equal("Invoice.pdf", EmailProperties.AttachmentFileName)
    End Sub

End Class

