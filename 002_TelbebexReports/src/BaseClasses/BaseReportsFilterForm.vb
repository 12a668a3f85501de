Imports Telbebex.Common
Imports Telbebex.Common.CommonModule
Imports Telbebex.Controls
Imports Telbebex.Data
Imports Telbebex.Nomenclatures
Imports Telbebex.Resources
Imports Telbebex.Setup

Namespace BaseClasses
''' <summary>
''' Base of every report filter dialog. It holds the connections, the configuration and the four
''' nomenclature lists the dialogs complete their boxes from, and the helpers they share (pickers,
''' combo filling, the location lock). OK asks the dialog for its SQL (GenerateSQL), saves the
''' filter (Serialize) and shows the result: the grid (ReportsResultForm through
''' ReportExecutionClass), the text of m_resultDataSet (ResultView = TextString), or nothing
''' (ResultView = MetaFile, the caller renders the SQL itself, e.g. into a Crystal document).
''' </summary>
Public Class BaseReportsFilterForm
    Inherits Telbebex.Controls.MIForm

#Region "Fields"
    Protected m_Config As Configuration
    Protected m_dbApplication As Database
    Protected m_dbReplication As Database

    ''' <summary>
    ''' The report id as text: the number of the ReportType for the built-in dialogs, the file
    ''' name for user reports. It names the saved filter file.
    ''' </summary>
    Protected m_ReportID As String = String.Empty
    Protected m_SQL As String = String.Empty
    Protected m_expressionColumns As DataColumn()
    Protected m_queriesList As New List(Of String)

    Protected m_loadGoods As Boolean
    Protected m_loadPartners As Boolean
    Protected m_loadObjects As Boolean
    Protected m_loadUsers As Boolean

    Protected m_Goods As Goods
    Protected m_Partners As Partners
    Protected m_Objects As Objects
    Protected m_Users As Users

    Protected m_resultDataSet As DataSet
    Protected m_resultViewType As ReportResultViewType = ReportResultViewType.ReportGridView
    Protected m_rptFilePath As String = String.Empty

    Private m_taskPaneResultCommands As ReportResultsCommands()
    Private m_dinamicColumns As Collection
    Private m_groupBoxAnswered As MITextBox
#End Region

#Region "Constructors"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByRef config As Configuration)
        InitializeComponent()
        m_dbApplication = dbApp
        m_dbReplication = dbRep
        m_Config = config
        m_Goods = New Goods(dbApp, dbRep, config)
        m_Partners = New Partners(dbApp, dbRep, config)
        m_Objects = New Objects(dbApp, dbRep, config)
        m_Users = New Users(dbApp, dbRep, config)
    End Sub
#End Region

#Region "Public properties"
    Public Property ReportID() As String
        Get
            Return m_ReportID
        End Get
        Set(ByVal value As String)
            m_ReportID = value
        End Set
    End Property

    ''' <summary>
    ''' The SQL of the last run started with OK; empty when the dialog was cancelled.
    ''' </summary>
    Public ReadOnly Property ExecutedSQL() As String
        Get
            Return m_SQL
        End Get
    End Property

    Public ReadOnly Property QueriesList() As List(Of String)
        Get
            Return m_queriesList
        End Get
    End Property

    ''' <summary>
    ''' Extra mapped columns (MetaColumn items) handed to the result grid.
    ''' </summary>
    Public Property DinamicColumns() As Collection
        Get
            Return m_dinamicColumns
        End Get
        Set(ByVal value As Collection)
            m_dinamicColumns = value
        End Set
    End Property

    ''' <summary>
    ''' The links the result grid offers in its task pane.
    ''' </summary>
    Public Property TaskPaneResultCommands() As ReportResultsCommands()
        Get
            Return m_taskPaneResultCommands
        End Get
        Set(ByVal value As ReportResultsCommands())
            m_taskPaneResultCommands = value
        End Set
    End Property

    Public Property ResultView() As ReportResultViewType
        Get
            Return m_resultViewType
        End Get
        Set(ByVal value As ReportResultViewType)
            m_resultViewType = value
        End Set
    End Property
#End Region

#Region "Overridables"
    ''' <summary>
    ''' Default filter values: every check box (on the form and one panel down) is checked.
    ''' </summary>
    Protected Overridable Sub SetDefaults()
        For Each item As Control In Controls
            If TypeOf item Is MICheckBox Then DirectCast(item, MICheckBox).Checked = True
            If TypeOf item Is MIPanel Then
                For Each child As Control In item.Controls
                    If TypeOf child Is MICheckBox Then DirectCast(child, MICheckBox).Checked = True
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads the nomenclature lists the m_load* flags ask for.
    ''' </summary>
    Protected Overridable Sub LoadNomenclatures()
        If m_loadGoods Then m_Goods.Load()
        If m_loadPartners Then m_Partners.Load()
        If m_loadObjects Then m_Objects.Load()
        If m_loadUsers Then m_Users.Load()
    End Sub

    Protected Overridable Sub ClearReport()
    End Sub

    ''' <summary>
    ''' Must leave the query in m_SQL (and m_expressionColumns, m_queriesList), or, for a text
    ''' result, the data in m_resultDataSet.
    ''' </summary>
    Protected Overridable Sub GenerateSQL()
    End Sub

    Protected Overridable Sub Serialize()
    End Sub

    Protected Overridable Sub Deserialize()
    End Sub

    ''' <summary>
    ''' Name / Value1 / Value2 rows describing the filter, printed with the result.
    ''' </summary>
    Protected Overridable Function GenerateFilterDescriptionTable() As DataTable
        Dim description As New DataTable
        description.Columns.Add("Name", GetType(String))
        description.Columns.Add("Value1", GetType(String))
        description.Columns.Add("Value2", GetType(String))
        Return description
    End Function
