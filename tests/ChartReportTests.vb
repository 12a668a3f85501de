' Tests of the chart reports window (002 ChartReport with its definitions): the shipped definition's four charts filled
' from MariaDB rows with the window's filters applied, and the user level that decides which definitions are listed.
' ChartReport reads its definitions from the ChartReports folder beside the program (Application.StartupPath); the
' tests put their files there for the time of the test and take them away after.
Imports System.IO
Imports System.Reflection
Imports Telbebex.Common
Imports Telbebex.Reports
Imports Xunit
Imports Charting = System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' The class joins the shared database collection, so its tests never run beside other tests that
''' use that database.
''' </summary>
<Collection(TestDb.Collection)>
Public Class ChartReportTests

    ''' <summary>
    ''' The period typed into the window by default: documents 77001 to 77004 fall inside it, and
    ''' the later sale 77006 falls outside it.
    ''' </summary>
    Public Shared ReadOnly DateFrom As New Date(2036, 7, 1)
    Public Shared ReadOnly DateTo As New Date(2036, 7, 31)

    ''' <summary>
    ''' s_lock and s_loaded make the INSERT statements of Rows run at most once per test run,
    ''' however many tests call Db.
    ''' </summary>
    Private Shared ReadOnly s_lock As New Object()
    Private Shared s_loaded As Boolean

    ''' <summary>
    ''' Sales in July 2036 (rows IDs 77xx): document 77001 (07-02, Alpha, North, seller One) Water 10 x 2 and Bread
    ''' 5 x 3; 77002 (07-03, Beta, South, Two) Juice 4 x 6; 77003 (07-03, Beta, North, One) Water 3 x 2; 77004 (07-04,
    ''' Alpha, South, Two) Bread 2 x 3. Not counted: a delivery (77005) and a sale in August (77006). Water and Juice
    ''' are in goods group 7701, Bread in 7702; Alpha is in partners group 7701. Seller One has user level 0, Two 1.
    ''' </summary>
    Private Const Rows As String =
        "INSERT INTO goodsgroups (ID, Name, Code) VALUES (7701, 'Chart drinks', '7701'), (7702, 'Chart food', '7702');" & vbLf &
        "INSERT INTO partnersgroups (ID, Name, Code) VALUES (7701, 'Chart key clients', '7701');" & vbLf &
        "INSERT INTO goods (ID, Code, Name, GroupID) VALUES (7701, 'CW', 'Chart Water', 7701), (7702, 'CJ', 'Chart Juice', 7701), (7703, 'CB', 'Chart Bread', 7702);" & vbLf &
        "INSERT INTO partners (ID, Code, Company, GroupID) VALUES (7701, 'CA', 'Chart Alpha Ltd', 7701), (7702, 'CB', 'Chart Beta Ltd', 1);" & vbLf &
        "INSERT INTO objects (ID, Code, Name, GroupID) VALUES (7701, 'CN', 'Chart Shop North', 1), (7702, 'CS', 'Chart Shop South', 1);" & vbLf &
        "INSERT INTO users (ID, Code, Name, GroupID, UserLevel) VALUES (7701, 'C1', 'Chart Seller One', 1, 0), (7702, 'C2', 'Chart Seller Two', 1, 1);" & vbLf &
        "INSERT INTO operations (OperType, Acct, GoodID, PartnerID, ObjectID, OperatorID, UserID, Qtty, Sign, PriceOut, `Date`) VALUES " &
        "(2, 77001, 7701, 7701, 7701, 7701, 7701, 10, -1, 2, '2036-07-02'), " &
        "(2, 77001, 7703, 7701, 7701, 7701, 7701, 5, -1, 3, '2036-07-02'), " &
        "(2, 77002, 7702, 7702, 7702, 7702, 7702, 4, -1, 6, '2036-07-03'), " &
        "(2, 77003, 7701, 7702, 7701, 7701, 7701, 3, -1, 2, '2036-07-03'), " &
        "(2, 77004, 7703, 7701, 7702, 7702, 7702, 2, -1, 3, '2036-07-04'), " &
        "(1, 77005, 7701, 7702, 7701, 7701, 7701, 100, 1, 5, '2036-07-04'), " &
        "(2, 77006, 7702, 7701, 7701, 7701, 7701, 50, -1, 1, '2036-08-10');"

    ''' <summary>
    ''' Opens a new database object on each call, but loads the rows only on the first call.
    ''' </summary>
    Private Shared Function Db() As Telbebex.Data.Database
        Dim database As Telbebex.Data.Database = TestDb.Open()
        SyncLock s_lock
            If Not s_loaded Then
                ' Splitting on a semicolon followed by a line feed gives one statement per line.
                ' The last statement keeps its closing semicolon because no line feed follows it,
                ' and blank pieces are skipped.
                For Each statement As String In Rows.Split({";" & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    If statement.Trim().Length > 0 Then database.ExecuteNonQuery(statement)
                Next
                ' The flag is set only after every statement has run. If an INSERT fails, it stays
                ' False and the next call runs the statements again from the first.
                s_loaded = True
            End If
        End SyncLock
        Return database
    End Function

    ''' <summary>A private member of the window: a WithEvents variable (a property) or a plain field.</summary>
    Private Shared Function Member(Of T)(form As Object, name As String) As T
        Const flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        ' The property is tried first because a WithEvents variable is reached through a property,
        ' while a plain field has none. If neither exists, GetField returns Nothing and the call
        ' fails with a NullReferenceException, and CType throws if the value is not a T.
        Dim p As PropertyInfo = form.GetType().GetProperty(name, flags)
        If p IsNot Nothing Then Return CType(p.GetValue(form), T)
        Return CType(form.GetType().GetField(name, flags).GetValue(form), T)
    End Function

    ''' <summary>Puts definition files into the ChartReports folder beside the program for the time of the test.</summary>
    Private NotInheritable Class Definitions
        Implements IDisposable

        ''' <summary>
        ''' The folder the window reads its definitions from. m_created records whether this
        ''' instance had to create it, so Dispose removes only a folder it made, and only once that
        ''' folder is empty.
        ''' </summary>
        Private ReadOnly m_folder As String = Path.Combine(Application.StartupPath, "ChartReports")
        Private ReadOnly m_created As Boolean
        Private ReadOnly m_files As New List(Of String)

        Public Sub New(ParamArray files As KeyValuePair(Of String, String)())
            If Not Directory.Exists(m_folder) Then
                Directory.CreateDirectory(m_folder)
                m_created = True
            End If
            For Each f In files
                ' Each file is named 'ChartTest_' plus the key, so the Sales key becomes
                ' ChartTest_Sales.xml. It is overwritten only if a file with that same prefixed
                ' name is already there.
                Dim fileName As String = Path.Combine(m_folder, "ChartTest_" & f.Key & ".xml")
                File.WriteAllText(fileName, f.Value)
                m_files.Add(fileName)
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each f In m_files
                File.Delete(f)
            Next
            ' Files are deleted before the emptiness check. A Definitions nested in another finds
            ' the folder already there, so it leaves the folder for the outer one to remove.
            If m_created AndAlso Not Directory.EnumerateFileSystemEntries(m_folder).Any() Then Directory.Delete(m_folder)
        End Sub
    End Class

    ''' <summary>
    ''' Reads the Sales definition from the repository's report sources, so the tests chart with
    ''' that same file.
    ''' </summary>
    Private Shared Function ShippedDefinition() As KeyValuePair(Of String, String)
        Return New KeyValuePair(Of String, String)("Sales", File.ReadAllText(
            Path.Combine(TestDb.RepositoryRoot, "002_TelbebexReports", "src", "ChartReports", "Sales.xml")))
    End Function

    ''' <summary>
    ''' Builds a one-chart definition whose key is the caption without spaces ('Level any' gives
    ''' LevelAny). UserLevel is written only when a value is given, which is how 'Level any' gets no
    ''' level. WHERE 1 = 1 gives whatever replaces $Filter a condition to follow.
    ''' </summary>
    Private Shared Function Definition(caption As String, userLevel As Integer?) As KeyValuePair(Of String, String)
        Return New KeyValuePair(Of String, String)(caption.Replace(" ", ""),
            "<?xml version=""1.0"" encoding=""utf-8""?><Report><Caption>" & caption & "</Caption>" &
            If(userLevel.HasValue, "<UserLevel>" & userLevel.Value & "</UserLevel>", "") &
            "<Charts><Chart><ChartName>One</ChartName><ChartType>Column</ChartType>" &
            "<SQL>SELECT Name, ID FROM users WHERE 1 = 1 $Filter</SQL></Chart></Charts></Report>")
    End Function

    ''' <summary>
    ''' Opens the window as an MDI child for the active user, picks the report of the caption, lets setUp choose the
    ''' filters, presses Create and waits until every chart is drawn, then runs drawn when given. Returns the four
    ''' charts' points as "label=value" lists.
    ''' </summary>
    Private Shared Function Run(caption As String, setUp As Action(Of ChartReport), Optional drawn As Action(Of ChartReport) = Nothing) As List(Of String())
        Dim database As Telbebex.Data.Database = Db()
        Dim config As New Telbebex.Setup.Configuration(database)
        ' User 1 is expected, by DefinitionsAboveTheUsersLevelAreNotListed, to see definitions up
        ' to level 2, so Sales and the test definitions without a level are listed for these runs.
        config.ActiveUserID = 1
        ' Every run writes the Sales definition for its own duration. A test that needs more
        ' definitions wraps Run in a Definitions of its own.
        Using parent As New Form With {.IsMdiContainer = True, .Size = New Size(1200, 800)}, files As New Definitions(ShippedDefinition())
            parent.Show()
            Dim form As New ChartReport(parent, database, Color.FromArgb(177, 179, 200), config)
            form.Show()
            ' Pumping messages after Show lets the window finish loading before it is checked as
            ' an MDI child of parent.
            Application.DoEvents()
            Assert.True(form.IsMdiChild)
            Dim reports As ComboBox = Member(Of ComboBox)(form, "cmbReports")
            ' Single throws unless exactly one listed item has the caption, so a missing or
            ' duplicated definition fails here.
            reports.SelectedItem = reports.Items.Cast(Of ComboItem)().Single(Function(c) c.Name = caption)
            Member(Of TextBox)(form, "tbDateFrom").Text = DateFrom.ToShortDateString()
            Member(Of TextBox)(form, "tbDateTo").Text = DateTo.ToShortDateString()
            ' setUp runs after the default period is typed, so a test's own dates replace it.
            setUp(form)
            Application.DoEvents()
            Dim create As Button = Member(Of Button)(form, "btnCreateReport")
            create.PerformClick()
            ' Create counts as finished only when the button is enabled again and setChartDataTask
            ' exists and has completed. The task can be Nothing until the click starts it. Each
            ' pass pumps messages so the window can progress, and the wait fails after 60 seconds.
            Dim started As DateTime = DateTime.Now
            Do
                Application.DoEvents()
                Threading.Thread.Sleep(20)
                Dim task As Task = Member(Of Task)(form, "setChartDataTask")
                If create.Enabled AndAlso task IsNot Nothing AndAlso task.IsCompleted Then
                    ' A fault inside the task would otherwise pass unnoticed, so its exception
                    ' must be Nothing.
                    Assert.Null(task.Exception)
                    Exit Do
                End If
                If (DateTime.Now - started).TotalSeconds > 60 Then Throw New TimeoutException("the charts were not drawn")
            Loop
            If drawn IsNot Nothing Then drawn(form)
            Dim result As New List(Of String())
            For Each chart As Charting.Chart In Member(Of Charting.Chart())(form, "chartControls")
                ' Only the first series of each chart is read. Values use the invariant culture,
                ' so 26 prints as '26' and a fraction would print with a point on any machine.
                result.Add(chart.Series(0).Points.Select(Function(p) p.AxisLabel & "=" & p.YValues(0).ToString(Globalization.CultureInfo.InvariantCulture)).ToArray())
            Next
            ' Closing and pumping messages before the Using ends lets the child window finish
            ' closing while parent still exists.
            form.Close()
            Application.DoEvents()
            Return result
        End Using
    End Function

    ''' <summary>
    ''' Every item whose Name matches is unchecked, not just the first. Other items keep their
    ''' state, and the items still checked form the filter.
    ''' </summary>
    Private Shared Sub Uncheck(form As ChartReport, box As String, name As String)
        Dim combo As Telbebex.Controls.MICheckedComboBox = Member(Of Telbebex.Controls.MICheckedComboBox)(form, box)
        For i = 0 To combo.Items.Count - 1
            If CType(combo.Items(i), ComboItem).Name = name Then combo.SetItemChecked(i, False, True)
        Next
    End Sub

    ''' <summary>The subquery the group picker (F4) leaves in the goods / partners filter box for one group code.</summary>
    Private Shared Sub ChooseGroup(form As ChartReport, box As String, code As String)
        ' Any box other than tbGoodsFilter gets the partners query. The group condition is
        ' appended to a query joining items to their groups. The result goes into the box's Tag,
        ' not its Text.
        Dim goods As Boolean = box = "tbGoodsFilter"
        Dim condition As String = Telbebex.Nomenclatures.NomenclatureGroups.Condition(
            If(goods, enNomencGroups.good, enNomencGroups.partner), {code}).Replace("-", "")
        Member(Of TextBox)(form, box).Tag = If(goods,
            "SELECT Goods.ID FROM Goods, GoodsGroups WHERE Goods.GroupID = GoodsGroups.ID AND ",
            "SELECT Partners.ID FROM Partners, PartnersGroups WHERE Partners.GroupID = PartnersGroups.ID AND ") & condition
    End Sub

    ''' <summary>
    ''' The four charts come in this order: goods, partners, days, locations. Each list is compared
    ''' in order, so the order of the points matters too.
    ''' </summary>
    Private Shared Sub AssertCharts(charts As List(Of String()), goods As String(), partners As String(), days As String(), locations As String())
        Assert.Equal(goods, charts(0))
        Assert.Equal(partners, charts(1))
        Assert.Equal(days, charts(2))
        Assert.Equal(locations, charts(3))
    End Sub

    <Fact>
    Public Sub ShippedDefinitionChartsTheSalesOfThePeriod()
        ' Each value is the sum of Qtty × PriceOut over the kept rows. Water is 10×2 + 3×2 = 26,
        ' Juice 4×6 = 24, Bread 5×3 + 2×3 = 21, and Alpha 20 + 15 + 6 = 41. The delivery 77005 and
        ' the later sale 77006 add nothing.
        AssertCharts(Run("Sales", Sub(f)
                                  End Sub),
                     {"Chart Water=26", "Chart Juice=24", "Chart Bread=21"},
                     {"Chart Alpha Ltd=41", "Chart Beta Ltd=30"},
                     {"2036-07-02=35", "2036-07-03=30", "2036-07-04=6"},
                     {"Chart Shop North=41", "Chart Shop South=30"})
    End Sub

    <Fact>
    Public Sub DateFilterNarrowsThePeriod()
        AssertCharts(Run("Sales", Sub(f)
                                      ' Only 77002 and 77003 fall on this day. They give Juice 24
                                      ' and Water 3×2 = 6, both to Beta, with 24 from South and 6
                                      ' from North.
                                      Member(Of TextBox)(f, "tbDateFrom").Text = New Date(2036, 7, 3).ToShortDateString()
                                      Member(Of TextBox)(f, "tbDateTo").Text = New Date(2036, 7, 3).ToShortDateString()
                                  End Sub),
                     {"Chart Juice=24", "Chart Water=6"},
                     {"Chart Beta Ltd=30"},
                     {"2036-07-03=30"},
                     {"Chart Shop South=24", "Chart Shop North=6"})
    End Sub

    <Fact>
    Public Sub UserFilterKeepsTheCheckedUsers()
        ' Without seller Two's documents 77002 and 77004, only 77001 and 77003 remain. So Bread is
        ' 15, and Beta gets only Water 6.
        AssertCharts(Run("Sales", Sub(f) Uncheck(f, "ccbUsersFilter", "Chart Seller Two")),
                     {"Chart Water=26", "Chart Bread=15"},
                     {"Chart Alpha Ltd=35", "Chart Beta Ltd=6"},
                     {"2036-07-02=35", "2036-07-03=6"},
                     {"Chart Shop North=41"})
    End Sub

    <Fact>
    Public Sub LocationFilterKeepsTheCheckedLocations()
        ' Unchecking North leaves 77002 (Juice 24 to Beta) and 77004 (Bread 6 to Alpha), both from
        ' South.
        AssertCharts(Run("Sales", Sub(f) Uncheck(f, "ccbObjectsFilter", "Chart Shop North")),
                     {"Chart Juice=24", "Chart Bread=6"},
                     {"Chart Beta Ltd=24", "Chart Alpha Ltd=6"},
                     {"2036-07-03=24", "2036-07-04=6"},
                     {"Chart Shop South=30"})
    End Sub

    <Fact>
    Public Sub DocumentNumberFilterKeepsTheRange()
        ' The bounds are swapped when given the wrong way round.
        AssertCharts(Run("Sales", Sub(f)
                                      ' 77003 to 77002 is read as 77002 to 77003, which gives the
                                      ' same rows as the one-day period above.
                                      Member(Of TextBox)(f, "tbAcctFrom").Text = "77003"
                                      Member(Of TextBox)(f, "tbAcctTo").Text = "77002"
                                  End Sub),
                     {"Chart Juice=24", "Chart Water=6"},
                     {"Chart Beta Ltd=30"},
                     {"2036-07-03=30"},
                     {"Chart Shop South=24", "Chart Shop North=6"})
    End Sub

    <Fact>
    Public Sub GoodsGroupFilterKeepsTheGroupsGoods()
        ' Group 7701 holds Water and Juice, so Bread drops out. Alpha keeps only Water 20, which
        ' is also the first day's total, and Beta keeps 24 + 6 = 30.
        AssertCharts(Run("Sales", Sub(f) ChooseGroup(f, "tbGoodsFilter", "7701")),
                     {"Chart Water=26", "Chart Juice=24"},
                     {"Chart Beta Ltd=30", "Chart Alpha Ltd=20"},
                     {"2036-07-02=20", "2036-07-03=30"},
                     {"Chart Shop North=26", "Chart Shop South=24"})
    End Sub

    <Fact>
    Public Sub PartnersGroupFilterKeepsTheGroupsPartners()
        ' Only Alpha is in partners group 7701. Its documents 77001 and 77004 give Bread 15 + 6 =
        ' 21 and Water 20.
        AssertCharts(Run("Sales", Sub(f) ChooseGroup(f, "tbPartnersFilter", "7701")),
                     {"Chart Bread=21", "Chart Water=20"},
                     {"Chart Alpha Ltd=41"},
                     {"2036-07-02=35", "2036-07-04=6"},
                     {"Chart Shop North=35", "Chart Shop South=6"})
    End Sub

    <Fact>
    Public Sub PrintPutsTheChartsOnFourPagesEachTimeTheDocumentIsRendered()
        ' The preview renders the document and its Print button renders it once more: both start with the first chart.
        ' Without a printer Mono's preview has no page settings and says so in a message box of its own.
        If Not CommonModule.IsPrinterAvailable() Then Return
        Dim pages As New List(Of Integer)
        Dim failure As Exception = Nothing
        ' The timer's ticks find the preview once it is visible, and the checking is done from
        ' inside the tick.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.OfType(Of Telbebex.Controls.MIPrintPreviewDialog)().FirstOrDefault()
                                   If dialog Is Nothing OrElse Not dialog.Visible Then Return
                                   ' The timer stops first, so a later tick cannot start the
                                   ' rendering again.
                                   timer.Stop()
                                   Try
                                       ' Each render gets a fresh PreviewPrintController to count
                                       ' its pages. A result of { 4, 4 } shows the second render
                                       ' starts from the first chart again instead of carrying on.
                                       For render = 1 To 2
                                           Dim controller As New Drawing.Printing.PreviewPrintController()
                                           dialog.Document.PrintController = controller
                                           dialog.Document.Print()
                                           pages.Add(controller.GetPreviewPageInfo().Length)
                                       Next
                                   Catch ex As Exception
                                       ' An exception thrown in a Tick handler would not reach the
                                       ' test, so it is kept and asserted after Run returns.
                                       failure = ex
                                   End Try
                                   dialog.Close()
                               End Sub
        timer.Start()
        Try
            ' The drawn callback raises btnPrint's protected OnClick through reflection once the
            ' charts are drawn.
            Run("Sales", Sub(f)
                         End Sub,
                Sub(f) GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(
                           f.Controls.Find("btnPrint", True).Single(), {EventArgs.Empty}))
        Finally
            timer.Dispose()
        End Try
        Assert.Null(failure)
        Assert.Equal({4, 4}, pages)
    End Sub

    ''' <summary>The captions listed for a user, each checked against the definition its item points at.</summary>
    Private Shared Function ListedFor(userID As Integer) As String()
        ' The window is built but never shown, yet its constructor has already filled cmbReports
        ' and the charts list. Each item's Value must index the model with the same caption. Only
        ' names starting with 'Level' are returned, sorted, so Sales and other files in the folder
        ' do not count.
        Dim database As Telbebex.Data.Database = Db()
        Dim config As New Telbebex.Setup.Configuration(database)
        config.ActiveUserID = userID
        Using parent As New Form With {.IsMdiContainer = True}
            Dim form As New ChartReport(parent, database, Color.White, config)
            Dim models As List(Of ChartReportsModel) = Member(Of List(Of ChartReportsModel))(form, "charts")
            Dim items = Member(Of ComboBox)(form, "cmbReports").Items.Cast(Of ComboItem)().ToList()
            For Each item In items
                Assert.Equal(models(CInt(item.Value)).Caption, item.Name)
            Next
            ' Disposed directly because the form was never shown.
            form.Dispose()
            Return items.Select(Function(i) i.Name).Where(Function(n) n.StartsWith("Level")).OrderBy(Function(n) n).ToArray()
        End Using
    End Function

    ' A definition of one chart: that chart is drawn and Create can be pressed again.
    <Fact>
    Public Sub DefinitionOfOneChartDrawsIt()
        Using New Definitions(Definition("One chart", Nothing))
            ' The chart's label is a seller's Name and its value the ID, so seller One reads
            ' 'Chart Seller One=7701'.
            Assert.Contains("Chart Seller One=7701", Run("One chart", Sub(f)
                                                                    End Sub)(0))
        End Using
    End Sub

    <Fact>
    Public Sub DefinitionsAboveTheUsersLevelAreNotListed()
        Db()
        Using New Definitions(Definition("Level any", Nothing), Definition("Level 0", 0), Definition("Level 1", 1),
                              Definition("Level 2", 2), Definition("Level 3", 3))
            ' Seller One (level 0) sees Level 0 and the definition without a level, and seller Two
            ' (level 1) also sees Level 1. User 1 comes from the shared database, not Rows, and is
            ' expected to reach level 2. Level 3 is listed for none of them.
            Assert.Equal({"Level 0", "Level any"}, ListedFor(7701))
            Assert.Equal({"Level 0", "Level 1", "Level any"}, ListedFor(7702))
            Assert.Equal({"Level 0", "Level 1", "Level 2", "Level any"}, ListedFor(1))
            ' A user who is not in USERS gets no definition at all.
            Assert.Empty(ListedFor(7799))
        End Using
    End Sub

End Class
