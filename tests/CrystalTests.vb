' Crystal output through the plain Crystal stand-in (stubs/CrystalEngine.vb): a plain XML template in
' an .rpt file, CrystalReportsDocument (data, parameters, translation, details, decimals), CrystalReportsForm and its
' MICrystalViewer, and ReportsLauncher's Crystal overloads. No printer is needed.
Imports System.IO
Imports System.Text
Imports Telbebex.Common
Imports Telbebex.Controls
Imports Telbebex.Reports
Imports Xunit

Public Class CrystalTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this setting is made before every test in the
    ''' class.
    ''' </summary>
    Public Sub New()
        MIMessageBox.Interactive = False
    End Sub

    ''' <summary>The Documents folder beside the test assembly (002's templates are copied there).</summary>
    Private Shared ReadOnly Property DocumentsFolder As String
        Get
            ' Sales.rpt is looked up here, next to the test assembly.
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Documents")
        End Get
    End Property

    Private Shared Function NewConfig() As Telbebex.Setup.Configuration
        ' The first configuration made becomes Config.Current: keep the one the other tests set (or none).
        Dim current As Telbebex.Setup.Configuration = Telbebex.Setup.Config.Current
        ' This configuration has no database. ActiveUserID 7 is what appears as '@activeuserid =
        ' 7' in the renderings below.
        Dim config As New Telbebex.Setup.Configuration(Nothing)
        Telbebex.Setup.Config.Current = current
        config.ActiveUserID = 7
        Return config
    End Function

    ''' <summary>An operation's header (ReceiptNo 1001, OperType 2) and two sale rows.</summary>
    Private Shared Function SaleData() As DataSet
        ' The header's ReceiptNo 1001 and OperType 2 surface as the @acct and @opertype
        ' parameters, and the Sales table gives the detail rows. Apples (2.5 and 1.2345) is the
        ' row whose formatting the tests check.
        Dim ds As New DataSet("Sale")
        Dim header As DataTable = ds.Tables.Add("OperationHeader")
        header.Columns.Add("ReceiptNo", GetType(Long))
        header.Columns.Add("OperType", GetType(Integer))
        header.Rows.Add(1001L, 2)
        Dim details As DataTable = ds.Tables.Add("Sales")
        details.Columns.Add("Good", GetType(String))
        details.Columns.Add("Qtty", GetType(Double))
        details.Columns.Add("Price", GetType(Decimal))
        details.Rows.Add("Apples", 2.5, 1.2345D)
        details.Rows.Add("Pears", 10.0, 3D)
        Return ds
    End Function

    Private Shared Function WriteTemplate(ByVal xml As String) As String
        ' A new GUID per call keeps templates apart. The caller deletes the file in its Finally.
        Dim templateFile As String = Path.Combine(Path.GetTempPath(), "crystal-" & Guid.NewGuid().ToString("N") & ".rpt")
        File.WriteAllText(templateFile, xml, Encoding.UTF8)
        Return templateFile
    End Function

    Private Shared Function Rendering(ByVal doc As CrystalReportsDocument) As String
        ' ToText returns the rendering as lines. Joining them with line feeds lets one Contains or
        ' regex search the whole report.
        Return String.Join(vbLf, doc.ReportDocument.ToText())
    End Function

    <Fact>
    Public Sub DocumentRendersRowsAndParameterValues()
        Using doc As New CrystalReportsDocument(Path.Combine(DocumentsFolder, "Sales.rpt"), SaleData(), NewConfig())
            Dim text As String = Rendering(doc)
            Assert.Contains("@acct = 1001", text)
            Assert.Contains("@opertype = 2", text)
            Assert.Contains("@activeuserid = 7", text)
            Assert.Contains("[Sales]", text)
            ' Quantity and Price are field objects: formatted with the configuration's decimals.
            Assert.Matches("Apples +2\.500 +1\.23", text)
            Assert.Matches("Pears +10\.000 +3\.00", text)
            ' "str" text objects are translated, the suppressed details are not shown.
            Assert.Contains(Telbebex.Resources.Dictionary.GetResource("strSales"), text)
            Assert.DoesNotContain("ReportTitle", text)
            Assert.DoesNotContain("The rows of the report's data", text)
        End Using
    End Sub

    <Fact>
    Public Sub DetailsComeFromTheTemplatesTextObjects()
        ' Opened without data, the document still yields its details from the template alone.
        Using doc As New CrystalReportsDocument(Path.Combine(DocumentsFolder, "Sales.rpt"))
            Dim details As CrystalReportsDocument.CrystalDocumentsDetails = doc.GetCrystalDocumentDetails()
            Assert.Equal("Sales", details.Caption)
            Assert.Equal("Reports", details.Type)
            Assert.Equal("Sales.rpt", details.FilePath)
            Assert.Equal(Telbebex.Common.CommonModule.TDocStyles.dsNone, details.VisualStyle)
        End Using
    End Sub

    <Fact>
    Public Sub ParametersOnlyWhereTheDataHasThem()
        ' @acct and @activeuserid take values from the data, while @other and the linked @opertype
        ' carry preset values. The Totals subreport repeats @activeuserid, which is why that line
        ' is expected twice. The sections come in the order page header, detail, page footer, so
        ' Sections(2) below is the footer.
        Dim templateFile As String = WriteTemplate(
            "<Report><Table Name=""Sales""/><Parameter Name=""@acct""/><Parameter Name=""@activeuserid""/>" &
            "<Parameter Name=""@other"" Value=""kept""/><Parameter Name=""@opertype"" IsLinked=""true"" Value=""9""/>" &
            "<Section Name=""PageHeaderSection1""><Text Name=""Head"">Head line</Text></Section>" &
            "<Section Name=""DetailSection1""/>" &
            "<Section Name=""PageFooterSection1""><Text Name=""Foot"">strLicFooter</Text><Line Name=""lnPageFooter"" Left=""0"" Right=""500""/></Section>" &
            "<Subreport Name=""Totals""><Parameter Name=""@activeuserid""/><Section Name=""ReportHeaderSection1""><Text Name=""t"">Totals here</Text></Section></Subreport>" &
            "<Subreport Name=""Notes""><Section Name=""ReportHeaderSection1""><Text Name=""n"">strTotal:</Text></Section></Subreport>" &
            "</Report>")
        Try
            Dim ds As DataSet = SaleData()
            ' The OperationHeader table stays but has no rows, so @acct gets no value.
            ds.Tables("OperationHeader").Rows.Clear()
            Dim config As Telbebex.Setup.Configuration = NewConfig()
            ' This setting turns on the footer hiding checked at the end.
            config.SaveSetting("HideDocumentFooter", "-1")
            Using doc As New CrystalReportsDocument(templateFile, ds, config)
                Dim lines As List(Of String) = doc.ReportDocument.ToText()
                Dim text As String = String.Join(vbLf, lines)
                ' A line feed is appended so the match also holds when '@acct = ' is the last
                ' line.
                Assert.Contains("@acct = " & vbLf, text & vbLf)           ' no OperationHeader row: left empty
                Assert.Contains("@other = kept", text)                       ' other names keep the template's value
                Assert.Contains("@opertype = 9", text)                       ' linked parameters are left alone
                Assert.Contains("@activeuserid = 7", text)
                Assert.Contains("Subreport: Totals", text)
                ' Counted as whole lines: one from the main report and one from the Totals
                ' subreport.
                Assert.Equal(2, lines.Where(Function(l) l = "@activeuserid = 7").Count())
                ' Only the template's tables, at the detail section: after the page header, before the footer.
                Assert.DoesNotContain("[OperationHeader]", text)
                ' The page header's text must come before the Sales rows.
                Assert.True(lines.IndexOf("Head line") < lines.IndexOf("[Sales]"))
                Assert.Contains("Totals here", text)
                ' Each subreport's texts are translated, the second's too.
                Assert.Contains(Telbebex.Resources.Dictionary.GetResource("strTotal") & ":", text)
                Assert.DoesNotContain("strTotal", text)
                ' HideDocumentFooter blanks the footer text and collapses the footer line.
                Assert.DoesNotContain("strLicFooter", text)
                ' lnPageFooter starts with Left 0 and Right 500. Collapsing it makes both ends
                ' equal.
                Dim line As CrystalDecisions.CrystalReports.Engine.LineObject = doc.ReportDocument.ReportDefinition.Sections(2).ReportObjects.OfType(Of CrystalDecisions.CrystalReports.Engine.LineObject)().Single()
                Assert.Equal(line.Left, line.Right)
            End Using
        Finally
            File.Delete(templateFile)
        End Try
    End Sub

    ''' <summary>A field the program does not name keeps the template's decimals (none given: 2); the named ones take the configuration's.</summary>
    <Fact>
    Public Sub TemplateFieldsKeepTheirDecimals()
        ' Price is a named field, so it takes the configuration's two places over its own four.
        ' Sum has no DecimalPlaces and gets 2, and Share keeps its 3. Qtty has no field object in
        ' this template, so it prints unformatted as 2.5.
        Dim templateFile As String = WriteTemplate("<Report><Section Name=""DetailSection1""><Field Name=""Price"" DecimalPlaces=""4""/><Field Name=""Sum""/><Field Name=""Share"" DecimalPlaces=""3""/></Section></Report>")
        Try
            Dim ds As DataSet = SaleData()
            ' These are expression columns. Sum for Apples is 2.5 × 1.2345 = 3.08625, shown as
            ' 3.09, and Share is 1.2345 / 10 = 0.12345, shown as 0.123.
            ds.Tables("Sales").Columns.Add("Sum", GetType(Decimal), "Qtty * Price")
            ds.Tables("Sales").Columns.Add("Share", GetType(Decimal), "Price / 10")
            Using doc As New CrystalReportsDocument(templateFile, ds, NewConfig())
                Assert.Matches("Apples +2\.5 +1\.23 +3\.09 +0\.123", Rendering(doc))
            End Using
        Finally
            File.Delete(templateFile)
        End Try
    End Sub

    <Fact>
    Public Sub FormShowsTheRenderingInItsViewer()
        Using doc As New CrystalReportsDocument(Path.Combine(DocumentsFolder, "Sales.rpt"), SaleData(), NewConfig())
            Using form As New CrystalReportsForm(doc, "Preview caption")
                form.WindowState = FormWindowState.Normal
                form.Show()
                Application.DoEvents()
                Assert.Equal("Preview caption", form.Text)
                Dim viewer As MICrystalViewer = CType(form.Controls.Find("MiCrystalViewer1", True).Single(), MICrystalViewer)
                Assert.True(viewer.Visible)
                ' The viewer must hold the document's own ReportDocument object.
                Assert.Same(doc.ReportDocument, viewer.ReportSource)
                Assert.Contains("@activeuserid = 7", viewer.ReportText)
                Assert.Matches("Apples +2\.500 +1\.23", viewer.ReportText)
                form.Close()
            End Using
        End Using
        ' Without a caption the form takes the template's title.
        Dim table As New DataTable()
        ' The table has only Path and Copies columns and no rows.
        table.Columns.Add("Path", GetType(String))
        table.Columns.Add("Copies", GetType(Integer))
        Using doc As New CrystalReportsDocument(Path.Combine(DocumentsFolder, "Sales.rpt"), SaleData(), NewConfig())
            Using form As New CrystalReportsForm(doc, table)
                form.WindowState = FormWindowState.Normal
                form.Show()
                Application.DoEvents()
                Assert.Equal("Sales", form.Text)
                form.Close()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Runs a call that shows a CrystalReportsForm modally (after a filter dialog, if any: its period is set to March
    ''' 2031 and OK pressed); returns the preview's caption and viewer text and closes it.
    ''' </summary>
    Friend Shared Function PreviewOf(ByVal run As Action, ByRef caption As String) As String
        ' run blocks while its dialogs are shown modally. Everything is driven from a 50 ms timer
        ' whose ticks keep firing inside those dialogs' message loops.
        Dim shown As String = Nothing
        Dim shownCaption As String = Nothing
        Dim dialogDone As Boolean = False
        Dim started As Date = Date.Now
        Using timer As New System.Windows.Forms.Timer() With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       ' OpenForms is copied with ToList because closing a form
                                       ' changes the collection during the loop.
                                       For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If Not f.Visible Then Continue For
                                           ' The preview's caption and viewer text are kept, and
                                           ' closing it lets run return.
                                           If TypeOf f Is CrystalReportsForm Then
                                               shownCaption = f.Text
                                               shown = CType(f.Controls.Find("MiCrystalViewer1", True).Single(), MICrystalViewer).ReportText
                                               f.Close()
                                               Return
                                           End If
                                           ' The filter dialog is handled only once. Its period is
                                           ' set, and OK is clicked through BeginInvoke, so the
                                           ' click runs after this tick returns rather than inside
                                           ' it.
                                           If TypeOf f Is BaseClasses.BaseReportsFilterForm AndAlso Not dialogDone Then
                                               dialogDone = True
                                               ReportFormDriver.SetPeriod(f)
                                               Dim ok As Button = ReportFormDriver.Box(Of Button)(f, "btnOK")
                                               f.BeginInvoke(New MethodInvoker(AddressOf ok.PerformClick))
                                               Return
                                           End If
                                       Next
                                       ' After 60 seconds every open form is closed so run can
                                       ' return. shown then stays Nothing, and the caller's
                                       ' assertion reports the last error or message.
                                       If (Date.Now - started).TotalSeconds > 60 Then
                                           timer.Stop()
                                           For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                               f.Close()
                                           Next
                                       End If
                                   End Sub
            timer.Start()
            run()
            timer.Stop()
        End Using
        ' The caption comes back through the ByRef argument because the return value carries the
        ' viewer text.
        caption = shownCaption
        Return shown
    End Function

    <Fact>
    Public Sub LauncherDataSetOverloadOpensThePreview()
        ' No database is given: the data for this overload comes from SaleData.
        Dim launcher As New ReportsLauncher(Nothing, Nothing, NewConfig())
        Dim caption As String = Nothing
        ' A rooted path is used as given; callers of the library pass "Sales.rpt" (Documents beside the program).
        Dim text As String = PreviewOf(Sub() launcher.LaunchReport("Sales of the day", SaleData(), Path.Combine(DocumentsFolder, "Sales.rpt")), caption)
        ' On failure the message shows the last recorded error, or the last message box text when
        ' there is none.
        Assert.True(text IsNot Nothing, "no preview: " & If(ErrorReport.LastError?.ToString(), MIMessageBox.LastText))
        Assert.Equal("Sales of the day", caption)
        Assert.Contains("@acct = 1001", text)
        Assert.Contains("@opertype = 2", text)
        Assert.Contains("@activeuserid = 7", text)
        Assert.Matches("Apples +2\.500 +1\.23", text)
        Assert.Matches("Pears +10\.000 +3\.00", text)
    End Sub

End Class

''' <summary>
''' This class reads the shared database, so it joins the database collection.
''' </summary>
<Collection(TestDb.Collection)>
Public Class CrystalLauncherDbTests

    ' The filter dialog's query (sales of March 2031) on dbApplication, shown in the Crystal preview.
    <Fact>
    Public Sub LauncherFilterFormOverloadPreviewsTheDialogsRows()
        ' Configuration and data come from the shared report helpers. Their active user is 9001,
        ' as the parameter check below shows.
        Dim config As Telbebex.Setup.Configuration = ReportFormDriver.NewConfig()
        Dim db As Telbebex.Data.Database = ReportsData.Db()
        Dim launcher As New ReportsLauncher(db, db, config)
        Dim form As New OperationsReport_Form(db, db, config)
        ' ReportID is the Sales report type's number as a string.
        form.ReportID = CStr(CInt(ReportType.dbOperations_Sales))
        Dim caption As String = Nothing
        Dim text As String = CrystalTests.PreviewOf(Sub() launcher.LaunchReport(form, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Documents", "Sales.rpt")), caption)
        form.Dispose()
        Assert.True(text IsNot Nothing, "no preview: " & If(ErrorReport.LastError?.ToString(), MIMessageBox.LastText))
        Assert.Equal(form.Text, caption)
        Assert.Contains("@activeuserid = 9001", text)
        ' The sales of ReportsData: documents 9102 (two lines), 9103 and the consignment accounting 9113.
        Dim expected As DataTable = db.ExecuteDataset(form.ExecutedSQL).Tables(0)
        Assert.Equal(4, expected.Rows.Count)
        For Each acct As String In {"9102", "9103", "9113"}
            ' Each account must appear as a whole number on some line.
            Assert.Matches("(?m)^.*\b" & acct & "\b", text)
        Next
        ' Counting the lines that hold any of the three numbers gives one line per row, so both of
        ' 9102's lines must be printed.
        Dim rowLines As Integer = text.Split({vbLf}, StringSplitOptions.None).Count(Function(l) System.Text.RegularExpressions.Regex.IsMatch(l, "\b(9102|9103|9113)\b"))
        Assert.Equal(4, rowLines)
    End Sub

End Class
