' Shows the rows of one report run in a grid viewer and lets the user sort, filter, total, print,
' export and email them, or turn selected rows into follow-up operations. The constructor runs the
' query through the report executor into m_ResultTable. Load then restores the saved layout and
' reads the column mapping, which is extended by any extra columns. It binds dvResultData, the
' table's DefaultView, and calls ShowReportsResult before building the task pane frames.
' ShowReportsResult rebinds the grid columns, adds a sum row, sorts and counts, and filtering and
' refreshing run it again. Command links fill the shared m_ReportsResult structure and hand it to
' the CreateOperationFromReportResult callback. Closing writes column widths and control states to
' "Report_<id>.Dat" through Serialize.
Option Strict On
Imports Telbebex.Common
Imports Telbebex.Common.Delegates
Imports Telbebex.Common.CommonModule
Imports Telbebex.Common.Serialization
Imports Telbebex.Controls
Imports Telbebex.Data
Imports Telbebex.Resources
Imports Telbebex.Reports.UsersReports
Imports Telbebex.Setup
Imports Telbebex.Nomenclatures
Imports System.Globalization
Imports System.Windows.Forms
Imports System.Collections.Generic

Namespace BaseClasses
''' <summary>
''' A form that owns one report result for its whole life. Most handlers read the grid, dvResultData
''' and m_MappingTable together, so these must stay in step: whenever dvResultData changes, the grid
''' is rebuilt through ShowReportsResult.
''' </summary>
Public Class ReportsResultForm
    Inherits Telbebex.Controls.MIForm

#Region " Variables"
    ''' <summary>
    ''' Builds the per-report state file name "Report_&lt;id&gt;.Dat", so Serialize and the two
    ''' Restore calls in Load meet on the same file, and is copied into m_ReportsResult on every
    ''' command.
    ''' </summary>
    Private m_ReportID As String
    Private m_ReportCaption As String
    ''' <summary>
    ''' Runs the query in the constructor and in RefreshReport. Its dbApplication and dbReplication
    ''' connections are also handed to the nomenclature edit forms and to the export.
    ''' </summary>
    Private m_ReportExecutor As ReportExecutionClass


    ''' <summary>
    ''' Holds the raw query result. It is assigned only by ExecuteReport, and CalculateSums appends
    ''' a total row to it through its DefaultView, so the table holds more rows than the query
    ''' returned.
    ''' </summary>
    Private m_ResultTable As DataTable
    ''' <summary>
    ''' Has one row per column name, with HeaderText, Alignment, Format, NullText, Visible,
    ''' SumColumn and Translate. The primary key on DataPropertyName is what lets MappingRow look
    ''' rows up with Rows.Find.
    ''' </summary>
    Private m_MappingTable As DataTable
    ''' <summary>
    ''' MetaColumn items that AddDinamicMappedColumns turns into mapping rows. An item is added only
    ''' if its name is not already mapped.
    ''' </summary>
    Private m_ExtraColumns As Collection

    ''' <summary>
    ''' Becomes True once the viewer asks for MDI child mode. From then on FormClosing leaves the
    ''' refresh timer alone.
    ''' </summary>
    Private m_MakeMDIChild As Boolean
    Private m_ChangeMDIStatus As Boolean

    ''' <summary>
    ''' Decides which links DynamicFrame creates. The frame is built only when the array is not
    ''' empty and its first entry is not ReportResultsCommands.empty.
    ''' </summary>
    Private m_ExtraTaskPaneCommands() As ReportResultsCommands

    ''' <summary>
    ''' Carries the chosen command, operation type, document number and rows to
    ''' CreateOperationFromReportResult. Both the operation combo and the consignation combo write
    ''' its OperType, so the most recent change decides the value until a click handler sets it
    ''' again.
    ''' </summary>
    Private m_ReportsResult As ReportsResultStructure
    Private m_Config As Configuration
    ''' <summary>
    ''' Holds column names parallel to the items of cmbColumn, shifted by one because combo item 0
    ''' is "All". ApplyFilter therefore reads entry SelectedIndex - 1.
    ''' </summary>
    Private m_ArrComboItems() As String

    ''' <summary>
    ''' Holds DataPropertyNames in the order SaveColumnsState_Click sorted them. LoadColumnsState
    ''' replays this list to put the columns back in that order.
    ''' </summary>
    Private m_ArrSerialization As ArrayList
    ''' <summary>
    ''' Holds column widths in Columns collection order, not display order. LoadColumnsState applies
    ''' them by position.
    ''' </summary>
    Private m_WidthOfColumns As ArrayList

    ''' <summary>
    ''' Is declared WithEvents so that its ListChanged event re-applies sorting. It is reassigned to
    ''' the table's DefaultView in Load and in RefreshReport.
    ''' </summary>
    Private WithEvents dvResultData As DataView
    ''' <summary>
    ''' When False, the next ListChanged event skips SetGridSorting and the flag is set back to
    ''' True. SetGridSorting clears it before changing Sort itself, so its own change does not
    ''' trigger another pass that would flip the direction again.
    ''' </summary>
    Private m_SortFlag As Boolean
    ''' <summary>
    ''' True when CalculateSums kept a total row in the view. RealDataViewRows subtracts that row
    ''' from the count.
    ''' </summary>
    Private m_SumRow As Boolean
    ''' <summary>
    ''' Every filter text applied by ApplyFilter is added here and offered back as autocomplete
    ''' suggestions in the filter box.
    ''' </summary>
    Private m_AutoCompleteStrings As AutoCompleteStringCollection
    Private m_QueryExecuted As Boolean

    ''' <summary>
    ''' Created in EditFrame and started, with its interval, by the refresh-rate combo. Each tick
    ''' reruns the query.
    ''' </summary>
    Private WithEvents m_RefreshTimer As Timer
    ''' <summary>
    ''' Handed to the print document only when printing of filters is switched on in the
    ''' configuration.
    ''' </summary>
    Private m_FilterTable As DataTable
    ''' <summary>
    ''' When set, the frame of extra commands is shown disabled, so no operation can be started from
    ''' this form.
    ''' </summary>
    Private m_IsAuditor As Boolean

    ''' <summary>
    ''' The task pane controls are created together with the form. The frame builders position them,
    ''' add them to frames and attach their handlers; ApplyFilter, the print handlers and
    ''' RefreshReport later find several of them by name.
    ''' </summary>
    Private llRefresh As New MILinkLabel
    Private cmbRefreshRate As New MIComboBox
    Private llSaveColumnsState As New MILinkLabel
    Private llLoadColumnsState As New MILinkLabel
    Private chbReorder As New MICheckBox
    Private chbHideZeroValues As New MICheckBox
    Private chbActivateColumns As New MICheckBox
    Private tbSearch As New MITextBox
    Private btnSearch As New MIButton
    Private llEditOperation As New MILinkLabel
    Private llReprintInvoice As New MILinkLabel
    Private llReprintOperation As New MILinkLabel
    Private llCreateOperationFromSelection As New MILinkLabel
    Private cmbConsignations As New MIComboBox
    Private lblConsignation As New MILinkLabel
    Private llCreatePayment As New MILinkLabel
    Private lblToEmail As New MILabel
    Private tbEmail As New MITextBox
    Private btnPreview As New MIButton
    Private btnSend As New MIButton
    Private rbPrintOrientationPortrait As New MIRadioButton
    Private rbPrintOrientationLandscape As New MIRadioButton
    Private chbPrintFilters As New MICheckBox
    Private btnPrint As New MIButton
    Private cmbOperationsToCreate As New MIComboBox

#End Region

