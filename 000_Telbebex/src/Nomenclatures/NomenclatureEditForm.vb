Imports System.Data
Imports System.Globalization
Imports System.Text
Imports Telbebex.Controls
Imports Telbebex.Resources

Namespace Nomenclatures

    ''' <summary>
    ''' The edit window of a nomenclature's current item: a box per column and the group. Save
    ''' writes them back with one parameterised UPDATE, loads the nomenclature again and closes
    ''' with DialogResult.OK (the result window then runs its report again).
    ''' </summary>
    Public Class NomenclatureEditForm
        Inherits MIForm

        ''' <summary>
        ''' The nomenclature that supplies the table name, the name column and the database for the
        ''' UPDATE, and that is reloaded after a save.
        ''' </summary>
        Private ReadOnly m_nomenclature As Nomenclature
        Private ReadOnly m_groups As NomenclatureGroups
        ''' <summary>
        ''' Captured once in the constructor, so later changes to the nomenclature's current item do
        ''' not move this window to another row. It may be Nothing; OnLoad then warns and closes.
        ''' </summary>
        Private ReadOnly m_row As DataRow
        ''' <summary>
        ''' True only when editMode is on and readOnlyMode is off. It decides whether the boxes are
        ''' read-only, whether the group combo is enabled, whether a Save button is shown, and
        ''' whether btnSave_Click does anything.
        ''' </summary>
        Private ReadOnly m_canSave As Boolean
        Private ReadOnly m_columns As String()
        Private ReadOnly m_numberColumns As String()
        ''' <summary>
        ''' Parallel to m_columns: the box at index i belongs to m_columns(i). ShowValues and
        ''' btnSave_Click both rely on this shared order.
        ''' </summary>
        Private ReadOnly m_boxes As New List(Of TextBox)
        Private ReadOnly cmbGroup As New ComboBox()
        Private ReadOnly btnSave As New Button()
        Private ReadOnly btnCancel As New Button()

        ''' <summary>
        ''' Edits the nomenclature's current item (its row at the time of the call). columns are
        ''' the table columns shown, numberColumns those of them that hold numbers. With editMode
        ''' False or readOnlyMode True the item is only shown.
        ''' </summary>
        Protected Sub New(ByVal nomenclature As Nomenclature, ByVal groups As NomenclatureGroups, ByVal editMode As Boolean, _
                          ByVal readOnlyMode As Boolean, ByVal columns As String(), ByVal numberColumns As String())
            MyBase.New()
            m_nomenclature = nomenclature
            ' When no groups are passed, the nomenclature's own group list fills the combo.
            m_groups = If(groups, nomenclature.Nomenclature_Groups)
            m_row = nomenclature.CurrentRow
            m_canSave = editMode AndAlso Not readOnlyMode
            m_columns = columns
            m_numberColumns = numberColumns

            Me.Name = Me.GetType().Name
            ' CenterScreen: the callers give no owner, and Mono then puts a CenterParent window in the corner.
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ShowInTaskbar = False
            Me.MinimizeBox = False
            Me.MaximizeBox = False
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.AutoSize = True
            Me.AutoSizeMode = AutoSizeMode.GrowAndShrink

            Dim layout As New TableLayoutPanel() With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoSize = True, _
                                                       .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Padding = New Padding(8)}
            layout.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
            ' Labels take their natural width and the boxes a fixed 320 pixels. With AutoSize and
            ' GrowAndShrink, the window fits the number of rows.
            layout.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 320))
            For Each column As String In columns
                Dim box As New TextBox() With {.Name = "txt" & column, .Dock = DockStyle.Fill, .MaxLength = 255, .ReadOnly = Not m_canSave}
                If IsNumberColumn(column) Then box.TextAlign = HorizontalAlignment.Right
                AddRow(layout, column, NomenclatureForm.ColumnCaption(column), box)
                m_boxes.Add(box)
            Next
            cmbGroup.Name = "cmbGroup"
            cmbGroup.Dock = DockStyle.Fill
            cmbGroup.DropDownStyle = ComboBoxStyle.DropDownList
            cmbGroup.Enabled = m_canSave
            ' The group row is always added after the column rows. Its items are filled in
            ' ShowValues.
            AddRow(layout, "GroupID", NomenclatureForm.ColumnCaption("GroupID"), cmbGroup)

            Dim buttons As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft, _
                                                       .Padding = New Padding(4)}
            btnCancel.Name = "btnCancel"
            btnCancel.DialogResult = DialogResult.Cancel
            btnSave.Name = "btnSave"
            btnSave.Text = MILocalizableForm.TextOf("strSave", "Save")
            ' In view-only mode only a Close button is added and AcceptButton stays unset, so
            ' Enter cannot trigger a save.
            If m_canSave Then
                btnCancel.Text = MILocalizableForm.TextOf("strCancel", "Cancel")
                buttons.Controls.Add(btnCancel)
                buttons.Controls.Add(btnSave)
                Me.AcceptButton = btnSave
            Else
                btnCancel.Text = MILocalizableForm.TextOf("strClose", "Close")
                buttons.Controls.Add(btnCancel)
            End If
            ' Escape closes the window with DialogResult.Cancel in both modes, through btnCancel's
            ' DialogResult.
            Me.CancelButton = btnCancel

            ' The fill layout is added before the bottom strip. WinForms docks the later-added
            ' control first, so the buttons keep their strip below the fields.
            Me.Controls.Add(layout)
            Me.Controls.Add(buttons)
            AddHandler btnSave.Click, AddressOf btnSave_Click

            ' Values are filled here, in the constructor, so the boxes hold them before the window
            ' is shown.
            ShowValues()
        End Sub

        ''' <summary>
        ''' Each call adds one row, with the label in column 0 and the control in column 1, so rows
        ''' appear in call order. For goods, the nine columns take rows 0 to 8 and the group takes
        ''' row 9.
        ''' </summary>
        Private Shared Sub AddRow(ByVal layout As TableLayoutPanel, ByVal column As String, ByVal caption As String, ByVal box As Control)
            Dim label As New Label() With {.Name = "lbl" & column, .Text = caption, .AutoSize = True, .Anchor = AnchorStyles.Left}
            layout.RowCount += 1
            layout.RowStyles.Add(New RowStyle(SizeType.AutoSize))
            layout.Controls.Add(label, 0, layout.RowCount - 1)
            layout.Controls.Add(box, 1, layout.RowCount - 1)
        End Sub

        Private Function IsNumberColumn(ByVal column As String) As Boolean
            ' An exact, case-sensitive match. An empty numberColumns array, as passed for partners
            ' and locations, makes every column a text column.
            Return Array.IndexOf(m_numberColumns, column) >= 0
        End Function

        ''' <summary>
        ''' The row edited: the nomenclature's current item when the window was made.
        ''' </summary>
        Public ReadOnly Property Row() As DataRow
            Get
                Return m_row
            End Get
        End Property

        ''' <summary>
        ''' The combo is filled even when there is no row, so the window can still be built before
        ''' OnLoad closes it.
        ''' </summary>
        Private Sub ShowValues()
            cmbGroup.Items.Clear()
            For Each group As GroupInfo In m_groups.Items
                cmbGroup.Items.Add(group)
            Next
            If m_row Is Nothing Then Return
            Me.Text = Nomenclature.AsText(m_row(m_nomenclature.NameColumn))
            For index As Integer = 0 To m_columns.Length - 1
                ' A column missing from the row's table gives Nothing, which AsText turns into the
                ' box text. A number shows in the current culture; for example, 12.5 shows as
                ' "12,5" where the comma is the decimal separator.
                Dim value As Object = If(m_row.Table.Columns.Contains(m_columns(index)), m_row(m_columns(index)), Nothing)
                If IsNumberColumn(m_columns(index)) AndAlso value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
                    m_boxes(index).Text = Convert.ToDouble(value).ToString(CultureInfo.CurrentCulture)
                Else
                    m_boxes(index).Text = Nomenclature.AsText(value)
                End If
            Next
            ' If the item's group is not in the list, the combo stays unselected, and Save then
            ' keeps the row's existing GroupID.
            Dim current As GroupInfo = m_groups.Find(New NomenclatureItem(m_row).GroupID)
            If current IsNot Nothing Then cmbGroup.SelectedItem = current
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            If m_row Is Nothing Then
                MessageBox.Show(Me, MILocalizableForm.TextOf("strItemNotFound", "The item was not found."), Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.DialogResult = DialogResult.Cancel
                ' Close is queued with BeginInvoke so it runs after loading has finished, not from
                ' inside OnLoad. DialogResult Cancel tells the caller that nothing was saved.
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            End If
        End Sub

        Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs)
            If m_row Is Nothing OrElse Not m_canSave Then Return
            ' Builds "UPDATE table SET c1 = ?, c2 = ?, ..., GroupID = ? WHERE ID = ?", adding one
            ' argument per placeholder in the same order. For locations, that is three columns
            ' plus GroupID and ID, five arguments in all. Names are concatenated into the SQL;
            ' values go only as parameters.
            Dim sql As New StringBuilder("UPDATE " & m_nomenclature.TableName & " SET ")
            Dim args As New List(Of Object)
            For index As Integer = 0 To m_columns.Length - 1
                Dim column As String = m_columns(index)
                ' Text columns are trimmed and sent as strings, and may be empty unless the column
                ' is the name column.
                Dim text As String = m_boxes(index).Text.Trim()
                Dim value As Object = text
                If IsNumberColumn(column) Then
                    Dim number As Double = 0
                    ' Empty text stores 0. Otherwise the current culture is tried with thousands
                    ' separators, then the invariant culture; in en-US, "1,234.5" gives 1234.5.
                    ' Text that fits neither stops the whole save before anything is written.
                    If text.Length > 0 AndAlso Not Double.TryParse(text, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, number) _
                        AndAlso Not Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, number) Then
                        ShowInvalid(m_boxes(index), column)
                        Return
                    End If
                    value = number
                ElseIf column = m_nomenclature.NameColumn AndAlso text.Length = 0 Then
                    ShowInvalid(m_boxes(index), column)
                    Return
                End If
                sql.Append(column).Append(" = ?, ")
                args.Add(value)
            Next
            ' Starts from the row's stored group, then lets the combo's selection override it.
            Dim groupID As Integer = New NomenclatureItem(m_row).GroupID
            Dim group As GroupInfo = TryCast(cmbGroup.SelectedItem, GroupInfo)
            If group IsNot Nothing Then groupID = group.ID
            ' A negative GroupID stays negative: the group is ABS(GroupID).
            If Not TypeOf m_row("GroupID") Is DBNull AndAlso Convert.ToInt32(m_row("GroupID")) < 0 Then groupID = -groupID
            sql.Append("GroupID = ? WHERE ID = ?")
            args.Add(groupID)
            Dim id As Integer = Convert.ToInt32(m_row("ID"))
            args.Add(id)
            ' The update and the reload share one Try. Any failure shows its message and leaves
            ' the window open with the entries kept. If the update succeeds but the reload fails,
            ' the row is already written.
            Try
                m_nomenclature.ApplicationDatabase.ExecuteNonQuery(sql.ToString(), args.ToArray())
                ' Reloading by ID makes the nomenclature's loaded data, and its current item,
                ' reflect the saved values.
                m_nomenclature.Refresh(id)
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try
            ' OK is returned only after both the update and the reload have succeeded.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End Sub

        ''' <summary>
        ''' The warning names the column by its caption, then focuses the box and selects its text
        ''' so it can be retyped at once.
        ''' </summary>
        Private Sub ShowInvalid(ByVal box As TextBox, ByVal column As String)
            MessageBox.Show(Me, MILocalizableForm.TextOf("strInvalidValue", "Invalid value:") & " " & NomenclatureForm.ColumnCaption(column), _
                            Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            box.Focus()
            box.SelectAll()
        End Sub

    End Class

    ''' <summary>
    ''' The edit window of the current good.
    ''' </summary>
    Public Class GoodsEditForm
        Inherits NomenclatureEditForm

        ''' <summary>
        ''' Nine columns, three of them numeric. readOnlyMode is always False here, so editMode
        ''' alone decides whether saving is possible.
        ''' </summary>
        Public Sub New(ByVal goods As Goods, ByVal groups As NomenclatureGroups, ByVal editMode As Boolean)
            MyBase.New(goods, groups, editMode, False, _
                       New String() {"Code", "Name", "Name2", "Barcode1", "Catalog1", "Measure1", "PriceIn", "PriceOut1", "MinQtty"}, _
                       New String() {"PriceIn", "PriceOut1", "MinQtty"})
        End Sub
    End Class

    ''' <summary>
    ''' The edit window of the current partner. readOnlyMode shows it without saving.
    ''' </summary>
    Public Class PartnersEditForm
        Inherits NomenclatureEditForm

        ''' <summary>
        ''' Only text columns are used; readOnlyMode comes from the caller.
        ''' </summary>
        Public Sub New(ByVal partners As Partners, ByVal groups As NomenclatureGroups, ByVal editMode As Boolean, ByVal readOnlyMode As Boolean)
            MyBase.New(partners, groups, editMode, readOnlyMode, _
                       New String() {"Code", "Company", "Company2", "MOL", "City", "Address", "Phone", "Email", "TaxNo", "Bulstat"}, _
                       New String() {})
        End Sub
    End Class

    ''' <summary>
    ''' The edit window of the current location.
    ''' </summary>
    Public Class ObjectsEditForm
        Inherits NomenclatureEditForm

        Public Sub New(ByVal objects As Objects, ByVal groups As NomenclatureGroups, ByVal editMode As Boolean)
            ' Code, name and print name, all as text, plus the group.
            MyBase.New(objects, groups, editMode, False, New String() {"Code", "Name", "Name2"}, New String() {})
        End Sub
    End Class

End Namespace