#End Region

#Region "Running the report"
    ''' <summary>
    ''' Mono scales the inherited buttons once more at each designer level, which can push them past
    ''' the right edge: they get their designed size and place again, scaled once.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        Dim scaleX As Single = CurrentAutoScaleDimensions.Width / AutoScaleDimensions.Width
        Dim scaleY As Single = CurrentAutoScaleDimensions.Height / AutoScaleDimensions.Height
        Dim top As Integer = 6
        For Each button As Control In New Control() {btnOK, btnCancel, btnClear}
            If button.Right > ClientSize.Width Then
                button.Size = New Size(CInt(75 * scaleX), CInt(23 * scaleY))
                button.Location = New Point(ClientSize.Width - button.Width - 6, CInt(top * scaleY))
            End If
            top += 30
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        m_SQL = String.Empty
        If VadidateReport() Then
            Serialize()
            ExecuteReport()
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        ClearReport()
    End Sub

    ''' <summary>
    ''' Builds the query from the filter. False when building failed or gave nothing to show.
    ''' </summary>
    Protected Function VadidateReport() As Boolean
        Try
            m_resultDataSet = Nothing
            GenerateSQL()
            ' A text result with no data set of its own (a user report) is read from its SQL, as the grid is.
            If m_resultViewType = ReportResultViewType.TextString AndAlso m_resultDataSet Is Nothing AndAlso Not String.IsNullOrEmpty(m_SQL) Then m_resultDataSet = m_dbReplication.ExecuteDataset(m_SQL)
        Catch ex As Exception
            ErrorReport.ShowError(ex, Me.Name & ".GenerateSQL", "")
            Return False
        End Try
        If m_resultViewType = ReportResultViewType.TextString Then Return m_resultDataSet IsNot Nothing
        Return Not String.IsNullOrEmpty(m_SQL)
    End Function

    ''' <summary>
    ''' Shows the result of the query built by GenerateSQL.
    ''' </summary>
    Protected Sub ExecuteReport()
        Select Case m_resultViewType
            Case ReportResultViewType.MetaFile
                ' The caller renders ExecutedSQL itself.
            Case ReportResultViewType.TextString
                ShowTextResult()
            Case Else
                Dim executor As New ReportExecutionClass(m_dbApplication, m_dbReplication)
                executor.SQL = m_SQL
                executor.ExpressionColumns = m_expressionColumns
                Dim resultForm As New ReportsResultForm(m_ReportID, Me.Text, executor, m_Config)
                If Not resultForm.QueryExecuted Then
                    resultForm.Dispose()
                    Exit Sub
                End If
                resultForm.ExtraTaskPaneCommands = m_taskPaneResultCommands
                resultForm.ExtraColumns = m_dinamicColumns
                resultForm.FilterTable = GenerateFilterDescriptionTable()
                resultForm.ShowDialog()
                ' A result moved into the MDI main window stays open there.
                If resultForm.MakeMDIChild Then
                    resultForm.Show()
                Else
                    resultForm.Dispose()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Text output: every table of m_resultDataSet, one line per row, in a read-only window.
    ''' </summary>
    Private Sub ShowTextResult()
        Dim text As New System.Text.StringBuilder
        For Each table As DataTable In m_resultDataSet.Tables
            text.AppendLine(table.TableName)
            Dim header As New List(Of String)
            For Each column As DataColumn In table.Columns
                header.Add(column.ColumnName)
            Next
            text.AppendLine(String.Join(vbTab, header.ToArray()))
            For Each row As DataRow In table.Rows
                Dim cells As New List(Of String)
                For Each column As DataColumn In table.Columns
                    cells.Add(Convert.ToString(row(column)))
                Next
                text.AppendLine(String.Join(vbTab, cells.ToArray()))
            Next
            text.AppendLine()
        Next
        Using textForm As New MIForm
            Dim box As New MITextBox
            box.Name = "tbResult"
            box.Multiline = True
            box.ReadOnly = True
            box.ScrollBars = ScrollBars.Both
            box.WordWrap = False
            box.Font = New Font(FontFamily.GenericMonospace, 9.0!)
            box.Dock = DockStyle.Fill
            box.Text = text.ToString()
            textForm.Controls.Add(box)
            textForm.Name = "TextResultForm"
            textForm.Text = Me.Text
            textForm.Size = New Size(800, 600)
            textForm.StartPosition = FormStartPosition.CenterScreen
            textForm.ShowDialog()
        End Using
    End Sub