#Region " Property procedures "

    ''' <summary>
    ''' Lets the caller see whether the viewer has asked for this form to become an MDI child.
    ''' </summary>
    Public ReadOnly Property MakeMDIChild() As Boolean
        Get
            Return m_MakeMDIChild
        End Get
    End Property

    Public WriteOnly Property ExtraColumns() As Collection
        Set(ByVal value As Collection)
            m_ExtraColumns = value
        End Set
    End Property

    Public WriteOnly Property IsAuditor() As Boolean
        Set(ByVal value As Boolean)
            m_IsAuditor = value
        End Set
    End Property

    Public WriteOnly Property ExtraTaskPaneCommands() As Telbebex.Common.CommonModule.ReportResultsCommands()
        Set(ByVal value() As Telbebex.Common.CommonModule.ReportResultsCommands)
            m_ExtraTaskPaneCommands = value
        End Set
    End Property

    ''' <summary>
    ''' Returns ReportResultsCommands.empty until one of the command links sets CommandID.
    ''' </summary>
    Public ReadOnly Property ResultCommand() As ReportResultsCommands
        Get
            Return m_ReportsResult.CommandID
        End Get

    End Property

    ''' <summary>
    ''' False when the constructor's query failed. In that case the constructor has already called
    ''' Close, so the caller can check this before showing the form.
    ''' </summary>
    Public ReadOnly Property QueryExecuted() As Boolean
        Get
            Return m_QueryExecuted
        End Get
    End Property

    ''' <summary>
    ''' The filter description given to the print document when printing of filters is enabled.
    ''' </summary>
    Public WriteOnly Property FilterTable() As DataTable
        Set(ByVal value As DataTable)
            m_FilterTable = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Per-column header, width and alignment values. SetRatio rescales their widths to fit a given
    ''' total.
    ''' </summary>
    Private Class ExportDetails
        Public ColumnHeaderText As String
        Public ColumnWidth As Integer
        Public ColumnAlignment As CrystalDecisions.Shared.Alignment
    End Class

    ''' <summary>
    ''' Runs the report straight away, so m_ResultTable is filled before Load binds it.
    ''' InitializeComponent has to come before anything touches MiDataGridViewer1.
    ''' </summary>
    Public Sub New(ByVal reportID As String, _
                   ByVal reportCaption As String, _
                   ByVal reportExecutor As ReportExecutionClass, _
                    ByVal config As Configuration)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        m_ReportID = reportID
        m_ReportCaption = reportCaption
        m_MakeMDIChild = False
        m_Config = config

        m_ReportExecutor = reportExecutor
        MiDataGridViewer1.Visible = True
        'After showing forms Result
        With m_ReportsResult
            .CommandID = ReportResultsCommands.empty
            .ReportID = reportID
            .ResultTable = Nothing
            .OperType = TOperType.empty
        End With

        ' Set to True so that the first ListChanged event after binding does sort the view.
        m_SortFlag = True

        ' m_ResultTable is assigned only by this call, so on success it holds the result that Load
        ' binds. On failure the user sees an error and the form closes before it is ever shown.
        If Not m_ReportExecutor.ExecuteReport(m_ResultTable) Then
            m_QueryExecuted = False
            MIMessageBox.Show(Dictionary.GetResource("strErrorGenerateingReport"), Dictionary.GetResource("strErrorCaption"),
                                MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Error)
            Me.Close()
        Else
            m_QueryExecuted = True
        End If

        m_ChangeMDIStatus = False
    End Sub

    ''' <summary>
    ''' Saves the all of the columns Visible portion.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Serialize()
        ' When the grid holds only the "no result" placeholder column, nothing is saved, so an
        ' empty run does not overwrite the layout saved by an earlier run with data.
        Try
            If MiDataGridViewer1.Grid.Columns.Contains("noresult") Then
                Exit Try
            End If
            If MiDataGridViewer1.Grid.Columns.Count > 0 Then
                ' Maps each DataPropertyName to its width. If two columns share a
                ' DataPropertyName, the first one's width is kept, so Hashtable.Add never sees a
                ' duplicate key.
                Dim openWithCollection As Hashtable = New Hashtable()
                For Each column As DataGridViewColumn In MiDataGridViewer1.Grid.Columns
                    If column.DataPropertyName IsNot Nothing AndAlso Not openWithCollection.ContainsKey(column.DataPropertyName) Then
                        openWithCollection.Add(column.DataPropertyName, column.Width)
                    End If
                Next
                ' The widths ride in the grid's Tag, so Save writes them together with the other
                ' controls. Deserialize reads them back from the same Tag after Restore.
                MiDataGridViewer1.Grid.Tag = openWithCollection
            End If
            ' The email box is reached through a null-conditional chain, so Nothing is passed in
            ' its place if the email frame does not exist. The three checkbox states are saved
            ' along with the grid and task pane.
            Save("Report_" & m_ReportID & ".Dat", Me, MiDataGridViewer1.Grid, MiDataGridViewer1.TaskPane,
                  MiDataGridViewer1, MiDataGridViewer1.TaskPane.Controls("tfEmail") _
                  ?.Controls("tbEmail"), chbReorder, chbHideZeroValues, chbActivateColumns)
        Catch ex As Exception
            ErrorReport.ShowError(ex, "ReportsResultForm.Serialize()")
        End Try
        Return
    End Sub

    Private Sub Deserialize()
        Try
            ' Does nothing unless Restore left a Hashtable in the grid's Tag, as Serialize stored
            ' it.
            If Not TypeOf MiDataGridViewer1.Grid.Tag Is Hashtable Then Exit Try
            Dim loadWithCollection As Hashtable = DirectCast(MiDataGridViewer1.Grid.Tag, Hashtable)
            ' Only columns whose DataPropertyName was saved get a new width. Columns that are new
            ' since the last save keep the width BoundData gave them.
            For Each column As DataGridViewColumn In MiDataGridViewer1.Grid.Columns
                If loadWithCollection.ContainsKey(column.DataPropertyName) Then
                    column.Width = CInt(loadWithCollection(column.DataPropertyName))
                End If
            Next
        Catch ex As Exception
            ErrorReport.ShowError(ex, "ReportsResultForm.Deserialize()")
        End Try
        Return
    End Sub

    ' Pokazva rezultata
    Private Sub ShowReportsResult()
        ' The order of steps matters. BoundData must create the grid columns before CalculateSums
        ' writes FakeValue into them. The total row must exist before SetGridSorting pushes it to
        ' the end. SetCounterLabel relies on the m_SumRow flag that CalculateSums sets.
        With MiDataGridViewer1.ReportToolBar
            .Buttons(1).Enabled = True
            .Buttons(2).Enabled = True
            .Buttons(3).Enabled = True
        End With
        BoundData()
        CalculateSums()
        SetGridSorting()
        SetCounterLabel()
        ' Emailing is disabled when there are no real rows, which includes a view whose only row
        ' is the total row.
        If MiDataGridViewer1.TaskPane.Controls("tfEmail") IsNot Nothing Then MiDataGridViewer1.TaskPane.Controls("tfEmail").Enabled = Not EmptyDataView()
    End Sub

    Private Sub SetGridSorting()
        ' A Static local keeps the previous user sort between calls. Comparing against it is how a
        ' repeat of the same sort is detected and turned into a change of direction.
        Static m_oldSort As String
        Dim sort As String = m_ResultTable.DefaultView.Sort
        Dim sortTotals As String = String.Empty
        ' Removes the "[IsTotal]," prefix that this method added itself last time, so only the
        ' user's own sort part is compared and kept.
        If sort.StartsWith("[IsTotal],") Then
            sort = sort.Replace("[IsTotal],", String.Empty).Trim()
        End If
        If dvResultData.Table.Columns.Contains("IsTotal") Then
            sortTotals = "[IsTotal]"
        End If

        ' With code sorting enabled, sorting on Code is redirected to the Codesort column.
        If m_Config.CodeSort = True Then
            sort = sort.Replace("[Code]", "[Codesort]")
        End If

        ' Toggles direction on a repeat. For example, if the old sort was "[Name]" and the new one
        ' is "[Name]", it becomes "[Name] DESC"; the next repeat of "[Name]" against "[Name] DESC"
        ' strips DESC again.
        If sort <> String.Empty AndAlso m_oldSort.StartsWith(sort) Then
            If m_oldSort.EndsWith("DESC") Then
                sort = sort.Replace("DESC", String.Empty).Trim()
            Else
                sort &= " DESC"
            End If
        End If

        ' Makes [IsTotal] the first sort key whenever the table has that column. The total row,
        ' with IsTotal 1, then sorts after all data rows, which is what FillTotalsFrame relies on
        ' when it reads the last row. For example, "[Name] DESC" becomes "[IsTotal], [Name] DESC".
        If sort <> sortTotals Then
            If sortTotals <> String.Empty AndAlso sort <> String.Empty Then
                sortTotals &= ", " + sort
            Else
                sortTotals &= sort
            End If
        End If

        m_oldSort = sort
        ' Sort is assigned only when it really changes, ignoring case. Clearing m_SortFlag first
        ' makes the ListChanged event raised by this assignment skip one call back into this
        ' method.
        If dvResultData.Sort.ToLower <> sortTotals.ToLower Then
            m_SortFlag = False
            dvResultData.Sort = sortTotals
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds every grid column from scratch on each call, so column settings made since the last
    ''' bind are lost unless LoadColumnsState or Deserialize applies them again afterwards.
    ''' </summary>
    Public Sub BoundData()
        MiDataGridViewer1.Grid.Columns.Clear()
        ' With no real data, the grid is bound to a throwaway one-row table that holds the
        ' localized "no result" text, in a single centred column that fills the width.
        If EmptyDataView() Then
            Dim txtColumn As New MIDataGridViewReportTextBoxColumn()
            txtColumn.Name = "noresult"
            txtColumn.DataPropertyName = "noresult"
            txtColumn.HeaderText = String.Empty
            txtColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            MiDataGridViewer1.Grid.Columns.Add(txtColumn)
            Dim tblNoResult As New DataTable("noresult")
            tblNoResult.Columns.Add("noresult")
            Dim rowText As DataRow = tblNoResult.NewRow()
            rowText.Item("noresult") = Dictionary.GetResource("strNoResult")
            tblNoResult.Rows.Add(rowText)
            MiDataGridViewer1.Grid.DataSource = tblNoResult.DefaultView
            MiDataGridViewer1.Grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Else
            For Each columnX As DataColumn In dvResultData.Table.Columns
                ' Builds each column from its DataColumn and its mapping row. The visibility is
                ' read before Add and set again afterwards if adding the column to the grid
                ' changed it.
                Dim dataGridColumn As MIDataGridViewReportTextBoxColumn = GetDataViewColumn(columnX)
                Dim visibility As Boolean = dataGridColumn.Visible
                MiDataGridViewer1.Grid.Columns.Add(dataGridColumn)
                If visibility <> dataGridColumn.Visible Then
                    MiDataGridViewer1.Grid.Columns(MiDataGridViewer1.Grid.Columns.Count - 1).Visible = visibility
                End If
            Next
            MiDataGridViewer1.Grid.DataSource = dvResultData

            ' A table whose first column is "result" is a message rather than data, so its columns
            ' fill the grid. Real data keeps fixed widths, sized once to the cells that are
            ' displayed.
            If dvResultData.Table.Columns(0).ColumnName = "result" Then
                MiDataGridViewer1.Grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            Else
                MiDataGridViewer1.Grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            End If

            MiDataGridViewer1.Grid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
        End If
        ' Link columns and translation are set up on every bind because the columns were just
        ' recreated. Assigning the click delegate replaces any earlier one rather than adding
        ' another.
        SetLinkColumns()
        TranslateColumns()
        MiDataGridViewer1.Grid.m_LinkCellClicked = New MIDataGridView.LinkCellClicked(AddressOf LinkCellClick)
    End Sub

    ''' <summary>
    ''' Receives a lowercased display column name and the ID taken from its paired key column, as
    ''' registered in SetLinkColumns. It opens the matching nomenclature editor on that record. If
    ''' the editor returns OK, the whole report is rerun so the edited names appear.
    ''' </summary>
    Private Sub LinkCellClick(ByVal colName As String, ByVal ID As Integer)
        Select Case colName.ToLower()
            Case "goodname", "name"
                ' The nomenclature is loaded and positioned on the record with Find(ID) before the
                ' edit form is built from it, so the form opens on that record.
                Dim goods As Nomenclature = New Goods(m_ReportExecutor.dbApplication, m_ReportExecutor.dbReplication, m_Config)
                DirectCast(goods, Goods).Load(True, False)
                goods.Find(ID)
                Dim goodsEditForm As New GoodsEditForm(DirectCast(goods, Goods), goods.Nomenclature_Groups, True)
                If goodsEditForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    RefreshReport()
                End If
            Case "partner", "company"
                Dim partners As Nomenclature = New Partners(m_ReportExecutor.dbApplication,
                                        m_ReportExecutor.dbReplication, m_Config)
                DirectCast(partners, Partners).Load(True)
                partners.Find(ID)
                Dim partnersEditForm As New PartnersEditForm(DirectCast(partners, Partners),
                                partners.Nomenclature_Groups, True, False)
                If partnersEditForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    RefreshReport()
                End If
            Case "object", "objectname", "objectfrom", "objectto"
                Dim objects As Nomenclature = New Objects(m_ReportExecutor.dbApplication,
                                        m_ReportExecutor.dbReplication, m_Config)
                DirectCast(objects, Objects).Load(True)
                objects.Find(ID)
                Dim objectsEditForm As New ObjectsEditForm(DirectCast(objects, Objects),
                                objects.Nomenclature_Groups, True)
                If objectsEditForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    RefreshReport()

                End If
        End Select
    End Sub

    ''' <summary>
    ''' Registers key column to display column pairs for clickable cells. Each family of pairs is
    ''' added only when the active user has the matching Edit permission and both columns are in the
    ''' grid.
    ''' </summary>
    Private Sub SetLinkColumns()
        If MiDataGridViewer1.Grid.LinkColumnsName.Count > 0 Then
            MiDataGridViewer1.Grid.LinkColumnsName.Clear()
        End If
        If Security.UserSecurity.Security.GetControlSetting(Security.UserSecurity.Security.ActiveUserID, "mnuEditGoodsbtnEdit") = PermisionType.Enabled Then
            If MiDataGridViewer1.Grid.Columns.Contains("ItemID") AndAlso
                MiDataGridViewer1.Grid.Columns.Contains("GoodName") Then
                MiDataGridViewer1.Grid.LinkColumnsName.Add("ItemID", "GoodName")
            End If
            If MiDataGridViewer1.Grid.Columns.Contains("ItemID") AndAlso
                MiDataGridViewer1.Grid.Columns.Contains("Name") Then
                MiDataGridViewer1.Grid.LinkColumnsName.Add("ItemID", "Name")
            End If
        End If

        If Security.UserSecurity.Security.GetControlSetting(Security.UserSecurity.Security.ActiveUserID, "mnuEditPartnersbtnEdit") = PermisionType.Enabled Then
            If MiDataGridViewer1.Grid.Columns.Contains("PartnerID") AndAlso
                MiDataGridViewer1.Grid.Columns.Contains("Partner") Then
                MiDataGridViewer1.Grid.LinkColumnsName.Add("PartnerID", "Partner")
            End If
            If MiDataGridViewer1.Grid.Columns.Contains("CompanyID") AndAlso
                MiDataGridViewer1.Grid.Columns.Contains("Company") Then
                MiDataGridViewer1.Grid.LinkColumnsName.Add("CompanyID", "Company")
            End If
        End If

        If Security.UserSecurity.Security.GetControlSetting(Security.UserSecurity.Security.ActiveUserID, "mnuEditObjectsbtnEdit") = PermisionType.Enabled Then
            ' The locations' display columns of the data layers (LinkCellClick opens them).
            For Each pair As String() In {New String() {"LocationID", "Object"}, New String() {"LocationID", "ObjectName"},
                                          New String() {"LocationFromID", "ObjectFrom"}, New String() {"LocationToID", "ObjectTo"}}
                ' Each key column can appear only once in the dictionary, so the first matching
                ' pair wins. For example, with LocationID, Object and ObjectName all present, only
                ' Object becomes a link.
                If MiDataGridViewer1.Grid.Columns.Contains(pair(0)) AndAlso MiDataGridViewer1.Grid.Columns.Contains(pair(1)) AndAlso
                    Not MiDataGridViewer1.Grid.LinkColumnsName.ContainsKey(pair(0)) Then
                    MiDataGridViewer1.Grid.LinkColumnsName.Add(pair(0), pair(1))
                End If
            Next
        End If

    End Sub

    ' Prevejdane na nazvaniqta na kolonite 
    Private Sub TranslateColumns()

        ' Columns whose mapping has Translate set hold text with "{resource}" tokens, which are
        ' replaced in place in the table rows.
        For Each columnX As DataColumn In dvResultData.Table.Columns
            Dim mapp As DataRow = MappingRow(columnX.ColumnName)
            If mapp IsNot Nothing Then

                If CBool(mapp.Item("Translate")) Then
                    For Each rowX As DataRow In dvResultData.Table.Rows
                        Dim technicalText As String = rowX(columnX.ColumnName).ToString()

                        Dim startIndex As Integer = 0
                        Dim endIndex As Integer = 0
                        ' Each pass finds the first "{" and the next "}" and replaces every
                        ' occurrence of that token with its dictionary text. For example, "{A} /
                        ' {B}" takes two passes, one for {A} and one for {B}. The loop stops when
                        ' no "{" is left or when a "{" has no closing "}" after it.
                        While startIndex > -1
                            startIndex = technicalText.IndexOf("{")
                            If startIndex > -1 Then endIndex = technicalText.IndexOf("}", startIndex + 1) Else endIndex = startIndex
                            If endIndex > -1 Then
                                technicalText = technicalText.Replace(technicalText.Substring(startIndex, endIndex - startIndex + 1),
                                Dictionary.GetResource(technicalText.Substring(startIndex + 1, endIndex - startIndex - 1)))
                            Else
                                Exit While
                            End If
                        End While
                        ' An empty result is not written back, so an empty cell stays as it was.
                        If technicalText.Length > 0 Then
                            rowX(columnX.ColumnName) = technicalText
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns True when the view has no rows, when the table is a placeholder carrying a
    ''' "noresult" or "result" column, or when its only row is a total row with IsTotal = 1.
    ''' </summary>
    Private Function EmptyDataView() As Boolean
        If dvResultData.Count < 1 Then
            Return True
        ElseIf dvResultData.Table.Columns.Contains("noresult") Or dvResultData.Table.Columns.Contains("result") Then
            Return True
        ElseIf dvResultData.Count = 1 AndAlso dvResultData.Table.Columns.Contains("IsTotal") AndAlso CInt(dvResultData.Item(0)("IsTotal")) = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Counts data rows without the total row. For example, 5 data rows plus a kept sum row give
    ''' Count 6 and m_SumRow True, so 5 is returned. A single row counts as 0 whenever the table has
    ''' an IsTotal or noresult column, whatever that row holds.
    ''' </summary>
    Private Function RealDataViewRows() As Integer
        Dim result As Integer = 0
        If dvResultData.Count > 0 Then
            If dvResultData.Count = 1 Then
                If dvResultData.Table.Columns.Contains("istotal") Or dvResultData.Table.Columns.Contains("noresult") Then
                    result = 0
                Else
                    result = 1
                End If
            Else
                If m_SumRow Then
                    result = dvResultData.Count - 1
                Else
                    result = dvResultData.Count
                End If

            End If

        End If
        Return result
    End Function

    ''' <summary>
    ''' Every column starts with its DataColumn's caption and name and a width of 100. When the
    ''' column has no mapping row, it is returned that way, with the grid's default alignment,
    ''' format and visibility.
    ''' </summary>
    Private Function GetDataViewColumn(ByVal columnData As DataColumn) As MIDataGridViewReportTextBoxColumn
        Dim res As New MIDataGridViewReportTextBoxColumn
        Dim sufix As String = String.Empty
        res.SortMode = DataGridViewColumnSortMode.Automatic
        res.HeaderText = columnData.Caption
        res.Name = columnData.ColumnName
        res.DataPropertyName = columnData.ColumnName
        res.Width = 100

        Dim mapp As DataRow
        ' Columns named "qttyand<unit>" share the "qtty" mapping and get a header of the localized
        ' long quantity word plus the unit. For example, "qttyandkg" gets that word followed by "
        ' kg".
        If columnData.ColumnName.StartsWith("qttyand") Then
            Dim unitName As String = columnData.ColumnName.Substring(("qttyand").Length).Trim
            sufix = GetResource("strQuantityLong") + " " + unitName
            mapp = MappingRow("qtty")
        Else
            mapp = MappingRow(columnData.ColumnName)
        End If
        If mapp IsNot Nothing Then

            With res
                Dim headerText As String = CStr(mapp.Item("HeaderText"))
                Dim srcTxt As String
                Dim trgtTxt As String
                If sufix = String.Empty Then
                    ' A mapping header "X & Y" becomes the resource of X, a space, and the
                    ' lowercased resource of Y.
                    If headerText.Contains("&") Then
                        srcTxt = headerText.Substring(0, headerText.IndexOf("&")).Trim()
                        trgtTxt = headerText.Substring(headerText.IndexOf("&") + 1).Trim()
                        headerText = GetResource(srcTxt) & " " & GetResource(trgtTxt).ToLowerInvariant

                    ElseIf headerText.Contains("/") Then
                        ' A mapping header "X/Y" shows the resource of X when the VATPrice setting
                        ' is on and the resource of Y otherwise.
                        If m_Config.VATPrice Then
                            headerText = GetResource(headerText.Substring(0, headerText.IndexOf("/")))
                        Else
                            headerText = GetResource(headerText.Substring(headerText.IndexOf("/") + 1))
                        End If
                    Else
                        Dim translation As String = GetResource(headerText)
                        ' A plain header key is replaced only by a real translation. An empty
                        ' string or the "NOT TRANSLATED" marker leaves the raw key as the header.
                        If translation <> String.Empty And translation <> "NOT TRANSLATED" Then headerText = translation
                    End If
                Else
                    headerText = sufix
                End If
                .HeaderText = headerText
                .Name = columnData.ColumnName
                Select Case CStr(mapp.Item("Alignment"))
                    Case "MiddleLeft"
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "MiddleRight"
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ' Any alignment value other than MiddleLeft or MiddleRight, including an empty
                    ' one, centres the cells.
                    Case Else
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                End Select

                ' Named format codes are resolved from the configuration or from the system date
                ' patterns. Any other value is used literally as a .NET format string.
                Select Case CStr(mapp.Item("Format"))
                    Case "StringFormatPrice"
                        .DefaultCellStyle.Format = m_Config.StringFormatPrice
                    Case "StringFormatQuantity"
                        .DefaultCellStyle.Format = m_Config.StringFormatQuantity
                    Case "DiscountFormat"
                        .DefaultCellStyle.Format = "0.0"
                    Case "ShortDatePattern"
                        .DefaultCellStyle.FormatProvider = SystemDTFI()
                        .DefaultCellStyle.Format = SystemDTFI.ShortDatePattern
                    Case "DateAndTime"
                        .DefaultCellStyle.FormatProvider = SystemDTFI()
                        .DefaultCellStyle.Format = SystemDTFI.ShortDatePattern & " " & SystemDTFI().LongTimePattern
                    Case "Document"
                        .DefaultCellStyle.Format = m_Config.StringFormatDocument
                    Case Else
                        .DefaultCellStyle.Format = CStr(mapp.Item("Format"))
                End Select
                .DefaultCellStyle.NullValue = mapp.Item("NullText")
                ' Visibility is read from the mapping row's own DataPropertyName and Visible
                ' values, so the VAT rule in IsColumnVisible sees the mapped name.
                .Visible = IsColumnVisible(CStr(mapp.Item("DataPropertyName")), mapp.Item("Visible"))
            End With
        End If
        Return res
    End Function

    ''' <summary>
    ''' Determine whether to show particular column.
    ''' </summary>
    ''' <param name="columnName">The name of column.</param>
    ''' <param name="cellValue">The csvValue of the cell.</param>
    ''' <returns>True if column should be visible otherway false.</returns>
    ''' <remarks></remarks>
    Private Function IsColumnVisible(ByVal columnName As String, ByVal cellValue As Object) As Boolean
        Dim result As Boolean
        Dim csvValue As String = CStr(cellValue)
        'Here is checked the csvValue of VisibleDeliveryPrices string
        If csvValue = "VisibleDeliveryPrices" Then
            ' The special value "VisibleDeliveryPrices" ties the column to the configuration's
            ' setting for hiding delivery prices. Any other value must convert to a Boolean.
            result = Not m_Config.HideDeliveryPrices
        Else
            result = CBool(cellValue)
        End If

        ' String.Contains is case-sensitive, so only lowercase "vat" or "dds" in the name hides a
        ' column for a company that is not VAT-registered. For example, "vatsum" is hidden and
        ' "VATSum" is not.
        If (columnName.Contains("vat") Or columnName.Contains("dds")) AndAlso Not m_Config.VATRegistration Then
            result = False
        End If

        Return result
    End Function

    Public Function GetMappingDataTable() As DataTable
        Dim tblMapp As DataTable = Nothing
        ' The mapping comes from the embedded resource named "ColumnMapping.xml" in this assembly.
        ' Only the first table in that XML is used.
        Dim stream As IO.Stream = Me.GetType().Assembly.GetManifestResourceStream("ColumnMapping.xml")
        Dim ds As New DataSet()
        ds.ReadXml(stream)
        tblMapp = ds.Tables(0)
        ' Setting DataPropertyName as the primary key is what MappingRow's Rows.Find needs. The
        ' XML must therefore not hold two rows with the same name.
        tblMapp.PrimaryKey = New DataColumn() {tblMapp.Columns("DataPropertyName")}
        ds.Dispose()
        stream.Close()
        stream.Dispose()
        Return tblMapp
    End Function

    ''' <summary>
    ''' Must run after GetMappingDataTable and before the first ShowReportsResult, which is the
    ''' order Load keeps. Otherwise the extra columns would be bound without headers, formats or
    ''' sums.
    ''' </summary>
    Private Sub AddDinamicMappedColumns()

        If m_ExtraColumns IsNot Nothing Then
            For Each col As MetaColumn In m_ExtraColumns
                Dim newRow As DataRow = m_MappingTable.NewRow()
                'add the datarow
                newRow("DataPropertyName") = col.Name
                newRow("HeaderText") = col.Caption
                newRow("Format") = col.Format
                newRow("NullText") = col.NullValue
                newRow("Visible") = col.Visible
                newRow("SumColumn") = col.IsSumColumn
                newRow("Translate") = col.Translate

                'Aligment
                Select Case col.Aligment
                    Case MetaColumn.ColumnAligment.Left
                        newRow("Alignment") = "MiddleLeft"
                    Case MetaColumn.ColumnAligment.Right
                        newRow("Alignment") = "MiddleRight"
                    Case Else
                        newRow("Alignment") = "MiddleCenter"
                End Select

                'editting row to the table
                If m_MappingTable.Rows.Find(col.Name) Is Nothing Then
                    m_MappingTable.Rows.Add(newRow)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Appends a total row through dvResultData.AddNew, fills the sum columns and marks the row
    ''' with IsTotal = 1. The row is deleted again when no column is summed. Any exception is
    ''' reported and the grid is left as it is.
    ''' </summary>
    Private Sub CalculateSums()
        Dim sumDataRowView As DataRowView

        Try
            m_SumRow = False

            If Not EmptyDataView() Then
                ' The new row starts empty. Sum skips null cells, so including it in the computed
                ' table does not change any total.
                sumDataRowView = dvResultData.AddNew

                For index As Integer = 0 To dvResultData.Table.Columns.Count - 1
                    Dim s As String = dvResultData.Table.Columns(index).ColumnName

                    ' Like GetDataViewColumn, this uses the "qtty" mapping for every
                    ' "qttyand<unit>" column.
                    If dvResultData.Table.Columns(index).ColumnName.StartsWith("qttyand") Then
                        s = "qtty"
                    End If

                    Dim columnData As DataRow = MappingRow(s)

                    If columnData IsNot Nothing Then
                        If CBool(columnData.Item("SumColumn")) Then
                            ' ToTable copies the view as it is currently filtered, so the totals
                            ' cover only the rows the user can see. For example, if a filter
                            ' leaves qtty values 2 and 3, the total cell holds 5.
                            sumDataRowView(index) = dvResultData.ToTable.Compute("Sum([" & dvResultData.Table.Columns(index).ColumnName & "])", String.Empty)
                            m_SumRow = True

                            ' For a computed expression column the sum is also kept in the grid
                            ' column's FakeValue. FillTotalsFrame reads that value in preference
                            ' to the row cell.
                            If dvResultData.Table.Columns(index).Expression <> String.Empty Then
                                Dim col As MIDataGridViewReportTextBoxColumn = CType(MiDataGridViewer1.Grid.Columns(dvResultData.Table.Columns(index).ColumnName), MIDataGridViewReportTextBoxColumn)
                                col.FakeValue = CDbl(sumDataRowView(index))
                            End If
                        End If
                    End If
                Next
                sumDataRowView.Item("IsTotal") = 1
                ' Without any summed column the row is removed, so the view holds only data rows
                ' and m_SumRow stays False.
                If Not m_SumRow Then Me.dvResultData.Delete(dvResultData.Count - 1)
            End If
        Catch ex As Exception
            ErrorReport.ShowError(ex, "ReportsResultForm.CalculateSums")
        End Try

    End Sub

    Private Sub SetCounterLabel()
        Dim counter As Integer
        ' Placeholder tables always count as zero rows, which hides the label.
        If dvResultData.Table.Columns.Contains("result") Or dvResultData.Table.Columns.Contains("noresult") Then
            counter = 0
        Else
            counter = RealDataViewRows()
        End If
        ' Keeps the label's colour but sets its alpha to 0, so the background becomes transparent.
        lblRecordCounter.BackColor = Color.FromArgb(0, lblRecordCounter.BackColor)

        If counter > 0 Then
            lblRecordCounter.Visible = True
            If counter = 1 Then
                lblRecordCounter.Text = Dictionary.GetResource("strCounter") & "1" & Dictionary.GetResource("strRow")
            Else
                ' The invariant "### ###" format puts a space before the last three digits and
                ' leaves any extra digits in front. For example, 12345 becomes "12 345" and
                ' 1234567 becomes "1234 567".
                lblRecordCounter.Text = Dictionary.GetResource("strCounter") & counter.ToString("### ###", CultureInfo.InvariantCulture) & Dictionary.GetResource("strRowsNumber")
            End If

        Else
            lblRecordCounter.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Looks up the mapping row by primary key. The result is Nothing for an unmapped column, and
    ''' every caller checks for that.
    ''' </summary>
    Private Function MappingRow(ByVal name As String) As DataRow
        Return m_MappingTable.Rows.Find(name)
    End Function

    Private Function GetResource(ByVal resourceName As String) As String
        Return Dictionary.GetResource(resourceName)
    End Function

    Private Sub ReportsResultForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select

    End Sub

    Private Sub ReportsResultForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            ' Checkbox handlers are attached before the first Restore, so checkbox states restored
            ' from the file take effect on the grid straight away.
            Busy(True)
            'set the run time properties of the DataGridViewer.
            MiDataGridViewer1.TaskPane.Visible = True
            MiDataGridViewer1.ReportToolBar.Refresh()
            AddHandler chbReorder.CheckedChanged, AddressOf Reorder_Change
            AddHandler chbHideZeroValues.CheckedChanged, AddressOf chbHideZeroValues_Click
            AddHandler chbActivateColumns.CheckedChanged, AddressOf chbActivateColumns_Click
            Restore("Report_" & m_ReportID & ".Dat", Me, MiDataGridViewer1.Grid, MiDataGridViewer1.TaskPane, MiDataGridViewer1, chbReorder, chbHideZeroValues, chbActivateColumns)
            ' The pane's restored visibility is noted here and put back at the end, after the
            ' frames have been added while the pane was forced visible.
            Dim visible As Boolean = MiDataGridViewer1.TaskPane.Visible
            MiDataGridViewer1.Grid.Type = MIDataGridView.DataGridViewType.ReportResult
            MiDataGridViewer1.Grid.MultiSelect = True
            MiDataGridViewer1.Grid.ColumnHeadersHeightSizeMode = Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Text = m_ReportCaption

            ' The mapping has to be loaded before dvResultData is bound and ShowReportsResult
            ' builds the columns from it.
            m_MappingTable = GetMappingDataTable()

            dvResultData = m_ResultTable.DefaultView
            AddDinamicMappedColumns()
            ShowReportsResult()
            ' m_ArrSerialization is still Nothing at this point, so LoadColumnsState takes the
            ' saved column order from the viewer's Tag.
            If chbReorder.Checked Then LoadColumnsState()
            LoadTaskPane()
            ' A second Restore for the email box alone, because tfEmail exists only once
            ' LoadTaskPane has run.
            Restore("Report_" & m_ReportID & ".Dat", MiDataGridViewer1.TaskPane.Controls("tfEmail").Controls("tbEmail"))
            Dim btnSend As Control = MiDataGridViewer1.TaskPane.Controls("tfEmail").Controls("btnSend")
            btnSend.Enabled = Not IsNullOrWhiteSpace(MiDataGridViewer1.TaskPane.Controls("tfEmail").Controls("tbEmail").Text)
            ' The totals frame is expanded only when FillTotalsFrame found a total row to show.
            GetFrame("tfTotals").IsExpanded = FillTotalsFrame()
            ' Deserialize runs last among the layout steps, so the widths saved in the file
            ' override the automatic sizing done by BoundData.
            Deserialize()
            MiDataGridViewer1.TaskPane.Visible = visible
            If MiDataGridViewer1.TaskPane.Controls("tfEmail") IsNot Nothing Then MiDataGridViewer1.TaskPane.Controls("tfEmail").Enabled = Not EmptyDataView()
            ' Records the layout as loaded, so later RefreshReport calls can put back this order
            ' and these widths.
            SaveColumnsState_Click(sender, e)
            Busy(False)
        Catch ex As Exception
            ErrorReport.ShowError(ex, "ReportsFormView.ReportsResultForm_Load")
        End Try
    End Sub

    Private Sub ReportsResultForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Serialize()
        ' A form in MDI child mode leaves its timer running on close. Otherwise the timer is
        ' stopped and disposed so it cannot rerun the query on a closed form.
        If m_RefreshTimer IsNot Nothing AndAlso Not m_MakeMDIChild Then
            m_RefreshTimer.Enabled = False
            m_RefreshTimer.Dispose()
        End If
        m_ChangeMDIStatus = False
    End Sub

    Private Sub MiDataGridViewer1_Export_Click(ByVal eType As String) Handles MiDataGridViewer1.Export_Click
        Dim MIFileDialog As MIFileDialog
        ' When an export type is not in the list, the dialog gets a one-element array that holds
        ' Nothing as its file type.
        Dim arrFileType As String() = New String(0) {}

        Select Case eType
            Case "Excel2003"
                arrFileType = New String() {"*.xls", "*.xlsx"}
            Case "Excel2010"
                arrFileType = New String() {"*.xlsx"}
            Case "Word"
                arrFileType = New String() {"*.doc"}
            Case "CSV"
                arrFileType = New String() {"*.csv"}
            Case "TextFile"
                arrFileType = New String() {"*.txt"}
            Case "XML"
                arrFileType = New String() {"*.xml"}
            Case "PDF"
                arrFileType = New String() {"*.pdf"}
            Case "HTML"
                arrFileType = New String() {"*.html"}
            Case "OpenOffice"
                arrFileType = New String() {"*.ods"}
        End Select

        MIFileDialog = New MIFileDialog(MIFileDialog.WindowType.SaveFile, Dictionary.GetResource("strExportData"), GetApplicationDataPath())
        With MIFileDialog
            .FileTypes = arrFileType
            .ShowDialog()
            If .DialogResult = DialogResult.OK Then
                Busy(True)
                ' DoEvents lets the busy cursor paint before the export blocks the UI thread. The
                ' export is built from the grid, so its columns and visibility follow the grid.
                DoEvents()
                ExportReport.Export(m_ReportExecutor.dbReplication, MIFileDialog.FileName, m_ReportCaption, MiDataGridViewer1.Grid, m_Config)
                Busy(False)
            End If
            .Dispose()
        End With
    End Sub

    Private Sub MiDataGridViewer1_m_Close() Handles MiDataGridViewer1.m_Close
        Me.Close()
    End Sub

    Private Sub MiDataGridViewer1_m_MakeMDIChild() Handles MiDataGridViewer1.m_MakeMDIChild
        ' On a repeated request, when the form is already in MDI child mode, the refresh timer is
        ' stopped and disposed.
        If m_MakeMDIChild AndAlso m_RefreshTimer IsNot Nothing Then
            m_RefreshTimer.Enabled = False
            m_RefreshTimer.Dispose()
        End If

        m_MakeMDIChild = True
        Dim state As FormWindowState = Me.WindowState
        'If not called to make MDI-child from menu,Queries the UI for the MLCGrid MDI parent. 
        If IsNothing(Me.MdiParent) Then Me.MdiParent = GetMDIParent.Invoke
        Me.Hide()
        Me.WindowState = state
    End Sub

    ''' <summary>
    ''' Raised for sorting and for any other list change, such as the total row added by
    ''' CalculateSums. Each such change re-applies the sort unless SetGridSorting has just set it.
    ''' </summary>
    Private Sub m_Dataview_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles dvResultData.ListChanged
        If m_SortFlag Then
            SetGridSorting()
        End If
        m_SortFlag = True

    End Sub

    Private Sub MiDataGridViewer1_Print(ByVal e As System.EventArgs) Handles MiDataGridViewer1.Print
        Dim isLandscape As Boolean = False
        ' Orientation is read from the landscape radio button in the print frame. If that button
        ' is not found, printing is portrait.
        For Each task As Control In GetFrame("tfPrint").Controls
            If task.Name = "rbPrintOrientationLandscape" Then
                isLandscape = (CType(task, MIRadioButton)).Checked
            End If
        Next
        PrintResult(isLandscape)
    End Sub

    Private Sub btnPreview_Click(sender As Object, e As EventArgs)
        SetEmailProperties()
        Dim stream As IO.MemoryStream = Nothing
        ' Builds the Excel attachment settings and calls the export with True and an empty stream
        ' reference. tbEmail_KeyPress makes the same call when Enter is pressed.
        ExportToPDFAsStream(stream, True, "Excel Workbook (*.xls)")
    End Sub

    Private Sub tbEmail_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(Keys.Enter) Then
            SetEmailProperties()
            Dim stream As IO.MemoryStream = Nothing
            ExportToPDFAsStream(stream, True, "Excel Workbook (*.xls)")
        End If
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim current As Button = CType(sender, Button)
        Dim MIEmailBox As EmailBox
        ' The button state doubles as a guard against a second click while a send is running.
        If Not current.Enabled Then
            Exit Sub
        End If
        ' Keeps offering the email settings form until both the email and the SMTP settings are
        ' valid. Choosing Cancel on the warning leaves without sending.
        While Not m_Config.EmailSetup.IsEmailValid OrElse Not m_Config.EmailSetup.IsSMTPValid
            Dim dialog As New EmailForm(m_Config)
            If MIMessageBox.Show(Dictionary.GetResource("strErrorEmailCredentials"), Dictionary.GetResource("strSendEmail"), MIMessageBox.MIMessageBoxButtons.OKCancel, MIMessageBox.MIMessageBoxIcon.Warning) = MIMessageBox.DialogResult.OK Then
                dialog.ShowDialog()
            Else
                dialog.Dispose()
                Exit Sub
            End If
        End While
        ' The button stays disabled and the busy cursor is shown until the send finishes or fails.
        ' Both are reset on every path after this point.
        current.Enabled = False
        Busy(True)
        MIEmailBox = New EmailBox()
        MIEmailBox.EmailFieldText = MiDataGridViewer1.TaskPane.Controls("tfEmail").Controls("tbEmail").Text
        MIEmailBox.SubjectFieldText = m_ReportCaption
        EmailTo = MiDataGridViewer1.TaskPane.Controls("tfEmail").Controls("tbEmail").Text
        'Validation is performed inside EmailBox
        MIEmailBox.ShowDialog()
        If MIEmailBox.DialogResult = DialogResult.OK Then
            ' The address and subject confirmed in EmailBox replace the shared EmailProperties
            ' values before the attachment is built.
            EmailProperties.To = MIEmailBox.ValidatedEmail
            EmailProperties.Subject = MIEmailBox.SubjectFieldText
            If EmailProperties.Attachments.Count = 0 Then
                EmailProperties.Attachments.Add(New EmailFields.Attachment())
            End If
            SetEmailProperties(MIEmailBox.ExportFileFormat)
            ' The export fills the stream of the first attachment, in the format chosen in
            ' EmailBox. If the export fails, nothing is queued.
            If Not ExportToPDFAsStream(EmailProperties.Attachments(0).Stream, False, MIEmailBox.ExportFileFormat) Then
                Busy(False)
                current.Enabled = True
                Exit Sub
            End If
            ' A clone is queued rather than the shared EmailProperties object itself.
            EmailQueue.Enqueue(EmailProperties.Clone())

            Dim isQueued As EmailHelper.EmailSendState = EmailHelper.SendMailTask()
            ' Only success, an invalid address and invalid credentials produce a message. Any
            ' other send state returns silently.
            Select Case isQueued
                Case EmailHelper.EmailSendState.Success
                    MIMessageBox.IsTopMost = True
                    MIMessageBox.Show(Dictionary.GetResource("strEmailSuccess"), Dictionary.GetResource("strSendEmail"), MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Information)
                    MIMessageBox.IsTopMost = False
                Case EmailHelper.EmailSendState.InvalidEmailAddress
                    MIMessageBox.Show(Dictionary.GetResource("strErrorSendingErrorReport"), Dictionary.GetResource("strErrorCaption"), MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Error)
                Case EmailHelper.EmailSendState.InvalidCredentials
                    MIMessageBox.IsTopMost = True
                    MIMessageBox.Show(Dictionary.GetResource("strEmailSendingError"), Dictionary.GetResource("strAttention"), MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Error)
                    MIMessageBox.IsTopMost = False
            End Select
        End If
        Busy(False)
        current.Enabled = True
    End Sub

    ''' <summary>
    ''' Picks the attachment name and MIME type from the exact format text. "Excel Workbook (*.xls)"
    ''' gives an .xls file, and any other text gives a .pdf. The recipient is taken from the email
    ''' box only while To is still Nothing, so once btnSend_Click has set To, later calls keep that
    ''' address.
    ''' </summary>
    Private Sub SetEmailProperties(Optional ByVal fileExtention As String = "Excel Workbook (*.xls)")
        If EmailProperties.Attachments.Count = 0 Then
            EmailProperties.Attachments.Add(New EmailFields.Attachment())
        End If
        If fileExtention = "Excel Workbook (*.xls)" Then
            EmailProperties.Attachments(0).FileName = "TelbebexReport.xls"
            EmailProperties.Attachments(0).Type = New System.Net.Mime.ContentType("application/vnd.ms-excel")
        Else
            EmailProperties.Attachments(0).FileName = "TelbebexReport.pdf"
            EmailProperties.Attachments(0).Type = New System.Net.Mime.ContentType("application/pdf")
        End If
        If EmailProperties.To Is Nothing Then
            EmailProperties.To = MiDataGridViewer1.TaskPane.Controls("tfEmail").Controls("tbEmail").Text
        End If
        EmailProperties.IsMessageBox = True
    End Sub

    Private Sub tbEmail_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim fieldText As TextBox = CType(sender, TextBox)
        ' Three results: a blank box disables Send without an error icon, a non-blank invalid
        ' address shows the error icon and disables Send, and a valid address enables Send.
        Dim isValid As Boolean = Not IsNullOrWhiteSpace(fieldText.Text)

        MailErrorProvider.SetError(fieldText, "")
        If Not IsNullOrWhiteSpace(fieldText.Text) AndAlso Not IsValidEmail(fieldText.Text) Then
            isValid = False
            MailErrorProvider.SetError(fieldText, Dictionary.GetResource("strInvalidEmail"))
        End If
        MiDataGridViewer1.TaskPane.Controls("tfEmail").Controls("btnSend").Enabled = isValid
    End Sub

