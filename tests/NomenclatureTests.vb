' The filter dialogs complete their boxes from the nomenclatures (F4 or a double-click opens the picker, the
' choice fills the box's Text and Tag and filters the report), lock an Employee to their location, and the result
' window's goods, partner and location links open an edit window whose change shows after the refresh. The dialogs
' are opened as the start opens them and answered by WindowScript; the rows are NomenclatureData's.
Imports System.Data
Imports System.Linq
Imports System.Windows.Forms
Imports Telbebex.Common.CommonModule
Imports Telbebex.Controls
Imports Telbebex.Nomenclatures
Imports Telbebex.Reports
Imports Telbebex.Reports.BaseClasses
Imports Xunit

''' <summary>
''' Drives the report filter dialogs the way a user would and checks what they produce. Each test
''' builds a WindowScript queue: press F4 or double-click a box, choose in the picker, set the
''' period, press OK, then read the result grid or click one of its links. ShowDialog then runs
''' while the script's timer works through the queue. CompletionOf tells each step which picker to
''' wait for, what to type in it, and what the box and the SQL must hold afterwards. Results are
''' compared by the Acct numbers of NomenclatureData's four sales (9301–9304). Tests that change
''' shared rows put them back in Finally.
''' </summary>
<Collection(TestDb.Collection)>
Public Class NomenclatureTests

    ''' <summary>
    ''' xUnit makes a new instance for every test, so this runs before each test body, including
    ''' those that open windows without NewConfig.
    ''' </summary>
    Public Sub New()
        MIMessageBox.Interactive = False
    End Sub

#Region "Helpers"

    ''' <summary>What a box of each name is completed with: the text searched in the picker and what the box then holds.</summary>
    Private Class Completion
        ''' <summary>
        ''' The step that chooses only acts once a window of this type is on top. Until then the
        ''' tick leaves the dialog alone.
        ''' </summary>
        Public PickerType As Type
        ''' <summary>
        ''' Typed into the picker's txtSearch. For a groups window it must leave exactly one row;
        ''' for the other pickers, at least one.
        ''' </summary>
        Public Search As String
        Public Text As String
        ''' <summary>
        ''' Expected Tag of the box after the choice. Nothing means the Tag is not checked, which is
        ''' the case for every item box.
        ''' </summary>
        Public Tag As String
        ''' <summary>What the report's SQL holds once the box filters it.</summary>
        Public InSql As String
    End Class

    ''' <summary>
    ''' Item boxes get a new Completion each, and a box named after a code expects the code after
    ''' searching by name. Group boxes share one pattern with different Text. For example,
    ''' "tbPartnerGroup" gives Search "9201", Text "N2 Shops/N2 Sawmills", Tag "9201" and InSql
    ''' "9201%'". Only the goods group keeps the whole LIKE condition in its Tag.
    ''' </summary>
    Private Shared Function CompletionOf(box As String) As Completion
        Dim goodsGroup As New Completion With {.PickerType = GetType(GroupsForm), .Search = "N2 Saws", .Text = "N2 Tools/N2 Saws",
                                               .Tag = "(goodsgroups.Code LIKE '9201%')", .InSql = "9201%'"}
        ' Built anew on each call, so setting its Text below never carries over into the next
        ' box's Completion.
        Dim otherGroup As New Completion With {.PickerType = GetType(GroupsForm), .Search = "9201", .Tag = "9201", .InSql = "9201%'"}
        Select Case box
            Case "tbGood", "tbGoodName", "tbProductName"
                Return New Completion With {.PickerType = GetType(GoodsForm), .Search = "N2G2", .Text = "N2 Saw"}
            Case "tbGoodCode"
                ' The search is by name but the box ends up holding the code, so the test also
                ' shows which column of the chosen row the box takes.
                Return New Completion With {.PickerType = GetType(GoodsForm), .Search = "N2 Saw", .Text = "N2G2"}
            Case "tbGoodPrintName"
                Return New Completion With {.PickerType = GetType(GoodsForm), .Search = "N2G2", .Text = "N2 Saw P"}
            Case "tbPartner", "tbPartnerCompany"
                Return New Completion With {.PickerType = GetType(PartnersForm), .Search = "N2P2", .Text = "N2 Builder Co"}
            Case "tbPartnerCode"
                Return New Completion With {.PickerType = GetType(PartnersForm), .Search = "N2 Builder", .Text = "N2P2"}
            Case "tbPartnerMOL"
                Return New Completion With {.PickerType = GetType(PartnersForm), .Search = "N2P2", .Text = "N2 Mol Two"}
            Case "tbPartnerPrintCompany"
                Return New Completion With {.PickerType = GetType(PartnersForm), .Search = "N2P2", .Text = "N2 Builder Print"}
            Case "tbObject", "tbObjectName"
                Return New Completion With {.PickerType = GetType(ObjectsForm), .Search = "N2O2", .Text = "N2 Depot South"}
            Case "tbObjectCode"
                Return New Completion With {.PickerType = GetType(ObjectsForm), .Search = "N2 Depot South", .Text = "N2O2"}
            Case "tbObjectPrintName"
                Return New Completion With {.PickerType = GetType(ObjectsForm), .Search = "N2O2", .Text = "N2 South Print"}
            Case "tbUser", "tbUserName"
                Return New Completion With {.PickerType = GetType(UsersForm), .Search = "N2U2", .Text = "N2 Boris"}
            Case "tbUserCode"
                Return New Completion With {.PickerType = GetType(UsersForm), .Search = "N2 Boris", .Text = "N2U2"}
            Case "tbUserPrintName"
                Return New Completion With {.PickerType = GetType(UsersForm), .Search = "N2U2", .Text = "N2 Boris Print"}
            Case "tbGoodsGroup", "tbGoodGroup"
                Return goodsGroup
            Case "tbPartnerGroup"
                otherGroup.Text = "N2 Shops/N2 Sawmills"
            Case "tbObjectGroup", "tbObjectsGroup"
                otherGroup.Text = "N2 North/N2 Forest"
            Case "tbUserGroup"
                otherGroup.Text = "N2 Cashiers/N2 Night"
            Case Else
                ' A box name missing here fails its theory case at once, so every name in
                ' DialogBoxes and in RunCompleted's arguments must have a case.
                Throw New ArgumentException(box)
        End Select
        ' Only the partner, location and user group cases reach this line, each with its Text set
        ' above.
        Return otherGroup
    End Function

    ''' <summary>Chooses in an open picker: the search text, then OK on the highlighted row (the groups window: on the row found).</summary>
    Private Shared Sub Choose(picker As Form, search As String)
        ' The asserts that follow read the grid as the search text left it, so the picker must
        ' filter as the text changes.
        Find(Of TextBox)(picker, "txtSearch").Text = search
        If TypeOf picker Is GroupsForm Then
            Dim grid As DataGridView = Find(Of DataGridView)(picker, "grdGroups")
            ' The groups window's OK takes the current cell's row. Setting it on FullPath of the
            ' single row found decides which group is chosen.
            Assert.Equal(1, grid.Rows.Count)
            grid.CurrentCell = grid.Rows(0).Cells("FullPath")
        Else
            Dim grid As DataGridView = Find(Of DataGridView)(picker, "grdItems")
            ' Item pickers return their current row on OK, so an empty list or no current row
            ' would choose nothing.
            Assert.True(grid.Rows.Count >= 1, "the picker lists nothing for " & search)
            Assert.NotNull(grid.CurrentRow)
        End If
        Find(Of Button)(picker, "btnOK").PerformClick()
    End Sub

    ''' <summary>
    ''' Fails with the control's name and its parent's name when the control is missing, instead of
    ''' an index error.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(parent As Control, name As String) As T
        Return NomenclatureData.Find(Of T)(parent, name)
    End Function

    ''' <summary>
    ''' Opens the dialog for its report, completes each box (F4, the picker, the search text, OK), sets the May 2033
    ''' period, runs the report and gives what the result window showed (Nothing for a text result).
    ''' </summary>
    Private Shared Function RunCompleted(form As BaseReportsFilterForm, reportId As ReportType, ParamArray boxes() As String) As DataTable
        Dim result As DataTable = Nothing
        ' ReportID is a string holding the enum's number, not its name.
        form.ReportID = CStr(CInt(reportId))
        Dim script As New WindowScript()
        For Each name As String In boxes
            ' "box" or "box=search text"
            Dim boxName As String = name.Split("="c)(0)
            Dim completion As Completion = CompletionOf(boxName)
            ' Everything after the first '=' is the search, so a search text may itself contain
            ' '='.
            Dim search As String = If(name.Contains("="), name.Substring(name.IndexOf("="c) + 1), completion.Search)
            ' Two steps per box, queued in argument order: F4 on the dialog, then the choice once
            ' the picker is on top.
            script.Then(Of BaseReportsFilterForm)(Sub(dialog) NomenclatureData.PressF4(Find(Of MITextBox)(dialog, boxName)))
            ' Then(Of Form) would match the dialog too. The ready check makes the step wait
            ' through ticks until the picker's type is on top.
            script.Then(Of Form)(Sub(picker) Choose(picker, search), Function(picker) completion.PickerType.IsInstanceOfType(picker))
        Next
        ' Queued after every box has been filled. OK is posted so the tick handler returns before
        ' the modal result window opens.
        script.Then(Of BaseReportsFilterForm)(Sub(dialog)
                                                  NomenclatureData.SetPeriod(dialog)
                                                  NomenclatureData.PostClick(Find(Of Button)(dialog, "btnOK"))
                                              End Sub)
        ' Matches ReportsResultForm only, so a text result window never satisfies this step and
        ' Run reports the step as never run.
        script.Then(Of ReportsResultForm)(Sub(window)
                                              result = NomenclatureData.GridTable(window)
                                              window.Close()
                                          End Sub)
        ' Blocks in ShowDialog while the timer runs the steps. Run throws on a failing step, or
        ' asserts if a step had not run when the timer stopped acting (20 seconds).
        script.Run(Sub() form.ShowDialog())
        form.Dispose()
        Return result
    End Function

    ''' <summary>
    ''' Distinct, sorted document numbers; for example, rows with Acct 9304, 9302, 9302 give {9302,
    ''' 9304}.
    ''' </summary>
    Private Shared Function Accts(rows As IEnumerable(Of DataRow)) As Integer()
        ' An empty result is a one-column "noresult" table.
        If Not rows.Any() OrElse Not rows.First().Table.Columns.Contains("Acct") Then Return New Integer() {}
        Return rows.Select(Function(r) CInt(r("Acct"))).Distinct().OrderBy(Function(a) a).ToArray()
    End Function

    Private Shared Function SalesOf(rows As IEnumerable(Of DataRow)) As Integer()
        ' Keeps only the four sales NomenclatureData inserts, so other rows of the shared database
        ' in the same result cannot change the comparison.
        Return Accts(rows).Where(Function(acct) acct >= 9301 AndAlso acct <= 9304).ToArray()
    End Function

#End Region

#Region "Every dialog: F4 and double-click open the picker, the choice fills the box and filters the report"

    ''' <summary>
    ''' Each entry lists the dialog's class name and the boxes it must complete. Every box name
    ''' needs a case in CompletionOf.
    ''' </summary>
    Public Shared ReadOnly Property DialogBoxes As IEnumerable(Of Object())
        Get
            Dim boxes As New Dictionary(Of String, String()) From {
                {"AdvancePaymentReport", {"tbPartner", "tbUser"}},
                {"AnalysisReport_Form", {"tbGood", "tbGoodCode", "tbPartner", "tbPartnerGroup", "tbUser"}},
                {"ApplicationLogReport_Form", {"tbUser"}},
                {"CashBook_Form", {"tbObjectGroup", "tbUser"}},
                {"ConsigmentFlowReport", {"tbGoodCode", "tbGoodName", "tbPartner", "tbUserName"}},
                {"ConsignmentDueReport", {"tbPartner", "tbUserName"}},
                {"DocumentsBySumReport_Form", {"tbGood", "tbGoodCode", "tbPartner", "tbUser"}},
                {"DocumentsReport_Form", {"tbGood", "tbGoodCode", "tbPartner", "tbUser"}},
                {"ECRReceiptReport_Form", {"tbUser"}},
                {"GeneralOperationsReport_Form", {"tbGood", "tbGoodCode", "tbPartner", "tbUser"}},
                {"GoodsInvoice_Form", {"tbGood", "tbGoodCode", "tbPartner", "tbUser"}},
                {"GoodsMovesReport_Form", {"tbGood", "tbGoodCode", "tbGoodGroup"}},
                {"GoodsQuantity", {"tbGoodCode", "tbGoodName", "tbGoodsGroup", "tbObjectsGroup"}},
                {"GoodsQuantityOnDate", {"tbGood", "tbGoodCode", "tbGoodGroup"}},
                {"GoodsReport", {"tbGoodCode", "tbGoodGroup", "tbGoodName", "tbGoodPrintName"}},
                {"ProductionNestedReport_Form", {"tbGoodGroup", "tbProductName"}},
                {"ObjectsReport", {"tbObjectCode", "tbObjectGroup", "tbObjectName", "tbObjectPrintName"}},
                {"OperationsGrouping", {"tbGood", "tbGoodsGroup", "tbObject", "tbObjectGroup", "tbPartner", "tbPartnerGroup", "tbUser", "tbUserGroup"}},
                {"OperationsPeriod_Form", {"tbGood", "tbGoodCode", "tbPartner", "tbUser"}},
                {"OperationsReport_Form", {"tbGood", "tbGoodCode", "tbGoodsGroup", "tbPartner", "tbPartnerGroup", "tbUser"}},
                {"PartnersReport", {"tbPartnerCode", "tbPartnerCompany", "tbPartnerGroup", "tbPartnerMOL", "tbPartnerPrintCompany"}},
                {"PaymentsDates_Form", {"tbPartner", "tbPartnerGroup"}},
                {"PaymentsReport_Form", {"tbPartner", "tbPartnerGroup", "tbUser"}},
                {"QttyReports_Form", {"tbGood", "tbGoodsGroup", "tbObjectGroup", "tbPartner", "tbPartnerGroup", "tbUser", "tbUserGroup"}},
                {"QuantityReport_Form", {"tbGood", "tbGoodCode", "tbGoodsGroup"}},
                {"RevisionReport_Form", {"tbGood", "tbGoodCode", "tbGoodsGroup", "tbUser"}},
                {"TransferGrouping", {"tbGood", "tbUser"}},
                {"TransferReport_Form", {"tbGood", "tbGoodCode", "tbUser"}},
                {"UsersReport", {"tbUserCode", "tbUserGroup", "tbUserName", "tbUserPrintName"}}}
            ' Flattens the dictionary into one theory case per dialog and box, such as
            ' {"CashBook_Form", "tbObjectGroup"}.
            Return boxes.SelectMany(Function(pair) pair.Value.Select(Function(box) New Object() {pair.Key, box}))
        End Get
    End Property

    ' F4 opens the picker of the box's kind (Cancel leaves the box as it was); a double-click opens it again and the
    ' item chosen there is in the box (Text, and for a group the Tag the data layer reads); the report run with it has
    ' the choice in its SQL and runs on MariaDB.
    <Theory>
    <MemberData(NameOf(DialogBoxes))>
    Public Sub PickerCompletesTheBoxAndFiltersTheReport(formName As String, boxName As String)
        ' A new configuration per case, so the box starts empty and afterCancel can be asserted
        ' empty.
        Dim config = NomenclatureData.NewConfig()
        Dim form As BaseReportsFilterForm = NomenclatureData.NewForm(formName, config)
        ' ReportFor gives a report the dialog supports; unlisted dialogs get rpt_AllDocuments.
        form.ReportID = CStr(CInt(NomenclatureData.ReportFor(formName)))
        Dim completion As Completion = CompletionOf(boxName)
        Dim afterCancel As String = Nothing, shownText As String = Nothing, shownTag As Object = Nothing
        Dim resultShown As Boolean, textResult As Boolean
        ' Shared by both picker steps (Cancel and choose), which wait for the same picker type.
        Dim isPicker As Func(Of Form, Boolean) = Function(window) completion.PickerType.IsInstanceOfType(window)
        Dim script As New WindowScript()
        script.Then(Of BaseReportsFilterForm)(
            Sub(dialog)
                Dim box = Find(Of MITextBox)(dialog, boxName)
                ' A box that is hidden or disabled for this report fails here with its name,
                ' before any picker is awaited.
                Assert.True(box.Visible AndAlso box.Enabled, boxName & " is not shown for this report")
                NomenclatureData.PressF4(box)
            End Sub)
        ' Cancel comes first, so the later double-click shows that the picker can open again after
        ' being dismissed.
        script.Then(Of Form)(Sub(picker) Find(Of Button)(picker, "btnCancel").PerformClick(), isPicker)
        script.Then(Of BaseReportsFilterForm)(
            Sub(dialog)
                afterCancel = Find(Of MITextBox)(dialog, boxName).Text
                NomenclatureData.DoubleClick(Find(Of MITextBox)(dialog, boxName))
            End Sub)
        script.Then(Of Form)(Sub(picker) Choose(picker, completion.Search), isPicker)
        script.Then(Of BaseReportsFilterForm)(
            Sub(dialog)
                Dim box = Find(Of MITextBox)(dialog, boxName)
                shownText = box.Text
                shownTag = box.Tag
                NomenclatureData.SetPeriod(dialog)
                NomenclatureData.PostClick(Find(Of Button)(dialog, "btnOK"))
            End Sub)
        ' The result can come in either window. textResult records which one, so the SQL check can
        ' be skipped for a text result that left ExecutedSQL empty.
        script.Then(Of Form)(
            Sub(window)
                resultShown = True
                textResult = Not TypeOf window Is ReportsResultForm
                window.Close()
            End Sub, Function(window) TypeOf window Is ReportsResultForm OrElse window.Name = "TextResultForm")
        script.Run(Sub() form.ShowDialog())
        ' Read before Dispose, after ShowDialog has returned.
        Dim sql As String = form.ExecutedSQL
        form.Dispose()

        ' Cancel must not write into the box; this relies on the empty start of the fresh
        ' configuration.
        Assert.Equal(String.Empty, afterCancel)
        Assert.Equal(completion.Text, shownText)
        ' Only group completions set Tag, so only group boxes are checked for it.
        If completion.Tag IsNot Nothing Then Assert.Equal(completion.Tag, CStr(shownTag))
        Assert.True(resultShown)
        Assert.Null(ErrorReport.LastError)
        ' (a text result is made by the dialog itself, without ExecutedSQL)
        If Not textResult OrElse sql.Length > 0 Then Assert.Contains(If(completion.InSql, completion.Text), sql)
    End Sub

#End Region

#Region "The choice narrows the report"

    ''' <summary>
    ''' OperationsReport_Form is built directly with its three-argument constructor. NewConfig also
    ''' makes the user's configuration the current one, which the Employee test depends on.
    ''' </summary>
    Private Shared Function SalesDialog(Optional userID As Integer = NomenclatureData.ManagerID) As BaseReportsFilterForm
        Return New OperationsReport_Form(NomenclatureData.Db(), NomenclatureData.Db(), NomenclatureData.NewConfig(userID))
    End Function

    <Fact>
    Public Sub SalesOfTheMonthWithoutAChoice()
        ' No box is completed: only the period and OK, so all four May 2033 sales are expected.
        Dim rows = NomenclatureData.DataRows(RunCompleted(SalesDialog(), ReportType.dbOperations_Sales))
        Assert.Equal({9301, 9302, 9303, 9304}, SalesOf(rows))
    End Sub

    <Fact>
    Public Sub ChosenGoodsNarrowsTheSales()
        ' The search N2G2 picks good 9202 (the saw), sold only in document 9302.
        Dim rows = NomenclatureData.DataRows(RunCompleted(SalesDialog(), ReportType.dbOperations_Sales, "tbGood"))
        Assert.Equal({9302}, Accts(rows))
        Assert.All(rows, Sub(r) Assert.Equal("N2 Saw", CStr(r("GoodName"))))
    End Sub

    ' A group takes its subgroups (by code prefix): N2 Tools (92) holds N2 Saws (9201).
    <Fact>
    Public Sub ChosenGoodsGroupTakesItsSubgroups()
        ' Written out instead of using RunCompleted, because the group is chosen by its Code cell
        ' rather than by search text.
        Dim form = SalesDialog()
        Dim result As DataTable = Nothing
        form.ReportID = CStr(CInt(ReportType.dbOperations_Sales))
        Dim script As New WindowScript()
        script.Then(Of BaseReportsFilterForm)(Sub(dialog) NomenclatureData.PressF4(Find(Of MITextBox)(dialog, "tbGoodsGroup")))
        script.Then(Of GroupsForm)(Sub(picker)
                                       Dim grid = Find(Of DataGridView)(picker, "grdGroups")
                                       ' First throws if no group with code 92 is listed, which
                                       ' fails the step.
                                       grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Code").Value) = "92").Cells("FullPath")
                                       Find(Of Button)(picker, "btnOK").PerformClick()
                                   End Sub)
        script.Then(Of BaseReportsFilterForm)(Sub(dialog)
                                                  Assert.Equal("N2 Tools", Find(Of MITextBox)(dialog, "tbGoodsGroup").Text)
                                                  ' The prefix '92%' also matches subgroup code 9201.
                                                  ' So goods 9201 (hammer, group 92) and 9202 (saw,
                                                  ' group 9201) give sales 9301, 9304 and 9302, while
                                                  ' the brush (group 93) and its sale 9303 drop out.
                                                  Assert.Equal("(goodsgroups.Code LIKE '92%')", CStr(Find(Of MITextBox)(dialog, "tbGoodsGroup").Tag))
                                                  NomenclatureData.SetPeriod(dialog)
                                                  NomenclatureData.PostClick(Find(Of Button)(dialog, "btnOK"))
                                              End Sub)
        script.Then(Of ReportsResultForm)(Sub(window)
                                              result = NomenclatureData.GridTable(window)
                                              window.Close()
                                          End Sub)
        script.Run(Sub() form.ShowDialog())
        Assert.Equal({9301, 9302, 9304}, Accts(NomenclatureData.DataRows(result)))
    End Sub

    <Fact>
    Public Sub ChosenPartnerAndUserNarrowTheSales()
        ' Partner 9202 bought in 9302 and 9304. User 9202 recorded 9303 and 9304. Both filters
        ' together leave only 9304.
        Assert.Equal({9302, 9304}, Accts(NomenclatureData.DataRows(RunCompleted(SalesDialog(), ReportType.dbOperations_Sales, "tbPartner"))))
        Assert.Equal({9303, 9304}, Accts(NomenclatureData.DataRows(RunCompleted(SalesDialog(), ReportType.dbOperations_Sales, "tbUser"))))
        ' both: the partner N2 Builder Co and the user N2 Boris
        Assert.Equal({9304}, Accts(NomenclatureData.DataRows(RunCompleted(SalesDialog(), ReportType.dbOperations_Sales, "tbPartner", "tbUser"))))
    End Sub

    ' The partner group N2 Builders (93) holds N2 Builder Co; N2 Sawmills (9201) holds no partner: nothing is sold to it.
    <Fact>
    Public Sub ChosenPartnerGroupNarrowsTheSales()
        ' The search text after '=' picks the group with code 93, which holds partner 9202, giving
        ' 9302 and 9304.
        Assert.Equal({9302, 9304}, Accts(NomenclatureData.DataRows(RunCompleted(SalesDialog(), ReportType.dbOperations_Sales, "tbPartnerGroup=N2 Builders"))))
        ' SalesOf instead of Accts on the right side: an empty or "noresult" table then still
        ' compares as empty.
        Assert.Empty(SalesOf(NomenclatureData.DataRows(RunCompleted(SalesDialog(), ReportType.dbOperations_Sales, "tbPartnerGroup"))))
    End Sub

    ' Locations: the locations list narrowed to the chosen location, and the grouping dialog to its location group.
    <Fact>
    Public Sub ChosenLocationNarrowsTheLocationsList()
        Dim config = NomenclatureData.NewConfig()
        ' ObjectsReport is created through NewForm; the default search N2O2 leaves only location
        ' 9202.
        Dim rows = NomenclatureData.DataRows(RunCompleted(NomenclatureData.NewForm("ObjectsReport", config), ReportType.rpt_AllDocuments, "tbObjectName"))
        Assert.Equal({"N2 Depot South"}, rows.Select(Function(r) CStr(r("Object"))).ToArray())
    End Sub

#End Region

#Region "An Employee is locked to their location"

    ' The sales of the Employee (tied to N2 Depot South) come from that location only, whatever the filter said before.
    <Fact>
    Public Sub EmployeesSalesAreLockedToTheirLocation()
        ' User 9201 is tied to location 9202 by configkey47, so its dialog opens locked to that
        ' location.
        Dim form = SalesDialog(NomenclatureData.EmployeeID)
        Dim result As DataTable = Nothing
        form.ReportID = CStr(CInt(ReportType.dbOperations_Sales))
        Dim script As New WindowScript()
        script.Then(Of BaseReportsFilterForm)(Sub(dialog)
                                                  Dim combo = Find(Of ComboBox)(dialog, "cmbObject")
                                                  Assert.False(combo.Enabled)
                                                  Assert.Equal("N2 Depot South", combo.Text)
                                                  ' the report type is fixed for an Employee too (OperationsReport_Form)
                                                  Assert.False(Find(Of ComboBox)(dialog, "cmbReportType").Enabled)
                                                  NomenclatureData.SetPeriod(dialog)
                                                  NomenclatureData.PostClick(Find(Of Button)(dialog, "btnOK"))
                                              End Sub)
        script.Then(Of ReportsResultForm)(Sub(window)
                                              result = NomenclatureData.GridTable(window)
                                              window.Close()
                                          End Sub)
        script.Run(Sub() form.ShowDialog())
        Dim rows = NomenclatureData.DataRows(result)
        ' Only sales with ObjectID 9202 remain: 9302 and 9303.
        Assert.Equal({9302, 9303}, Accts(rows))
        ' Each row's location is checked only when the result has an Object column.
        If result.Columns.Contains("Object") Then Assert.All(rows, Sub(r) Assert.Equal("N2 Depot South", CStr(r("Object"))))
    End Sub

    Public Shared ReadOnly Property LocationBoxes As IEnumerable(Of Object())
        Get
            ' Pairs of dialog and location control. Combo boxes and group text boxes are both
            ' listed, and the test reads each as a plain Control.
            Return {({"AdvancePaymentReport", "cmbObject"}), ({"AnalysisReport_Form", "cmbObject"}), ({"CashBook_Form", "cbObject"}),
                    ({"CashBook_Form", "tbObjectGroup"}), ({"ConsigmentFlowReport", "cbObjects"}), ({"ConsignmentDueReport", "cbObjects"}),
                    ({"DocumentsBySumReport_Form", "cmbObject"}), ({"DocumentsReport_Form", "cmbObject"}),
                    ({"GeneralOperationsReport_Form", "cmbObject"}), ({"GoodsInvoice_Form", "cmbObject"}),
                    ({"GoodsMovesReport_Form", "cmbObject"}), ({"GoodsQuantity", "cbObject"}), ({"GoodsQuantityOnDate", "cmbObject"}),
                    ({"ProductionNestedReport_Form", "cmbObject"}), ({"OperationsGrouping", "tbObject"}),
                    ({"OperationsGrouping", "tbObjectGroup"}), ({"OperationsPeriod_Form", "cmbObject"}),
                    ({"OperationsReport_Form", "cmbObject"}), ({"PaymentsDates_Form", "cmbObject"}), ({"PaymentsReport_Form", "cmbObject"}),
                    ({"QttyReports_Form", "cbObjects"}), ({"QttyReports_Form", "tbObjectGroup"}), ({"QuantityReport_Form", "cmbObject"}),
                    ({"RevisionReport_Form", "cmbObject"}), ({"TransferGrouping", "cmbObjectFrom"}), ({"TransferReport_Form", "cmbFromObject"})}
        End Get
    End Property

    ' Every dialog's location box (Lock) or location-group box (LockObjectGroup): an Employee sees their location (or its
    ' group, whose code the box keeps in Tag) and cannot change it; a Manager without a location may.
    <Theory>
    <MemberData(NameOf(LocationBoxes))>
    Public Sub LocationBoxIsLockedForAnEmployee(formName As String, boxName As String)
        ' Both users run in one case, so the same box is shown to be locked for the Employee and
        ' free for the Manager.
        For Each userID As Integer In {NomenclatureData.EmployeeID, NomenclatureData.ManagerID}
            Dim config = NomenclatureData.NewConfig(userID)
            Using form As BaseReportsFilterForm = NomenclatureData.NewForm(formName, config)
                form.ReportID = CStr(CInt(NomenclatureData.ReportFor(formName)))
                ' Shown modelessly and pumped once, so the dialog has set up its controls before
                ' they are read; no WindowScript is needed.
                form.Show()
                Application.DoEvents()
                Dim box As Control = Find(Of Control)(form, boxName)
                If userID = NomenclatureData.EmployeeID Then
                    Assert.False(box.Enabled, boxName & " is not locked")
                    If boxName.EndsWith("Group") Then
                        Assert.Equal("N2 South", box.Text)
                        ' "93" is the code of group N2 South, which holds location 9202.
                        Assert.Equal("93", CStr(box.Tag))
                    Else
                        Assert.Equal("N2 Depot South", box.Text)
                    End If
                Else
                    Assert.True(box.Enabled, boxName & " is locked for a user without a location")
                    ' The Manager has no location, so the box must not be preset to the Employee's
                    ' one.
                    Assert.NotEqual("N2 Depot South", box.Text)
                End If
                form.Close()
            End Using
        Next
        Assert.Null(ErrorReport.LastError)
    End Sub

#End Region

#Region "Result links open the edit windows"

    ''' <summary>
    ''' Runs the sales of May 2033 and, in the result window, turns the links on, clicks the cell of column in the row
    ''' of document acct and answers the edit window with edit; gives the grid after the refresh.
    ''' </summary>
    Private Shared Function EditThroughLink(column As String, acct As Integer, editType As Type, edit As Action(Of Form),
                                            Optional links As Action(Of MIDataGridView) = Nothing) As DataTable
        ' Flow: run the sales with the period only, turn the links on, click the cell, answer the
        ' edit window, then read the grid once the result window is on top again.
        Dim form = SalesDialog()
        Dim after As DataTable = Nothing
        form.ReportID = CStr(CInt(ReportType.dbOperations_Sales))
        Dim script As New WindowScript()
        script.Then(Of BaseReportsFilterForm)(Sub(dialog)
                                                  NomenclatureData.SetPeriod(dialog)
                                                  NomenclatureData.PostClick(Find(Of Button)(dialog, "btnOK"))
                                              End Sub)
        script.Then(Of ReportsResultForm)(
            Sub(window)
                Dim viewer = Find(Of MIDataGridViewer)(window, "MiDataGridViewer1")
                ' The pane's checkbox turns the link columns on; the assert below confirms the
                ' grid took it.
                ReportFormDriver.PaneControl(Of CheckBox)(viewer, "chbActivateColumns").Checked = True
                Dim grid As MIDataGridView = CType(viewer.Grid, MIDataGridView)
                Assert.True(grid.IsActiveLinkColumns)
                ' The callback sees the grid after its links are on and before the click, which is
                ' when the links test reads LinkColumnsName.
                If links IsNot Nothing Then links(grid)
                ' Rows whose Acct is empty or DBNull are skipped before CInt, so a row with no
                ' document number cannot throw here.
                Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().First(
                    Function(r) r.Cells("Acct").Value IsNot Nothing AndAlso Not IsDBNull(r.Cells("Acct").Value) AndAlso CInt(r.Cells("Acct").Value) = acct)
                Dim cell As New DataGridViewCellEventArgs(grid.Columns(column).Index, row.Index)
                ' Posted so the tick handler returns before the edit window opens modally.
                grid.BeginInvoke(New MethodInvoker(Sub() NomenclatureData.Raise(grid, "OnCellClick", cell)))
            End Sub)
        script.Then(Of Form)(edit, Function(window) editType.IsInstanceOfType(window))
        ' This step is only reached after the edit window has closed. The table read here is the
        ' grid after the refresh.
        script.Then(Of ReportsResultForm)(Sub(window)
                                              after = NomenclatureData.GridTable(window)
                                              window.Close()
                                          End Sub)
        script.Run(Sub() form.ShowDialog())
        Return after
    End Function

    Private Shared Sub SetAndSave(window As Form, ParamArray boxValues() As String)
        ' Arguments come in pairs of box name and value, so their count must be even.
        For index As Integer = 0 To boxValues.Length - 1 Step 2
            Find(Of TextBox)(window, boxValues(index)).Text = boxValues(index + 1)
        Next
        Find(Of Button)(window, "btnSave").PerformClick()
    End Sub

    ''' <summary>
    ''' First throws if the document is missing; totals rows are excluded before the search.
    ''' </summary>
    Private Shared Function CellOf(table As DataTable, acct As Integer, column As String) As String
        Return CStr(NomenclatureData.DataRows(table).First(Function(r) CInt(r("Acct")) = acct)(column))
    End Function

    <Fact>
    Public Sub GoodsLinkEditIsSavedAndShownAfterTheRefresh()
        ' Finally puts back the seeded name and price, because NomenclatureData loads its rows
        ' only once per process and later tests expect them.
        Dim db = NomenclatureData.Db()
        Try
            Dim shownCode As String = Nothing
            Dim after = EditThroughLink("GoodName", 9302, GetType(GoodsEditForm),
                                        Sub(window)
                                            shownCode = Find(Of TextBox)(window, "txtCode").Text
                                            ' "31.5" is typed as text and checked below as the
                                            ' number 31.5 read back from goods 9202.
                                            SetAndSave(window, "txtName", "N2 Saw Long", "txtPriceOut1", "31.5")
                                        End Sub)
            Assert.Equal("N2G2", shownCode)
            Assert.Equal("N2 Saw Long", CellOf(after, 9302, "GoodName"))
            ' Read straight from the table, so the check covers the save and not just the
            ' refreshed grid.
            Dim saved = db.ExecuteDataset("SELECT Name, PriceOut1 FROM goods WHERE ID = ?", 9202).Tables(0).Rows(0)
            Assert.Equal("N2 Saw Long", CStr(saved("Name")))
            Assert.Equal(31.5, CDbl(saved("PriceOut1")))
        Finally
            db.ExecuteNonQuery("UPDATE goods SET Name = ?, PriceOut1 = ? WHERE ID = ?", "N2 Saw", 30, 9202)
        End Try
    End Sub

    <Fact>
    Public Sub PartnerLinkEditIsSavedAndShownAfterTheRefresh()
        Dim db = NomenclatureData.Db()
        Try
            Dim after = EditThroughLink("Partner", 9304, GetType(PartnersEditForm),
                                        Sub(window) SetAndSave(window, "txtCompany", "N2 Builder Group", "txtCity", "Ruse"))
            Assert.Equal("N2 Builder Group", CellOf(after, 9304, "Partner"))
            Dim saved = db.ExecuteDataset("SELECT Company, City FROM partners WHERE ID = ?", 9202).Tables(0).Rows(0)
            Assert.Equal("N2 Builder Group", CStr(saved("Company")))
            Assert.Equal("Ruse", CStr(saved("City")))
        Finally
            db.ExecuteNonQuery("UPDATE partners SET Company = ?, City = ? WHERE ID = ?", "N2 Builder Co", "Burgas", 9202)
        End Try
    End Sub

    <Fact>
    Public Sub LocationLinkEditIsSavedAndShownAfterTheRefresh()
        Dim db = NomenclatureData.Db()
        Try
            Dim after = EditThroughLink("Object", 9301, GetType(ObjectsEditForm),
                                        Sub(window) SetAndSave(window, "txtName", "N2 Depot Far North"))
            Assert.Equal("N2 Depot Far North", CellOf(after, 9301, "Object"))
            ' Location 9201 is the one in sale 9301's row.
            Assert.Equal("N2 Depot Far North", CStr(db.ExecuteScalar("SELECT Name FROM objects WHERE ID = ?", 9201)))
        Finally
            db.ExecuteNonQuery("UPDATE objects SET Name = ? WHERE ID = ?", "N2 Depot North", 9201)
        End Try
    End Sub

    ' Rights (Telbebex.Security, the active user of the settings): without the right to edit goods the goods column is
    ' no link; the partner and location links stay.
    <Fact>
    Public Sub GoodsLinkNeedsTheRightToEditGoods()
        Dim db = NomenclatureData.Db()
        ' Adds the configuration row the test's own comment calls the edit-goods right, set to "0"
        ' for the Manager. It must be deleted afterwards or later link tests would lose the goods
        ' link.
        db.ExecuteNonQuery("INSERT INTO configuration (`Key`, Value, UserID) VALUES (?, ?, ?)", "right:mnuEditGoodsbtnEdit", "0", NomenclatureData.ManagerID)
        Try
            Dim links As Dictionary(Of String, String) = Nothing
            ' The partner link is clicked only so the script can finish; Cancel closes its edit
            ' window without saving.
            EditThroughLink("Partner", 9304, GetType(PartnersEditForm),
                            Sub(window) Find(Of Button)(window, "btnCancel").PerformClick(),
                            Sub(grid) links = New Dictionary(Of String, String)(grid.LinkColumnsName))
            Assert.DoesNotContain("GoodName", links.Values)
            Assert.Contains("Partner", links.Values)
            Assert.Contains("Object", links.Values)
        Finally
            db.ExecuteNonQuery("DELETE FROM configuration WHERE `Key` = ? AND UserID = ?", "right:mnuEditGoodsbtnEdit", NomenclatureData.ManagerID)
        End Try
    End Sub

