Imports System.Data
Imports Telbebex.Controls
Imports Telbebex.Resources

Namespace Nomenclatures

    ''' <summary>
    ''' The selection window of a nomenclature: a search box over a list read from the database
    ''' (Nomenclature.Search). The search box starts with the text of the last Find and the list on
    ''' the current item. OK (Enter, double-click) makes the chosen item the nomenclature's current
    ''' one and closes with DialogResult.OK; the caller then reads Good / Partner / Object / User.
    ''' </summary>
    Public Class NomenclatureForm
        Inherits MIForm

        Private ReadOnly m_nomenclature As Nomenclature
        Private ReadOnly m_selectMode As Boolean
        Private ReadOnly txtSearch As New TextBox()
        Private ReadOnly grdItems As New DataGridView()
        Private ReadOnly btnOK As New Button()
        Private ReadOnly btnCancel As New Button()
        Private ReadOnly btnEdit As New Button()

        ''' <summary>
        ''' allowEdit adds an Edit button that opens the edit window of the highlighted item (for
        ''' the nomenclatures that have one). selectMode: the window chooses an item (OK / Cancel);
        ''' without it the list is only looked at (Close).
        ''' </summary>
        Public Sub New(ByVal nomenclature As Nomenclature, ByVal allowEdit As Boolean, ByVal selectMode As Boolean)
            MyBase.New()
            m_nomenclature = nomenclature
            m_selectMode = selectMode

            Me.Name = Me.GetType().Name
            ' CenterScreen: the callers give no owner, and Mono then puts a CenterParent window in the corner.
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ShowInTaskbar = False
            Me.MinimizeBox = False
            Me.MaximizeBox = False
            Me.KeyPreview = True
            Me.ClientSize = New Size(640, 420)
            Me.MinimumSize = New Size(360, 240)

            Dim searchPanel As New Panel() With {.Dock = DockStyle.Top, .Height = 32, .Padding = New Padding(6)}
            Dim lblSearch As New Label() With {.Name = "lblSearch", .Text = MILocalizableForm.TextOf("strSearch", "Search:"), _
                                               .AutoSize = True, .Dock = DockStyle.Left, .TextAlign = ContentAlignment.MiddleLeft}
            txtSearch.Name = "txtSearch"
            txtSearch.Dock = DockStyle.Fill
            searchPanel.Controls.Add(txtSearch)
            searchPanel.Controls.Add(lblSearch)

            grdItems.Name = "grdItems"
            grdItems.Dock = DockStyle.Fill
            grdItems.ReadOnly = True
            grdItems.AllowUserToAddRows = False
            grdItems.AllowUserToDeleteRows = False
            grdItems.AllowUserToResizeRows = False
            grdItems.MultiSelect = False
            grdItems.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            grdItems.RowHeadersVisible = False
            grdItems.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            grdItems.StandardTab = True

            Dim buttons As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 38, .FlowDirection = FlowDirection.RightToLeft, _
                                                       .Padding = New Padding(4)}
            btnCancel.Name = "btnCancel"
            btnCancel.DialogResult = DialogResult.Cancel
            btnOK.Name = "btnOK"
            btnOK.Text = MILocalizableForm.TextOf("strOK", "OK")
            btnEdit.Name = "btnEdit"
            btnEdit.Text = MILocalizableForm.TextOf("strEdit", "Edit")
            If selectMode Then
                btnCancel.Text = MILocalizableForm.TextOf("strCancel", "Cancel")
                buttons.Controls.Add(btnCancel)
                buttons.Controls.Add(btnOK)
                Me.AcceptButton = btnOK
            Else
                btnCancel.Text = MILocalizableForm.TextOf("strClose", "Close")
                buttons.Controls.Add(btnCancel)
            End If
            If allowEdit AndAlso nomenclature.HasEditForm Then buttons.Controls.Add(btnEdit)
            Me.CancelButton = btnCancel

            Me.Controls.Add(grdItems)
            Me.Controls.Add(buttons)
            Me.Controls.Add(searchPanel)

            AddHandler txtSearch.TextChanged, AddressOf txtSearch_TextChanged
            AddHandler txtSearch.KeyDown, AddressOf txtSearch_KeyDown
            AddHandler grdItems.CellDoubleClick, AddressOf grdItems_CellDoubleClick
            AddHandler btnOK.Click, AddressOf btnOK_Click
            AddHandler btnEdit.Click, AddressOf btnEdit_Click
        End Sub

        ''' <summary>
        ''' The nomenclature the window chooses in.
        ''' </summary>
        Public ReadOnly Property Nomenclature() As Nomenclature
            Get
                Return m_nomenclature
            End Get
        End Property

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            Dim currentID As Integer = m_nomenclature.CurrentID
            ' The search text is set without its event, so the list is read once below.
            RemoveHandler txtSearch.TextChanged, AddressOf txtSearch_TextChanged
            txtSearch.Text = m_nomenclature.SearchText
            AddHandler txtSearch.TextChanged, AddressOf txtSearch_TextChanged
            FillList(currentID)
            If grdItems.Rows.Count = 0 AndAlso txtSearch.Text.Length > 0 Then
                ' Nothing fits the text: the whole list is shown, the text stays selected.
                RemoveHandler txtSearch.TextChanged, AddressOf txtSearch_TextChanged
                txtSearch.Text = String.Empty
                AddHandler txtSearch.TextChanged, AddressOf txtSearch_TextChanged
                FillList(currentID)
            End If
            txtSearch.SelectAll()
            Me.ActiveControl = txtSearch
        End Sub

        ''' <summary>
        ''' Reads the items that fit the search text and highlights the one with selectID (else the
        ''' first).
        ''' </summary>
        Private Sub FillList(ByVal selectID As Integer)
            Dim table As DataTable
            Try
                table = m_nomenclature.Search(txtSearch.Text)
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try
            grdItems.DataSource = table
            If grdItems.Columns.Contains("ID") Then grdItems.Columns("ID").Visible = False
            For Each column As DataGridViewColumn In grdItems.Columns
                column.HeaderText = ColumnCaption(column.DataPropertyName)
            Next
            For Each row As DataGridViewRow In grdItems.Rows
                If Convert.ToInt32(row.Cells("ID").Value) = selectID Then
                    grdItems.CurrentCell = row.Cells(FirstVisibleColumn())
                    Exit For
                End If
            Next
            btnOK.Enabled = grdItems.Rows.Count > 0
            btnEdit.Enabled = grdItems.Rows.Count > 0
        End Sub

        Private Function FirstVisibleColumn() As Integer
            For Each column As DataGridViewColumn In grdItems.Columns
                If column.Visible Then Return column.Index
            Next
            Return 0
        End Function

        ''' <summary>
        ''' The ID of the highlighted item, 0 when none.
        ''' </summary>
        Private Function HighlightedID() As Integer
            If grdItems.CurrentRow Is Nothing Then Return 0
            Return Convert.ToInt32(grdItems.CurrentRow.Cells("ID").Value)
        End Function

        Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            FillList(HighlightedID())
        End Sub

        ''' <summary>
        ''' Up, Down, Page Up and Page Down in the search box move in the list.
        ''' </summary>
        Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If grdItems.Rows.Count = 0 Then Return
            Dim index As Integer = If(grdItems.CurrentRow Is Nothing, -1, grdItems.CurrentRow.Index)
            Dim page As Integer = Math.Max(1, grdItems.DisplayedRowCount(False))
            Select Case e.KeyCode
                Case Keys.Down : index += 1
                Case Keys.Up : index -= 1
                Case Keys.PageDown : index += page
                Case Keys.PageUp : index -= page
                Case Else : Return
            End Select
            index = Math.Max(0, Math.Min(grdItems.Rows.Count - 1, index))
            grdItems.CurrentCell = grdItems.Rows(index).Cells(FirstVisibleColumn())
            e.Handled = True
        End Sub

        Private Sub grdItems_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            If e.RowIndex >= 0 AndAlso m_selectMode Then Choose()
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs)
            Choose()
        End Sub

        Private Sub Choose()
            Dim id As Integer = HighlightedID()
            If id = 0 Then Return
            If m_nomenclature.Find(id) <> INomenclature.SearchResultsType.Found Then
                ' The item is in the database but not among the loaded ones (loaded earlier, or
                ' with other Load choices): load again.
                m_nomenclature.Refresh(id)
            End If
            If m_nomenclature.CurrentRow Is Nothing Then Return
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End Sub

        Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim id As Integer = HighlightedID()
            If id = 0 Then Return
            If m_nomenclature.Find(id) <> INomenclature.SearchResultsType.Found Then m_nomenclature.Refresh(id)
            If m_nomenclature.CurrentRow Is Nothing Then Return
            Using editForm As Form = m_nomenclature.CreateEditForm()
                If editForm IsNot Nothing AndAlso editForm.ShowDialog(Me) = DialogResult.OK Then FillList(id)
            End Using
        End Sub

        ''' <summary>
        ''' The header of a column of the nomenclature tables.
        ''' </summary>
        Friend Shared Function ColumnCaption(ByVal column As String) As String
            Select Case column
                Case "Code" : Return MILocalizableForm.TextOf("strCode", "Code")
                Case "Name" : Return MILocalizableForm.TextOf("strName", "Name")
                Case "Name2" : Return MILocalizableForm.TextOf("strPrintName", "Print name")
                Case "Company" : Return MILocalizableForm.TextOf("strFirmName", "Company")
                Case "Company2" : Return MILocalizableForm.TextOf("strPrintName", "Print name")
                Case "MOL" : Return MILocalizableForm.TextOf("strFirmMOL", "Contact person")
                Case "City" : Return MILocalizableForm.TextOf("strCity", "City")
                Case "Address" : Return MILocalizableForm.TextOf("strAddress", "Address")
                Case "Phone" : Return MILocalizableForm.TextOf("strPhone", "Phone")
                Case "Email" : Return MILocalizableForm.TextOf("strEmail", "E-mail")
                Case "TaxNo" : Return MILocalizableForm.TextOf("strTaxNo", "VAT number")
                Case "Bulstat" : Return MILocalizableForm.TextOf("strBulstat", "Registration number")
                Case "Barcode1" : Return MILocalizableForm.TextOf("strBarcode", "Barcode")
                Case "Catalog1" : Return MILocalizableForm.TextOf("strCatalog", "Catalogue number")
                Case "Measure1" : Return MILocalizableForm.TextOf("strUnitMeasure", "Measure")
                Case "PriceIn" : Return MILocalizableForm.TextOf("strPriceIn", "Purchase price")
                Case "PriceOut1" : Return MILocalizableForm.TextOf("strPrice1", "Sale price")
                Case "MinQtty" : Return MILocalizableForm.TextOf("strMinQttyShort", "Minimum quantity")
                Case "GroupID" : Return MILocalizableForm.TextOf("strGroup", "Group")
                Case Else : Return column
            End Select
        End Function

    End Class

    ''' <summary>
    ''' The selection window of the goods.
    ''' </summary>
    Public Class GoodsForm
        Inherits NomenclatureForm

        Public Sub New(ByVal goods As Goods, ByVal allowEdit As Boolean, ByVal selectMode As Boolean)
            MyBase.New(goods, allowEdit, selectMode)
            Me.Text = MILocalizableForm.TextOf("strGoods", "Goods")
        End Sub
    End Class

    ''' <summary>
    ''' The selection window of the partners.
    ''' </summary>
    Public Class PartnersForm
        Inherits NomenclatureForm

        Public Sub New(ByVal partners As Partners, ByVal allowEdit As Boolean, ByVal selectMode As Boolean)
            MyBase.New(partners, allowEdit, selectMode)
            Me.Text = MILocalizableForm.TextOf("strPartners", "Partners")
        End Sub
    End Class

    ''' <summary>
    ''' The selection window of the locations.
    ''' </summary>
    Public Class ObjectsForm
        Inherits NomenclatureForm

        Public Sub New(ByVal objects As Objects, ByVal allowEdit As Boolean, ByVal selectMode As Boolean)
            MyBase.New(objects, allowEdit, selectMode)
            Me.Text = MILocalizableForm.TextOf("strObjects", "Locations")
        End Sub
    End Class

    ''' <summary>
    ''' The selection window of the users.
    ''' </summary>
    Public Class UsersForm
        Inherits NomenclatureForm

        Public Sub New(ByVal users As Users, ByVal allowEdit As Boolean, ByVal selectMode As Boolean)
            MyBase.New(users, allowEdit, selectMode)
            Me.Text = MILocalizableForm.TextOf("strUsers", "Users")
        End Sub
    End Class

End Namespace