#Region " Menu Commands "

    Private Sub SetRatio(ByRef exportDetailsList As List(Of ExportDetails), ByRef fromIndex As Integer, ByVal totalWidth As Double, ByVal subrptWidth As Integer)
        ' Scales every width from fromIndex to the end by subrptWidth / totalWidth. The last
        ' column then absorbs the rounding and the 60-pixel side margins, so widths plus margins
        ' add up to subrptWidth. For example, widths 100 and 200 with totalWidth 300 and
        ' subrptWidth 600 scale to 200 and 400; the running total is 260 + 460 = 720, so the last
        ' column becomes 400 - 120 = 280.
        Dim ratio As Double = subrptWidth / totalWidth
        Dim visibleColumnsOffset As Integer
        ' The ByRef fromIndex itself is the loop variable, so the caller gets back the list's
        ' count once the loop ends.
        For fromIndex = fromIndex To exportDetailsList.Count - 1
            exportDetailsList(fromIndex).ColumnWidth = CInt(exportDetailsList(fromIndex).ColumnWidth * ratio)
            'grid has a offset of 30 pixels in both sides
            visibleColumnsOffset += exportDetailsList(fromIndex).ColumnWidth + 60
        Next
        exportDetailsList(fromIndex - 1).ColumnWidth += subrptWidth - visibleColumnsOffset
    End Sub

    ' Vryzvane na sustestvuvashta forma
    Private Sub LoadTaskPane()
        ' Frames appear in the pane in the order they are added here. FilterFrame lists the grid's
        ' visible columns, so it has to run after the first ShowReportsResult, which Load ensures.
        Dim editTaskFrame As TaskPane.TaskFrame = EditFrame()
        MiDataGridViewer1.TaskPane.TaskFrames.Add(editTaskFrame)

        Dim filterTaskFrame As TaskPane.TaskFrame = FilterFrame()
        MiDataGridViewer1.TaskPane.TaskFrames.Add(filterTaskFrame)
        If Not m_ExtraTaskPaneCommands Is Nothing Then
            ' The frame of extra commands is added only when it actually received a control. A
            ' list whose commands were all skipped adds no empty frame.
            If m_ExtraTaskPaneCommands.Length > 0 AndAlso m_ExtraTaskPaneCommands(0) <> ReportResultsCommands.empty Then
                Dim dynamicTaskFrame As TaskPane.TaskFrame = DynamicFrame()
                If dynamicTaskFrame.Controls.Count > 0 Then
                    MiDataGridViewer1.TaskPane.TaskFrames.Add(dynamicTaskFrame)
                End If
            End If
        End If
        Dim printTaskFrame As TaskPane.TaskFrame = PrintFrame()
        MiDataGridViewer1.TaskPane.TaskFrames.Add(printTaskFrame)


        Dim emailTaskFrame As TaskPane.TaskFrame = EmailFrame()
        MiDataGridViewer1.TaskPane.TaskFrames.Add(emailTaskFrame)

        Dim totalTaskFrame As TaskPane.TaskFrame = TotalFrame()
        MiDataGridViewer1.TaskPane.TaskFrames.Add(totalTaskFrame)

    End Sub
    ' Zapalvaneto na frame
    Private Function EditFrame() As TaskPane.TaskFrame
        Dim frmFrame As New TaskPane.TaskFrame
        With frmFrame
            .Text = Dictionary.GetResource("strEditResult")
            .Name = "tfCommand"
            ' Every size is multiplied by the DPI ratios so the frames keep their proportions on
            ' scaled displays.
            .Size = New System.Drawing.Size(.Size.Height, CInt(125 * DpiYRatio))
        End With
        ' Link label za osvezhavane
        With llRefresh
            .Name = "llRefresh"
            .Location = New System.Drawing.Point(6, 10)
            .Text = Dictionary.GetResource("strRefresh")
            .Size = New System.Drawing.Size(CInt(98 * DpiXRatio), CInt(20 * DpiYRatio))
            frmFrame.Controls.Add(llRefresh)
        End With
        With cmbRefreshRate
            .Name = "cmbRefreshRate"
            .Location = New System.Drawing.Point(155, 10)
            .Size = New System.Drawing.Size(CInt(65 * DpiXRatio), CInt(18 * DpiYRatio))
            .DropDownStyle = ComboBoxStyle.DropDownList
            ' The order of these items is the index that RefreshRateChanged_SelectionChange maps
            ' to minutes, with index 0 meaning off.
            .Items.Add("---")
            .Items.Add("1 " & Dictionary.GetResource("strShortMinute"))
            .Items.Add("2 " & Dictionary.GetResource("strShortMinute"))
            .Items.Add("5 " & Dictionary.GetResource("strShortMinute"))
            .Items.Add("10 " & Dictionary.GetResource("strShortMinute"))
            .Items.Add("20 " & Dictionary.GetResource("strShortMinute"))
            .Items.Add("30 " & Dictionary.GetResource("strShortMinute"))
            .SelectedIndex = 0
            frmFrame.Controls.Add(cmbRefreshRate)
        End With
        ' The timer is created here but stays disabled until a refresh rate other than "---" is
        ' chosen.
        m_RefreshTimer = New Timer
        'Link label za zapisvane na kolonite
        With llSaveColumnsState
            .Name = "llSaveColumnsState"
            .Location = New System.Drawing.Point(6, 32)
            .Text = Dictionary.GetResource("strSaveState")
            .Size = New System.Drawing.Size(CInt(180 * DpiXRatio), CInt(20 * DpiYRatio))
            frmFrame.Controls.Add(llSaveColumnsState)
        End With
        'Link label za zarejdane na kolonite
        With llLoadColumnsState
            .Name = "llLoadColumnsState"
            .Location = New System.Drawing.Point(6, 54)
            .Text = Dictionary.GetResource("strLoadState")
            .Size = New System.Drawing.Size(CInt(180 * DpiXRatio), CInt(20 * DpiYRatio))
            frmFrame.Controls.Add(llLoadColumnsState)
        End With

        ' Checkbox za razmestvane na kolonite
        With chbReorder
            .Size = New System.Drawing.Size(CInt(160 * DpiXRatio), CInt(20 * DpiYRatio))
            ' Unlike the other controls, this checkbox is named after its localized caption, so
            ' its Name changes with the language.
            .Name = Dictionary.GetResource("strReorderColumns")
            .Location = New System.Drawing.Point(6, 76)
            .Text = Dictionary.GetResource("strReorderColumns")
            frmFrame.Controls.Add(chbReorder)
        End With
        'Checkbox za skrivane na nulevite stoinosti
        With chbHideZeroValues
            .Size = New System.Drawing.Size(CInt(160 * DpiXRatio), CInt(20 * DpiYRatio))
            .Name = "chbHideZeroValues"
            .Location = New System.Drawing.Point(6, 98)
            .Text = Dictionary.GetResource("strWithoutZeroValues")
            frmFrame.Controls.Add(chbHideZeroValues)
        End With
        'Checkbox za prosmotr na linkovete
        With chbActivateColumns
            .Size = New System.Drawing.Size(CInt(220 * DpiXRatio), CInt(20 * DpiYRatio))
            .Name = "chbActivateColumns"
            .Location = New System.Drawing.Point(6, 120)
            .Text = Dictionary.GetResource("strActivateDataGridViewColumns")
            frmFrame.Controls.Add(chbActivateColumns)
        End With
        ' The frame height grows by one checkbox height so the last checkbox fits.
        frmFrame.Height += chbActivateColumns.Height

        AddHandler llRefresh.Click, AddressOf Refresh_Click
        AddHandler cmbRefreshRate.SelectionChangeCommitted, AddressOf RefreshRateChanged_SelectionChange
        AddHandler llSaveColumnsState.Click, AddressOf SaveColumnsState_Click
        AddHandler llLoadColumnsState.Click, AddressOf LoadColumnsState_Click

        Return frmFrame
    End Function
    Private Function FilterFrame() As TaskPane.TaskFrame
        Dim filtarFrame As New TaskPane.TaskFrame
        filtarFrame.Text = Dictionary.GetResource("strFilterResult")
        filtarFrame.Name = "tfFilter"
        filtarFrame.Size = New System.Drawing.Size(filtarFrame.Size.Height, 96)
        'Etiket za filtara
        Dim lblFilter As New MILabel
        lblFilter.Text = Dictionary.GetResource("strFilter")
        lblFilter.Location = New System.Drawing.Point(6, 12)
        lblFilter.Size = New System.Drawing.Size(CInt(60 * DpiXRatio), CInt(13 * DpiYRatio))
        filtarFrame.Controls.Add(lblFilter)
        'TextBox za filtara
        With tbSearch
            .Size = New System.Drawing.Size(CInt(146 * DpiXRatio), CInt(20 * DpiYRatio))
            .Location = New System.Drawing.Point(CInt(70 * DpiXRatio), 10)
            ' ApplyFilter and RefreshReport find this box by the name "tbFilter", not through the
            ' field.
            .Name = "tbFilter"
            .AutoCompleteMode = AutoCompleteMode.Suggest
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            filtarFrame.Controls.Add(tbSearch)
        End With
        'Etiket za combo box columns
        Dim lblColumn As New MILabel
        lblColumn.Text = Dictionary.GetResource("strInColumn")
        lblColumn.Location = New System.Drawing.Point(6, 40)
        lblColumn.Size = New System.Drawing.Size(CInt(60 * DpiXRatio), CInt(13 * DpiYRatio))
        filtarFrame.Controls.Add(lblColumn)
        'combo box za izbor na kolona
        Dim cmbColumn As New MIComboBox
        With cmbColumn
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Size = New System.Drawing.Size(CInt(146 * DpiXRatio), 19)
            .Location = New System.Drawing.Point(CInt(70 * DpiXRatio), 38)
            ' Item 0 is "All". Each visible real column adds its header as an item and its name to
            ' m_ArrComboItems at one index lower. For example, visible Code and Name give the
            ' items All, Code header and Name header, and the array Code, Name plus one spare
            ' slot.
            .Items.Add(Dictionary.GetResource("strAll"))
            Dim itemCounter As Integer = 0

            For Each cln As MIDataGridViewReportTextBoxColumn In MiDataGridViewer1.Grid.Columns
                If cln.Visible AndAlso Not (cln.Name.ToLower = "noresult" Or cln.Name.ToLower = "result") Then
                    .Items.Add(cln.HeaderText)
                    ReDim Preserve m_ArrComboItems(itemCounter + 1)
                    m_ArrComboItems(itemCounter) = cln.Name
                    itemCounter += 1
                End If
            Next
            .Name = "cmbColumn"
        End With
        cmbColumn.SelectedIndex = 0
        filtarFrame.Controls.Add(cmbColumn)
        'Buton za filtara
        With btnSearch
            .Text = Dictionary.GetResource("strApply")
            .Location = New System.Drawing.Point(CInt(62 * DpiXRatio), 68)
            .Size = New System.Drawing.Size(CInt(100 * DpiXRatio), CInt(20 * DpiYRatio))
            .FlatStyle = FlatStyle.System
            filtarFrame.Controls.Add(btnSearch)
        End With
        AddHandler btnSearch.Click, AddressOf ApplyFilter_Click
        AddHandler tbSearch.KeyDown, AddressOf KeyPressed_FilterBox
        Return filtarFrame
    End Function
    Private Function DynamicFrame() As TaskPane.TaskFrame
        Dim dynamicfrm As New TaskPane.TaskFrame

        ' startPointY is the vertical cursor for the next link. Each plain link moves it down by
        ' 20 scaled pixels.
        Dim startPointY As Integer = CInt(10 * DpiYRatio)
        dynamicfrm.Text = Dictionary.GetResource("strExtraFunction")
        dynamicfrm.Name = "tfDynamic"
        dynamicfrm.Size = New System.Drawing.Size(CInt(240 * DpiXRatio), dynamicfrm.Size.Height)

        For Each task As ReportResultsCommands In m_ExtraTaskPaneCommands
            Select Case task
                Case ReportResultsCommands.ReprintInvoice
                    With llReprintInvoice
                        .Name = "llReprintInvoice"
                        .Location = New System.Drawing.Point(6, startPointY)
                        .Text = Dictionary.GetResource("strPrintAgain")
                        .Size = New System.Drawing.Size(CInt(150 * DpiXRatio), 20)
                        startPointY += CInt(20 * DpiYRatio)
                        dynamicfrm.Controls.Add(llReprintInvoice)
                    End With
                    AddHandler llReprintInvoice.Click, AddressOf ReprintInvoice_Click
                Case ReportResultsCommands.ReprintOperation
                    With llReprintOperation
                        .Name = "llReprintOperation"
                        .Location = New System.Drawing.Point(6, startPointY)
                        .Text = Dictionary.GetResource("strPrintAgain")
                        .Size = New System.Drawing.Size(CInt(150 * DpiXRatio), 20)
                        startPointY += CInt(20 * DpiYRatio)
                        dynamicfrm.Controls.Add(llReprintOperation)
                    End With
                    AddHandler llReprintOperation.Click, AddressOf ReprintOperation_Click
                Case ReportResultsCommands.EditOperation

                    ' AndAlso binds tighter than OrElse, so the edit link is skipped either when
                    ' the first row's hidden type is Inventory, or in any case for South Africa.
                    If dvResultData.Table.Rows.Count >= 1 AndAlso dvResultData.Table.Columns.Contains("OperTypeInvisible") AndAlso CInt(IIf(IsDBNull(dvResultData.Table.Rows(0)("OperTypeInvisible")), 0, dvResultData.Table.Rows(0)("OperTypeInvisible"))) = TOperType.Inventory OrElse m_Config.Country = TCountry.SouthAfrica Then
                        Continue For
                    End If
                    With llEditOperation
                        .Name = "llEditOperation"
                        .Location = New System.Drawing.Point(6, startPointY)
                        .Text = Dictionary.GetResource("strEditDocument")
                        .Size = New System.Drawing.Size(CInt(150 * DpiXRatio), 20)
                        startPointY += CInt(20 * DpiYRatio)
                        dynamicfrm.Controls.Add(llEditOperation)
                    End With
                    AddHandler llEditOperation.Click, AddressOf EditOperation_Click
                Case ReportResultsCommands.CreateOperation
                    With llCreateOperationFromSelection
                        .Name = "llCreateOperationFromSelection"
                        .Text = Dictionary.GetResource("strCreateOperation")
                        .Size = New System.Drawing.Size(CInt(150 * DpiXRatio), CInt(26 * DpiYRatio))
                        ' The create-operation link goes inside the operations group box, which is
                        ' created together with its operation-type combo the first time.
                        AddToOperationsGroupBox(dynamicfrm, llCreateOperationFromSelection, startPointY)
                    End With
                    AddHandler llCreateOperationFromSelection.Click, AddressOf CreateOperationFromSelection_Click
                Case ReportResultsCommands.OpenConsignation, ReportResultsCommands.CreateConsignationAccountingFromInvoice
                    Dim IsCreateAccounting As Boolean = (task = ReportResultsCommands.CreateConsignationAccountingFromInvoice)
                    Dim groupBox As MIGroupBox = Nothing
                    For Each ctrl As Control In dynamicfrm.Controls
                        If ctrl.Name = "OperationsGroupBox" Then
                            groupBox = CType(ctrl, MIGroupBox)
                        End If
                    Next
                    ' The consignation controls only extend the group box that CreateOperation
                    ' created. When CreateOperation came later in the list or is not present,
                    ' nothing is added.
                    If groupBox Is Nothing Then Exit Select
                    With groupBox
                        .Height += 40
                    End With
                    startPointY += 36
                    'Here should be the combo
                    With cmbConsignations
                        .DropDownStyle = ComboBoxStyle.DropDownList
                        .Size = New System.Drawing.Size(dynamicfrm.Size.Width - CInt(34 * DpiXRatio), 19)
                        .Location = New System.Drawing.Point(6, 76)
                        .Items.Add(Dictionary.GetResource(If(IsCreateAccounting, "mnuOperReceiveConsignationAccounting.Text", "strConsigmentAccouting")))
                        .Items.Add(Dictionary.GetResource(If(IsCreateAccounting, "mnuOperReceiveConsignationReturn.Text", "strConsignmentReturn")))
                        .Name = "cmbConsignations"
                        .SelectedIndex = 0
                        ' The Tag tells cmbConsignations_SelectedIndexChanged whether to choose
                        ' the supplier-side receive types.
                        .Tag = IsCreateAccounting
                        AddHandler cmbConsignations.SelectedIndexChanged, AddressOf cmbConsignations_SelectedIndexChanged
                        groupBox.Controls.Add(cmbConsignations)
                    End With
                    With lblConsignation
                        .Name = "lblConsignation"
                        .Text = Dictionary.GetResource("strOpen")
                        .Size = New System.Drawing.Size(CInt(150 * DpiXRatio), CInt(17 * DpiYRatio))
                        .Location = New System.Drawing.Point(6, cmbConsignations.Bottom + 4)
                        AddHandler lblConsignation.Click, AddressOf OpenConsignation_Click
                        groupBox.Controls.Add(lblConsignation)
                    End With
                Case ReportResultsCommands.CreatePayment
                    ' The payment link needs all three menu rights to be Enabled, checked by the
                    ' first loop, and at least one of the three button rights, checked by the
                    ' second loop.
                    Dim userRights As String() = {"mnuEdit", "mnuEditPayments", "mnuEditPays"}
                    Dim skipLink As Boolean
                    ' skipLink = True means the payment link is skipped. The first loop skips
                    ' it when any of the three menu rights is not Enabled.
                    For Each task2 As String In userRights
                        If Security.UserSecurity.Security.GetControlSetting(task2) <> PermisionType.Enabled Then
                            skipLink = True
                            Exit For
                        End If
                    Next
                    If skipLink Then Exit Select
                    Dim userRights3 As String() = {"mnuEditPaysbtnPay", "mnuEditPaysbtnGroupPayment", "mnuEditPaysbtnEdit"}
                    For Each task3 As String In userRights3
                        skipLink = (Security.UserSecurity.Security.GetControlSetting(task3) <> PermisionType.Enabled)
                        If Not skipLink Then Exit For
                    Next
                    If skipLink Then Exit Select
                    With llCreatePayment
                        .Name = "llCreatePayment"
                        .Text = Dictionary.GetResource("strPayment")
                        .Size = New System.Drawing.Size(CInt(150 * DpiXRatio), CInt(20 * DpiYRatio))
                        .Location = New System.Drawing.Point(6, startPointY)
                        startPointY += CInt(20 * DpiYRatio)
                        dynamicfrm.Controls.Add(llCreatePayment)
                    End With
                    AddHandler llCreatePayment.Click, AddressOf CreatePayment_Click
                Case Else
                    Exit Select
            End Select

        Next
        ' Auditors still see the frame, but they cannot use it.
        dynamicfrm.Enabled = Not m_IsAuditor
        ' The frame is sized to the space the links took, plus a 12-pixel scaled margin.
        dynamicfrm.Size = New System.Drawing.Size(dynamicfrm.Size.Height, startPointY + CInt(12 * DpiYRatio))
        Return dynamicfrm
    End Function
    Private Function EmailFrame() As TaskPane.TaskFrame
        Dim frmEmail As New TaskPane.TaskFrame
        frmEmail.Text = Dictionary.GetResource("strSendEmail")
        frmEmail.Name = "tfEmail"
        frmEmail.Size = New System.Drawing.Size(frmEmail.Size.Height, 82)


        With lblToEmail
            .Text = Dictionary.GetResource("lblToEmail.Text")
            .Size = New System.Drawing.Size(CInt(200 * DpiXRatio), CInt(20 * DpiYRatio))
            .Location = New System.Drawing.Point(CInt(6 * DpiXRatio), CInt(3 * DpiYRatio))
            .TextAlign = ContentAlignment.MiddleLeft
            frmEmail.Controls.Add(lblToEmail)
        End With

        With tbEmail
            .Size = New System.Drawing.Size(CInt(200 * DpiXRatio), CInt(20 * DpiYRatio))
            .Location = New System.Drawing.Point(CInt(6 * DpiXRatio), CInt(26 * DpiYRatio))
            .Name = "tbEmail"
            .AutoCompleteMode = AutoCompleteMode.Suggest
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            frmEmail.Controls.Add(tbEmail)
        End With

        With btnPreview
            .Text = Dictionary.GetResource("btnPreview.Text")
            .Size = New System.Drawing.Size(CInt(100 * DpiXRatio), CInt(20 * DpiYRatio))
            .Location = New System.Drawing.Point(CInt(5 * DpiXRatio), CInt(54 * DpiYRatio))
            .Name = "btnPreview"
            .FlatStyle = FlatStyle.System
            frmEmail.Controls.Add(btnPreview)
        End With

        With btnSend
            .Text = Dictionary.GetResource("btnSend.Text")
            .Size = New System.Drawing.Size(CInt(100 * DpiXRatio), CInt(20 * DpiYRatio))
            .Location = New System.Drawing.Point(CInt(107 * DpiXRatio), CInt(54 * DpiYRatio))
            .Name = "btnSend"
            .FlatStyle = FlatStyle.System
            frmEmail.Controls.Add(btnSend)
        End With
        ' The error icon sits to the right of the address box and blinks only when the error text
        ' changes.
        Me.MailErrorProvider = New ErrorProvider() With {.Icon = My.Resources.EmailErrorProvider_Icon}
        Me.MailErrorProvider.SetIconAlignment(Me.tbEmail, ErrorIconAlignment.MiddleRight)
        Me.MailErrorProvider.SetIconPadding(Me.tbEmail, 2)
        Me.MailErrorProvider.BlinkRate = 250
        Me.MailErrorProvider.BlinkStyle = ErrorBlinkStyle.BlinkIfDifferentError
        AddHandler btnPreview.Click, AddressOf btnPreview_Click
        AddHandler btnSend.Click, AddressOf btnSend_Click
        AddHandler tbEmail.TextChanged, AddressOf tbEmail_TextChanged
        AddHandler tbEmail.KeyPress, AddressOf tbEmail_KeyPress
        Return frmEmail
    End Function
    Private Function PrintFrame() As TaskPane.TaskFrame
        Dim frmPrint As New TaskPane.TaskFrame
        With frmPrint
            .Text = Dictionary.GetResource("strPrint")
            .Name = "tfPrint"
            .Size = New System.Drawing.Size(.Size.Height, CInt(130 * DpiYRatio))

            Dim lblOrientation As New MILabel
            With lblOrientation
                .Name = "lblOrientation"
                .Location = New System.Drawing.Point(CInt(6 * DpiXRatio), CInt(10 * DpiYRatio))
                .Text = Dictionary.GetResource("strOrientation")
                .Size = New System.Drawing.Size(CInt(150 * DpiXRatio), CInt(20 * DpiYRatio))
                frmPrint.Controls.Add(lblOrientation)
            End With

            With rbPrintOrientationPortrait
                .Name = "rbPrintOrientationPortrait"
                .Location = New System.Drawing.Point(CInt(6 * DpiXRatio), CInt(30 * DpiYRatio))
                .Text = Dictionary.GetResource("strPortrait")
                .Size = New System.Drawing.Size(CInt(150 * DpiXRatio), CInt(20 * DpiYRatio))
                frmPrint.Controls.Add(rbPrintOrientationPortrait)
            End With

            With rbPrintOrientationLandscape
                .Name = "rbPrintOrientationLandscape"
                .Location = New System.Drawing.Point(CInt(6 * DpiXRatio), CInt(52 * DpiYRatio))
                .Text = Dictionary.GetResource("strLandscape")
                .Size = New System.Drawing.Size(CInt(150 * DpiXRatio), CInt(20 * DpiYRatio))
                frmPrint.Controls.Add(rbPrintOrientationLandscape)
            End With

            With chbPrintFilters
                .Name = "chbPrintFilters"
                .Location = New System.Drawing.Point(CInt(6 * DpiXRatio), CInt(74 * DpiYRatio))
                .Size = New System.Drawing.Size(CInt(150 * DpiXRatio), CInt(20 * DpiYRatio))
                .Text = Dictionary.GetResource("strPrintFilters")
                frmPrint.Controls.Add(chbPrintFilters)
            End With

            With btnPrint
                .Text = Dictionary.GetResource("strPrint")
                .Location = New System.Drawing.Point(CInt(62 * DpiXRatio), CInt(102 * DpiYRatio))
                .Size = New System.Drawing.Size(CInt(100 * DpiXRatio), CInt(20 * DpiYRatio))
                .FlatStyle = FlatStyle.System
                .Enabled = True
                frmPrint.Controls.Add(btnPrint)
            End With
            AddHandler rbPrintOrientationPortrait.Click, AddressOf OrientationRadioButtons_Click
            AddHandler rbPrintOrientationLandscape.Click, AddressOf OrientationRadioButtons_Click
            AddHandler chbPrintFilters.CheckStateChanged, AddressOf PrintFilter_CheckStateChanged
            AddHandler btnPrint.Click, AddressOf Print_Click
            ' The starting orientation comes from the configuration. Setting Checked in code does
            ' not raise Click, so the configuration is not written back here.
            If m_Config.PrintLandscape Then
                rbPrintOrientationLandscape.Checked = True
            Else
                rbPrintOrientationPortrait.Checked = True
            End If
            ' Setting Checked raises CheckStateChanged, which writes the same value back to the
            ' configuration.
            chbPrintFilters.Checked = m_Config.ReportPrintFilters
        End With

        Return frmPrint
    End Function
    Private Sub RefreshRateChanged_SelectionChange(ByVal sender As Object, ByVal e As EventArgs)
        ' The combo index maps to minutes, converted to milliseconds. For example, index 3 means 5
        ' minutes, so 5 × 60000 = 300000. Index 0 stops the timer.
        Select Case CType(sender, MIComboBox).SelectedIndex
            Case 0
                m_RefreshTimer.Enabled = False
            Case 1
                m_RefreshTimer.Enabled = True
                m_RefreshTimer.Interval = 60000
            Case 2
                m_RefreshTimer.Enabled = True
                m_RefreshTimer.Interval = 120000
            Case 3
                m_RefreshTimer.Enabled = True
                m_RefreshTimer.Interval = 300000
            Case 4
                m_RefreshTimer.Enabled = True
                m_RefreshTimer.Interval = 600000
            Case 5
                m_RefreshTimer.Enabled = True
                m_RefreshTimer.Interval = 1200000
            Case 6
                m_RefreshTimer.Enabled = True
                m_RefreshTimer.Interval = 1800000
        End Select
    End Sub
    ' Izbor na opciq Redaktirai Operaciqta 
    Private Sub EditOperation_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Nothing happens when the table is empty, when the row at SelectedRows(0) is the total
        ' row, or when the Acct or OperTypeInvisible column is missing.
        If dvResultData.Table.Rows.Count = 0 Then Exit Sub
        If MiDataGridViewer1.Grid.SelectedRows.Count > 0 AndAlso dvResultData.Table.Columns.Contains("IsTotal") AndAlso CInt(CType(MiDataGridViewer1.Grid.SelectedRows(0).DataBoundItem, DataRowView)("IsTotal")) = 1 Then Exit Sub
        If MiDataGridViewer1.Grid.SelectedRows.Count < 1 OrElse Not MiDataGridViewer1.Grid.Columns.Contains("Acct") OrElse Not dvResultData.Table.Columns.Contains("OperTypeInvisible") Then Exit Sub

        ' A form that is not an MDI child closes before the editors open. The selected rows are
        ' still read afterwards.
        If Not Me.IsMdiChild Then Me.Close()

        ' Deduplicates by type and document number, so several selected lines of one document open
        ' it only once. For example, three lines of document 12 and one of document 7 call the
        ' callback twice.
        Dim listOpers As New Dictionary(Of TOperType, List(Of Integer))
        For Each row As DataGridViewRow In MiDataGridViewer1.Grid.SelectedRows
            If dvResultData.Table.Columns.Contains("IsTotal") AndAlso CInt(CType(row.DataBoundItem, DataRowView)("IsTotal")) = 1 Then Continue For
            Dim curOpNo As Integer = CInt(row.Cells("acct").Value)
            Dim curOpType As TOperType = CType(CInt(CType(row.DataBoundItem, DataRowView)("OperTypeInvisible")), TOperType)
            If listOpers.ContainsKey(curOpType) Then
                If listOpers.Item(curOpType).Contains(curOpNo) Then Continue For
                listOpers.Item(curOpType).Add(curOpNo)
            Else
                listOpers.Add(curOpType, New List(Of Integer)(New Integer() {curOpNo}))
            End If
            ' A document number of 0 or less is recorded but never opened.
            If curOpNo > 0 Then
                With m_ReportsResult
                    .ReportID = m_ReportID
                    .CommandID = ReportResultsCommands.EditOperation
                    .OperType = curOpType
                    .DocumentNumber = curOpNo
                    Application.DoEvents()
                    Busy(True)
                    CreateOperationFromReportResult.Invoke(m_ReportsResult)
                    Busy(False)
                End With
            End If
        Next
    End Sub
    ' Izbor na posledvane na dokument ot mnestvo 
    Private Sub ReprintOperation_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        If dvResultData.Table.Rows.Count = 0 Then Exit Sub
        If MiDataGridViewer1.Grid.SelectedRows.Count > 0 AndAlso dvResultData.Table.Columns.Contains("IsTotal") AndAlso CInt(CType(MiDataGridViewer1.Grid.SelectedRows(0).DataBoundItem, DataRowView)("IsTotal")) = 1 Then Exit Sub

        If MiDataGridViewer1.Grid.SelectedRows.Count < 1 OrElse Not MiDataGridViewer1.Grid.Columns.Contains("Acct") OrElse Not dvResultData.Table.Columns.Contains("OperTypeInvisible") Then Exit Sub

        ' The same selection rules as EditOperation_Click apply, but the form stays open and each
        ' distinct positive document is reprinted once.
        Dim listOpers As New Dictionary(Of TOperType, List(Of Integer))
        For Each row As DataGridViewRow In MiDataGridViewer1.Grid.SelectedRows
            If dvResultData.Table.Columns.Contains("IsTotal") AndAlso CInt(CType(row.DataBoundItem, DataRowView)("IsTotal")) = 1 Then Continue For
            Dim curOpNo As Integer = CInt(row.Cells("acct").Value)
            Dim curOpType As TOperType = CType(CInt(CType(row.DataBoundItem, DataRowView)("OperTypeInvisible")), TOperType)
            If listOpers.ContainsKey(curOpType) Then
                If listOpers.Item(curOpType).Contains(curOpNo) Then Continue For
                listOpers.Item(curOpType).Add(curOpNo)
            Else
                listOpers.Add(curOpType, New List(Of Integer)(New Integer() {curOpNo}))
            End If
            If curOpNo > 0 Then
                Application.DoEvents()
                Busy(True)
                PrintAgainOperation.Invoke(curOpType, curOpNo)
                Busy(False)
            End If
        Next
    End Sub

    ' Izbor na posledvane na scheta ot mnestvo
    Private Sub ReprintInvoice_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        If dvResultData.Table.Rows.Count = 0 Then Exit Sub
        If MiDataGridViewer1.Grid.SelectedRows.Count > 0 AndAlso dvResultData.Table.Columns.Contains("IsTotal") AndAlso CInt(CType(MiDataGridViewer1.Grid.SelectedRows(0).DataBoundItem, DataRowView)("IsTotal")) = 1 Then Exit Sub

        ' Invoices are identified by the InvoiceAcct column instead of Acct.
        If MiDataGridViewer1.Grid.SelectedRows.Count < 1 OrElse Not MiDataGridViewer1.Grid.Columns.Contains("InvoiceAcct") OrElse Not dvResultData.Table.Columns.Contains("OperTypeInvisible") Then Exit Sub

        Dim listOpers As New Dictionary(Of TOperType, List(Of Integer))
        For Each row As DataGridViewRow In MiDataGridViewer1.Grid.SelectedRows
            If dvResultData.Table.Columns.Contains("IsTotal") AndAlso CInt(CType(row.DataBoundItem, DataRowView)("IsTotal")) = 1 Then Continue For
            Dim curInvoiceNo As Integer = CInt(row.Cells("InvoiceAcct").Value)
            Dim curOpType As TOperType = CType(CInt(CType(row.DataBoundItem, DataRowView)("OperTypeInvisible")), TOperType)
            If listOpers.ContainsKey(curOpType) Then
                If listOpers.Item(curOpType).Contains(curInvoiceNo) Then Continue For
                listOpers.Item(curOpType).Add(curInvoiceNo)
            Else
                listOpers.Add(curOpType, New List(Of Integer)(New Integer() {curInvoiceNo}))
            End If
            ' Each distinct positive invoice number of each operation type is reprinted once.
            If curInvoiceNo > 0 Then
                Application.DoEvents()
                Busy(True)
                PrintAgainInvoice.Invoke(curOpType, curInvoiceNo)
                Busy(False)
            End If
        Next
    End Sub

    Private Sub CreateOperationFromSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        If RealDataViewRows() <= 0 Then Exit Sub
        Dim indexQtty As Integer = -1 'when is the second unit
        ' The loop keeps the last column whose lowercased name starts with "qtty". A
        ' "qttyinvisible" column further down still overrides the quantity taken from it.
        For index As Integer = 0 To m_ResultTable.Columns.Count - 1
            If m_ResultTable.Columns(index).ColumnName.ToLowerInvariant.StartsWith("qtty") Then
                indexQtty = index
            End If
        Next
        ' When the user never picked an operation type from the combo, a delivery is created.
        If m_ReportsResult.OperType = TOperType.empty Then
            m_ReportsResult.OperType = TOperType.Delivery
        End If
        With m_ReportsResult
            .ReportID = m_ReportID
            .CommandID = ReportResultsCommands.CreateOperation
            .ResultTable = New ImportOperationTable
            For Each dgvRow As DataGridViewRow In MiDataGridViewer1.Grid.SelectedRows
                Dim rowData As DataRowView = DirectCast(dgvRow.DataBoundItem, DataRowView)
                ' Total rows in the selection are skipped.
                If rowData.DataView.Table.Columns.Contains("IsTotal") AndAlso CInt(rowData.Item("IsTotal")) = 1 Then Continue For 'za da ne vzmi tozi red
                Dim newrRow As ImportOperationRow = .ResultTable.NewImportOperationRow
                'Partners should be from Selected row!
                If m_ResultTable.Columns.Contains("PartnerID") Then
                    newrRow.PartnerID = CInt(rowData.Item("PartnerID"))
                Else
                    ' A missing PartnerID column falls back to partner 1.
                    newrRow.PartnerID = 1 ' nqma vhodna stoinost
                End If

                If m_ResultTable.Columns.Contains("LocationID") Then
                    newrRow.LocationID = CInt(rowData.Item("LocationID"))
                Else
                    ' Without a LocationID column, the configuration's object is used when it is
                    ' above 1, otherwise location 1.
                    If m_Config.GetObjectID(Nothing, False) > 1 Then
                        newrRow.LocationID = m_Config.GetObjectID(Nothing, False)
                    Else
                        newrRow.LocationID = 1 ' nqma vhodna stoinost
                    End If

                End If
                ' All items are sold from the same user
                If m_ResultTable.Columns.Contains("OperatorID") Then
                    newrRow.OperatorID = CInt(rowData.Item("OperatorID"))

                Else
                    newrRow.OperatorID = 1
                End If

                ' Getting the item
                If m_ResultTable.Columns.Contains("ItemID") Then
                    newrRow.ItemID = CInt(rowData.Item("ItemID"))
                End If
                If m_ResultTable.Columns.Contains("Lot") Then
                    If IsDBNull(rowData.Item("Lot")) Then
                        newrRow.Lot = String.Empty
                    Else
                        newrRow.Lot = CStr(rowData.Item("Lot"))
                    End If
                End If

                ' Getting the LOT
                If m_ResultTable.Columns.Contains("LotID") Then
                    If m_ResultTable.Columns.Contains("PriceIn") Then
                        If m_ResultTable.Columns.Contains("PriceIn") Then
                            If IsDBNull(rowData.Item("PriceIn")) Then
                                newrRow.PriceIn = Nothing
                            Else
                                newrRow.PriceIn = CDbl(rowData.Item("PriceIn"))
                            End If

                        Else
                            newrRow.PriceIn = Nothing
                        End If
                    End If

                    If IsDBNull(rowData.Item("LotID")) Then
                        newrRow.LotID = 1
                    Else
                        newrRow.LotID = CInt(rowData.Item("LotID"))
                    End If
                    If m_ResultTable.Columns.Contains("SerialNo") Then
                        If IsDBNull(rowData.Item("SerialNo")) Then
                            newrRow.SerialNo = String.Empty
                        Else
                            newrRow.SerialNo = CStr(rowData.Item("SerialNo"))
                        End If
                    End If

                    If m_ResultTable.Columns.Contains("EndDate") AndAlso rowData.Item("EndDate") IsNot Nothing AndAlso rowData.Item("EndDate") IsNot DBNull.Value Then
                        newrRow.EndDate = CDate(rowData.Item("EndDate"))
                    End If

                    If m_ResultTable.Columns.Contains("ProductionDate") AndAlso rowData.Item("ProductionDate") IsNot Nothing AndAlso rowData.Item("ProductionDate") IsNot DBNull.Value Then
                        newrRow.ProductionDate = CDate(rowData.Item("ProductionDate"))
                    End If
                    If m_ResultTable.Columns.Contains("Location") Then
                        If IsDBNull(rowData.Item("Location")) Then
                            newrRow.LotLocation = String.Empty
                        Else
                            newrRow.LotLocation = CStr(rowData.Item("Location"))
                        End If
                    End If

                End If
                ' Getting qtty 
                If indexQtty > -1 Then
                    If rowData.Item(indexQtty) Is DBNull.Value Then
                        newrRow.Quantity = 0
                    Else
                        ' The absolute value is used, so negative quantities in the report still
                        ' give positive quantities in the new operation.
                        newrRow.Quantity = Math.Abs(CDbl(rowData.Item(indexQtty)))
                    End If

                End If
                If m_ResultTable.Columns.Contains("qttyinvisible") Then
                    newrRow.Quantity = CDbl(rowData.Item("qttyinvisible"))
                End If

                ' Prodajna cena
                If m_ResultTable.Columns.Contains("PriceOut") Then

                    If IsDBNull(rowData.Item("PriceOut")) Then
                        newrRow.PriceOut = Nothing
                    Else
                        newrRow.PriceOut = CDbl(rowData.Item("PriceOut"))
                    End If
                Else
                    newrRow.PriceOut = Nothing
                End If

                If m_ResultTable.Columns.Contains("Note") Then
                    If IsDBNull(rowData.Item("Note")) Then
                        newrRow.Note = String.Empty
                    Else
                        newrRow.Note = CStr(rowData.Item("Note"))
                    End If

                End If

                ' Rows without an item are dropped. ItemID stays 0 when the result has no ItemID
                ' column, so such a result creates nothing.
                If newrRow.ItemID <> 0 Then .ResultTable.Rows.Add(newrRow)
            Next
        End With
        If m_ReportsResult.ResultTable.Rows.Count > 0 Then
            'ne se zatvarq vseki prozorec imat li MDI rodutel.
            If Me.MdiParent Is Nothing Then Me.Close()
            Application.DoEvents()
            Busy(True)
            CreateOperationFromReportResult.Invoke(m_ReportsResult)
            Busy(False)
        End If
    End Sub

    Private Sub OpenConsignation_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only the row at SelectedRows(0) is used, and it must be a consignation, either ordinary
        ' or by supplier, with Acct and OperTypeInvisible columns present.
        If MiDataGridViewer1.Grid.SelectedRows.Count > 0 AndAlso dvResultData.Table.Columns.Contains("IsTotal") AndAlso CInt(CType(MiDataGridViewer1.Grid.SelectedRows(0).DataBoundItem, DataRowView)("IsTotal")) = 1 Then Exit Sub
        If MiDataGridViewer1.Grid.SelectedRows.Count < 1 OrElse Not MiDataGridViewer1.Grid.Columns.Contains("Acct") OrElse Not dvResultData.Table.Columns.Contains("OperTypeInvisible") Then Exit Sub

        If (CInt(CType(MiDataGridViewer1.Grid.SelectedRows(0).DataBoundItem, DataRowView)("OperTypeInvisible")) <> TOperType.Consignation _
            AndAlso CInt(CType(MiDataGridViewer1.Grid.SelectedRows(0).DataBoundItem, DataRowView)("OperTypeInvisible")) <> TOperType.ConsignationBySupplier) Then Exit Sub

        ' A consignation by supplier leads to creating accounting from the invoice. An ordinary
        ' consignation just opens it.
        Dim IsCreateAccounting As Boolean = (CInt(CType(MiDataGridViewer1.Grid.SelectedRows(0).DataBoundItem, DataRowView)("OperTypeInvisible")) = TOperType.ConsignationBySupplier)
        Dim curOpNo As Integer = CInt(MiDataGridViewer1.Grid.SelectedRows(0).Cells("acct").Value)

        If curOpNo <= 0 Then Exit Sub

        With m_ReportsResult
            ' The consignation combo's choice is read again, as the operation combo shares .OperType.
            cmbConsignations_SelectedIndexChanged(cmbConsignations, EventArgs.Empty)
            .ReportID = m_ReportID
            .CommandID = If(IsCreateAccounting, ReportResultsCommands.CreateConsignationAccountingFromInvoice, ReportResultsCommands.OpenConsignation)
            .DocumentNumber = curOpNo
            If Not Me.IsMdiChild Then Me.Close()
            Application.DoEvents()
            Busy(True)
            CreateOperationFromReportResult.Invoke(m_ReportsResult)
            Busy(False)
        End With
    End Sub

    Private Sub CreatePayment_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Unlike the other handlers, this one checks that the grid, not the table, has the
        ' OperTypeInvisible column.
        If MiDataGridViewer1.Grid.SelectedRows.Count < 1 OrElse Not MiDataGridViewer1.Grid.Columns.Contains("OperTypeInvisible") Then Exit Sub
        Dim row As DataRowView = DirectCast(MiDataGridViewer1.Grid.SelectedRows(0).DataBoundItem, DataRowView)
        If row.Row.Table.Columns.Contains("IsTotal") AndAlso CInt(row("IsTotal")) = 1 Then Exit Sub
        ' The document number stays -1 when the grid has no Acct column.
        Dim intAcct As Integer = -1
        If MiDataGridViewer1.Grid.Columns.Contains("Acct") Then
            intAcct = CInt(MiDataGridViewer1.Grid.SelectedRows(0).Cells("acct").Value)
        End If

        Dim operType As TOperType = CType(CInt(CType(MiDataGridViewer1.Grid.SelectedRows(0).DataBoundItem, DataRowView)("OperTypeInvisible")), TOperType)
        With m_ReportsResult
            .ReportID = m_ReportID
            .CommandID = ReportResultsCommands.CreatePayment
            .DocumentNumber = intAcct
            .OperType = operType
            .ResultTable = New ImportOperationTable
            For Each dgvRow As DataGridViewRow In MiDataGridViewer1.Grid.SelectedRows
                Dim rowData As DataRowView = DirectCast(dgvRow.DataBoundItem, DataRowView)
                Dim newRow As ImportOperationRow = .ResultTable.NewImportOperationRow
                'Partners should be from Selected row!
                If m_ResultTable.Columns.Contains("PartnerID") Then

                    newRow.PartnerID = CInt(rowData.Item("PartnerID"))

                Else
                    ' A missing PartnerID column yields partner 0, and the check below then leaves
                    ' that row out.
                    newRow.PartnerID = 0 ' nqma vhodna stoinost
                End If

                'LocationId
                If m_ResultTable.Columns.Contains("LocationID") Then
                    newRow.LocationID = CInt(rowData.Item("LocationID"))
                Else
                    newRow.LocationID = 1 ' nqma vhodna stoinost
                End If
                'Ako imame partner vliza niva
                If newRow.PartnerID <> 0 Then
                    ' Document number
                    If m_ResultTable.Columns.Contains("Acct") Then
                        newRow.DocNumber = CInt(rowData.Item("Acct"))

                    Else
                        newRow.DocNumber = 0 ' nqma vhodna stoinost
                    End If
                    ' Operation type
                    If m_ResultTable.Columns.Contains("OperTypeInvisible") Then
                        newRow.OperType = CType(CInt(rowData.Item("OperTypeInvisible")), TOperType)
                    Else
                        newRow.OperType = TOperType.empty
                    End If
                    .ResultTable.Rows.Add(newRow)
                End If
            Next
        End With
        If m_ReportsResult.ResultTable.Rows.Count > 0 Then
            Application.DoEvents()
            Busy(True)
            CreateOperationFromReportResult.Invoke(m_ReportsResult)
            Busy(False)
        End If
    End Sub

    ''' <summary>
    ''' Converts a plain table into import rows, looking columns up by lowercase name;
    ''' DataColumnCollection.Contains ignores case. Rows without an item are left out.
    ''' </summary>
    Private Function CreateResultTable(ByVal tableX As DataTable) As ImportOperationTable
        Dim resultTable As New ImportOperationTable
        For Each dr As DataRow In tableX.Rows
            Dim newRow As ImportOperationRow = CType(resultTable.NewRow, ImportOperationRow)

            If tableX.Columns.Contains("partnerid") Then
                newRow.PartnerID = CInt(dr("partnerid"))
            End If

            If tableX.Columns.Contains("locationid") Then
                newRow.LocationID = CInt(dr("loactionid"))
            End If

            If tableX.Columns.Contains("operatorid") Then
                newRow.OperatorID = CInt(dr("operatorid"))
            End If

            If tableX.Columns.Contains("itemid") Then
                newRow.ItemID = CInt(dr("itemid"))
            End If
            If tableX.Columns.Contains("qtty") Then
                ' CInt rounds half to even, so a quantity of 2.5 becomes 2 and 3.5 becomes 4.
                newRow.Quantity = CInt(dr("qtty"))
            End If

            If newRow.ItemID <> 0 Then resultTable.Rows.Add(newRow)

        Next
        Return resultTable

    End Function


    ''' <summary>
    ''' Finds the operations group box in the frame or builds it the first time, then places the
    ''' link below the box's current content and grows the box. y is moved down by the space used,
    ''' and the caller continues from there.
    ''' </summary>
    Private Sub AddToOperationsGroupBox(ByRef frmX As TaskPane.TaskFrame, ByVal lblX As MILinkLabel, ByRef y As Integer)
        Dim groupBox As MIGroupBox = Nothing
        For Each ctrl As Control In frmX.Controls
            If ctrl.Name = "OperationsGroupBox" Then
                groupBox = CType(ctrl, MIGroupBox)
            End If
        Next

        If groupBox Is Nothing Then
            groupBox = New MIGroupBox
            groupBox.Name = "OperationsGroupBox"
            groupBox.Size = New System.Drawing.Size(frmX.Width - CInt(22 * DpiXRatio), CInt(6 * DpiYRatio))
            groupBox.Location = New System.Drawing.Point(3, y)
            groupBox.Text = Dictionary.GetResource("strOperation")

            With cmbOperationsToCreate
                Dim tblOperationTypes As New DataTable()
                tblOperationTypes.Columns.AddRange({New DataColumn("Text", GetType(String)), New DataColumn("OperType", GetType(TOperType))})
                ' Two rows map to Delivery. cmbOperType_SelectedIndexChanged tells them apart by
                ' index, treating index 1 as an advanced purchase, so these first two rows must
                ' stay in this order.
                tblOperationTypes.Rows.Add(Dictionary.GetResource("strDeliveries"), TOperType.Delivery)
                tblOperationTypes.Rows.Add(Dictionary.GetResource("mnuOperManagementAdvancedPurchase.Text"), TOperType.Delivery)
                ' Countries in the NoAmount group get a shorter list, without sales, proformas,
                ' ordinary consignations, credit and debit notes or refunds.
                If CountryGroup(m_Config.Country, TCountryGroups.NoAmount) Then
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strWaste"), TOperType.Waste)
                    ' Inventory is offered only when lots are off.
                    If Not m_Config.Lot Then
                        tblOperationTypes.Rows.Add(Dictionary.GetResource("strRevision"), TOperType.Inventory)
                    End If
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strTransfer"), TOperType.Move)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strWriteOut"), TOperType.WriteOut)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strRequests"), TOperType.Request)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strOfferTooltip"), TOperType.Offer)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strConsignationsBySupplier"), TOperType.ConsignationBySupplier)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strOrders"), TOperType.Order)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strGuaranteeOp"), TOperType.TechService)
                Else
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strSales"), TOperType.Sales)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strWaste"), TOperType.Waste)
                    If Not m_Config.Lot Then
                        tblOperationTypes.Rows.Add(Dictionary.GetResource("strRevision"), TOperType.Inventory)
                    End If
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strTransfer"), TOperType.Move)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strWriteOut"), TOperType.WriteOut)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strRequests"), TOperType.Request)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strOfferTooltip"), TOperType.Offer)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strProforms"), TOperType.Proform)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strConsignation"), TOperType.Consignation)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strConsignationsBySupplier"), TOperType.ConsignationBySupplier)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strOrders"), TOperType.Order)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strCreditNote"), TOperType.CreditNote)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strDebitNote"), TOperType.DebitNote)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strRefund"), TOperType.Refund)
                    tblOperationTypes.Rows.Add(Dictionary.GetResource("strGuaranteeOp"), TOperType.TechService)
                End If
                .DataSource = tblOperationTypes
                .DisplayMember = "Text"
                .ValueMember = "OperType"
                .DropDownStyle = ComboBoxStyle.DropDownList
                .Size = New System.Drawing.Size(frmX.Size.Width - CInt(34 * DpiXRatio), 19)
                .Location = New System.Drawing.Point(6, 24)
                .Name = "cmbOperType"
            End With

            ' The box is sized to hold the combo with a caption margin, and y is moved past it
            ' before the link is added.
            groupBox.Size = New System.Drawing.Size(frmX.Width - CInt(22 * DpiXRatio), CInt(24 * DpiYRatio) + cmbOperationsToCreate.Size.Height)
            groupBox.Controls.Add(cmbOperationsToCreate)
            y += groupBox.Size.Height
            AddHandler cmbOperationsToCreate.SelectedIndexChanged, AddressOf cmbOperType_SelectedIndexChanged
        End If

        ' The link goes 4 pixels below whatever the box already holds. The box then grows by the
        ' link's height plus a 10-pixel scaled margin.
        lblX.Location = New System.Drawing.Point(6, groupBox.Size.Height + 4)
        groupBox.Controls.Add(lblX)
        groupBox.Size = New System.Drawing.Size(frmX.Width - CInt(22 * DpiXRatio), CInt(10 * DpiYRatio) + groupBox.Size.Height + lblX.Size.Height)
        y += lblX.Size.Height + 10
        frmX.Controls.Add(groupBox)
    End Sub

#End Region

#Region " Search, Sort "

    Private Sub KeyPressed_FilterBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Enter in the filter box applies the same filter as the Apply button.
        If e.KeyCode = Keys.Enter Then ApplyFilter()
    End Sub
    Private Sub ApplyFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ApplyFilter()
    End Sub

#End Region

#Region " Print, Layout "

    Private Sub OrientationRadioButtons_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim button As RadioButton = CType(sender, RadioButton)
        Select Case button.Name
            Case "rbPrintOrientationLandscape"
                ' The orientation choice is stored in the configuration, so it becomes the default
                ' for the next report.
                m_Config.PrintLandscape = True
            Case "rbPrintOrientationPortrait"
                m_Config.PrintLandscape = False
        End Select
        Exit Sub
    End Sub

    Private Sub PrintFilter_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Depending on the state of the CheckBox, set the bool to true or false
        m_Config.ReportPrintFilters = CType(sender, CheckBox).Checked
    End Sub

    Private Sub Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim isLandscape As Boolean = False
        ' The same lookup as MiDataGridViewer1_Print, so the toolbar and the task pane print the
        ' same way.
        For Each task As Control In GetFrame("tfPrint").Controls
            If task.Name = "rbPrintOrientationLandscape" Then
                isLandscape = (CType(task, MIRadioButton)).Checked
            End If
        Next
        PrintResult(isLandscape)
    End Sub


#End Region

#Region "Form Layout"

    ''' <summary>
    ''' An empty frame here. FillTotalsFrame clears and fills it after each bind.
    ''' </summary>
    Private Function TotalFrame() As TaskPane.TaskFrame
        Dim frmTotal As New TaskPane.TaskFrame

        frmTotal.Text = Dictionary.GetResource("strColumnSums")
        frmTotal.Name = "tfTotals"
        Return frmTotal
    End Function


