Imports System.ComponentModel

Namespace Controls

    ''' <summary>
    ''' A DataGridView with a preset per use (Type) and link columns: display columns paired with an
    ''' ID column in LinkColumnsName. While IsActiveLinkColumns is on, those columns look like links
    ''' and a click on one of their cells calls m_LinkCellClicked with the display column's name and
    ''' the row's ID. A row whose IsTotal column is 1 is drawn bold.
    ''' </summary>
    Public Class MIDataGridView
        Inherits DataGridView

        Public Enum DataGridViewType
            Standard = 0
            ReportResult = 1
            MenuList = 2
        End Enum

        Public Delegate Sub LinkCellClicked(ByVal colName As String, ByVal ID As Integer)

        ''' <summary>Called for a click on a link cell (see the class summary).</summary>
        Public m_LinkCellClicked As LinkCellClicked

        Private m_Type As DataGridViewType = DataGridViewType.Standard
        Private ReadOnly m_LinkColumnsName As New Dictionary(Of String, String)
        Private m_IsActiveLinkColumns As Boolean
        Private m_BoldFont As Font
        Private m_LinkFont As Font
        ''' <summary>
        ''' The column whose header the last press went down on, else Nothing (also for a press on the
        ''' header's last 4 pixels, where Mono resizes the column).
        ''' </summary>
        Private m_PressedColumn As DataGridViewColumn

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>
        ''' ReportResult makes the grid a read-only, whole-row-select result list; Standard and
        ''' MenuList leave the designer's settings as they are.
        ''' </summary>
        <DefaultValue(GetType(DataGridViewType), "Standard")>
        Public Property Type() As DataGridViewType
            Get
                Return m_Type
            End Get
            Set(ByVal value As DataGridViewType)
                m_Type = value
                If value = DataGridViewType.ReportResult Then
                    ' the result window adds a column for every field itself
                    AutoGenerateColumns = False
                    [ReadOnly] = True
                    AllowUserToAddRows = False
                    AllowUserToDeleteRows = False
                    AllowUserToResizeRows = False
                    RowHeadersVisible = False
                    SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(240, 244, 252)
                End If
            End Set
        End Property

        ''' <summary>Pairs of ID column name (key) and link column name (value).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property LinkColumnsName() As Dictionary(Of String, String)
            Get
                Return m_LinkColumnsName
            End Get
        End Property

        <DefaultValue(False)>
        Public Property IsActiveLinkColumns() As Boolean
            Get
                Return m_IsActiveLinkColumns
            End Get
            Set(ByVal value As Boolean)
                m_IsActiveLinkColumns = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The ID column paired with a link column, or Nothing.</summary>
        Private Function IdColumnOf(ByVal linkColumn As String) As String
            For Each pair As KeyValuePair(Of String, String) In m_LinkColumnsName
                If String.Equals(pair.Value, linkColumn, StringComparison.OrdinalIgnoreCase) Then Return pair.Key
            Next
            Return Nothing
        End Function

        Private Function IsTotalRow(ByVal rowIndex As Integer) As Boolean
            If rowIndex < 0 OrElse rowIndex >= Rows.Count Then Return False
            Dim view As DataRowView = TryCast(Rows(rowIndex).DataBoundItem, DataRowView)
            If view Is Nothing OrElse Not view.DataView.Table.Columns.Contains("IsTotal") Then Return False
            Dim value As Object = view("IsTotal")
            If value Is Nothing OrElse IsDBNull(value) Then Return False
            Try
                Return Convert.ToInt32(value) = 1
            Catch
                Return False
            End Try
        End Function

        Protected Overrides Sub OnCellFormatting(ByVal e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim combo As DataGridViewComboBoxColumn = TryCast(Columns(e.ColumnIndex), DataGridViewComboBoxColumn)
            If combo IsNot Nothing AndAlso Not e.FormattingApplied Then
                ' A combo cell bound to a list shows the text of its value's row (Mono's shows the value).
                Dim listRow As DataRow = ComboListRow(combo, combo.ValueMember, e.Value)
                If listRow IsNot Nothing Then
                    e.Value = listRow(combo.DisplayMember)
                    e.FormattingApplied = True
                End If
            End If
            If IsTotalRow(e.RowIndex) Then
                If m_BoldFont Is Nothing Then m_BoldFont = New Font(Font, FontStyle.Bold)
                e.CellStyle.Font = m_BoldFont
            ElseIf m_IsActiveLinkColumns AndAlso IdColumnOf(Columns(e.ColumnIndex).Name) IsNot Nothing Then
                e.CellStyle.ForeColor = Color.Blue
                If m_LinkFont Is Nothing Then m_LinkFont = New Font(Font, FontStyle.Underline)
                e.CellStyle.Font = m_LinkFont
            End If
        End Sub

        ''' <summary>
        ''' The text picked in a combo cell bound to a list is replaced by its row's value (Mono's combo cell
        ''' keeps the text it shows as the value).
        ''' </summary>
        Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso e.RowIndex < Rows.Count Then
                Dim combo As DataGridViewComboBoxColumn = TryCast(Columns(e.ColumnIndex), DataGridViewComboBoxColumn)
                If combo IsNot Nothing Then
                    Dim cell As DataGridViewCell = Rows(e.RowIndex).Cells(e.ColumnIndex)
                    Dim listRow As DataRow = ComboListRow(combo, combo.DisplayMember, cell.Value)
                    If listRow IsNot Nothing AndAlso ComboListRow(combo, combo.ValueMember, cell.Value) Is Nothing Then
                        cell.Value = listRow(combo.ValueMember)
                        Return
                    End If
                End If
            End If
            MyBase.OnCellValueChanged(e)
        End Sub

        ''' <summary>
        ''' Under Mono a bound list that has just become empty (a master row without details, a new master
        ''' row) keeps its old position, and moving the current cell then throws IndexOutOfRangeException
        ''' from its CurrencyManager; there is no current row to keep in an empty list, so that is let go.
        ''' A row that the code added to the data of a grid without a new row and has not ended (the result window's
        ''' totals row) is ended before the current cell goes to another row of the list, not by the position change: the
        ''' list's answer to that (a reset) rebuilt Mono's rows, and Mono then entered the clicked row's old cell and threw.
        ''' </summary>
        Protected Overrides Function SetCurrentCellAddressCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean,
                                                              ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
            If (columnIndex <> CurrentCellAddress.X OrElse rowIndex <> CurrentCellAddress.Y) AndAlso NewRowEntered() Then EndNewRow()
            Dim manager As BindingManagerBase = If(DataSource IsNot Nothing AndAlso BindingContext IsNot Nothing, BindingContext(DataSource, DataMember), Nothing)
            If rowIndex >= 0 AndAlso NewRowIndex < 0 AndAlso manager IsNot Nothing AndAlso rowIndex <> manager.Position AndAlso manager.Count > 0 AndAlso
               TypeOf manager.Current Is DataRowView AndAlso CType(manager.Current, DataRowView).IsNew Then manager.EndCurrentEdit()
            Try
                Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
            Catch ex As IndexOutOfRangeException When DataSource IsNot Nothing AndAlso BindingContext IsNot Nothing AndAlso
                                                        BindingContext(DataSource, DataMember).Count = 0
                Return False
            End Try
        End Function

        ''' <summary>
        ''' A bound column whose ValueType is Nothing takes the type of its data field, as .NET gives it when the data is
        ''' bound (Mono's leaves it Nothing, and the export then writes every number as text).
        ''' </summary>
        Protected Overrides Sub OnDataBindingComplete(ByVal e As DataGridViewBindingCompleteEventArgs)
            If DataSource IsNot Nothing AndAlso BindingContext IsNot Nothing Then
                Dim fields As PropertyDescriptorCollection = BindingContext(DataSource, DataMember).GetItemProperties()
                For Each column As DataGridViewColumn In Columns
                    Dim field As PropertyDescriptor = If(String.IsNullOrEmpty(column.DataPropertyName), Nothing, fields.Find(column.DataPropertyName, True))
                    If column.ValueType Is Nothing AndAlso field IsNot Nothing Then column.ValueType = field.PropertyType
                Next
                Dim manager As CurrencyManager = CType(BindingContext(DataSource, DataMember), CurrencyManager)
                RemoveHandler manager.ListChanged, AddressOf DataManager_ListChanged
                AddHandler manager.ListChanged, AddressOf DataManager_ListChanged
            End If
            MyBase.OnDataBindingComplete(e)
        End Sub

        ''' <summary>
        ''' An item added to the list gets a grid row only where the grid has none for it yet, as under .NET: Mono adds one
        ''' for every item added, also when a reset that the list raised first (a sort set by a handler of the addition)
        ''' has given the item its row, and the blank row that stood for no data could be clicked. Runs after Mono's handler.
        ''' </summary>
        Private Sub DataManager_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            If e.ListChangedType = ListChangedType.ItemAdded AndAlso DataSource IsNot Nothing AndAlso sender Is BindingContext(DataSource, DataMember) AndAlso
               Rows.Count - If(NewRowIndex >= 0, 1, 0) > CType(sender, CurrencyManager).Count Then Rows.RemoveAt(Rows.Count - If(NewRowIndex >= 0, 2, 1))
        End Sub

        ''' <summary>
        ''' Mono takes the row for new records into the data when it is entered, as .NET does, but the position change of
        ''' its AddNew moves the current cell again while that is still on the grid row just taken away: Mono then cancels
        ''' the data row and adds two more, and shows grid rows that stand for none. The current cell is first put on the
        ''' row above (on none in an empty list), so that the move starts from a row that is there.
        ''' </summary>
        Protected Overrides Sub OnUserAddedRow(ByVal e As DataGridViewRowEventArgs)
            If System.Type.GetType("Mono.Runtime") IsNot Nothing AndAlso DataSource IsNot Nothing Then CurrentCell = If(e.Row.Index > 0, Rows(e.Row.Index - 1).Cells(CurrentCell.ColumnIndex), Nothing)
            MyBase.OnUserAddedRow(e)
        End Sub

        ''' <summary>
        ''' A double click on the new row of a bound grid finds that row in the data, with empty values, as under .NET:
        ''' the row is added when the grid has none for it, and Mono's own, which shows no data while it is the new row,
        ''' is ended.
        ''' </summary>
        Protected Overrides Sub OnCellDoubleClick(ByVal e As DataGridViewCellEventArgs)
            If e.RowIndex >= 0 AndAlso e.RowIndex = NewRowIndex AndAlso DataSource IsNot Nothing AndAlso BindingContext IsNot Nothing Then
                If NewRowEntered() Then EndNewRow() Else BindingContext(DataSource, DataMember).AddNew()
            End If
            MyBase.OnCellDoubleClick(e)
        End Sub

        ''' <summary>
        ''' F4, the program's key to choose (the print settings take it for a double click on the current cell), finds Mono's
        ''' entered new row in the data as a double click does: Mono's shows no data while it is the new row.
        ''' </summary>
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.F4 AndAlso NewRowEntered() Then EndNewRow()
            MyBase.OnKeyDown(e)
        End Sub

        ''' <summary>True while the current cell is on the new row of a bound grid that Mono has taken into the data.</summary>
        Private Function NewRowEntered() As Boolean
            Return System.Type.GetType("Mono.Runtime") IsNot Nothing AndAlso DataSource IsNot Nothing AndAlso BindingContext IsNot Nothing AndAlso
                   NewRowIndex >= 0 AndAlso CurrentCellAddress.Y = NewRowIndex AndAlso BindingContext(DataSource, DataMember).Count = Rows.Count
        End Function

        ''' <summary>
        ''' Ends Mono's entered new row: its data row is ended, and the grid row Mono adds for that is made the new row,
        ''' which is not entered. Mono cancels an entered new row when the current cell moves, even within that row, and
        ''' enters the new row again (another data row); the new row it kept then stood for no data, and a document picked
        ''' on it replaced the first document of the file.
        ''' </summary>
        Private Sub EndNewRow()
            BindingContext(DataSource, DataMember).EndCurrentEdit()
            Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            GetType(DataGridView).GetField("editing_row", flags).SetValue(Me, Rows(Rows.Count - 1))
            GetType(DataGridView).GetField("new_row_editing", flags).SetValue(Me, False)
        End Sub

        ''' <summary>The list of a combo cell bound to a list opens on the cell's value (Mono's opens on its first item).</summary>
        Protected Overrides Sub OnEditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs)
            MyBase.OnEditingControlShowing(e)
            Dim box As ComboBox = TryCast(e.Control, ComboBox)
            If box IsNot Nothing AndAlso box.DataSource IsNot Nothing AndAlso Not String.IsNullOrEmpty(box.ValueMember) AndAlso
               CurrentCell IsNot Nothing AndAlso CurrentCell.Value IsNot Nothing AndAlso Not IsDBNull(CurrentCell.Value) Then
                box.SelectedValue = CurrentCell.Value
            End If
        End Sub

        ''' <summary>The row of a combo column's DataTable list whose member field holds value, or Nothing.</summary>
        Private Shared Function ComboListRow(ByVal combo As DataGridViewComboBoxColumn, ByVal member As String, ByVal value As Object) As DataRow
            Dim list As DataTable = TryCast(combo.DataSource, DataTable)
            If list Is Nothing OrElse String.IsNullOrEmpty(member) OrElse String.IsNullOrEmpty(combo.DisplayMember) OrElse
               String.IsNullOrEmpty(combo.ValueMember) OrElse value Is Nothing OrElse IsDBNull(value) Then Return Nothing
            For Each listRow As DataRow In list.Rows
                If Convert.ToString(listRow(member)) = Convert.ToString(value) Then Return listRow
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnCellMouseMove(ByVal e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseMove(e)
            Dim overLink As Boolean = m_IsActiveLinkColumns AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso
                                      Not IsTotalRow(e.RowIndex) AndAlso IdColumnOf(Columns(e.ColumnIndex).Name) IsNot Nothing
            Cursor = If(overLink, Cursors.Hand, Cursors.Default)
        End Sub

        Protected Overrides Sub OnCellClick(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellClick(e)
            If Not m_IsActiveLinkColumns OrElse m_LinkCellClicked Is Nothing Then Return
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse IsTotalRow(e.RowIndex) Then Return
            Dim linkColumn As String = Columns(e.ColumnIndex).Name
            Dim idColumn As String = IdColumnOf(linkColumn)
            If idColumn Is Nothing OrElse Not Columns.Contains(idColumn) Then Return
            Dim value As Object = Rows(e.RowIndex).Cells(idColumn).Value
            If value Is Nothing OrElse IsDBNull(value) Then Return
            Dim id As Integer
            Try
                id = Convert.ToInt32(value)
            Catch
                Return
            End Try
            m_LinkCellClicked.Invoke(linkColumn, id)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Dim hit As HitTestInfo = HitTest(e.X, e.Y)
            m_PressedColumn = If(hit.Type = DataGridViewHitTestType.ColumnHeader AndAlso e.X < GetCellDisplayRectangle(hit.ColumnIndex, -1, False).Right - 4,
                                 Columns(hit.ColumnIndex), Nothing)
            MyBase.OnMouseDown(e)
        End Sub

        ''' <summary>
        ''' Mono keeps AllowUserToOrderColumns but moves no column: a column header dropped on another
        ''' column's header takes that column's place, and the drop sorts nothing.
        ''' Mono renumbers the columns by DisplayIndex after each change, a tie coming out in either
        ''' order, so each column in turn is put last (Mono takes an index past the last one).
        ''' </summary>
        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            Dim target As HitTestInfo = HitTest(e.X, e.Y)
            If AllowUserToOrderColumns AndAlso m_PressedColumn IsNot Nothing AndAlso target.Type = DataGridViewHitTestType.ColumnHeader AndAlso
               target.ColumnIndex <> m_PressedColumn.Index Then
                Dim order As List(Of DataGridViewColumn) = Columns.Cast(Of DataGridViewColumn)().OrderBy(Function(c) c.DisplayIndex).ToList()
                Dim place As Integer = order.IndexOf(Columns(target.ColumnIndex))
                order.Remove(m_PressedColumn)
                order.Insert(place, m_PressedColumn)
                For Each column As DataGridViewColumn In order
                    column.DisplayIndex = Columns.Count
                Next
                Invalidate()
            Else
                MyBase.OnMouseClick(e)
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If m_BoldFont IsNot Nothing Then m_BoldFont.Dispose()
                If m_LinkFont IsNot Nothing Then m_LinkFont.Dispose()
                m_BoldFont = Nothing
                m_LinkFont = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

    ''' <summary>
    ''' The text column of the result grid. FakeValue holds a total computed outside the data
    ''' (for expression columns); DefaultFakeValue means none.
    ''' </summary>
    Public Class MIDataGridViewReportTextBoxColumn
        Inherits DataGridViewTextBoxColumn

        Public Shared ReadOnly DefaultFakeValue As Double = Double.MinValue

        Private m_FakeValue As Double = DefaultFakeValue

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property FakeValue() As Double
            Get
                Return m_FakeValue
            End Get
            Set(ByVal value As Double)
                m_FakeValue = value
            End Set
        End Property

        Public Overrides Function Clone() As Object
            Dim copy As MIDataGridViewReportTextBoxColumn = DirectCast(MyBase.Clone(), MIDataGridViewReportTextBoxColumn)
            copy.m_FakeValue = m_FakeValue
            Return copy
        End Function

    End Class

End Namespace
