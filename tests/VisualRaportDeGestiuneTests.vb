' Tests of Raport de gestiune (002 RaportDeGestiune, RaportDeGestiuneForm) on MariaDB rows: the stock figures of one
' location and date, the purchases and sales of the day, and the two price-change reports (revaluations, discounts).
Imports System.Data
Imports System.Reflection
Imports Telbebex.Common
Imports Telbebex.Reports
Imports Xunit

<Collection(TestDb.Collection)>
Public Class VisualRaportDeGestiuneTests

    ''' <summary>
    ''' Every operation row in these tests is dated relative to this day, some days before it or on
    ''' it.
    ''' </summary>
    Public Shared ReadOnly ReportDay As New Date(2033, 5, 10)

    ''' <summary>
    ''' s_lock guards s_objectID, which stays zero until the shared location is seeded and then
    ''' holds its ID for every test in the class.
    ''' </summary>
    Private Shared ReadOnly s_lock As New Object()
    Private Shared s_objectID As Integer

    ''' <summary>
    ''' A location of its own, rows inserted in date order (IDs grow with the date, as the report assumes):
    ''' before the day, prices 10 (apples) and 2 (boxes, packing type 8), a delivery of 20 apples and 50 boxes,
    ''' a sale of 5 apples; on the day a delivery of 10 apples (invoice 7), a new apple price 12, a sale of
    ''' 4 apples at 11 (a discount of 1 on the set price) and of 10 boxes at 2.
    ''' </summary>
    Public Shared Function ObjectID() As Integer
        ' The zero check and the seeding both sit inside the lock, so tests that run at the same
        ' time seed the location only once.
        SyncLock s_lock
            If s_objectID = 0 Then
                Dim db As Telbebex.Data.Database = TestDb.Open()
                db.ExecuteNonQuery("INSERT INTO objects (Code, Name, GroupID) VALUES ('RDG', 'RDG Gestiune', 1)")
                db.ExecuteNonQuery("INSERT INTO goods (Code, Name, Type) VALUES ('RDG1', 'RDG Mere', 0), ('RDG2', 'RDG Lazi', 8)")
                db.ExecuteNonQuery("INSERT INTO partners (Code, Company, GroupID) VALUES ('RDG1', 'RDG Client', 1), ('RDG2', 'RDG Furnizor', 1)")
                Dim obj As Integer = IdOf("objects", "Name", "RDG Gestiune")
                Dim apples As Integer = IdOf("goods", "Name", "RDG Mere")
                Dim boxes As Integer = IdOf("goods", "Name", "RDG Lazi")
                Dim client As Integer = IdOf("partners", "Company", "RDG Client")
                Dim supplier As Integer = IdOf("partners", "Company", "RDG Furnizor")
                ' Nine days before the report day. The three earlier rows fall on this date and
                ' the two days after it, all before the report day.
                Dim before As Date = ReportDay.AddDays(-9)
                ' OperType, Acct, GoodID, PartnerID, Qtty, Sign, PriceOut, Date
                Dim rows As Object()() = {
                    New Object() {100, 93301, apples, 0, 0.0, 0, 10.0, before},
                    New Object() {100, 93301, boxes, 0, 0.0, 0, 2.0, before},
                    New Object() {1, 93302, apples, supplier, 20.0, 1, 10.0, before.AddDays(1)},
                    New Object() {1, 93302, boxes, supplier, 50.0, 1, 2.0, before.AddDays(1)},
                    New Object() {2, 93303, apples, client, 5.0, -1, 10.0, before.AddDays(2)},
                    New Object() {1, 93304, apples, supplier, 10.0, 1, 10.0, ReportDay},
                    New Object() {100, 93305, apples, 0, 0.0, 0, 12.0, ReportDay},
                    New Object() {2, 93306, apples, client, 4.0, -1, 11.0, ReportDay},
                    New Object() {2, 93306, boxes, client, 10.0, -1, 2.0, ReportDay}}
                ' Each row is bound to the placeholders in order, with the location ID put into
                ' the fifth slot.
                For Each r As Object() In rows
                    db.ExecuteNonQuery("INSERT INTO operations (OperType, Acct, GoodID, PartnerID, ObjectID, OperatorID, UserID, Qtty, Sign, PriceOut, `Date`) " &
                                       "VALUES (?, ?, ?, ?, ?, 1, 1, ?, ?, ?, ?)", r(0), r(1), r(2), r(3), obj, r(4), r(5), r(6), r(7))
                Next
                ' A document matches operation rows by OperType and Acct. The invoice number is
                ' stored as zero-padded text and is later read back as 7.
                db.ExecuteNonQuery("INSERT INTO documents (OperType, Acct, InvoiceNumber, InvoiceDate) VALUES (1, 93304, '0000000007', ?)", ReportDay)
                db.ExecuteNonQuery("INSERT INTO documents (OperType, Acct, InvoiceNumber, InvoiceDate) VALUES (2, 93306, '0000000008', ?)", ReportDay)
                ' This ties user 9331 to the new location. The form test sets the same value as
                ' ActiveUserID.
                db.ExecuteNonQuery("INSERT INTO configuration (`Key`, Value, UserID) VALUES ('configkey47', ?, 9331)", obj)
                ' The ID is cached only after every insert has succeeded. If an insert throws, the
                ' next call seeds again, and the rows already inserted stay in the database.
                s_objectID = obj
            End If
            Return s_objectID
        End SyncLock
    End Function

    Private Shared Function IdOf(table As String, column As String, value As String) As Integer
        ' The table and column are joined into the SQL text, and only the value is passed as a
        ' parameter. Callers here pass only literal table and column names.
        Return CInt(TestDb.Open().ExecuteScalar("SELECT ID FROM " & table & " WHERE " & column & " = ?", value))
    End Function

    Private Shared Function Prepared() As RaportDeGestiune
        ' Each call builds and prepares a new report on the one shared location.
        Dim id As Integer = ObjectID()
        Dim report As New RaportDeGestiune(TestDb.Open())
        report.ObjectID = id
        report.ObjectName = "RDG Gestiune"
        ' The report time is 15:00, later than the midnight stamp carried by the day's rows.
        report.ReportDate = ReportDay.AddHours(15)
        ' Clearing the last error first means the assertion below sees only errors raised by this
        ' preparation.
        Telbebex.Controls.ErrorReport.LastError = Nothing
        report.PrepareReportData(False)
        ' The message stays empty on success; on failure it carries the error's source and text.
        Assert.True(Telbebex.Controls.ErrorReport.LastError Is Nothing, If(Telbebex.Controls.ErrorReport.LastError Is Nothing, "", Telbebex.Controls.ErrorReport.LastSource & ": " & Telbebex.Controls.ErrorReport.LastError.ToString()))
        Return report
    End Function

    <Fact>
    Public Sub StockFiguresOfTheLocationAndDay()
        ' Single also asserts that exactly one summary row exists.
        Dim model As RaportDeGestiuneModel = Prepared().BaseReportData.Single()
        Assert.Equal("Telbebex Ltd", model.CompanyName)
        Assert.Equal("BG123456789", model.TaxNumber)
        ' Start: 15 apples at 10, 50 boxes at 2. End: 21 apples at 12, 40 boxes at 2.
        Assert.Equal(150.0, model.StartDayBalanceItems, 6)
        Assert.Equal(100.0, model.StartDayBalanceItemsPacking, 6)
        Assert.Equal(252.0, model.EndDayBalanceItems, 6)
        Assert.Equal(80.0, model.EndDayBalanceItemsPacking, 6)
        ' 25 apples revalued from 10 to 12; 4 apples sold 1 under the set price.
        Assert.Equal(50.0, model.RevaluationItems, 6)
        Assert.Equal(-4.0, model.IncreaseDecreaseAmountItems, 6)
        ' The balance holds: start + purchases + revaluation + sales + discounts = end.
        Dim report As RaportDeGestiune = Prepared()
        Dim purchases As Double = report.PurchasesData.Sum(Function(o) o.BalanceItems)
        Dim sales As Double = report.SalesData.Sum(Function(o) o.BalanceItems)
        Assert.Equal(model.EndDayBalanceItems, model.StartDayBalanceItems + purchases + model.RevaluationItems + sales + model.IncreaseDecreaseAmountItems, 6)
    End Sub

    ''' <summary>
    ''' A location of its own with 10 apples set at 10; on the day 3 come in and 2 go out by transfer at 9: each
    ''' transfer's price gap balances its stock move.
    ''' </summary>
    <Fact>
    Public Sub TransfersBalanceTheirPriceGaps()
        ' This is called for its seeding side effect, because the apple goods and the client
        ' partner looked up below are created there.
        ObjectID()
        Dim db As Telbebex.Data.Database = TestDb.Open()
        db.ExecuteNonQuery("INSERT INTO objects (Code, Name, GroupID) VALUES ('RDT', 'RDT Transfers', 1)")
        Dim obj As Integer = IdOf("objects", "Name", "RDT Transfers")
        Dim apples As Integer = IdOf("goods", "Name", "RDG Mere")
        Dim client As Integer = IdOf("partners", "Company", "RDG Client")
        ' OperType, Acct, Qtty, Sign, PriceOut, Date
        For Each r As Object() In {New Object() {100, 93401, 0.0, 0, 10.0, ReportDay.AddDays(-9)},
                                   New Object() {1, 93402, 10.0, 1, 10.0, ReportDay.AddDays(-8)},
                                   New Object() {7, 93403, 3.0, 1, 9.0, ReportDay},
                                   New Object() {8, 93404, 2.0, -1, 9.0, ReportDay}}
            db.ExecuteNonQuery("INSERT INTO operations (OperType, Acct, GoodID, PartnerID, ObjectID, OperatorID, UserID, Qtty, Sign, PriceOut, `Date`) " &
                               "VALUES (?, ?, ?, ?, ?, 1, 1, ?, ?, ?, ?)", r(0), r(1), apples, client, obj, r(2), r(3), r(4), r(5))
        Next
        Dim report As New RaportDeGestiune(db)
        report.ObjectID = obj
        report.ObjectName = "RDT Transfers"
        report.ReportDate = ReportDay.AddHours(15)
        report.PrepareReportData(False)
        Dim model As RaportDeGestiuneModel = report.BaseReportData.Single()
        ' Start: 10 apples×10=100. End: 10+3−2=11 apples at the set price 10 gives 110.
        Assert.Equal(100.0, model.StartDayBalanceItems, 6)
        Assert.Equal(110.0, model.EndDayBalanceItems, 6)
        Dim purchases As Double = report.PurchasesData.Sum(Function(o) o.BalanceItems)
        Dim sales As Double = report.SalesData.Sum(Function(o) o.BalanceItems)
        ' The transfers move at 9 against a set price of 10, so the reported terms must absorb
        ' that gap of 1 per unit for the identity to hold.
        Assert.Equal(model.EndDayBalanceItems, model.StartDayBalanceItems + purchases + model.RevaluationItems + sales + model.IncreaseDecreaseAmountItems, 6)
    End Sub

    <Fact>
    Public Sub PurchasesAndSalesOfTheDay()
        Dim report As RaportDeGestiune = Prepared()
        Dim purchase As OperationModel = report.PurchasesData.Single()
        ' The operation number reported here is the Acct of the day's delivery.
        Assert.Equal(93304L, purchase.OperNumber)
        Assert.Equal(7L, purchase.InvoiceNumber)
        Assert.Equal("RDG Furnizor", purchase.PartnerName)
        ' 10 apples delivered at 10.
        Assert.Equal(100.0, purchase.BalanceItems, 6)
        Dim sale As OperationModel = report.SalesData.Single()
        Assert.Equal(93306L, sale.OperNumber)
        Assert.Equal("RDG Client", sale.PartnerName)
        ' Both lines of Acct 93306 fold into one sale. Apples give −4×11=−44 in the item total,
        ' and boxes give −10×2=−20 in the packing total.
        Assert.Equal(-44.0, sale.BalanceItems, 6)
        Assert.Equal(-20.0, sale.BalanceItemsPacking, 6)
    End Sub

    <Fact>
    Public Sub PriceChangeReports()
        Dim report As RaportDeGestiune = Prepared()
        ' Stoc initial: the new price of the day on the stock held before it.
        Dim revaluation As ItemAmountChangeModel = report.RevaluationsData.Single()
        Assert.True(revaluation.IsRevaluation)
        Assert.Equal("RDG Mere", revaluation.ItemName)
        ' 15 held before the day plus the 10 delivered that day, all taken from price 10 to 12.
        Assert.Equal(25.0, revaluation.QuantityItems, 6)
        Assert.Equal(10.0, revaluation.OldPriceItems, 6)
        Assert.Equal(12.0, revaluation.NewPriceItems, 6)
        Assert.Equal(50.0, revaluation.AmountGapItems, 6)
        ' Iesiri: the sale under the set price.
        Dim discount As ItemAmountChangeModel = report.DiscountsData.Single()
        Assert.False(discount.IsRevaluation)
        Assert.Equal(93306L, discount.OperNumber)
        ' The quantity carries the sale's sign. The old price is the day's set price 12, not the
        ' earlier 10.
        Assert.Equal(-4.0, discount.QuantityItems, 6)
        Assert.Equal(12.0, discount.OldPriceItems, 6)
        Assert.Equal(11.0, discount.NewPriceItems, 6)
        Assert.Equal(-4.0, discount.AmountGapItems, 6)
    End Sub

    <Fact>
    Public Sub NothingLoadedGivesOnePlaceholderRowEach()
        ' No location or date is set before preparing.
        Dim report As New RaportDeGestiune(TestDb.Open())
        report.PrepareReportData(True)
        Assert.Single(report.PurchasesData)
        Assert.Single(report.SalesData)
        Assert.True(report.RevaluationsData.Single().IsRevaluation)
        Assert.False(report.DiscountsData.Single().IsRevaluation)
    End Sub

    Private Shared Function Member(Of T)(form As Object, name As String) As T
        ' GetProperty, not GetField, is used, so each named control must be a property. An unknown
        ' name makes GetValue fail on Nothing.
        Return CType(form.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(form), T)
    End Function

    <Fact>
    Public Sub FormShowsTheReportsThroughTheViewer()
        Dim id As Integer = ObjectID()
        Dim db As Telbebex.Data.Database = TestDb.Open()
        ' 9331 matches the UserID of the configuration row seeded with the location.
        Dim config As New Telbebex.Setup.Configuration(db) With {.ActiveUserID = 9331}
        Using form As New RaportDeGestiuneForm(Nothing, db, config)
            form.Show()
            ' Pending messages are pumped so that the form's load work completes before its
            ' controls are read.
            Application.DoEvents()
            Dim objects As ComboBox = Member(Of ComboBox)(form, "mcb_Objects")
            ' The active user's location (configkey47) is preselected and locked.
            Assert.Equal(id, CInt(CType(objects.SelectedItem, ComboItem).Value))
            Assert.False(objects.Enabled)
            Member(Of DateTimePicker)(form, "dtp_date").Value = ReportDay
            Member(Of Button)(form, "mbtn_createReport").PerformClick()
            Application.DoEvents()

            Dim viewer As Microsoft.Reporting.WinForms.ReportViewer = Member(Of Microsoft.Reporting.WinForms.ReportViewer)(form, "m_report")
            ' The assertions below search the text of the viewer's first child control.
            Dim text As String = viewer.Controls(0).Text
            Assert.Equal("RaportDeGestiune.rdlc", viewer.LocalReport.ReportEmbeddedResource)
            Assert.DoesNotContain("definition not found", text)
            Assert.Contains("[Purchases]", text)
            Assert.Contains("RDG Furnizor", text)
            Assert.Contains("[Sales]", text)
            Assert.Contains("RDG Client", text)
            ' 252 is the end-of-day item balance worked out for this location.
            Assert.Contains("252", text)
            Assert.DoesNotContain("has not been supplied", text)

            ' Modificari stoc: the revaluations on the price-change definition.
            Member(Of RadioButton)(form, "mrbtn_modificariStoc").Checked = True
            Application.DoEvents()
            Assert.Equal("ProcesVerbalDeModificarePret.rdlc", viewer.LocalReport.ReportEmbeddedResource)
            text = viewer.Controls(0).Text
            Assert.Contains("[AmountChanges]", text)
            Assert.Contains("RDG Mere", text)
            ' The quantity 25 must directly follow the item name, separated only by whitespace.
            Assert.Matches("RDG Mere\s+25\s", text)

            ' Modificari iesiri: the discounts.
            Member(Of RadioButton)(form, "mrbtn_modificariIesiri").Checked = True
            Application.DoEvents()
            text = viewer.Controls(0).Text
            Assert.Contains("93306", text)
            Assert.DoesNotContain("has not been supplied", text)

            ' Export through the stand-in: a PDF of the rendering.
            Dim bytes As Byte() = viewer.LocalReport.Render("PDF", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Assert.Equal("%PDF", System.Text.Encoding.ASCII.GetString(bytes, 0, 4))
            ' The form is closed before the Using block disposes it.
            form.Close()
        End Using
    End Sub

End Class