#End Region

    Private Sub Refresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshReport()
    End Sub

    Private Sub m_refreshTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_RefreshTimer.Tick
        ' The timer is stopped while the query runs, so ticks cannot stack up if the refresh takes
        ' longer than the interval or shows a message box.
        m_RefreshTimer.Enabled = False
        RefreshReport()
        m_RefreshTimer.Enabled = True
    End Sub


    Private Sub SaveColumnsState_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' store in ArrayList of structure or object
        Dim myOrderedColumns As New List(Of DataGridViewColumn)()
        Dim method As New DataGridViewColumnDisplayIndexComparer()
        For Each column As DataGridViewColumn In MiDataGridViewer1.Grid.Columns
            myOrderedColumns.Add(column)
        Next
        ' The columns are sorted with DataGridViewColumnDisplayIndexComparer, and their
        ' DataPropertyNames are stored in that sorted order.
        myOrderedColumns.Sort(method)

        m_ArrSerialization = New ArrayList()
        For Each OneColumn As DataGridViewColumn In myOrderedColumns
            m_ArrSerialization.Add(OneColumn.DataPropertyName)
        Next
        ' Widths are kept in the Columns collection order, the same order LoadColumnsState uses to
        ' apply them.
        m_WidthOfColumns = New ArrayList()
        For Each column As DataGridViewColumn In MiDataGridViewer1.Grid.Columns
            m_WidthOfColumns.Add(column.Width)
        Next
        ' The viewer's Tag gets the same list, so LoadColumnsState has a fallback when
        ' m_ArrSerialization is Nothing.
        MiDataGridViewer1.Tag = m_ArrSerialization
    End Sub

    Private Sub LoadColumnsState_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        LoadColumnsState()
    End Sub

    Private Sub LoadColumnsState()
        Dim WidthIndex As Integer
        'ArrayList of structure or object
        Dim arrList As ArrayList
        ' Load from ArrayList of structure or object
        If m_ArrSerialization IsNot Nothing Then
            arrList = m_ArrSerialization
        Else
            arrList = TryCast(MiDataGridViewer1.Tag, ArrayList)
            m_WidthOfColumns = New ArrayList
            For Each column As DataGridViewColumn In MiDataGridViewer1.Grid.Columns
                m_WidthOfColumns.Add(column.Width)
            Next
        End If
        If arrList IsNot Nothing Then
            ' Each saved column is moved to the end in turn, which leaves them in saved order
            ' behind any unsaved columns. For example, with saved order C, A, B and grid A, B, C,
            ' D, the steps give A B D C, then B D C A, then D C A B.
            For Each OneColumn As String In arrList
                ' Saved names that are no longer in the grid are skipped. Each saved column is put
                ' last in turn: Mono renumbers the columns after each DisplayIndex change, a tie
                ' coming out in either order, and takes an index past the last one.
                If MiDataGridViewer1.Grid.Columns.Contains(OneColumn) Then
                    MiDataGridViewer1.Grid.Columns(OneColumn).DisplayIndex = MiDataGridViewer1.Grid.Columns.Count
                End If
            Next
        End If
        WidthIndex = 0
        For Each column As DataGridViewColumn In MiDataGridViewer1.Grid.Columns
            ' Widths are applied by position. Columns beyond the saved count keep their current
            ' width.
            If WidthIndex < m_WidthOfColumns.Count Then
                column.Width = CInt(m_WidthOfColumns(WidthIndex))
            End If
            WidthIndex += 1
        Next
    End Sub

