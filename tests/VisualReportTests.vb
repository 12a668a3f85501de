' Tests of the visual report (002 BaseReportViewer, VisualReport) on MariaDB rows: each diagram kind's figures by
' category, group and period, the window's diagrams, zoom and export through the ReportViewer stand-in.
Imports System.Data
Imports System.IO
Imports System.Reflection
Imports Telbebex.Controls
Imports Telbebex.Reports
Imports Xunit

''' <summary>
''' The shared xUnit collection keeps this class from running in parallel with the other classes
''' that use the same database.
''' </summary>
<Collection(TestDb.Collection)>
Public Class VisualReportTests

    ''' <summary>
    ''' This is the default period for every diagram: February 2034. It holds every inserted row
    ''' except the payment due on 6 March. Tests narrow or widen it through fromDate and toDate.
    ''' </summary>
    Public Shared ReadOnly DateFrom As New Date(2034, 2, 1)
    Public Shared ReadOnly DateTo As New Date(2034, 2, 28)

    ' Theme indexes (VisualReport's theme combo): sales, incoming, payments, due, profits total, expenses, profit.
    Private Const Sales As Integer = 0, Incoming As Integer = 1, Payments As Integer = 2, Due As Integer = 3
    ''' <summary>
    ''' Diagram passes these values straight through as the theme combo index, so they must follow
    ''' the combo's order.
    ''' </summary>
    Private Const ProfitsTotal As Integer = 4, Expenses As Integer = 5, Profit As Integer = 6

    ''' <summary>
    ''' s_loaded is read and set only inside s_lock, so concurrent calls to Db insert the rows once
    ''' per test run.
    ''' </summary>
    Private Shared ReadOnly s_lock As New Object()
    Private Shared s_loaded As Boolean

    ''' <summary>
    ''' Rows of their own in February 2034 (names "VR ...", IDs 93401.. as the diagrams leave out the built-in
    ''' rows with ID 1): deliveries of 10 apples at 10 (paid 100), sales of
    ''' 3 apples at 10 and 1 pear at 20 on Monday 6 February (due 50, paid 50) and of 2 apples at 10 on Wednesday
    ''' 15 February (due 20, unpaid); a payment due of 30 on 6 March, unpaid.
    ''' </summary>
    Public Shared Function Db() As Telbebex.Data.Database
        ' The database is opened on every call, before the lock; only the inserts below are
        ' guarded.
        Dim database As Telbebex.Data.Database = TestDb.Open()
        SyncLock s_lock
            ' The rows carry fixed IDs, so the flag keeps them to a single insert.
            If Not s_loaded Then
                database.ExecuteNonQuery("INSERT INTO goods (ID, Code, Name, Type) VALUES (93401, 'VR1', 'VR Apples', 0), (93402, 'VR2', 'VR Pears', 0)")
                database.ExecuteNonQuery("INSERT INTO partners (ID, Code, Company, GroupID) VALUES (93401, 'VR1', 'VR Client', 1), (93402, 'VR2', 'VR Supplier', 1)")
                database.ExecuteNonQuery("INSERT INTO objects (ID, Code, Name, GroupID) VALUES (93401, 'VR', 'VR Shop', 1)")
                database.ExecuteNonQuery("INSERT INTO users (ID, Code, Name, GroupID) VALUES (93401, 'VR', 'VR Maria', 1)")
                ' The IDs are read back by name rather than taken from the literals, so the
                ' operation and payment rows point at whatever the named rows hold.
                Dim apples As Integer = IdOf(database, "goods", "Name", "VR Apples")
                Dim pears As Integer = IdOf(database, "goods", "Name", "VR Pears")
                Dim client As Integer = IdOf(database, "partners", "Company", "VR Client")
                Dim supplier As Integer = IdOf(database, "partners", "Company", "VR Supplier")
                Dim shop As Integer = IdOf(database, "objects", "Name", "VR Shop")
                Dim user As Integer = IdOf(database, "users", "Name", "VR Maria")
                ' OperType, Acct, GoodID, PartnerID, Qtty, Sign, PriceOut, Date
                For Each r As Object() In {New Object() {1, 93401, apples, supplier, 10.0, 1, 10.0, New Date(2034, 2, 1)},
                                           New Object() {2, 93401, apples, client, 3.0, -1, 10.0, New Date(2034, 2, 6)},
                                           New Object() {2, 93401, pears, client, 1.0, -1, 20.0, New Date(2034, 2, 6)},
                                           New Object() {2, 93402, apples, client, 2.0, -1, 10.0, New Date(2034, 2, 15)}}
                    ' Every operation row gets the shop as ObjectID and the user as both
                    ' OperatorID and UserID. In money the sales come to 3 x 10 + 2 x 10 = 50 for
                    ' apples and 1 x 20 = 20 for pears. The delivery comes to 10 x 10 = 100.
                    database.ExecuteNonQuery("INSERT INTO operations (OperType, Acct, GoodID, PartnerID, ObjectID, OperatorID, UserID, Qtty, Sign, PriceOut, `Date`) " &
                                             "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", r(0), r(1), r(2), r(3), shop, user, user, r(4), r(5), r(6), r(7))
                Next
                ' OperType, Acct, PartnerID, Qtty, Mode (-1 due, 1 paid), Sign (1 income, -1 expense), Date
                For Each r As Object() In {New Object() {1, 93401, supplier, 100.0, -1, -1, New Date(2034, 2, 1)},
                                           New Object() {1, 93401, supplier, 100.0, 1, -1, New Date(2034, 2, 2)},
                                           New Object() {2, 93401, client, 50.0, -1, 1, New Date(2034, 2, 6)},
                                           New Object() {2, 93401, client, 50.0, 1, 1, New Date(2034, 2, 6)},
                                           New Object() {2, 93402, client, 20.0, -1, 1, New Date(2034, 2, 15)},
                                           New Object() {2, 93403, client, 30.0, -1, 1, New Date(2034, 3, 6)}}
                    ' The income rows (Sign 1) in February total 50 + 50 + 20 = 120, and the
                    ' expense rows total 100 + 100 = 200. Account 93403 has only a due row, dated
                    ' in March, outside the default period.
                    database.ExecuteNonQuery("INSERT INTO payments (OperType, Acct, PartnerID, Qtty, Mode, Sign, `Date`, UserID, ObjectID) " &
                                             "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)", r(0), r(1), r(2), r(3), r(4), r(5), r(6), user, shop)
                Next
                ' The flag is set only after every insert has run, so an exception leaves it false
                ' and the next call runs the whole set again.
                s_loaded = True
            End If
        End SyncLock
        Return database
    End Function

    ''' <summary>
    ''' The table and column names are spliced into the SQL text; only the searched value is bound
    ''' as a parameter, so callers pass fixed names.
    ''' </summary>
    Private Shared Function IdOf(database As Telbebex.Data.Database, table As String, column As String, value As String) As Integer
        Return CInt(database.ExecuteScalar("SELECT ID FROM " & table & " WHERE " & column & " = ?", value))
    End Function

    ''' <summary>
    ''' Walks from the runtime type up through its base types, trying an instance field and then a
    ''' property, public or not. GetField with NonPublic does not see private members declared in
    ''' base classes. If no type up to Object has the name, type becomes Nothing and the next
    ''' GetField call throws NullReferenceException.
    ''' </summary>
    Private Shared Function Field(Of T)(target As Object, name As String) As T
        Dim type As Type = target.GetType()
        Do
            Dim f As FieldInfo = type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If f IsNot Nothing Then Return CType(f.GetValue(target), T)
            Dim p As PropertyInfo = type.GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If p IsNot Nothing Then Return CType(p.GetValue(target), T)
            type = type.BaseType
        Loop
    End Function

    ''' <summary>
    ''' One diagram as VisualReport makes it (combo indexes as shown: for themes past the first two the category
    ''' and group lists start one entry later); its figures as "category|group" (or "category") = value.
    ''' </summary>
    Private Shared Function Diagram(theme As Integer, category As Integer, group As Integer, Optional isCount As Boolean = False,
                                    Optional fromDate As Date = Nothing, Optional toDate As Date = Nothing) As Dictionary(Of String, Double)
        ' Db makes sure the February rows exist before the viewer queries them.
        Dim database As Telbebex.Data.Database = Db()
        Using viewer As New BaseReportViewer(Nothing, database)
            ' A Date parameter left out is Nothing, that is 1 January of year 1, and that case
            ' falls back to the February bounds. An explicit 1 January 0001 would fall back the
            ' same way.
            viewer.CreateReportViewerObject(theme, category, group, isCount, False,
                                            If(fromDate = Nothing, DateFrom, fromDate), If(toDate = Nothing, DateTo, toDate), "Test diagram")
            ' The diagram's figures are read from the viewer's private "data" table rather than
            ' from the rendered report.
            Dim data As DataTable = Field(Of DataTable)(viewer, "data")
            Assert.True(data.Columns.Contains("Value") AndAlso data.Columns.Contains("Category"))
            Dim result As New Dictionary(Of String, Double)
            For Each row As DataRow In data.Rows
                Dim key As String = row("Category").ToString()
                ' The "Group" column appears only when the diagram is grouped; the key then
                ' becomes "category|group", for example "VR Apples|VR Client".
                If data.Columns.Contains("Group") Then key &= "|" & row("Group").ToString()
                ' Rows sharing a key are summed: two rows of 30 and 20 under one key give 50.
                result(key) = If(result.ContainsKey(key), result(key), 0) + CDbl(row("Value"))
            Next
            Return result
        End Using
    End Function

    ''' <summary>
    ''' Both sides are sorted by key, so the expected text may list figures in any order. Actual
    ''' values are formatted in the invariant culture, giving "50" rather than a locale form. Every
    ''' expected entry needs an "=", or Substring gets -1 and throws. The whole strings are
    ''' compared, so an extra or missing key fails.
    ''' </summary>
    Private Shared Sub AssertFigures(expected As String, actual As Dictionary(Of String, Double))
        Dim text As String = String.Join("; ", actual.OrderBy(Function(p) p.Key).Select(Function(p) p.Key & "=" & p.Value.ToString(Globalization.CultureInfo.InvariantCulture)))
        Dim want As String = String.Join("; ", expected.Split(";"c).Select(Function(s) s.Trim()).OrderBy(Function(s) s.Substring(0, s.IndexOf("="c))))
        Assert.Equal(want, text)
    End Sub

    <Fact>
    Public Sub SalesByGoodsPartnersLocationsUsersAndPeriod()
        ' Goods in money: quantity x sale price of the sales; in units: quantities.
        AssertFigures("VR Apples=50; VR Pears=20", Diagram(Sales, 0, -1))
        ' With isCount the quantities are summed instead: apples 3 + 2 = 5, pears 1.
        AssertFigures("VR Apples=5; VR Pears=1", Diagram(Sales, 0, -1, isCount:=True))
        ' Partners, locations, users: the sales' due payments.
        AssertFigures("VR Client=70", Diagram(Sales, 1, -1))
        AssertFigures("VR Shop=70", Diagram(Sales, 2, -1))
        AssertFigures("VR Maria=70", Diagram(Sales, 3, -1))
        ' Chronology: one bar per day.
        AssertFigures("6.2.34=50; 15.2.34=20", Diagram(Sales, 4, -1))
        ' The trailing empty group entry (7) is no grouping either.
        AssertFigures("VR Apples=50; VR Pears=20", Diagram(Sales, 0, 7))
    End Sub

    <Fact>
    Public Sub SalesGroupedByPartnersAndPeriods()
        ' For sales, group 2 is partners and group 1 is locations. Every sale has the same client
        ' and shop, so each good keeps its full total.
        AssertFigures("VR Apples|VR Client=50; VR Pears|VR Client=20", Diagram(Sales, 0, 2))
        AssertFigures("VR Apples|VR Shop=50; VR Pears|VR Shop=20", Diagram(Sales, 0, 1))
        ' By day, apples split into 3 x 10 = 30 on 6 February and 2 x 10 = 20 on 15 February.
        AssertFigures("VR Apples|6.2.34=30; VR Pears|6.2.34=20; VR Apples|15.2.34=20", Diagram(Sales, 0, 4))
        ' Weeks run Monday to Sunday, months are mm.yy.
        AssertFigures("VR Client|6.2.34 - 12.2.34=50; VR Client|13.2.34 - 19.2.34=20", Diagram(Sales, 1, 5))
        AssertFigures("VR Client|02.34=70", Diagram(Sales, 1, 6))
        ' Chronology by week and by month: the days summed per period.
        AssertFigures("6.2.34 - 12.2.34=50; 13.2.34 - 19.2.34=20", Diagram(Sales, 4, 5))
        AssertFigures("02.34=70", Diagram(Sales, 4, 6))
    End Sub

    <Fact>
    Public Sub IncomingGoodsAndPayments()
        ' Incoming counts the one delivery: 10 x 10 = 100 in money and 10 in units.
        AssertFigures("VR Apples=100", Diagram(Incoming, 0, -1))
        AssertFigures("VR Apples=10", Diagram(Incoming, 0, -1, isCount:=True))
        AssertFigures("VR Supplier=100", Diagram(Incoming, 1, -1))
        AssertFigures("1.2.34=100", Diagram(Incoming, 4, -1))
    End Sub

    <Fact>
    Public Sub PaymentsDuesProfitsAndExpenses()
        ' From the third theme on, category 0 is partners.
        AssertFigures("VR Client=50", Diagram(Payments, 0, -1))
        ' Only the client's paid income row of 50 shows. The supplier's paid 100 is an expense,
        ' and the due rows are left out.
        AssertFigures("VR Shop=50", Diagram(Payments, 1, -1))
        ' Due: the accounts with only their due row (93402).
        AssertFigures("VR Client=20", Diagram(Due, 0, -1))
        ' For due, category 3 is the chronology, one index earlier than for sales; group 4 below
        ' is weeks.
        AssertFigures("15.2.34=20", Diagram(Due, 3, -1))
        AssertFigures("13.2.34 - 19.2.34=20", Diagram(Due, 3, 4))
        ' The client's two unpaid accounts by day: one figure a day.
        AssertFigures("VR Client|15.2.34=20; VR Client|6.3.34=30", Diagram(Due, 0, 3, toDate:=New Date(2034, 3, 31)))
        ' Profits total: every income row; expenses: every expense row; profit: all rows.
        AssertFigures("VR Client=120", Diagram(ProfitsTotal, 0, -1))
        ' The total is the supplier's due and paid rows, 100 + 100.
        AssertFigures("VR Supplier=200", Diagram(Expenses, 0, -1))
        AssertFigures("VR Client=120; VR Supplier=200", Diagram(Profit, 0, -1))
        ' With category 2 (users) and group 5 (months), the figure is 120 + 200 = 320: the amounts
        ' of both signs are added.
        AssertFigures("VR Maria|02.34=320", Diagram(Profit, 2, 5))
    End Sub

    <Fact>
    Public Sub DatesLimitThePeriod()
        ' From 10 February only the sale on the 15th remains: 2 x 10 = 20.
        AssertFigures("VR Apples=20", Diagram(Sales, 0, -1, fromDate:=New Date(2034, 2, 10)))
        ' Up to 10 February only the sales of the 6th count: apples 30 and pears 20.
        AssertFigures("VR Apples=30; VR Pears=20", Diagram(Sales, 0, -1, toDate:=New Date(2034, 2, 10)))
    End Sub

    ' A diagram whose query fails, made by the viewer that showed one before: empty, not the last one's figures.
    <Fact>
    Public Sub FailedQueryAfterADiagramShowsNoFigures()
        ' Category 9 is past the end of the category list, so the second query fails. The table
        ' must then be empty rather than keep the two rows of the first diagram.
        Using viewer As New BaseReportViewer(Nothing, Db())
            viewer.CreateReportViewerObject(Sales, 0, -1, False, False, DateFrom, DateTo, "Sales")
            viewer.CreateReportViewerObject(Sales, 9, -1, False, False, DateFrom, DateTo, "No such category")
            Assert.Equal(0, Field(Of DataTable)(viewer, "data").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub DiagramRendersThroughItsDefinition()
        Using viewer As New BaseReportViewer(Nothing, Db())
            ' A grouped diagram (group 2) is expected to load the grouped report definition; the
            ' ungrouped one below loads the simple one.
            viewer.CreateReportViewerObject(Sales, 0, 2, False, True, DateFrom, DateTo, "Sales; Sum; Goods; Partners")
            Dim report As Microsoft.Reporting.WinForms.LocalReport = Field(Of Microsoft.Reporting.WinForms.ReportViewer)(viewer, "repViewer").LocalReport
            Assert.Equal("BaseReportWizard_Grouped.rdlc", report.ReportEmbeddedResource)
            ' The TEXT export is decoded as UTF-8 and searched for the report name, the data set
            ' name and a row of 50 for apples and the client.
            Dim text As String = System.Text.Encoding.UTF8.GetString(viewer.GetReportBytesArray("TEXT", "TEXT"))
            Assert.Contains("ReportName = Sales; Sum; Goods; Partners", text)
            Assert.Contains("[BaseReportObject_Single]", text)
            Assert.Matches("50 +VR Apples +VR Client", text)
            ' A PDF file begins with the bytes "%PDF".
            Assert.Equal("%PDF", System.Text.Encoding.ASCII.GetString(viewer.GetReportBytesArray("PDF", "PDF"), 0, 4))
        End Using
        Using viewer As New BaseReportViewer(Nothing, Db())
            viewer.CreateReportViewerObject(Sales, 4, -1, False, False, DateFrom, DateTo, "Chronology")
            Assert.Equal("BaseReportWizard_Simple.rdlc", Field(Of Microsoft.Reporting.WinForms.ReportViewer)(viewer, "repViewer").LocalReport.ReportEmbeddedResource)
        End Using
    End Sub

    ''' <summary>
    ''' The string indexer of a control collection returns Nothing when no direct child has that
    ''' name.
    ''' </summary>
    Private Shared Function Settings(form As VisualReport) As Control
        Return Field(Of Control)(form, "tpChoice").Controls("DiagramSettings")
    End Function

    Private Shared Sub SetDates(form As VisualReport)
        ' The dates are typed in the current culture's short date format.
        Dim dates As Control = Settings(form).Controls("groupBox")
        dates.Controls("tbDateFrom").Text = DateFrom.ToString("d")
        dates.Controls("tbDateTo").Text = DateTo.ToString("d")
    End Sub

    <Fact>
    Public Sub WindowMakesDiagramsZoomsAndExports()
        ' A fresh folder per run keeps exports from meeting older files. It is removed recursively
        ' at the end, but only if every assertion before it passes.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "visualreport-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Using form As New VisualReport(Nothing, Db())
            ' Showing the window and pumping messages lets its load and layout run before its
            ' controls are driven.
            form.Show()
            Application.DoEvents()
            Dim frame As Control = Settings(form)
            CType(frame.Controls("cmbThemes"), ComboBox).SelectedIndex = Sales
            CType(frame.Controls("cmbCategories"), ComboBox).SelectedIndex = 0
            SetDates(form)
            ' createReport makes the first diagram and addReport appends a second one, so the list
            ' below holds two.
            CType(frame.Controls("createReport"), Button).PerformClick()
            ' A second diagram: payments by partner.
            CType(frame.Controls("cmbThemes"), ComboBox).SelectedIndex = Payments
            CType(frame.Controls("cmbCategories"), ComboBox).SelectedIndex = 0
            CType(frame.Controls("addReport"), Button).PerformClick()
            Application.DoEvents()

            Dim diagrams As List(Of BaseReportViewer) = Field(Of List(Of BaseReportViewer))(form, "listDiagrams")
            Assert.Equal(2, diagrams.Count)
            ' The rendered figures are read from the text of the report viewer's first child
            ' control.
            Dim first As String = Field(Of Microsoft.Reporting.WinForms.ReportViewer)(diagrams(0), "repViewer").Controls(0).Text
            Assert.Matches("50 +VR Apples", first)
            Assert.Matches("20 +VR Pears", first)
            Dim second As String = Field(Of Microsoft.Reporting.WinForms.ReportViewer)(diagrams(1), "repViewer").Controls(0).Text
            Assert.Matches("50 +VR Client", second)
            ' Two diagrams sit side by side.
            Assert.Equal(diagrams(0).Width, diagrams(1).Left)

            ' Zoom 200% from the toolbar's drop-down menu reaches every diagram.
            Dim toolBar As ToolBar = Field(Of ToolBar)(form, "reportToolBar")
            ' Item 2 of the fourth button's drop-down menu is the 200% zoom.
            toolBar.Buttons(3).DropDownMenu.MenuItems(2).PerformClick()
            Assert.All(diagrams, Sub(d) Assert.Equal(200, Field(Of Microsoft.Reporting.WinForms.ReportViewer)(d, "repViewer").ZoomPercent))

            ' PDF export: one file per diagram.
            Dim pdf As String = Path.Combine(folder, "diagrams.pdf")
            ' ExportToPdf is private and is called through reflection. The first diagram goes to
            ' the given path and the second to "diagrams(1).pdf" beside it.
            GetType(VisualReport).GetMethod("ExportToPdf", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {pdf, "PDF", "PDF"})
            Assert.Equal("%PDF", System.Text.Encoding.ASCII.GetString(File.ReadAllBytes(pdf), 0, 4))
            Assert.True(File.Exists(Path.Combine(folder, "diagrams(1).pdf")))
            ' Image export: the diagrams stacked in one PNG.
            Dim png As String = Path.Combine(folder, "diagrams.png")
            GetType(VisualReport).GetMethod("ExportToImage", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {png, Imaging.ImageFormat.Png})
            ' Image.FromFile keeps the file open until the image is disposed. Disposing it here
            ' lets the folder be deleted below.
            Using picture As Image = Image.FromFile(png)
                ' Each diagram is drawn as 1170 by 827 pixels, so two diagrams stacked give 1170
                ' by 1654.
                Assert.Equal(1170, picture.Width)
                Assert.Equal(827 * 2, picture.Height)
            End Using
            form.Close()
        End Using
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Answers the next modal dialog (the print dialog, the save dialog) as a user would: types fileName into the
    ''' file-name box when given, then presses the dialog's accept button.
    ''' </summary>
    Private Shared Function AnswerDialog(owner As Form, Optional fileName As String = Nothing) As Timer
        ' A Windows Forms timer ticks on the UI thread, and it keeps ticking while a modal dialog
        ' runs its own message loop. It checks every 200 ms for the dialog opened by the invoked
        ' call.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       ' The owner, non-modal forms and forms without an accept
                                       ' button are passed over, leaving the dialog just opened.
                                       If open Is owner OrElse Not open.Modal OrElse open.AcceptButton Is Nothing Then Continue For
                                       ' The timer is stopped before acting, so it answers a
                                       ' single dialog.
                                       timer.Stop()
                                       If fileName IsNot Nothing Then
                                           ' The file-name box is taken to be the first editable
                                           ' drop-down combo box found; First throws if the dialog
                                           ' has none.
                                           Dim box As ComboBox = AllControls(open).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                           box.Text = fileName
                                       End If
                                       CType(open.AcceptButton, Button).PerformClick()
                                       Return
                                   Next
                               End Sub
        ' The caller disposes the returned timer after the blocking call returns, which also stops
        ' it if no dialog ever appeared.
        timer.Start()
        Return timer
    End Function

    Private Shared Function AllControls(parent As Control) As IEnumerable(Of Control)
        ' The controls are returned depth first: each control, then all of its descendants.
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    <Fact>
    Public Sub ToolbarExportsToExcelAndPrintsThroughTheDialogs()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "visualreport-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Using form As New VisualReport(Nothing, Db())
            form.Show()
            Application.DoEvents()
            Dim frame As Control = Settings(form)
            CType(frame.Controls("cmbThemes"), ComboBox).SelectedIndex = Sales
            CType(frame.Controls("cmbCategories"), ComboBox).SelectedIndex = 0
            SetDates(form)
            CType(frame.Controls("createReport"), Button).PerformClick()
            CType(frame.Controls("cmbThemes"), ComboBox).SelectedIndex = Due
            CType(frame.Controls("cmbCategories"), ComboBox).SelectedIndex = 0
            CType(frame.Controls("addReport"), Button).PerformClick()
            Dim toolBar As ToolBar = Field(Of ToolBar)(form, "reportToolBar")
            ' The toolbar handler is called directly with built event arguments, which stands in
            ' for clicking the button.
            Dim click As MethodInfo = GetType(VisualReport).GetMethod("ViewerToolbar_ButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic)

            ' Export (button 2) to an .xls: one sheet per diagram, through the Excel stand-in.
            Dim xls As String = Path.Combine(folder, "diagrams.xls")
            ' The timer has to be running before the invoke, because the invoke blocks while the
            ' save dialog is modal.
            Using AnswerDialog(form, xls)
                click.Invoke(form, {toolBar, New ToolBarButtonClickEventArgs(toolBar.Buttons(2))})
            End Using
            Assert.True(File.Exists(xls), "no " & xls)
            Using stream As New FileStream(xls, FileMode.Open, FileAccess.Read)
                Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook(stream)
                ' Each diagram becomes one sheet, and the second sheet's name gets the "(1)"
                ' suffix.
                Assert.Equal(2, book.NumberOfSheets)
                Assert.Equal("Diagram", book.GetSheetName(0))
                Assert.Equal("Diagram(1)", book.GetSheetName(1))
                Dim cells As New List(Of String)
                ' The second sheet holds the due diagram, whose only figure is the client's 20.
                For Each row As NPOI.SS.UserModel.IRow In book.GetSheetAt(1)
                    For Each cell As NPOI.SS.UserModel.ICell In row
                        cells.Add(cell.ToString())
                    Next
                Next
                Assert.Contains("VR Client", cells)
                Assert.Contains("20", cells)
            End Using
            ' The temporary workbook written in the temp folder must be gone once the export
            ' finishes.
            Assert.False(File.Exists(Path.Combine(Path.GetTempPath(), "TempMIReportFile.xls")))

            ' Export to .pdf through the same dialog.
            Dim pdf As String = Path.Combine(folder, "diagrams.pdf")
            Using AnswerDialog(form, pdf)
                click.Invoke(form, {toolBar, New ToolBarButtonClickEventArgs(toolBar.Buttons(2))})
            End Using
            ' The .pdf extension picks PDF export through the same dialog. The second diagram
            ' again lands in the "(1)" file.
            Assert.Equal("%PDF", System.Text.Encoding.ASCII.GetString(File.ReadAllBytes(pdf), 0, 4))
            Assert.True(File.Exists(Path.Combine(folder, "diagrams(1).pdf")))

            ' Print (button 1): the print dialog is answered with OK; with no printer installed the printing
            ' itself is skipped.
            If Drawing.Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
                Using AnswerDialog(form)
                    click.Invoke(form, {toolBar, New ToolBarButtonClickEventArgs(toolBar.Buttons(1))})
                End Using
            End If
            form.Close()
        End Using
        Directory.Delete(folder, True)
    End Sub

End Class
