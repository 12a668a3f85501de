Imports System.Data
Imports System.Text
Imports Telbebex.Common
Imports Telbebex.Data
Imports Telbebex.Setup

Namespace Nomenclatures

    ''' <summary>
    ''' One nomenclature (goods, partners, locations or users): its items loaded from the database
    ''' (Load), the current item (set by Find or by a choice in the selection window), the names
    ''' for auto-complete and its groups. The subclasses name the table and its columns.
    ''' </summary>
    Public MustInherit Class Nomenclature
        Implements INomenclature

        Protected m_dbApplication As Database
        Protected m_dbReplication As Database
        Protected m_Config As Configuration

        Private m_dataSet As DataSet
        Private m_current As DataRow
        Private m_autoComplete As AutoCompleteStringCollection
        Private m_groups As NomenclatureGroups
        Private m_includeDeleted As Boolean
        Private m_onlyVeryUsed As Boolean
        Private m_searchText As String = String.Empty

        Protected Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByVal config As Configuration)
            m_dbApplication = dbApp
            m_dbReplication = dbRep
            m_Config = config
        End Sub

#Region "What each nomenclature names"

        ''' <summary>
        ''' The table of the items (goods, partners, objects, users).
        ''' </summary>
        Public MustOverride ReadOnly Property TableName() As String

        ''' <summary>
        ''' The column that names an item: its text goes to auto-complete, the list sorts by it.
        ''' </summary>
        Public MustOverride ReadOnly Property NameColumn() As String

        ''' <summary>
        ''' The kind of group the items belong to (their GroupID).
        ''' </summary>
        Public MustOverride ReadOnly Property GroupType() As enNomencGroups

        ''' <summary>
        ''' The columns Load reads, ID first.
        ''' </summary>
        Protected MustOverride ReadOnly Property Columns() As String()

        ''' <summary>
        ''' The columns the selection window shows (after the hidden ID).
        ''' </summary>
        Protected Friend MustOverride ReadOnly Property ListColumns() As String()

        ''' <summary>
        ''' The columns Find and the selection window's search box look in.
        ''' </summary>
        Protected MustOverride ReadOnly Property SearchColumns() As String()

        ''' <summary>
        ''' The selection window of this nomenclature (GoodsForm, PartnersForm, ...).
        ''' </summary>
        Protected Friend MustOverride Function CreateSelectionForm() As NomenclatureForm

        ''' <summary>
        ''' The edit window of the current item, or Nothing when the nomenclature has none.
        ''' </summary>
        Protected Friend Overridable Function CreateEditForm() As Form
            Return Nothing
        End Function

        ''' <summary>
        ''' True for the nomenclatures whose CreateEditForm gives a window.
        ''' </summary>
        Protected Friend Overridable ReadOnly Property HasEditForm() As Boolean
            Get
                Return False
            End Get
        End Property

#End Region

#Region "Loading"

        ''' <summary>
        ''' Loads the items from the database: without the deleted ones (Deleted = -1) unless
        ''' includeDeleted, only the often used ones (IsVeryUsed = -1) when onlyVeryUsed. Sorted by
        ''' code when the configuration sorts by code, else by name. The current item stays when
        ''' it is still loaded.
        ''' </summary>
        Public Sub Load(Optional ByVal includeDeleted As Boolean = False, Optional ByVal onlyVeryUsed As Boolean = False)
            m_includeDeleted = includeDeleted
            m_onlyVeryUsed = onlyVeryUsed
            Dim currentID As Integer = Me.CurrentID

            Dim sql As New StringBuilder()
            Dim args As New List(Of Object)
            sql.Append("SELECT ").Append(String.Join(", ", Columns)).Append(" FROM ").Append(TableName)
            AppendFilter(sql, args)
            sql.Append(" ORDER BY ").Append(OrderBy())

            m_dataSet = m_dbApplication.ExecuteDataset(sql.ToString(), args.ToArray())
            Dim table As DataTable = m_dataSet.Tables(0)
            table.TableName = TableName
            table.PrimaryKey = New DataColumn() {table.Columns("ID")}

            m_autoComplete = New AutoCompleteStringCollection()
            Dim names As New HashSet(Of String)(StringComparer.CurrentCultureIgnoreCase)
            For Each row As DataRow In table.Rows
                Dim name As String = AsText(row(NameColumn))
                If name.Length > 0 AndAlso names.Add(name) Then m_autoComplete.Add(name)
            Next

            m_current = If(currentID > 0, table.Rows.Find(currentID), Nothing)
        End Sub

        ''' <summary>
        ''' Loads again with the same choices (after an edit) and makes the item with this ID the
        ''' current one.
        ''' </summary>
        Public Sub Refresh(ByVal id As Integer)
            Load(m_includeDeleted, m_onlyVeryUsed)
            Find(id)
        End Sub

        Private Sub EnsureLoaded()
            If m_dataSet Is Nothing Then Load()
        End Sub

        Private Sub AppendFilter(ByVal sql As StringBuilder, ByVal args As List(Of Object))
            sql.Append(" WHERE 1 = 1")
            If Not m_includeDeleted Then
                sql.Append(" AND Deleted <> ?")
                args.Add(-1)
            End If
            If m_onlyVeryUsed Then
                sql.Append(" AND IsVeryUsed = ?")
                args.Add(-1)
            End If
        End Sub

        Private Function OrderBy() As String
            If m_Config IsNot Nothing AndAlso m_Config.CodeSort Then Return "Code, " & NameColumn & ", ID"
            Return NameColumn & ", Code, ID"
        End Function