#Region "Chackbox events"

    Private Sub Reorder_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The "reorder" checkbox only permits the user to drag columns. The saved order is
        ' replayed separately, through LoadColumnsState in Load.
        MiDataGridViewer1.Grid.AllowUserToOrderColumns = CType(sender, CheckBox).Checked
    End Sub
    Private Sub chbHideZeroValues_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MiDataGridViewer1.HideZeroValues = CType(sender, CheckBox).Checked
        MiDataGridViewer1.Grid.Refresh()
    End Sub
    Private Sub chbActivateColumns_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' When links are switched off, each registered display column gets the first column's cell
        ' style, so the link look goes away until links are switched on again.
        MiDataGridViewer1.Grid.IsActiveLinkColumns = CType(sender, CheckBox).Checked
        If MiDataGridViewer1.Grid.IsActiveLinkColumns = True Then
            MiDataGridViewer1.Grid.Refresh()
        Else
            If MiDataGridViewer1.Grid.LinkColumnsName.Count > 0 Then
                ' Should take a style which is not linked from some of columns
                Dim dgvCellStyle As DataGridViewCellStyle = MiDataGridViewer1.Grid.Columns.Item(0).DefaultCellStyle
                Dim enumer As Dictionary(Of String, String).Enumerator = MiDataGridViewer1.Grid.LinkColumnsName.GetEnumerator()
                While enumer.MoveNext
                    If MiDataGridViewer1.Grid.Columns.Contains(enumer.Current.Key) _
                                    AndAlso MiDataGridViewer1.Grid.Columns.Contains(enumer.Current.Value) Then

                        MiDataGridViewer1.Grid.Columns(enumer.Current.Value).DefaultCellStyle = dgvCellStyle
                    End If
                End While
            End If
        End If
    End Sub

    Private Sub cmbOperType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cmb As MIComboBox = DirectCast(sender, MIComboBox)
        ' SelectedValue is the OperType column of the combo's table. Index 1 is the second
        ' Delivery row, the advanced purchase.
        m_ReportsResult.OperType = CType(CInt(cmb.SelectedValue), TOperType)
        m_ReportsResult.IsAdvancedPurchase = cmb.SelectedIndex = 1
    End Sub

    Private Sub cmbConsignations_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cmb As MIComboBox = DirectCast(sender, MIComboBox)
        Select Case cmb.SelectedIndex
            Case 0
                ' A True Tag, set for creating accounting from an invoice, picks the supplier-side
                ' receive types. Otherwise the ordinary consignation types are used.
                m_ReportsResult.OperType = If(TypeOf cmb.Tag Is Boolean AndAlso CBool(cmb.Tag), TOperType.ReceiveConsignationBySupplier, TOperType.ReceiveConsignation)
            Case 1
                m_ReportsResult.OperType = If(TypeOf cmb.Tag Is Boolean AndAlso CBool(cmb.Tag), TOperType.ReceiveConsignationReturnBySupplier, TOperType.ReturnConsignation)
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Returns the first task frame with that name, or Nothing when the pane has no such frame.
    ''' </summary>
    Private Function GetFrame(ByVal name As String) As TaskPane.TaskFrame
        Dim frm As TaskPane.TaskFrame = Nothing

        For Each task As TaskPane.TaskFrame In MiDataGridViewer1.TaskPane.TaskFrames
            If task.Name = name Then
                frm = task
                Exit For
            End If
        Next

        Return frm
    End Function

#Region "Search & sort"
    ''' <summary>
    ''' Returns one condition followed by " OR " for a column, or an empty string when the text does
    ''' not fit the column's type. Only Int32, Double, DateTime and String columns are handled.
    ''' </summary>
    Private Function GetRowFilter(ByVal clnX As DataColumn, ByVal filter As String) As String
        Dim result As String = String.Empty

        Select Case clnX.DataType.FullName
            Case "System.Int32", "System.Double"
                Dim dblTemp As Double = Nothing
                If MINumericParse(filter, dblTemp) Then
                    ' The parsed number is inserted in invariant form once MINumericParse accepts it.
                    result &= "[" & clnX.ColumnName & "] = " & dblTemp.ToString(CultureInfo.InvariantCulture) & " OR "
                End If
            Case "System.DateTime"
                Dim dateTemp As DateTime = Now.Date

                If DateTime.TryParse(filter, dateTemp) Then
                    ' Dates are written as dd-MM-yyyy inside quotes.
                    Dim dateString As String = Format(dateTemp, "dd-MM-yyyy")
                    result &= "[" & clnX.ColumnName & "] = '" & dateString & "' OR "
                End If

            Case "System.String"
                ' Single quotes are doubled for the filter syntax. For example, O'Neil in column
                ' Name gives "[Name] LIKE '%O''Neil%' OR ".
                result &= "[" & clnX.ColumnName & "] LIKE '%" & filter.Replace("'", "''") & "%' OR "

        End Select

        Return result
    End Function

    ''' <summary>
    ''' Used when the typed text cannot be turned into a condition for the chosen column, so the
    ''' filter is not left empty, which would show every row.
    ''' </summary>
    Private Function GetImpossibleFilter(ByVal clnX As DataColumn) As String
        Dim result As String = String.Empty

        Select Case clnX.DataType.FullName
            Case "System.Int32", "System.Double"
                result &= "[" & clnX.ColumnName & "] = " & "-9999999.99" & " OR "
            Case "System.DateTime"
                result &= "[" & clnX.ColumnName & "] = " & "'01-01-1901'" & " OR "
            Case "System.String"
                result &= "[" & clnX.ColumnName & "] = " & "'" & "qwertyuiop0987654321" & "'" & " OR "
        End Select

        Return result
    End Function

    Private Sub ApplyFilter()
        Try
            Dim filterColumn As String = String.Empty
            Dim filterText As String = String.Empty

            For Each task As TaskPane.TaskFrame In MiDataGridViewer1.TaskPane.TaskFrames
                If task.Name = "tfFilter" Then
                    For Each ctrl As Control In task.Controls
                        ' The filter box is found by its name, and each applied text is added to
                        ' its autocomplete suggestions.
                        If ctrl.Name = "tbFilter" Then
                            ' Get the text from the Filter str
                            ' and enter the filter str into the AutoCompleteCustomSource
                            filterText = (CType(ctrl, TextBox)).Text
                            If m_AutoCompleteStrings Is Nothing Then
                                m_AutoCompleteStrings = New AutoCompleteStringCollection
                            End If
                            m_AutoCompleteStrings.Add(filterText)
                            CType(ctrl, TextBox).AutoCompleteCustomSource = m_AutoCompleteStrings
                        End If

                        ' Set the RowFilter to look in the DGV for matching
                        ' strings that includes filter.Text in the Filter str
                        If ctrl.Name = "cmbColumn" Then
                            ' Index 0 means all columns. Any other index selects
                            ' m_ArrComboItems(index - 1), as built by FilterFrame.
                            If CType(ctrl, MIComboBox).SelectedIndex > 0 Then
                                filterColumn = m_ArrComboItems(CType(ctrl, MIComboBox).SelectedIndex - 1)
                            End If
                        End If
                    Next
                End If
            Next


            Dim filter As String = String.Empty

            If Not filterText = String.Empty Then
                ' Searching all columns covers only mapped and visible ones, and each one adds a
                ' condition only if the text fits its type. If none fits, the filter stays empty
                ' and all data rows are shown.
                If filterColumn = String.Empty Then
                    ' Do a search on all columns where IsVisible is true and data is in the datasource.
                    For Each clnX As DataColumn In dvResultData.Table.Columns
                        Dim row As DataRow = Nothing
                        row = MappingRow(clnX.ColumnName)
                        If row IsNot Nothing AndAlso IsColumnVisible(CStr(row("DataPropertyName")), row("Visible")) Then
                            filter &= GetRowFilter(clnX, filterText)
                        End If
                    Next
                Else
                    If dvResultData.Table.Columns.Contains(filterColumn) Then
                        Dim eachColumnFilterText As String = String.Empty
                        eachColumnFilterText = GetRowFilter(dvResultData.Table.Columns(filterColumn), filterText)
                        If eachColumnFilterText <> String.Empty Then
                            filter &= eachColumnFilterText
                        Else
                            filter &= GetImpossibleFilter(dvResultData.Table.Columns(filterColumn))
                        End If
                    End If
                End If
            End If

            If filter.Length > 0 Then
                'filter ends with "OR " for each row. Only last " OR " goes.
                filter = filter.Substring(0, filter.Length - 3)
                filter = "(" & filter & ")" & " AND [IsTotal] = 0"
                dvResultData.RowFilter = filter
            Else
                ' Without search text only data rows are kept, so total rows committed by earlier
                ' CalculateSums calls are left out before ShowReportsResult adds a fresh one.
                filter = "[IsTotal] = 0"
            End If

            dvResultData.RowFilter = filter
            ' Rebinding recalculates the sums over the filtered rows, then the totals frame shows
            ' them.
            ShowReportsResult()

            GetFrame("tfTotals").IsExpanded = FillTotalsFrame()
        Catch ex As Exception
            ErrorReport.ShowError(ex, "ReportsFormView.ApplyFilter")
        End Try
        ' The grid is repainted even when building or applying the filter failed.
        MiDataGridViewer1.Grid.Refresh()
    End Sub
#End Region

#Region "Printing"

    Private Sub PrintResult(ByVal isLandscape As Boolean)
        If Not IsPrinterAvailable() Then
            MIMessageBox.Show(Dictionary.GetResource("strNoPrinter"), Dictionary.GetResource("strWarning"), MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim printDocument As MIPrintDataGridView = Nothing
        Dim printPreviewDialog As New MIPrintPreviewDialog()

        ' The print document reads the grid through its CurrencyManager, so the printout follows
        ' the current filter and sort. The form caption is used as the title.
        printDocument = New MIPrintDataGridView(MiDataGridViewer1.Grid, CType(Me.BindingContext(MiDataGridViewer1.Grid.DataSource), CurrencyManager), Me.Text) With {.LandscapeOrientation = isLandscape}
        'Prepare filters label text
        If m_Config.ReportPrintFilters Then
            printDocument.FilterTable = m_FilterTable
        End If

        With printPreviewDialog
            .Document = printDocument
            .WindowState = FormWindowState.Maximized
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Shows one caption and value label pair for each visible sum column and returns whether the
    ''' last row of the view is a total row. The sort in SetGridSorting is what puts that row last.
    ''' The result is True even when no sum column is visible.
    ''' </summary>
    Private Function FillTotalsFrame() As Boolean
        Dim frmTotals As TaskPane.TaskFrame

        Dim count As Integer = 0
        Dim res As Boolean = False

        Dim shortColumnName As String = String.Empty
        Dim shortValue As String = String.Empty

        frmTotals = GetFrame("tfTotals")

        Dim totalWidth As Integer = frmTotals.Width - 12

        If frmTotals Is Nothing Then
            Exit Function
        End If

        ' Old labels are removed first, since the frame is refilled on every bind, filter and
        ' refresh.
        frmTotals.Controls.Clear()

        If Not EmptyDataView() Then
            Dim dataTableX As DataTable = dvResultData.ToTable()
            If Not dataTableX.Columns.Contains("IsTotal") OrElse CDbl(dataTableX.Rows(dataTableX.Rows.Count - 1)("IsTotal")) <> 1 Then
                Return False
            End If
            res = True

            Dim mapp As DataRow = Nothing
            For Each columnX As DataColumn In dataTableX.Columns
                Dim value As Double = 0
                mapp = MappingRow(columnX.ColumnName)
                If mapp IsNot Nothing AndAlso (CBool(mapp.Item("SumColumn")) And IsColumnVisible(CStr(mapp.Item("DataPropertyName")), mapp.Item("Visible"))) Then
                    Dim reportColumn As MIDataGridViewReportTextBoxColumn = TryCast(MiDataGridViewer1.Grid.Columns(columnX.ColumnName), MIDataGridViewReportTextBoxColumn)

                    ' A FakeValue other than the default, set by CalculateSums for expression
                    ' columns, takes precedence over the cell value. A null total cell shows 0.
                    If reportColumn IsNot Nothing AndAlso reportColumn.FakeValue <> MIDataGridViewReportTextBoxColumn.DefaultFakeValue Then
                        value = reportColumn.FakeValue
                    ElseIf dataTableX.Rows(dataTableX.Rows.Count - 1).Item(columnX) Is DBNull.Value Then
                        value = 0
                    Else
                        value = CDbl(dataTableX.Rows(dataTableX.Rows.Count - 1).Item(columnX))
                    End If

                    If MiDataGridViewer1.Grid.Columns.Contains(columnX.ColumnName) Then

                        ' Headers longer than 17 characters are cut to 15 plus "...". For example,
                        ' a 20-character header becomes 18 characters.
                        If MiDataGridViewer1.Grid.Columns(columnX.ColumnName).HeaderText.Length > 17 Then
                            shortColumnName = MiDataGridViewer1.Grid.Columns(columnX.ColumnName).HeaderText.Substring(0, 15) & "..."
                        Else
                            shortColumnName = MiDataGridViewer1.Grid.Columns(columnX.ColumnName).HeaderText
                        End If
                        ' The value is shown with two decimals and cut to 10 characters, or to its
                        ' whole part where that is longer. For example, 12345678.90 becomes "12345678.9".
                        If Format(value, "0.00").Length > 10 Then
                            shortValue = Format(value, "0.00").Substring(0, Math.Max(10, Format(value, "0").Length))
                        Else
                            shortValue = Format(value, "0.00")
                        End If

                        Dim cptLbl As New MILabel
                        cptLbl.Name = "lbl" & columnX.ColumnName & "Caption"
                        cptLbl.Text = shortColumnName
                        ' Captions take 60% and values 40% of the frame width minus 12, on rows 20
                        ' pixels apart starting at 10.
                        cptLbl.Size = New System.Drawing.Size(CInt(0.6 * totalWidth), 13)
                        cptLbl.Location = New System.Drawing.Point(6, 10 + count * 20)
                        cptLbl.TextAlign = ContentAlignment.MiddleLeft

                        Dim valuLbl As New MILabel
                        valuLbl.Name = "lbl" & columnX.ColumnName & "Value"
                        valuLbl.TextAlign = ContentAlignment.MiddleRight
                        valuLbl.Anchor = AnchorStyles.Right Or AnchorStyles.Top
                        valuLbl.Text = shortValue
                        valuLbl.Size = New System.Drawing.Size(CInt(0.4 * totalWidth), 13)
                        valuLbl.Location = New System.Drawing.Point(cptLbl.Left + cptLbl.Width, 10 + count * 20)

                        count += 1

                        frmTotals.Controls.Add(cptLbl)
                        frmTotals.Controls.Add(valuLbl)
                    End If
                End If
            Next

        End If

        If count > 0 Then
            ' The frame height is 12 plus 20 per pair. For example, three sums give 72.
            frmTotals.Size = New System.Drawing.Size(frmTotals.Size.Width, 12 + count * 20)
        End If

        Return res
    End Function

    ''' <summary>
    ''' Counts rows in the table rather than in the view, so a filter does not affect the result. It
    ''' returns False for an empty table or a single row whose istotal value is true.
    ''' </summary>
    Private Function HasResultData() As Boolean
        Dim res As Boolean = True

        If dvResultData.Table.Rows.Count = 0 Then
            res = False
        End If
        If dvResultData.Table.Rows.Count = 1 Then
            If dvResultData.Table.Columns.Contains("istotal") Then
                If CBool(dvResultData.Table.Rows(0).Item("istotal")) Then
                    res = False
                End If
            End If
        End If

        Return res
    End Function