#End Region

#Region "Helpers for the dialogs"
    ''' <summary>
    ''' Ties a location box to the location of the active user, when the configuration gives
    ''' him one: the box shows that location and cannot be changed.
    ''' </summary>
    Protected Sub Lock(ByVal ctrl As Control)
        If m_Config Is Nothing OrElse ctrl Is Nothing Then Exit Sub
        Dim objectID As Integer = m_Config.GetObjectID(m_Config.ActiveUserID)
        If objectID <= 0 Then Exit Sub
        Dim name As String = ObjectName(objectID)
        If name Is Nothing Then Exit Sub
        If TypeOf ctrl Is ComboBox Then
            Dim combo As ComboBox = DirectCast(ctrl, ComboBox)
            Dim index As Integer = combo.FindStringExact(name)
            ' A combo that lists other things (UsersReportsFilterForm locks its payment types too) stays as it is.
            If index < 0 AndAlso combo.Items.Count > 0 Then Exit Sub
            If index < 0 Then index = combo.Items.Add(name)
            combo.SelectedIndex = index
        Else
            ctrl.Text = name
        End If
        ctrl.Enabled = False
    End Sub

    ''' <summary>
    ''' A user tied to one location filters only by the group of that location.
    ''' </summary>
    Protected Sub LockObjectGroup(ByVal ctrl As Control)
        If m_Config Is Nothing OrElse ctrl Is Nothing Then Exit Sub
        Dim objectID As Integer = m_Config.GetObjectID(m_Config.ActiveUserID)
        If objectID <= 0 Then Exit Sub
        ' A user report's box keeps its ControlDetailsClass in Tag, and the code in its Value.
        Dim details As UsersReports.ControlDetailsClass = TryCast(ctrl.Tag, UsersReports.ControlDetailsClass)
        ctrl.Text = String.Empty
        ctrl.Tag = String.Empty
        If m_Objects.Find(objectID) = INomenclature.SearchResultsType.Found Then
            Dim group As GroupInfo = m_Objects.Nomenclature_Groups.Find(m_Objects.Object.GroupID)
            If group IsNot Nothing Then
                ctrl.Text = group.FullPath
                ctrl.Tag = group.Code
            End If
        End If
        If details IsNot Nothing Then
            details.Value = ctrl.Tag
            ctrl.Tag = details
        End If
        ctrl.Enabled = False
    End Sub

    Private Function ObjectName(ByVal objectID As Integer) As String
        Dim table As DataTable = m_dbApplication.ExecuteDataset("SELECT Name FROM objects WHERE ID = ?", objectID).Tables(0)
        If table.Rows.Count = 0 Then Return Nothing
        Return Convert.ToString(table.Rows(0)(0))
    End Function

    ''' <summary>
    ''' F4 / double-click on a filter box: a calendar for the date boxes, the nomenclature picker
    ''' for goods, partner, location and user boxes (by the box name). A date box shows the date
    ''' and keeps it in Tag as yyyy-MM-dd, which FillDBLayer reads.
    ''' </summary>
    Protected Sub CompleteFields(ByRef sender As MITextBox)
        If sender Is Nothing OrElse Not sender.Enabled Then Exit Sub
        Dim name As String = sender.Name
        If name.StartsWith("tbDate") OrElse name.StartsWith("tbEndDate") OrElse name.StartsWith("tbProductionDate") OrElse name.StartsWith("tbPayDate") Then
            Dim calendar As New CalendarForm
            If calendar.ShowDialog() = DialogResult.OK Then
                Dim selected As Date = calendar.MyCalendar.Date
                sender.Text = selected.ToShortDateString()
                sender.Tag = selected.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
                sender.SelectAll()
            End If
            calendar.Dispose()
            Exit Sub
        End If
        Select Case name
            Case "tbGood", "tbGoodName", "tbProductName", "tbGoodCode", "tbGoodPrintName"
                m_Goods.Find(QualifySQL(sender.Text), False)
                Dim picker As New GoodsForm(m_Goods, False, True)
                If picker.ShowDialog() = DialogResult.OK Then
                    Select Case name
                        Case "tbGoodCode" : sender.Text = m_Goods.Good.Code
                        Case "tbGoodPrintName" : sender.Text = m_Goods.Good.Name2
                        Case Else : sender.Text = m_Goods.Good.Name
                    End Select
                    sender.Focus()
                End If
                picker.Dispose()
            Case "tbPartner", "tbPartnerCompany", "tbPartnerCode", "tbPartnerMOL", "tbPartnerPrintCompany"
                m_Partners.Find(QualifySQL(sender.Text), False)
                Dim picker As New PartnersForm(m_Partners, False, True)
                If picker.ShowDialog() = DialogResult.OK Then
                    Select Case name
                        Case "tbPartnerCode" : sender.Text = m_Partners.Partner.Code
                        Case "tbPartnerMOL" : sender.Text = m_Partners.Partner.MOL
                        Case "tbPartnerPrintCompany" : sender.Text = m_Partners.Partner.Company2
                        Case Else : sender.Text = m_Partners.Partner.Company
                    End Select
                    sender.Focus()
                End If
                picker.Dispose()
            Case "tbObject", "tbObjectName", "tbObjectCode", "tbObjectPrintName", "tbFromObject", "tbToObject"
                m_Objects.Find(QualifySQL(sender.Text), False)
                Dim picker As New ObjectsForm(m_Objects, False, True)
                If picker.ShowDialog() = DialogResult.OK Then
                    Select Case name
                        Case "tbObjectCode" : sender.Text = m_Objects.Object.Code
                        Case "tbObjectPrintName" : sender.Text = m_Objects.Object.Name2
                        Case Else : sender.Text = m_Objects.Object.Name
                    End Select
                    sender.Focus()
                End If
                picker.Dispose()
            Case "tbUser", "tbUserName", "tbUserCode", "tbUserPrintName"
                m_Users.Find(QualifySQL(sender.Text), False)
                Dim picker As New UsersForm(m_Users, False, True)
                If picker.ShowDialog() = DialogResult.OK Then
                    Select Case name
                        Case "tbUserCode" : sender.Text = m_Users.User.Code
                        Case "tbUserPrintName" : sender.Text = m_Users.User.Name2
                        Case Else : sender.Text = m_Users.User.Name
                    End Select
                    sender.Focus()
                End If
                picker.Dispose()
            Case "tbGoodsGroup", "tbGoodGroup", "tbPartnerGroup", "tbPartnersGroup", "tbObjectGroup", "tbObjectsGroup", "tbUserGroup", "tbUsersGroup"
                ' Several dialogs hand a double-click (or F4) on a group box to CompleteFields.
                CompleteGroups(sender)
        End Select
    End Sub

    ''' <summary>
    ''' F4 on a group box: the group tree of the box's kind. The box shows the group path and
    ''' keeps in Tag what FillDBLayer sends: the SQL condition of a goods group, the code of any
    ''' other group.
    ''' </summary>
    Protected Sub CompleteGroups(ByRef sender As MITextBox)
        If sender Is Nothing OrElse Not sender.Enabled Then Exit Sub
        ' One window per key press or double-click: some dialogs hand the same event to CompleteFields and CompleteGroups.
        If sender Is m_groupBoxAnswered Then Exit Sub
        Dim kind As enNomencGroups
        Select Case sender.Name
            Case "tbGoodsGroup", "tbGoodGroup"
                kind = enNomencGroups.Goods
            Case "tbPartnerGroup", "tbPartnersGroup"
                kind = enNomencGroups.Partners
            Case "tbObjectGroup", "tbObjectsGroup"
                kind = enNomencGroups.Objects
            Case "tbUserGroup", "tbUsersGroup"
                kind = enNomencGroups.Users
            Case Else
                Exit Sub
        End Select
        Dim picker As New GroupsForm(m_dbApplication, m_dbReplication, kind, sender.Tag, False)
        If picker.ShowDialog() = DialogResult.OK AndAlso picker.SelectedGroup IsNot Nothing Then
            sender.Text = picker.SelectedGroup.FullPath
            If kind = enNomencGroups.Goods Then
                sender.Tag = picker.SelectedGroup.Condition
            Else
                sender.Tag = picker.SelectedGroup.Code
            End If
        End If
        picker.Dispose()
        If IsHandleCreated Then
            m_groupBoxAnswered = sender
            BeginInvoke(New MethodInvoker(Sub() m_groupBoxAnswered = Nothing))
        End If
    End Sub

    Protected Sub InitAutoComplete(ByVal ctrl As Control, ByVal source As AutoCompleteStringCollection)
        Dim box As TextBox = TryCast(ctrl, TextBox)
        If box Is Nothing OrElse source Is Nothing Then Exit Sub
        box.AutoCompleteCustomSource = source
        box.AutoCompleteSource = AutoCompleteSource.CustomSource
        box.AutoCompleteMode = AutoCompleteMode.SuggestAppend
    End Sub

    ''' <summary>
    ''' Fills a combo with the distinct values of one column; item 0 is empty and stands for
    ''' "any" (the dialogs send index 0 as no restriction).
    ''' </summary>
    Protected Sub FillComboFromDB(ByVal combo As ComboBox, ByVal table As String, ByVal column As String)
        combo.Items.Clear()
        combo.Items.Add(String.Empty)
        Dim data As DataSet = m_dbApplication.ExecuteDataset("SELECT DISTINCT " & column & " FROM " & table & " WHERE " & column & " IS NOT NULL ORDER BY " & column)
        If data.Tables.Count > 0 Then
            For Each row As DataRow In data.Tables(0).Rows
                Dim value As String = Convert.ToString(row(0)).Trim()
                If value <> String.Empty AndAlso Not combo.Items.Contains(value) Then combo.Items.Add(value)
            Next
        End If
        combo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Fills a comparison combo; item i is the sign ReportParameterClass.RestrictSign(i) that
    ''' the dialogs pass on as the selected index.
    ''' </summary>
    Protected Sub CompareComboFill(ByVal combo As ComboBox, ByVal isQuantity As Boolean)
        combo.Items.Clear()
        For index As Integer = 0 To 9
            Dim sign As String = ReportParameterClass.RestrictSign(index)
            If String.IsNullOrEmpty(sign) OrElse combo.Items.Contains(sign) Then Exit For
            combo.Items.Add(sign)
        Next
        If combo.Items.Count > 0 Then combo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The text a filter box shows, for the filter description.
    ''' </summary>
    Protected Function GetContent(ByVal ctrl As Control) As String
        If ctrl Is Nothing Then Return String.Empty
        Return ctrl.Text
    End Function

    ''' <summary>
    ''' Orders labels top to bottom, then left to right.
    ''' </summary>
    Protected Shared Function CompareLabelDescriptionPositions(ByVal x As KeyValuePair(Of String, Point), ByVal y As KeyValuePair(Of String, Point)) As Integer
        If x.Value.Y <> y.Value.Y Then Return x.Value.Y.CompareTo(y.Value.Y)
        Return x.Value.X.CompareTo(y.Value.X)
    End Function

    ''' <summary>
    ''' Orders the controls of one line left to right.
    ''' </summary>
    Protected Shared Function CompareControlXPositions(ByVal x As Control, ByVal y As Control) As Integer
        Return x.Location.X.CompareTo(y.Location.X)
    End Function
#End Region

End Class
End Namespace