#End Region

#Region "The nomenclatures themselves"

    ' Several goods groups ticked in the groups window give one condition (the multi-choice form the user reports use).
    <Fact>
    Public Sub GroupsWindowWithSeveralGroups()
        Dim db = NomenclatureData.Db()
        NomenclatureData.NewConfig()
        ' Opened directly with a starting condition '93%', which the assert below expects to show
        ' as the ticked row with code 93.
        Using picker As New GroupsForm(db, db, enNomencGroups.Goods, "(goodsgroups.Code LIKE '93%')", True)
            picker.Show()
            Application.DoEvents()
            Dim grid = Find(Of DataGridView)(picker, "grdGroups")
            Dim row93 = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Code").Value) = "93")
            Assert.True(CBool(row93.Cells("Selected").Value))
            Dim row9201 = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Code").Value) = "9201")
            ' Ticks group 9201 through its bound row instead of a cell click, so the grid's data
            ' holds both choices when OK is pressed.
            CType(row9201.DataBoundItem, DataRowView)("Selected") = True
            Find(Of Button)(picker, "btnOK").PerformClick()
            Assert.Equal(DialogResult.OK, picker.DialogResult)
            ' Both codes join into one OR condition, and the paths into one text separated by ";
            ' ", in the order shown here.
            Assert.Equal("(goodsgroups.Code LIKE '9201%' OR goodsgroups.Code LIKE '93%')", picker.SelectedGroup.Code)
            Assert.Equal("N2 Tools/N2 Saws; N2 Paint", picker.SelectedGroup.FullPath)
        End Using
    End Sub

#End Region

End Class