#End Region


    Private Sub ReportsResultForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Keeps the form at 500 by 300 or larger.
        If Me.Size.Width < 500 Then
            Me.Size = New System.Drawing.Size(500, Me.Size.Height)
        End If
        If Me.Size.Height < 300 Then
            Me.Size = New System.Drawing.Size(Me.Size.Width, 300)
        End If
    End Sub

    Private Sub RefreshReport()
        Dim frame As TaskPane.TaskFrame

        ' A toolbar with no buttons stops the refresh for good: the timer is disposed and nothing
        ' else happens.
        If MiDataGridViewer1.ReportToolBar.Buttons.Count = 0 Then
            If m_RefreshTimer IsNot Nothing Then m_RefreshTimer.Dispose()
            Exit Sub
        End If
        ' On failure the user sees an error and the form closes, so a timer-driven refresh cannot
        ' keep failing silently.
        If Not m_ReportExecutor.ExecuteReport(m_ResultTable) Then
            MIMessageBox.Show(Dictionary.GetResource("strErrorGenerateingReport"), Dictionary.GetResource("strErrorCaption"),
                                MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If
        ' Reassigning the WithEvents field moves the ListChanged handling to this view.
        dvResultData = m_ResultTable.DefaultView
        frame = GetFrame("tfFilter")

        ' Clears the filter text and puts the column choice back to All, so the controls match the
        ' freshly run result.
        For Each ctrl As Control In frame.Controls

            If ctrl.Name = "tbFilter" Then
                CType(ctrl, TextBox).Text = String.Empty
            End If

            If ctrl.Name = "cmbColumn" Then
                If (CType(ctrl, MIComboBox).Items.Count > 0) Then
                    CType(ctrl, MIComboBox).SelectedIndex = 0
                End If
            End If
        Next

        ShowReportsResult()
        GetFrame("tfTotals").IsExpanded = FillTotalsFrame()
        MiDataGridViewer1.Grid.Refresh()
        ' Puts back the order and widths saved in Load or by the user, because ShowReportsResult
        ' has just rebuilt the columns.
        LoadColumnsState()
    End Sub

End Class
End Namespace
