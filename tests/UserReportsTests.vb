' User reports: XML definitions (tests/UserReports/*.xml and the
' shipped 002_TelbebexReports/src/UsersReports/SalesByGoods.xml) opened the way the start's menu opens them:
' New MetaDocument(path, config) and ReportsLauncher.LaunchReport(document, path[, noFilters]). The filter dialog
' (UsersReportsFilterForm, shown with ShowDialog) is driven by a timer: its boxes are set as the pickers set them and
' OK is clicked; the result window (ReportsResultForm) is read and closed. Rows: UserReportsData (June 2033).
Imports System.Data
Imports System.IO
Imports System.Linq
Imports System.Windows.Forms
Imports Telbebex.Common
Imports Telbebex.Common.CommonModule
Imports Telbebex.Controls
Imports Telbebex.Reports
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Reports.UsersReports
Imports Xunit

''' <summary>The rows the user report tests read (IDs 9701.., documents 97001.., June and July 2033).</summary>
Public NotInheritable Class UserReportsData
    Private Shared ReadOnly s_lock As New Object()
    Private Shared s_loaded As Boolean

    Public Shared Function Db() As Telbebex.Data.Database
        Dim database As Telbebex.Data.Database = TestDb.Open()
        SyncLock s_lock
            If Not s_loaded Then
                TestDb.ExecuteScript(database, Rows)
                s_loaded = True
            End If
        End SyncLock
        Return database
    End Function

    ' Goods group 9701 'UR Drinks' (code 97) holds 9702 'UR Juices' (code 9701) and 9703 'UR Water' (code 9702).
    ' Sales (OperType 2): 97001 apple 10 x 2.5 Alpha North "UR morning"; 97002 orange 4 x 3 Beta North;
    ' 97003 apple 50 x 2.5 Alpha South; 97004 water 20 x 1 Alpha North; 97005 apple 7 x 2.5 Alpha North (July);
    ' 97007 orange 6 x 3 Alpha North; 97008 apple 2 x 2.5 Alpha North. 97006 is a delivery (OperType 1).
    Private Const Rows As String =
"INSERT INTO goodsgroups (ID, Name, Code) VALUES (9701, 'UR Drinks', '97'), (9702, 'UR Juices', '9701'), (9703, 'UR Water', '9702');
INSERT INTO goods (ID, Code, Name, GroupID, PriceOut1) VALUES (9701, 'UR-A', 'UR Apple juice', 9702, 2.5), (9702, 'UR-O', 'UR Orange juice', 9702, 3), (9703, 'UR-W', 'UR Still water', 9703, 1);
INSERT INTO partners (ID, Code, Company, MOL, GroupID) VALUES (9701, 'UR1', 'UR Alpha Ltd', 'Ann Alpha', 1), (9702, 'UR2', 'UR Beta Ltd', 'Bob Beta', 1);
INSERT INTO objects (ID, Code, Name, GroupID) VALUES (9701, 'URN', 'UR Shop North', 1), (9702, 'URS', 'UR Shop South', 1);
INSERT INTO users (ID, Code, Name, GroupID, UserLevel) VALUES (9701, 'URU', 'UR Seller', 1, 2);
INSERT INTO operations (OperType, Acct, GoodID, PartnerID, ObjectID, OperatorID, UserID, Qtty, Sign, PriceOut, Note, `Date`) VALUES
 (2, 97001, 9701, 9701, 9701, 9701, 9701, 10, -1, 2.5, 'UR morning', '2033-06-03 09:15:00'),
 (2, 97002, 9702, 9702, 9701, 9701, 9701, 4, -1, 3, NULL, '2033-06-05 10:00:00'),
 (2, 97003, 9701, 9701, 9702, 9701, 9701, 50, -1, 2.5, NULL, '2033-06-10 11:00:00'),
 (2, 97004, 9703, 9701, 9701, 9701, 9701, 20, -1, 1, NULL, '2033-06-12 12:00:00'),
 (2, 97005, 9701, 9701, 9701, 9701, 9701, 7, -1, 2.5, NULL, '2033-07-01 08:00:00'),
 (1, 97006, 9702, 9701, 9701, 9701, 9701, 100, 1, 0, NULL, '2033-06-15 08:00:00'),
 (2, 97007, 9702, 9701, 9701, 9701, 9701, 6, -1, 3, NULL, '2033-06-30 18:30:00'),
 (2, 97008, 9701, 9701, 9701, 9701, 9701, 2, -1, 2.5, NULL, '2033-06-21 13:00:00');
"

    ''' <summary>A definition of tests/UserReports.</summary>
    Public Shared Function Definition(fileName As String) As String
        Return Path.Combine(TestDb.RepositoryRoot, "tests", "UserReports", fileName)
    End Function

    ''' <summary>
    ''' A configuration on the test rows: user 9701 (no location of his own, so no box is locked), saved filters in a
    ''' folder of this test only, messages not shown.
    ''' </summary>
    Public Shared Function NewConfig() As Telbebex.Setup.Configuration
        Dim config As New Telbebex.Setup.Configuration(Db())
        config.ActiveUserID = 9701
        Telbebex.Setup.Config.Current = config
        Serialization.SerializationFolder = Path.Combine(Path.GetTempPath(), "telbebex-userreports-" & Guid.NewGuid().ToString("N"))
        MIMessageBox.Interactive = False
        MIMessageBox.LastText = Nothing
        ErrorReport.LastError = Nothing
        Return config
    End Function