#End Region

#Region "INomenclature"

        Public ReadOnly Property NomenclatureDataSet() As DataSet Implements INomenclature.NomenclatureDataSet
            Get
                EnsureLoaded()
                Return m_dataSet
            End Get
        End Property

        Public ReadOnly Property AutoCompleteSource() As AutoCompleteStringCollection Implements INomenclature.AutoCompleteSource
            Get
                EnsureLoaded()
                Return m_autoComplete
            End Get
        End Property

        ''' <summary>
        ''' Makes the loaded item with this ID the current one (loading first when nothing is
        ''' loaded). FoundById (= Found) or NotFound; on NotFound there is no current item.
        ''' </summary>
        Public Function Find(ByVal id As Integer) As INomenclature.SearchResultsType Implements INomenclature.Find
            EnsureLoaded()
            m_current = m_dataSet.Tables(0).Rows.Find(id)
            If m_current Is Nothing Then Return INomenclature.SearchResultsType.NotFound
            m_searchText = String.Empty
            Return INomenclature.SearchResultsType.FoundById
        End Function

        ''' <summary>
        ''' Makes the first loaded item whose code or name (SearchColumns) fits the text the
        ''' current one: equal to it (case aside) when exactMatch, else equal, then starting with
        ''' it, then containing it. The text may come through QualifySQL: a doubled quote counts as
        ''' one. The text is kept as the selection window's search text.
        ''' </summary>
        Public Function Find(ByVal text As String, ByVal exactMatch As Boolean) As INomenclature.SearchResultsType Implements INomenclature.Find
            EnsureLoaded()
            m_searchText = If(text, String.Empty).Replace("''", "'").Trim()
            m_current = Nothing
            If m_searchText.Length > 0 Then
                m_current = FindRow(Function(value) String.Compare(value, m_searchText, StringComparison.CurrentCultureIgnoreCase) = 0)
                If m_current Is Nothing AndAlso Not exactMatch Then
                    m_current = FindRow(Function(value) value.StartsWith(m_searchText, StringComparison.CurrentCultureIgnoreCase))
                    If m_current Is Nothing Then
                        m_current = FindRow(Function(value) value.IndexOf(m_searchText, StringComparison.CurrentCultureIgnoreCase) >= 0)
                    End If
                End If
            End If
            Return If(m_current Is Nothing, INomenclature.SearchResultsType.NotFound, INomenclature.SearchResultsType.Found)
        End Function

        Private Function FindRow(ByVal fits As Func(Of String, Boolean)) As DataRow
            For Each column As String In SearchColumns
                For Each row As DataRow In m_dataSet.Tables(0).Rows
                    If fits(AsText(row(column))) Then Return row
                Next
            Next
            Return Nothing
        End Function

#End Region

#Region "Current item, groups, search"

        ''' <summary>
        ''' The row of the current item, or Nothing.
        ''' </summary>
        Public ReadOnly Property CurrentRow() As DataRow
            Get
                Return m_current
            End Get
        End Property

        ''' <summary>
        ''' The ID of the current item, 0 when there is none.
        ''' </summary>
        Public ReadOnly Property CurrentID() As Integer
            Get
                If m_current Is Nothing Then Return 0
                Return Convert.ToInt32(m_current("ID"))
            End Get
        End Property

        ''' <summary>
        ''' The text of the last Find by text (the selection window starts its search box with it).
        ''' </summary>
        Public ReadOnly Property SearchText() As String
            Get
                Return m_searchText
            End Get
        End Property

        ''' <summary>
        ''' The groups of this nomenclature (read from the database the first time).
        ''' </summary>
        Public ReadOnly Property Nomenclature_Groups() As NomenclatureGroups
            Get
                If m_groups Is Nothing Then m_groups = New NomenclatureGroups(m_dbApplication, GroupType)
                Return m_groups
            End Get
        End Property

        ''' <summary>
        ''' The database the items are read from and written to.
        ''' </summary>
        Public ReadOnly Property ApplicationDatabase() As Database
            Get
                Return m_dbApplication
            End Get
        End Property

        ''' <summary>
        ''' Items from the database whose SearchColumns contain the text (all items for an empty
        ''' text), with the columns ID and ListColumns, under the same Deleted / IsVeryUsed choice
        ''' as Load.
        ''' </summary>
        Public Function Search(ByVal text As String) As DataTable
            Dim sql As New StringBuilder()
            Dim args As New List(Of Object)
            sql.Append("SELECT ID, ").Append(String.Join(", ", ListColumns)).Append(" FROM ").Append(TableName)
            AppendFilter(sql, args)
            text = If(text, String.Empty).Trim()
            If text.Length > 0 Then
                Dim pattern As String = "%" & text.Replace("!", "!!").Replace("%", "!%").Replace("_", "!_") & "%"
                sql.Append(" AND (")
                For index As Integer = 0 To SearchColumns.Length - 1
                    If index > 0 Then sql.Append(" OR ")
                    sql.Append(SearchColumns(index)).Append(" LIKE ? ESCAPE '!'")
                    args.Add(pattern)
                Next
                sql.Append(")")
            End If
            sql.Append(" ORDER BY ").Append(OrderBy())
            Return m_dbApplication.ExecuteDataset(sql.ToString(), args.ToArray()).Tables(0)
        End Function

        ''' <summary>
        ''' For a filter field: finds the text (as Find(text, False)), opens the selection window
        ''' on it and returns True when the user chose an item, which is then the current one.
        ''' </summary>
        Public Function Choose(ByVal text As String) As Boolean
            Find(text, False)
            Using selection As NomenclatureForm = CreateSelectionForm()
                Return selection.ShowDialog() = DialogResult.OK
            End Using
        End Function

        ''' <summary>
        ''' A column value as text ("" for NULL).
        ''' </summary>
        Friend Shared Function AsText(ByVal value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return String.Empty
            Return Convert.ToString(value)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' An item of a nomenclature: a view on its row.
    ''' </summary>
    Public Class NomenclatureItem

        Protected ReadOnly m_row As DataRow

        Public Sub New(ByVal row As DataRow)
            m_row = row
        End Sub

        Public ReadOnly Property Row() As DataRow
            Get
                Return m_row
            End Get
        End Property

        ''' <summary>
        ''' A column as text ("" for NULL or a column that was not loaded).
        ''' </summary>
        Public ReadOnly Property Text(ByVal column As String) As String
            Get
                If Not m_row.Table.Columns.Contains(column) Then Return String.Empty
                Return Nomenclature.AsText(m_row(column))
            End Get
        End Property

        Public ReadOnly Property ID() As Integer
            Get
                Return Convert.ToInt32(m_row("ID"))
            End Get
        End Property

        Public ReadOnly Property Code() As String
            Get
                Return Text("Code")
            End Get
        End Property

        ''' <summary>
        ''' The group (the table may hold it negative: the group is ABS(GroupID)).
        ''' </summary>
        Public ReadOnly Property GroupID() As Integer
            Get
                If TypeOf m_row("GroupID") Is DBNull Then Return 0
                Return Math.Abs(Convert.ToInt32(m_row("GroupID")))
            End Get
        End Property

        Public ReadOnly Property Deleted() As Boolean
            Get
                Return Text("Deleted") = "-1"
            End Get
        End Property

    End Class

End Namespace
