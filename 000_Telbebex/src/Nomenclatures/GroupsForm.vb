Imports System.Data
Imports System.Text.RegularExpressions
Imports Telbebex.Common
Imports Telbebex.Controls
Imports Telbebex.Data
Imports Telbebex.Resources

Namespace Nomenclatures

    ''' <summary>
    ''' The selection window of the groups of one nomenclature: a search box over the groups read
    ''' from the database, each shown with its full path. SelectedGroup is the choice:
    ''' <list type="bullet">
    ''' <item>one group (multiSelect False): Code = the group's code, FullPath = its path;</item>
    ''' <item>several groups (multiSelect True, tick them in the first column; without a tick the
    ''' highlighted group counts): Code = the SQL condition that selects them with their subgroups,
    ''' "(goodsgroups.Code LIKE '01%' OR ...)", FullPath = their paths joined by "; ". OK with
    ''' nothing ticked nor highlighted gives Code "" (no restriction).</item>
    ''' </list>
    ''' </summary>
    Public Class GroupsForm
        Inherits MIForm

        Private Const ColumnSelected As String = "Selected"

        Private ReadOnly m_groups As NomenclatureGroups
        Private ReadOnly m_groupType As enNomencGroups
        Private ReadOnly m_multiSelect As Boolean
        Private ReadOnly m_previous As Object
        Private ReadOnly m_table As New DataTable("groups")
        Private m_selectedGroup As GroupInfo
        Private ReadOnly txtSearch As New TextBox()
        Private ReadOnly grdGroups As New DataGridView()
        Private ReadOnly btnOK As New Button()
        Private ReadOnly btnCancel As New Button()

        ''' <summary>
        ''' dbApp gives the groups (dbRep is not used). previous is the earlier choice (a group
        ''' code, or the condition / subquery text holding "Code LIKE '...%'" parts): those groups
        ''' start highlighted / ticked. Anything else (Nothing, a ControlDetailsClass) is ignored.
        ''' </summary>
        Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByVal groupType As enNomencGroups, _
                       ByVal previous As Object, ByVal multiSelect As Boolean)
            MyBase.New()
            m_groups = New NomenclatureGroups(dbApp, groupType)
            m_groupType = groupType
            m_multiSelect = multiSelect
            m_previous = previous

            Me.Name = "GroupsForm"
            Me.Text = MILocalizableForm.TextOf("strGroups", "Groups")
            ' CenterScreen: the callers give no owner, and Mono then puts a CenterParent window in the corner.
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ShowInTaskbar = False
            Me.MinimizeBox = False
            Me.MaximizeBox = False
            Me.ClientSize = New Size(520, 420)
            Me.MinimumSize = New Size(320, 240)

            Dim searchPanel As New Panel() With {.Dock = DockStyle.Top, .Height = 32, .Padding = New Padding(6)}
            Dim lblSearch As New Label() With {.Name = "lblSearch", .Text = MILocalizableForm.TextOf("strSearch", "Search:"), _
                                               .AutoSize = True, .Dock = DockStyle.Left, .TextAlign = ContentAlignment.MiddleLeft}
            txtSearch.Name = "txtSearch"
            txtSearch.Dock = DockStyle.Fill
            searchPanel.Controls.Add(txtSearch)
            searchPanel.Controls.Add(lblSearch)

            grdGroups.Name = "grdGroups"
            grdGroups.Dock = DockStyle.Fill
            grdGroups.AllowUserToAddRows = False
            grdGroups.AllowUserToDeleteRows = False
            grdGroups.AllowUserToResizeRows = False
            grdGroups.MultiSelect = False
            grdGroups.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            grdGroups.RowHeadersVisible = False
            grdGroups.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            grdGroups.StandardTab = True

            Dim buttons As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 38, .FlowDirection = FlowDirection.RightToLeft, _
                                                       .Padding = New Padding(4)}
            btnCancel.Name = "btnCancel"
            btnCancel.Text = MILocalizableForm.TextOf("strCancel", "Cancel")
            btnCancel.DialogResult = DialogResult.Cancel
            btnOK.Name = "btnOK"
            btnOK.Text = MILocalizableForm.TextOf("strOK", "OK")
            buttons.Controls.Add(btnCancel)
            buttons.Controls.Add(btnOK)
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel

            Me.Controls.Add(grdGroups)
            Me.Controls.Add(buttons)
            Me.Controls.Add(searchPanel)

            AddHandler txtSearch.TextChanged, AddressOf txtSearch_TextChanged
            AddHandler txtSearch.KeyDown, AddressOf txtSearch_KeyDown
            AddHandler grdGroups.CellDoubleClick, AddressOf grdGroups_CellDoubleClick
            AddHandler grdGroups.CurrentCellDirtyStateChanged, AddressOf grdGroups_CurrentCellDirtyStateChanged
            AddHandler btnOK.Click, AddressOf btnOK_Click
        End Sub

        ''' <summary>
        ''' The choice after OK (see the class); Nothing before.
        ''' </summary>
        Public ReadOnly Property SelectedGroup() As GroupInfo
            Get
                Return m_selectedGroup
            End Get
        End Property

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            m_table.Columns.Add(ColumnSelected, GetType(Boolean))
            m_table.Columns.Add("ID", GetType(Integer))
            m_table.Columns.Add("Code", GetType(String))
            m_table.Columns.Add("FullPath", GetType(String))
            Try
                For Each group As GroupInfo In m_groups.Items
                    m_table.Rows.Add(False, group.ID, group.Code, group.FullPath)
                Next
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Dim earlierCodes As List(Of String) = PreviousCodes()
            If m_multiSelect Then
                For Each row As DataRow In m_table.Rows
                    If earlierCodes.Contains(CStr(row("Code"))) Then row(ColumnSelected) = True
                Next
            End If

            grdGroups.DataSource = m_table.DefaultView
            grdGroups.Columns(ColumnSelected).Visible = m_multiSelect
            grdGroups.Columns(ColumnSelected).HeaderText = String.Empty
            grdGroups.Columns(ColumnSelected).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            grdGroups.Columns("ID").Visible = False
            grdGroups.Columns("Code").HeaderText = NomenclatureForm.ColumnCaption("Code")
            grdGroups.Columns("Code").ReadOnly = True
            grdGroups.Columns("Code").FillWeight = 30
            grdGroups.Columns("FullPath").HeaderText = NomenclatureForm.ColumnCaption("GroupID")
            grdGroups.Columns("FullPath").ReadOnly = True
            If earlierCodes.Count > 0 Then Highlight(earlierCodes(0))
            Me.ActiveControl = txtSearch
        End Sub

        ''' <summary>
        ''' The group codes of the earlier choice: the "LIKE 'code%'" parts of a condition, or the
        ''' text itself when it is a code.
        ''' </summary>
        Private Function PreviousCodes() As List(Of String)
            Dim codes As New List(Of String)
            Dim text As String = TryCast(m_previous, String)
            If String.IsNullOrEmpty(text) Then Return codes
            For Each match As Match In Regex.Matches(text, "Code\s+LIKE\s+'((?:[^']|'')*)%'", RegexOptions.IgnoreCase)
                codes.Add(match.Groups(1).Value.Replace("''", "'").Replace("\\", "\").Replace("\%", "%").Replace("\_", "_"))
            Next
            If codes.Count = 0 AndAlso m_groups.FindByCode(text) IsNot Nothing Then codes.Add(text)
            Return codes
        End Function

        Private Sub Highlight(ByVal code As String)
            For Each row As DataGridViewRow In grdGroups.Rows
                If CStr(row.Cells("Code").Value) = code Then
                    grdGroups.CurrentCell = row.Cells("FullPath")
                    Exit For
                End If
            Next
        End Sub

        ''' <summary>
        ''' The search box keeps the groups whose code or path contains its text.
        ''' </summary>
        Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim text As String = txtSearch.Text.Trim()
            If text.Length = 0 Then
                m_table.DefaultView.RowFilter = String.Empty
            Else
                Dim pattern As String = "'*" & EscapeLikeValue(text) & "*'"
                m_table.DefaultView.RowFilter = "Code LIKE " & pattern & " OR FullPath LIKE " & pattern
            End If
        End Sub

        ''' <summary>
        ''' A text for a DataView LIKE pattern: quotes doubled, wildcards and brackets bracketed.
        ''' </summary>
        Private Shared Function EscapeLikeValue(ByVal text As String) As String
            Dim result As New System.Text.StringBuilder()
            For Each c As Char In text
                Select Case c
                    Case "["c, "]"c, "*"c, "%"c
                        result.Append("["c).Append(c).Append("]"c)
                    Case "'"c
                        result.Append("''")
                    Case Else
                        result.Append(c)
                End Select
            Next
            Return result.ToString()
        End Function

        ''' <summary>
        ''' Up, Down, Page Up and Page Down in the search box move in the list; Space ticks the
        ''' highlighted group when several may be chosen.
        ''' </summary>
        Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If grdGroups.Rows.Count = 0 Then Return
            Dim index As Integer = If(grdGroups.CurrentRow Is Nothing, -1, grdGroups.CurrentRow.Index)
            Dim page As Integer = Math.Max(1, grdGroups.DisplayedRowCount(False))
            Select Case e.KeyCode
                Case Keys.Down : index += 1
                Case Keys.Up : index -= 1
                Case Keys.PageDown : index += page
                Case Keys.PageUp : index -= page
                Case Else : Return
            End Select
            index = Math.Max(0, Math.Min(grdGroups.Rows.Count - 1, index))
            grdGroups.CurrentCell = grdGroups.Rows(index).Cells("FullPath")
            e.Handled = True
        End Sub

        Private Sub grdGroups_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' A tick is written to the table at once, so it survives a new search text.
            If grdGroups.IsCurrentCellDirty Then grdGroups.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Private Sub grdGroups_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            If e.RowIndex >= 0 AndAlso e.ColumnIndex <> grdGroups.Columns(ColumnSelected).Index Then Choose()
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs)
            Choose()
        End Sub

        Private Sub Choose()
            grdGroups.EndEdit()
            Dim chosen As New List(Of GroupInfo)
            If m_multiSelect Then
                For Each row As DataRow In m_table.Rows
                    If CBool(row(ColumnSelected)) Then chosen.Add(m_groups.Find(CInt(row("ID"))))
                Next
            End If
            If chosen.Count = 0 AndAlso grdGroups.CurrentRow IsNot Nothing Then
                chosen.Add(m_groups.Find(CInt(grdGroups.CurrentRow.Cells("ID").Value)))
            End If
            chosen.RemoveAll(Function(group) group Is Nothing)

            If Not m_multiSelect Then
                If chosen.Count = 0 Then Return
                m_selectedGroup = chosen(0)
            ElseIf chosen.Count = 0 Then
                m_selectedGroup = New GroupInfo(m_groupType, 0, String.Empty, String.Empty, String.Empty)
            Else
                Dim codes As New List(Of String)
                Dim names As New List(Of String)
                Dim paths As New List(Of String)
                For Each group As GroupInfo In chosen
                    codes.Add(group.Code)
                    names.Add(group.Name)
                    paths.Add(group.FullPath)
                Next
                m_selectedGroup = New GroupInfo(m_groupType, 0, NomenclatureGroups.Condition(m_groupType, codes), _
                                                String.Join("; ", names), String.Join("; ", paths))
            End If
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End Sub

    End Class

End Namespace