End Class

''' <summary>
''' Drives LaunchReport: a timer fills the filter dialog once it is shown (setup) and clicks OK, then reads and closes
''' the result window.
''' </summary>
Public NotInheritable Class UserReportDriver
    Public Result As DataTable
    Public ResultCaption As String
    ''' <summary>Header texts of the result grid's visible columns, by column name.</summary>
    Public Headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>Names of the links in the result window's task pane.</summary>
    Public PaneLinks As New List(Of String)
    Public DialogShown As Boolean
    Public DialogText As String
    ''' <summary>The dialog's button the driver clicks after the setup.</summary>
    Public CloseWith As String = "btnOK"

    Private ReadOnly m_setup As Action(Of UsersReportsFilterForm)
    Private m_started As Date
    ' Windows already open when the run started (left by other tests) are not this run's.
    Private m_existing As New List(Of Form)

    Public Sub New(Optional setup As Action(Of UsersReportsFilterForm) = Nothing)
        m_setup = setup
    End Sub

    ''' <summary>Opens the definition as the start's menu does and runs it, with the dialog or without (noFilters).</summary>
    Public Shared Function Launch(launcher As ReportsLauncher, config As Telbebex.Setup.Configuration, path As String,
                                  Optional noFilters As Boolean = False, Optional setup As Action(Of UsersReportsFilterForm) = Nothing,
                                  Optional closeWith As String = "btnOK") As UserReportDriver
        Dim driver As New UserReportDriver(setup) With {.CloseWith = closeWith}
        driver.Run(Sub() launcher.LaunchReport(New MetaDocument(path, config), path, noFilters))
        Return driver
    End Function

    Public Sub Run(show As Action)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, AddressOf Tick
            m_started = Date.Now
            m_existing = Application.OpenForms.Cast(Of Form)().ToList()
            timer.Start()
            show()
            timer.Stop()
        End Using
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        If (Date.Now - m_started).TotalSeconds > 60 Then
            ' Give up: close whatever is open so the test ends (and fails on the missing result).
            CType(sender, Timer).Stop()
            For Each open As Form In Application.OpenForms.Cast(Of Form)().Except(m_existing).ToList()
                open.Close()
            Next
            Return
        End If
        For Each open As Form In Application.OpenForms.Cast(Of Form)().Except(m_existing).ToList()
            If Not open.Visible Then Continue For
            Dim resultForm As ReportsResultForm = TryCast(open, ReportsResultForm)
            If resultForm IsNot Nothing Then
                Dim viewer As MIDataGridViewer = CType(resultForm.Controls.Find("MiDataGridViewer1", True).First(), MIDataGridViewer)
                Dim view As DataView = TryCast(viewer.Grid.DataSource, DataView)
                If view IsNot Nothing Then Result = view.ToTable()
                For Each column As DataGridViewColumn In viewer.Grid.Columns
                    If column.Visible Then Headers(column.Name) = column.HeaderText
                Next
                For Each link As Control In viewer.TaskPane.Controls.Find("tfDynamic", True).SelectMany(Function(f) f.Controls.Cast(Of Control)())
                    PaneLinks.Add(link.Name)
                Next
                ResultCaption = resultForm.Text
                resultForm.Close()
                Return
            End If
            Dim dialog As UsersReportsFilterForm = TryCast(open, UsersReportsFilterForm)
            If dialog IsNot Nothing AndAlso Not DialogShown Then
                DialogShown = True
                DialogText = dialog.Text
                If m_setup IsNot Nothing Then m_setup(dialog)
                ' Clicked after this tick has returned: the timer does not tick again (into the result window's
                ' modal loop) while a tick of it runs.
                Dim ok As Button = CType(dialog.Controls.Find(CloseWith, True).First(), Button)
                dialog.BeginInvoke(New Action(AddressOf ok.PerformClick))
                Return
            End If
        Next
    End Sub

    ''' <summary>The data rows (without the totals row), in the order shown.</summary>
    Public Function Rows() As DataRow()
        Assert.True(Result IsNot Nothing, "no result window: " & If(ErrorReport.LastError?.ToString(), MIMessageBox.LastText))
        If Not Result.Columns.Contains("IsTotal") Then Return Result.Select()
        Return Result.Select("IsTotal = 0")
    End Function

    Public Function Totals() As DataRow
        Rows()
        Return Result.Select("IsTotal = 1").Single()
    End Function

    ' ---- the dialog's rows, found as the form finds them: an MIPanel per component, its Tag naming the component ----

    Public Shared Function Panels(dialog As UsersReportsFilterForm) As List(Of MIPanel)
        Dim layout As Control = dialog.Controls.Find("componentsLayoutPanel", True).First()
        Return layout.Controls.OfType(Of MIPanel)().ToList()
    End Function

    Public Shared Function Panel(dialog As UsersReportsFilterForm, name As String) As MIPanel
        Return Panels(dialog).Single(Function(p) CType(p.Tag, ComponentDetailsClass).Name = name)
    End Function

    ''' <summary>The inputs of a component's row in the order the form made them (the check box left out).</summary>
    Public Shared Function Inputs(dialog As UsersReportsFilterForm, name As String) As List(Of Control)
        Return Panel(dialog, name).Controls.Cast(Of Control)().Where(Function(c) Not TypeOf c Is MICheckBox).ToList()
    End Function

    ''' <summary>A date box as the calendar leaves it: the date shown, and kept in its Tag's Value.</summary>
    Public Shared Sub SetDate(box As Control, value As Date)
        box.Text = value.ToShortDateString()
        CType(box.Tag, ControlDetailsClass).Value = value.ToShortDateString()
    End Sub

    ''' <summary>A group box as the groups window leaves it: the path shown, the group code kept in its Tag's Value.</summary>
    Public Shared Sub SetGroup(box As Control, path As String, code As String)
        box.Text = path
        CType(box.Tag, ControlDetailsClass).Value = code
    End Sub

    Public Shared Sub SelectItem(box As Control, text As String)
        Dim combo As ComboBox = CType(box, ComboBox)
        Dim index As Integer = combo.FindStringExact(text)
        Assert.True(index >= 0, text & " is not in the list")
        combo.SelectedIndex = index
    End Sub
End Class

<Collection(TestDb.Collection)>
Public Class UserReportsTests

    Private Shared Function Acct(rows As IEnumerable(Of DataRow)) As Integer()
        Return rows.Select(Function(r) CInt(r("Acct"))).ToArray()
    End Function

    ''' <summary>SalesFiltered.xml's dialog: June 2033, juices, UR Alpha Ltd, UR Shop North, documents 97001-97010, at least 5.</summary>
    Private Shared Sub SetJuneJuicesOfAlphaNorth(dialog As UsersReportsFilterForm)
        Dim period = UserReportDriver.Inputs(dialog, "Period")
        UserReportDriver.SetDate(period(0), New Date(2033, 6, 1))
        UserReportDriver.SetDate(period(1), New Date(2033, 6, 30))
        UserReportDriver.SetGroup(UserReportDriver.Inputs(dialog, "Group")(0), "UR Drinks / UR Juices", "9701")
        UserReportDriver.Inputs(dialog, "Partner")(0).Text = "UR Alpha Ltd"
        UserReportDriver.SelectItem(UserReportDriver.Inputs(dialog, "Location")(0), "UR Shop North")
        Dim numbers = UserReportDriver.Inputs(dialog, "Acct")
        numbers(0).Text = "97001"
        numbers(1).Text = "97010"
        Dim qtty = UserReportDriver.Inputs(dialog, "Qtty")
        UserReportDriver.SelectItem(qtty(0), "at least")
        qtty(1).Text = "5"
        UserReportDriver.SelectItem(UserReportDriver.Inputs(dialog, "Kind")(0), "all")
    End Sub

    ' The dialog built from the definition, its values set, OK: the rows those values select, with the
    ' definition's column captions, totals and result command.
    <Fact>
    Public Sub DialogValuesSelectTheRows()
        Dim config = UserReportsData.NewConfig()
        Dim db = UserReportsData.Db()
        Dim launcher As New ReportsLauncher(db, db, config)
        Dim run = UserReportDriver.Launch(launcher, config, UserReportsData.Definition("SalesFiltered.xml"), setup:=AddressOf SetJuneJuicesOfAlphaNorth)

        Assert.True(run.DialogShown)
        Assert.Equal("UR sales by filter", run.DialogText)
        Assert.Equal("UR sales by filter", run.ResultCaption)
        Dim rows = run.Rows()
        ' 97002 is Beta's, 97003 South's, 97004 water, 97005 July's, 97006 a delivery, 97008 under 5.
        Assert.Equal({97001, 97007}, Acct(rows))
        Assert.Equal({"UR Apple juice", "UR Orange juice"}, rows.Select(Function(r) CStr(r("UrGood"))).ToArray())
        Assert.Equal(16.0, CDbl(run.Totals()("UrQtty")))
        Assert.Equal(43.0, CDbl(run.Totals()("UrTotal")))
        Assert.Equal("Item sold", run.Headers("UrGood"))
        Assert.Equal("Sum of sale", run.Headers("UrTotal"))
        Assert.Equal("Quantity sold", run.Headers("UrQtty"))
        Assert.Contains("llReprintOperation", run.PaneLinks)
        Assert.Null(ErrorReport.LastError)

        ' The history keeps the query that ran.
        Dim element As ReportElement = CType(launcher.ReportQueue.ToArray().Last(), ReportElement)
        Assert.Equal("UR sales by filter", element.Name)
        Assert.DoesNotContain("$", element.SQL)
        Assert.Contains("(p.Company LIKE 'UR Alpha Ltd')", element.SQL)
        Assert.Contains("(o.Acct >= 97001)", element.SQL)
    End Sub

    ' A combo item's own expression and a text box with a leading * (any beginning).
    <Fact>
    Public Sub ComboItemAndTextFilters()
        Dim config = UserReportsData.NewConfig()
        Dim db = UserReportsData.Db()
        Dim launcher As New ReportsLauncher(db, db, config)
        Dim run = UserReportDriver.Launch(launcher, config, UserReportsData.Definition("SalesFiltered.xml"), setup:=
            Sub(dialog)
                UserReportDriver.SelectItem(UserReportDriver.Inputs(dialog, "Kind")(0), "of 100 and more")
            End Sub)
        Assert.Equal({97003}, Acct(run.Rows()))

        run = UserReportDriver.Launch(launcher, config, UserReportsData.Definition("SalesFiltered.xml"), setup:=
            Sub(dialog)
                UserReportDriver.SelectItem(UserReportDriver.Inputs(dialog, "Kind")(0), "all")
                UserReportDriver.Inputs(dialog, "Note")(0).Text = "*morning"
            End Sub)
        Assert.Equal({97001}, Acct(run.Rows()))

        ' A quoted text is taken as text, whatever it holds: no sale has that note, so none is listed.
        run = UserReportDriver.Launch(launcher, config, UserReportsData.Definition("SalesFiltered.xml"), setup:=
            Sub(dialog) UserReportDriver.Inputs(dialog, "Note")(0).Text = "'\' OR 1=1) -- '")
        Assert.False(run.Result.Columns.Contains("Acct"), "sales listed")
        Assert.Null(ErrorReport.LastError)
    End Sub

    ' The values of the last OK are saved (report_SalesFiltered5.dat) and shown again the next time the dialog opens.
    <Fact>
    Public Sub SavedFilterValuesAreRestored()
        Dim config = UserReportsData.NewConfig()
        Dim db = UserReportsData.Db()
        Dim launcher As New ReportsLauncher(db, db, config)
        Dim path As String = UserReportsData.Definition("SalesFiltered.xml")
        UserReportDriver.Launch(launcher, config, path, setup:=AddressOf SetJuneJuicesOfAlphaNorth).Rows()
        Assert.True(File.Exists(Serialization.SerializationFolder & "\" & Serialization.SerializationIndex & "\report_SalesFiltered5.dat"))

        Dim seen As New Dictionary(Of String, String)
        Dim run = UserReportDriver.Launch(launcher, config, path, setup:=
            Sub(dialog)
                Dim period = UserReportDriver.Inputs(dialog, "Period")
                seen("from") = CStr(CType(period(0).Tag, ControlDetailsClass).Value)
                seen("to") = CStr(CType(period(1).Tag, ControlDetailsClass).Value)
                seen("group") = CStr(CType(UserReportDriver.Inputs(dialog, "Group")(0).Tag, ControlDetailsClass).Value)
                seen("groupText") = UserReportDriver.Inputs(dialog, "Group")(0).Text
                seen("partner") = UserReportDriver.Inputs(dialog, "Partner")(0).Text
                seen("location") = UserReportDriver.Inputs(dialog, "Location")(0).Text
                seen("acctFrom") = UserReportDriver.Inputs(dialog, "Acct")(0).Text
                seen("acctTo") = UserReportDriver.Inputs(dialog, "Acct")(1).Text
                seen("qttySign") = UserReportDriver.Inputs(dialog, "Qtty")(0).Text
                seen("qtty") = UserReportDriver.Inputs(dialog, "Qtty")(1).Text
            End Sub)

        Assert.Equal(New Date(2033, 6, 1), CDate(seen("from")))
        Assert.Equal(New Date(2033, 6, 30), CDate(seen("to")))
        Assert.Equal("9701", seen("group"))
        Assert.Equal("UR Drinks / UR Juices", seen("groupText"))
        Assert.Equal("UR Alpha Ltd", seen("partner"))
        Assert.Equal("UR Shop North", seen("location"))
        Assert.Equal("97001", seen("acctFrom"))
        Assert.Equal("97010", seen("acctTo"))
        Assert.Equal("at least", seen("qttySign"))
        Assert.Equal("5", seen("qtty"))
        ' Run with the restored values: the same rows.
        Assert.Equal({97001, 97007}, Acct(run.Rows()))
        Assert.Null(ErrorReport.LastError)
    End Sub

    ' A value holding "$" goes into the SQL as typed (the substitution does not take it for a component).
    <Fact>
    Public Sub ValuesMayHoldADollarSign()
        Dim config = UserReportsData.NewConfig()
        Dim document As New MetaDocument(UserReportsData.Definition("SalesFiltered.xml"), config)
        document.Component("Note").Value1 = "$5 off"
        document.Component("Partner").Value1 = "$Partner"
        Assert.True(document.GenerateSQL())
        Assert.Contains("AND (o.Note LIKE '$5 off')", document.FinalSQL)
        Assert.Contains("AND (p.Company LIKE '$Partner')", document.FinalSQL)
        Assert.Equal(0, UserReportsData.Db().ExecuteDataset(document.FinalSQL).Tables(0).Rows.Count)
        Assert.Null(ErrorReport.LastError)
    End Sub

    ' With every condition empty the WHERE goes, and the query keeps its texts as written.
    <Fact>
    Public Sub EmptyConditionsKeepTheQuerysTexts()
        Dim document As New MetaDocument(UserReportsData.Definition("SalesFiltered.xml"), UserReportsData.NewConfig())
        document.SQL = "SELECT o.Acct AS Acct, IF(o.OperType = 2, 'Sale', 'Delivery') AS UrKind FROM operations o INNER JOIN goods g ON g.ID = o.GoodID AND g.Code LIKE 'UR-%' where $Note order by o.Acct"
        Assert.True(document.GenerateSQL())
        Dim kinds = UserReportsData.Db().ExecuteDataset(document.FinalSQL).Tables(0).Select().Select(Function(r) CStr(r("UrKind")))
        Assert.Equal({"Sale", "Delivery"}, kinds.Distinct().ToArray())
    End Sub

    ' noFilters runs at once, with no dialog and no filter: every sale of the UR goods.
    <Fact>
    Public Sub WithoutFiltersRunsAtOnce()
        Dim config = UserReportsData.NewConfig()
        Dim db = UserReportsData.Db()
        Dim launcher As New ReportsLauncher(db, db, config)
        Dim run = UserReportDriver.Launch(launcher, config, UserReportsData.Definition("SalesFiltered.xml"), noFilters:=True,
                                          setup:=Sub(dialog) Assert.Fail("no dialog expected"))
        Assert.False(run.DialogShown)
        Assert.Equal({97001, 97002, 97003, 97004, 97005, 97007, 97008}, Acct(run.Rows()))
        Assert.Equal("UR sales by filter", run.ResultCaption)
        Assert.Equal(99.0, CDbl(run.Totals()("UrQtty")))
        Assert.Equal("Sum of sale", run.Headers("UrTotal"))
        Assert.Null(ErrorReport.LastError)
    End Sub

    ' Every TItemType kind builds its row; the values set go into the SQL and the query runs.
    <Fact>
    Public Sub EveryComponentKindBuildsItsFilter()
        Dim config = UserReportsData.NewConfig()
        Dim db = UserReportsData.Db()
        Dim launcher As New ReportsLauncher(db, db, config)
        Dim kinds As New Dictionary(Of String, TItemType)
        Dim unknown As New List(Of String)
        Dim run = UserReportDriver.Launch(launcher, config, UserReportsData.Definition("AllKinds.xml"), setup:=
            Sub(dialog)
                For Each p As MIPanel In UserReportDriver.Panels(dialog)
                    Dim details = CType(p.Tag, ComponentDetailsClass)
                    kinds(details.Name) = details.ItemType
                    If p.Controls.Count = 0 Then unknown.Add(details.Name)
                Next
                For Each l As Control In dialog.Controls.Find("componentsLayoutPanel", True).First().Controls
                    If TypeOf l Is MILabel AndAlso l.Text = "Unknown type" Then unknown.Add(l.Text)
                Next
                UserReportDriver.Inputs(dialog, "C0")(0).Text = "abc"
                UserReportDriver.SelectItem(UserReportDriver.Inputs(dialog, "C1")(0), "one")
                UserReportDriver.Inputs(dialog, "C2")(0).Text = "5"
                UserReportDriver.Inputs(dialog, "C3")(1).Text = "7"
                UserReportDriver.Inputs(dialog, "C4")(0).Text = "97001"
                UserReportDriver.SetDate(UserReportDriver.Inputs(dialog, "C5")(0), New Date(2033, 6, 1))
                UserReportDriver.Inputs(dialog, "C6")(0).Text = "UR-A"
                UserReportDriver.SetGroup(UserReportDriver.Inputs(dialog, "C8")(0), "UR Drinks", "97")
                UserReportDriver.Inputs(dialog, "C16")(0).Text = "URN"
                UserReportDriver.SelectItem(UserReportDriver.Inputs(dialog, "C19")(0), "UR Shop South")
                Dim dateTime = UserReportDriver.Inputs(dialog, "C21")
                UserReportDriver.SetDate(dateTime(0), New Date(2033, 6, 2))
                dateTime(2).Text = "08:30:00"
                UserReportDriver.Inputs(dialog, "C23")(0).Text = "07:00:00"
                UserReportDriver.SelectItem(UserReportDriver.Inputs(dialog, "C25")(0), "VAT 9%")
                UserReportDriver.SetGroup(UserReportDriver.Inputs(dialog, "C26")(0), "UR Drinks", "(goodsgroups.Code LIKE '97%')")
            End Sub)

        Assert.Empty(unknown)
        Assert.Equal(27, kinds.Count)
        For Each kind As TItemType In [Enum].GetValues(GetType(TItemType))
            Assert.Equal(kind, kinds("C" & CInt(kind)))
        Next
        Dim rows = run.Rows()
        Assert.Equal(1L, CLng(rows.Single()("UrCount")))
        ' C0's check box is ticked: its field puts its text in the result.
        Assert.Equal("abc", CStr(rows.Single()("UrText")))

        Dim sql As String = CType(launcher.ReportQueue.ToArray().Last(), ReportElement).SQL
        Assert.DoesNotContain("$", sql)
        Assert.Contains("AND ('abc' = 'abc')", sql)
        Assert.Contains("AND (1 = 1)", sql)
        Assert.Contains("AND (5 >= 0)", sql)
        Assert.Contains("AND (7 = 7)", sql)
        Assert.Contains("AND (97001 >= 0)", sql)
        Assert.Contains("AND ('2033-06-01' IS NOT NULL)", sql)
        Assert.Contains("AND ('UR-A' IS NOT NULL)", sql)
        Assert.Contains("AND ('97' IS NOT NULL)", sql)
        Assert.Contains("AND ('URN' IS NOT NULL)", sql)
        Assert.Contains("AND ('UR Shop South' IS NOT NULL)", sql)
        Assert.Contains("AND ('2033-06-02 08:30:00' IS NOT NULL)", sql)
        Assert.Contains("AND ('07:00:00' IS NOT NULL)", sql)
        Assert.Contains("AND ('23:59:59' IS NOT NULL)", sql)
        Assert.Contains("AND (" & Date.Now.Year & " > 2000)", sql)
        Assert.Contains("AND ('VAT 9%' IS NOT NULL)", sql.Replace("\%", "%"))
        Assert.Contains("AND EXISTS (SELECT 1 FROM goodsgroups WHERE (goodsgroups.Code LIKE '97%'))", sql)
        Assert.Contains("AND ('" & Date.Now.ToString("yyyy-MM-dd") & "' IS NOT NULL)", sql)
        Assert.Null(ErrorReport.LastError)
    End Sub

    ' A user tied to a location (NomenclatureData's Employee) finds the location group box locked to that location's
    ' group (code 93); the code goes into the SQL, the first time and when the saved values are restored.
    <Fact>
    Public Sub LockedLocationGroupKeepsItsCode()
        NomenclatureData.Db()
        Dim config = UserReportsData.NewConfig()
        config.ActiveUserID = NomenclatureData.EmployeeID
        Dim db = UserReportsData.Db()
        Dim launcher As New ReportsLauncher(db, db, config)
        For Each time As Integer In {1, 2}
            UserReportDriver.Launch(launcher, config, UserReportsData.Definition("AllKinds.xml"), setup:=
                Sub(dialog) Assert.False(UserReportDriver.Inputs(dialog, "C18")(0).Enabled)).Rows()
            Assert.Contains("AND ('93' IS NOT NULL)", CType(launcher.ReportQueue.ToArray().Last(), ReportElement).SQL)
        Next
        Assert.Null(ErrorReport.LastError)
    End Sub

    ' A definition with a user number list runs only on an installation whose user number is in it. Nothing sets
    ' that number here (CommonModule.UserNumber stays 0), so the definition is refused: it is not read, the user is
    ' told, and nothing runs.
    <Fact>
    Public Sub RestrictedDefinitionIsRefused()
        Dim config = UserReportsData.NewConfig()
        Dim db = UserReportsData.Db()
        Dim path As String = UserReportsData.Definition("Restricted.xml")
        Dim document As New MetaDocument(path, config)
        Assert.Equal(String.Empty, document.Caption)
        Assert.Equal(String.Empty, document.SQL)
        Assert.Equal(String.Format(Telbebex.Resources.Dictionary.GetResource("strUserReportRestriction"), "Another vendor"), MIMessageBox.LastText)
        Assert.False(ChechForUserNumberCompability("12345, 20000-20010"))

        Dim launcher As New ReportsLauncher(db, db, config)
        ' (Should the launcher still show a dialog for the unread definition, it has nothing to ask: Cancel.)
        Dim run = UserReportDriver.Launch(launcher, config, path, closeWith:="btnCancel")
        Assert.Null(run.Result)
        Assert.Equal(0, launcher.ReportQueue.Count)
        ErrorReport.LastError = Nothing
        run = UserReportDriver.Launch(launcher, config, path, noFilters:=True)
        Assert.Null(run.Result)
        Assert.Equal(0, launcher.ReportQueue.Count)
        ' The empty document makes no query, and no error either.
        Assert.Null(ErrorReport.LastError)
    End Sub

    ' An encrypted *.mur definition can't be read here (its cipher is not in the code): opening it says so.
    <Fact>
    Public Sub EncryptedDefinitionCannotBeRead()
        Dim config = UserReportsData.NewConfig()
        Dim db = UserReportsData.Db()
        Dim path As String = UserReportsData.Definition("Encrypted.mur")
        Dim document As New MetaDocument(path, config)
        Assert.Equal(String.Empty, document.Caption)
        Assert.IsType(Of NotSupportedException)(ErrorReport.LastError)
        Assert.Contains("can't be read", ErrorReport.LastError.Message)

        Dim launcher As New ReportsLauncher(db, db, config)
        ' (Should the launcher still show a dialog for the unread definition, it has nothing to ask: Cancel.)
        Dim run = UserReportDriver.Launch(launcher, config, path, closeWith:="btnCancel")
        Assert.Null(run.Result)
        Assert.Equal(0, launcher.ReportQueue.Count)
    End Sub

    ' The shipped definition, copied by the build into the user-reports folder beside the program
    ' (ApplicationPath\UsersReports, here beside the test assembly) and found there as the start's menu finds it, runs
    ' both ways.
    <Fact>
    Public Sub ShippedDefinitionRunsFromTheUserReportsFolder()
        Dim config = UserReportsData.NewConfig()
        Dim db = UserReportsData.Db()
        config.ApplicationPath = AppDomain.CurrentDomain.BaseDirectory
        Dim folder As String = Path.Combine(config.ApplicationPath, "UsersReports")
        Dim found As String = Directory.GetFiles(folder, "*.xml").Single(Function(f) Path.GetFileName(f) = "SalesByGoods.xml")
        Dim launcher As New ReportsLauncher(db, db, config)

        Dim run = UserReportDriver.Launch(launcher, config, found, setup:=
            Sub(dialog)
                Dim period = UserReportDriver.Inputs(dialog, "Period")
                UserReportDriver.SetDate(period(0), New Date(2033, 6, 1))
                UserReportDriver.SetDate(period(1), New Date(2033, 6, 30))
                UserReportDriver.Inputs(dialog, "Partner")(0).Text = "UR Alpha Ltd"
            End Sub)
        Assert.Equal("Sales by goods", run.DialogText)
        Dim rows = run.Rows()
        ' Alpha's June sales: apple juice 97001, 97003, 97008; orange juice 97007; water 97004.
        Assert.Equal({"UR Apple juice", "UR Orange juice", "UR Still water"}, rows.Select(Function(r) CStr(r("SbgGood"))).ToArray())
        Assert.Equal({62.0, 6.0, 20.0}, rows.Select(Function(r) CDbl(r("SbgQtty"))).ToArray())
        Assert.Equal({155.0, 18.0, 20.0}, rows.Select(Function(r) CDbl(r("SbgSum"))).ToArray())
        Assert.Equal("Quantity sold", run.Headers("SbgQtty"))

        run = UserReportDriver.Launch(launcher, config, found, noFilters:=True)
        Assert.False(run.DialogShown)
        Dim mine = run.Rows().Where(Function(r) CStr(r("SbgCode")).StartsWith("UR-")).ToArray()
        Assert.Equal({"UR-A", "UR-O", "UR-W"}, mine.Select(Function(r) CStr(r("SbgCode"))).ToArray())
        Assert.Equal({69.0, 10.0, 20.0}, mine.Select(Function(r) CDbl(r("SbgQtty"))).ToArray())
        Assert.Null(ErrorReport.LastError)
    End Sub

End Class
