' Shows a dialog where the user picks a document or an external application and returns that
' choice through SelectedDocument. Document rows come from DocumentDetailsCache into a DataTable.
' ShowDocuments builds a DataView row filter from the two combo boxes, the search box, the
' configured database type and the active country, and LoadDocumentsWithFilter turns the matching
' rows into tree nodes. FillTree splits each row's backslash-separated group path into nested
' folder nodes. External applications are read from registry values into a second, flat tree. The
' caller sets SelectedDocument before showing the form to preselect a node and reads it back after
' OK; the original ID is copied onto whatever is picked.
Imports Microsoft.Win32
Imports Telbebex.Setup
Imports Telbebex.Common
Imports Telbebex.Common.Serialization
Imports Telbebex.Resources
Imports Telbebex.Documents.PrintCenter
Imports Telbebex.Reports.CrystalReportsDocument
Imports Telbebex.Documents.ExcelDocument

Public Class DocumentSelectionForm
    Private Const DocumentDescriptionCacheFileName As String = "DocumentDescriptionCache.xml"

    ' object that contains the selected document
    Private m_originalDocumentDetails As DocumentDetails
    ''' <summary>
    ''' Holds the pick confirmed by OK or a double-click. The document passed in through
    ''' SelectedDocument stays in m_originalDocumentDetails, which supplies the initial selection
    ''' and the ID copied onto the result.
    ''' </summary>
    Private m_documentDetails As DocumentDetails

    ''' <summary>
    ''' The change handlers rebuild the document tree only while this is False.
    ''' </summary>
    Private m_firstLoadFlag As Boolean
    ''' <summary>
    ''' Last trimmed search text that triggered a reload, so whitespace-only edits can be ignored.
    ''' </summary>
    Private m_filter As String
    Private m_config As Configuration

    ''' <summary>
    ''' The full set of cached rows, filled once by LoadDocumentsTable. Each ShowDocuments call
    ''' filters a new DataView over it instead of reloading from the cache.
    ''' </summary>
    Private m_documentsTable As DataTable = Nothing
    Private m_cache As DocumentDetailsCache

    ''' <summary>
    ''' The getter and setter use different fields. Setting it gives the starting document and its
    ''' ID. Reading it gives the document chosen in this dialog.
    ''' </summary>
    Public Property SelectedDocument() As DocumentDetails
        Get
            Return m_documentDetails
        End Get
        Set(ByVal value As DocumentDetails)
            m_originalDocumentDetails = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds tvDocuments from the rows that pass the DataView filter expression. When no row
    ''' matches, the tree is left empty by the Clear above.
    ''' </summary>
    Private Sub LoadDocumentsWithFilter(ByVal filter As String)
        tvDocuments.Nodes.Clear()

        ' Set the data view
        Dim documentsView As DataView = New DataView(m_documentsTable)
        ' Uses DataView filter expression syntax. An empty string lets every row through, which is
        ' the "All" case of ShowDocuments.
        documentsView.RowFilter = filter
        Dim details As DocumentDetails
        Dim rowView As DataRowView

        ' Browse all records
        If documentsView.Count > 0 Then

            ' Layout and painting are suspended while the nodes are added and resumed after the
            ' sort, so the tree redraws once rather than once per node.
            tvDocuments.SuspendLayout()

            tvDocuments.BeginUpdate()

            tvDocuments.Nodes.Clear()

            ' One DocumentDetails variable is refilled for each row and then handed, after
            ' translation, to FillTree.
            details = New DocumentDetails

            For Each rowView In documentsView
                details.Path = rowView("Path")
                details.Name = rowView("Name")
                details.Group = rowView("Group")
                details.Description = rowView("Description")

                ' Set the document type
                Select Case CInt(rowView("DocumentType"))
                    ' The integer DocumentType column is matched against the four element types
                    ' that LoadDocumentsTable requests from the cache.
                    Case TExternalElementType.CrystalDocument
                        details.DocumentType = TExternalElementType.CrystalDocument
                    Case TExternalElementType.ExcelDocument
                        details.DocumentType = TExternalElementType.ExcelDocument
                    Case TExternalElementType.ExternalApplication
                        details.DocumentType = TExternalElementType.ExternalApplication
                    Case TExternalElementType.UserReportsDocument
                        details.DocumentType = TExternalElementType.UserReportsDocument
                End Select

                details.VisualStyle = CType(CInt(rowView("VisualStyle")), CommonModule.TDocStyles)

                ' Rows with visual style 100 are never added to the tree, even though they pass
                ' the row filter.
                If details.VisualStyle <> 100 Then
                    FillTree(tvDocuments, Nothing, TranslatedDetails(details), chbTreeView.Checked)
                End If
            Next

            ' TreeView.Sort without a custom sorter orders every level alphabetically by node
            ' text, so folders and documents appear sorted regardless of row order.
            tvDocuments.Sort()

            tvDocuments.EndUpdate()

            tvDocuments.ResumeLayout()
        End If
    End Sub


    ''' <summary>
    ''' Localizes a document for display. Name, Description and each group segment beginning with
    ''' "str" are replaced by their resource text, an empty name falls back to the path, and the
    ''' visual style is appended to the name.
    ''' </summary>
    Private Function TranslatedDetails(ByVal details As DocumentDetails) As DocumentDetails
        Dim trDetails As DocumentDetails = details
        Try
            If trDetails.Name.StartsWith("str") Then
                trDetails.Name = Dictionary.GetResource(trDetails.Name)
            End If

            ' if name is the empty string, then take the file name and use it as name
            If trDetails.Name.Trim = String.Empty Then
                ' A blank or whitespace-only name would give an invisible node, so the file path
                ' is shown instead.
                trDetails.Name = trDetails.Path
            End If

            If trDetails.Description.StartsWith("str") Then
                trDetails.Description = Dictionary.GetResource(trDetails.Description)
            End If

            ' Figure out the localised resource for the document type
            trDetails.Group = TranslateReportType(trDetails.Group)

            ' Update the visual style
            Select Case trDetails.VisualStyle
                ' For example, a document named "strInvoice" with docStyle02 is displayed as the
                ' translated invoice text followed by " (" plus the strDocStyle02 text and ")".
                ' Styles without a case keep the plain name.
                Case CommonModule.TDocStyles.docStyle01
                    trDetails.Name = trDetails.Name & " (" & Dictionary.GetResource("strDocStyle01") & ")"
                Case CommonModule.TDocStyles.docStyle02
                    trDetails.Name = trDetails.Name & " (" & Dictionary.GetResource("strDocStyle02") & ")"
                Case CommonModule.TDocStyles.docStyle03
                    trDetails.Name = trDetails.Name & " (" & Dictionary.GetResource("strDocStyle03") & ")"
                Case CommonModule.TDocStyles.docStyle04
                    trDetails.Name = trDetails.Name & " (" & Dictionary.GetResource("strDocStyle04") & ")"
                Case CommonModule.TDocStyles.docStyle05
                    trDetails.Name = trDetails.Name & " (" & Dictionary.GetResource("strDocStyle05") & ")"
                Case CommonModule.TDocStyles.docStyle06
                    trDetails.Name = trDetails.Name & " (" & Dictionary.GetResource("strDocStyle06") & ")"
                Case CommonModule.TDocStyles.docStyle07
                    trDetails.Name = trDetails.Name & " (" & Dictionary.GetResource("strDocStyle07") & ")"
                Case CommonModule.TDocStyles.docStyle08
                    ' docStyle08 uses the strSpecial label, the same text as the last entry of the
                    ' visual style combo.
                    trDetails.Name = trDetails.Name & " (" & Dictionary.GetResource("strSpecial") & ")"
            End Select
        Catch ex As Exception
            ' Any failure is reported, and the details are returned as far as they were
            ' translated.
            Telbebex.Controls.ErrorReport.ShowError(ex, "Telbebex.Documents.DocumentSelectionForm.TranslatedDetails()", "")
        End Try
        Return trDetails
    End Function

    ''' <summary>
    ''' Translates every backslash-separated segment of a group path and joins them again. For
    ''' example, "strReports\Monthly" becomes the translated strReports text, then "\Monthly\".
    ''' </summary>
    Private Function TranslateReportType(ByVal type As String) As String
        ' parse groups and translate them
        Dim splitGroups() As String
        Dim translatedGroups As String = String.Empty
        Dim translatedGroup As String = String.Empty

        splitGroups = type.Split("\"c)
        Dim group As String
        For Each group In splitGroups
            If group.StartsWith("str") Then
                translatedGroup = Dictionary.GetResource(group)
                ' A key with no resource text keeps the key itself, so a missing translation never
                ' produces an empty folder name.
                If translatedGroup = String.Empty Then
                    translatedGroup = group
                End If
            Else
                translatedGroup = group
            End If

            ' Every segment, the last included, is followed by a backslash. An empty group
            ' therefore comes back as "\", which FillTree treats as having no group.
            translatedGroups &= translatedGroup & "\"
        Next

        Return translatedGroups
    End Function

    ''' <summary>
    ''' Recursively places one document under its group path. Each call removes the first segment
    ''' from details.Group and descends into the matching folder, creating it if needed, until the
    ''' group is empty and the document node is added. For example, "A\B\" gives folder A, then
    ''' folder B inside it, then the document.
    ''' </summary>
    Private Sub FillTree(ByRef tvControl As MITreeView, ByVal tnBase As TreeNode, ByVal details As DocumentDetails, ByVal treeViewMode As Boolean)
        Dim tnTemp As New TreeNode

        ' A document goes in at the current level when its remaining group is empty, is only the
        ' "\" left by TranslateReportType, or when the tree-view checkbox is off, which gives one
        ' flat list.
        If details.Group.Trim = "" Or details.Group.Trim = "\" Or Not treeViewMode Then
            tnTemp.Text = details.Name
            tnTemp.Name = details.Name

            Select Case details.DocumentType
                Case TExternalElementType.CrystalDocument
                    ' Image indexes: 0 is a closed folder, 1 an open folder, 2 Excel, 3 Crystal, 4
                    ' an external application and 5 a user report. The handlers below use the same
                    ' numbering.
                    tnTemp.ImageIndex = 3
                Case TExternalElementType.ExcelDocument
                    tnTemp.ImageIndex = 2
                Case TExternalElementType.ExternalApplication
                    tnTemp.ImageIndex = 4
                Case TExternalElementType.UserReportsDocument
                    tnTemp.ImageIndex = 5
            End Select

            ' Document nodes carry their details in Tag, while folder nodes get Nothing.
            ' Selection, double-click, OK and GetNode all use that to tell documents from folders.
            tnTemp.Tag = details

            If tnBase Is Nothing Then
                tvControl.Nodes.Add(tnTemp)
            Else
                tnBase.Nodes.Add(tnTemp)
            End If

        Else
            ' Splits off the first path segment. With group "A\B\", strGroup becomes "A" and the
            ' remaining group becomes "B\".
            Dim lngPosBackSlash As Integer = details.Group.IndexOf("\")
            Dim strGroup As String
            If lngPosBackSlash > -1 Then
                strGroup = details.Group.Substring(0, lngPosBackSlash)
                details.Group = details.Group.Substring(lngPosBackSlash + 1)
            Else
                strGroup = details.Group
                details.Group = ""
            End If

            Dim tnNodes() As TreeNode
            If tnBase Is Nothing Then
                ' Find matches the node Name key and, with False, looks only at direct children.
                ' Folders with the same name can therefore exist under different parents.
                tnNodes = tvControl.Nodes.Find(strGroup, False)
            Else
                tnNodes = tnBase.Nodes.Find(strGroup, False)
            End If

            If tnNodes.Length > 0 Then
                ' An existing folder is reused, so documents sharing a group path end up under the
                ' same nodes.
                FillTree(tvControl, tnNodes(0), details, treeViewMode)
            Else
                tnTemp.Text = strGroup
                tnTemp.Name = strGroup
                tnTemp.ImageIndex = 0
                tnTemp.Tag = Nothing


                If tnBase Is Nothing Then
                    tvControl.Nodes.Add(tnTemp)
                Else
                    tnBase.Nodes.Add(tnTemp)
                End If
                ' The new folder is added before recursing, so later documents with the same
                ' prefix find it through Nodes.Find.
                FillTree(tvControl, tnTemp, details, treeViewMode)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the row filter from the current control values and reloads the document tree. The
    ''' type and search parts are optional. The database and country parts are always added, and the
    ''' visual style part is added when a specific style is chosen.
    ''' </summary>
    Private Sub ShowDocuments()
        Dim filter As String = String.Empty

        ' Build the filter string
        Dim index As Integer = cmbDocumentsType.SelectedIndex
        ' With no selection, the filter behaves as if "All" were chosen.
        If index = -1 Then
            index = 0
        End If
        Select Case index
            Case 0
                filter = String.Empty
            Case 1
                filter = "DocumentType = " & TExternalElementType.CrystalDocument
            Case 2
                filter = "DocumentType = " & TExternalElementType.ExcelDocument
            Case 3
                filter = "DocumentType = " & TExternalElementType.UserReportsDocument
            Case Else
                ' Only the four entries added in the Load handler are expected. Any further index
                ' stops with an exception.
                Throw New Exception("Unhandled document type.")
        End Select

        ' quick search
        If tbSearch.Text.Trim <> String.Empty Then
            If Not filter = String.Empty Then
                filter &= " AND "
            End If
            ' The trimmed search text is passed through QualifyRowFilter and placed between %
            ' wildcards, so a name matches when it contains the text anywhere.
            filter &= "[Name] LIKE '%" & QualifyRowFilter(tbSearch.Text.Trim) & "%'"
        End If

        ' Set DB type filter
        If filter <> String.Empty Then
            filter &= " AND "
        End If
        ' Rows with DatabaseType -1 are shown for every database. Other rows must equal the
        ' configured type after ConvertDBType.
        filter &= "([DatabaseType] = -1 OR [DatabaseType] = " & ConvertDBType(m_config.DatabaseType) & ")"

        ' Set Country filter
        If filter <> String.Empty Then
            filter &= " AND "
        End If
        ' A row with an empty Country is shown everywhere. Otherwise its Country value must
        ' contain the active country abbreviation somewhere.
        filter &= "([Country] = '' OR [Country] LIKE '%" & m_config.ActiveCountryAbbreviation & "%')"

        ' Set visual style filter 
        If cmbVisualStyle.SelectedIndex > 0 Then
            ' The database and country parts are already present at this point, so the style
            ' condition is always joined with AND.
            If filter <> String.Empty Then
                filter &= " AND "
            End If
            ' Index 0 is "All", so the compared value is the index minus one. For example, index
            ' 3, the strDocStyle02 entry, gives "[VisualStyle] = '2'".
            filter &= "[VisualStyle] = '" & cmbVisualStyle.SelectedIndex - 1 & "'"
        End If

        LoadDocumentsWithFilter(filter)
    End Sub

    ''' <summary>
    ''' Fills the external applications tab from the registry. Each value name becomes a node name
    ''' and its data the path. Group is empty and tree mode is off, so the list stays flat.
    ''' </summary>
    Private Sub LoadExternalApps()
        Dim dDetails As New DocumentDetails

        tvExtApplications.Nodes.Clear()
        ' Opened read-only. If the key does not exist, the tab stays empty.
        Dim objReg As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Telbebex\Warehouse Pro\Print Center", False)
        If Not objReg Is Nothing Then
            For Each emulator As String In objReg.GetValueNames
                dDetails.Name = emulator
                dDetails.Path = CStr(objReg.GetValue(emulator))
                dDetails.DocumentType = TExternalElementType.ExternalApplication
                dDetails.Description = String.Empty
                dDetails.Group = String.Empty
                FillTree(tvExtApplications, Nothing, TranslatedDetails(dDetails), False)
            Next
            ' The key is closed only after all values have been read into nodes.
            objReg.Close()
        End If
    End Sub

    ''' <summary>
    ''' Maps the Excel description onto DocumentDetails. Caption becomes Name, FilePath becomes
    ''' Path, Type becomes Group, and ID is set to 0.
    ''' </summary>
    Private Function ExcelDocumentDetailsToDocumentDetails(ByVal value As ExcelDocumentsDetails) As DocumentDetails
        Return New DocumentDetails _
        With {
            .Name = value.Caption,
            .Path = value.FilePath,
            .Group = value.Type,
            .Description = value.Description,
            .DocumentType = TExternalElementType.ExcelDocument,
            .Country = value.Country,
            .VisualStyle = value.VisualStyle,
            .ID = 0
        }
    End Function

    Private Function CrystalDocumentDetailsToDocumentDetails(ByVal value As CrystalDocumentsDetails) As DocumentDetails
        Return New DocumentDetails _
        With {
            .Name = value.Caption,
            .Path = value.FilePath,
            .Group = value.Type,
            .Description = value.Description,
            .DocumentType = TExternalElementType.CrystalDocument,
            .Country = value.Country,
            .VisualStyle = value.VisualStyle,
            .ID = 0
        }
    End Function

    ''' <summary>
    ''' Unlike the Excel and Crystal mappings, Country and VisualStyle are not assigned here.
    ''' </summary>
    Private Function ExternalApplicationDetailsToDocumentDetails(ByVal value As ExternalApplication.ExternalExeDetails) As DocumentDetails
        Return New DocumentDetails _
        With {
            .Name = value.Caption,
            .Path = value.FileName,
            .Group = value.Type,
            .Description = value.Description,
            .DocumentType = TExternalElementType.ExternalApplication,
            .ID = 0
        }
    End Function

    ''' <summary>
    ''' Copies the ID of the document the dialog was opened with onto the chosen one. This lets the
    ''' caller treat the result as a replacement for the same entry, and it requires
    ''' SelectedDocument to have been set first.
    ''' </summary>
    Private Function SetDocumentDetails(ByVal docDetails As DocumentDetails) As DocumentDetails
        Dim details = docDetails
        details.ID = m_originalDocumentDetails.ID
        Return details
    End Function

    ''' <summary>
    ''' Preselects the caller's document when its ID is not negative. Documents of type
    ''' ExternalApplication are looked up in the second tab by path, and all other types in the
    ''' first.
    ''' </summary>
    Private Sub SetActiveDocument()
        If m_originalDocumentDetails.ID > -1 Then
            ' get the tab that conatins the currently selected report file
            If m_originalDocumentDetails.DocumentType = TExternalElementType.ExternalApplication Then
                ctrlTabDocuments.SelectedIndex = 1
                ' GetNode returns Nothing when the path is not in the tree, for example when the
                ' current filters hide it. In that case no node is selected.
                Dim selectedNode As TreeNode = GetNode(m_originalDocumentDetails.Path, tvExtApplications.Nodes)
                tvExtApplications.SelectedNode = selectedNode
                tvExtApplications.Select()
            Else
                ctrlTabDocuments.SelectedIndex = 0
                Dim selectedNode As TreeNode = GetNode(m_originalDocumentDetails.Path, tvDocuments.Nodes)
                tvDocuments.SelectedNode = selectedNode
                tvDocuments.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Depth-first search for the first document node whose Path equals filePath. Folder nodes are
    ''' skipped as matches but still searched, and the loop stops at the first hit.
    ''' </summary>
    Private Function GetNode(ByVal filePath As String, ByVal parentCollection As TreeNodeCollection) As TreeNode
        Dim returnNode As TreeNode = Nothing
        For Each node As TreeNode In parentCollection
            If Not node.Tag Is Nothing Then
                Dim nodeDetails As DocumentDetails = CType(node.Tag, DocumentDetails)
                If nodeDetails.Path = filePath Then
                    returnNode = node
                End If
            End If
            ' Descends into children only while nothing has been found at this level.
            If returnNode Is Nothing AndAlso node.GetNodeCount(False) > 0 Then
                returnNode = GetNode(filePath, node.Nodes)
            End If
            If Not returnNode Is Nothing Then
                Exit For
            End If
        Next
        Return returnNode
    End Function

    Private Sub SetResources()
        tabDocuments.Text = Dictionary.GetResource("strDocument")
        tabEmulators.Text = Dictionary.GetResource("strExternalApplications")
    End Sub

    ''' <summary>
    ''' Sets language-specific positions for the filter controls. For the first five languages, the
    ''' search box's x position plus its width stays 645 (for example 150 + 495), so its right edge
    ''' does not move. Languages without a case keep the designer layout.
    ''' </summary>
    Private Sub LocalizeControlsByLanguage()
        Select Case m_config.Language
            Case CommonModule.TLanguage.Bulgarian
                tbSearch.Width = 495
                cmbDocumentsType.Location = New System.Drawing.Point(150, 11)
                tbSearch.Location = New System.Drawing.Point(150, 37)
                lblVisualStyle.Location = New System.Drawing.Point(350, 13)
            Case CommonModule.TLanguage.Hungarian
                tbSearch.Width = 510
                cmbDocumentsType.Location = New System.Drawing.Point(135, 11)
                tbSearch.Location = New System.Drawing.Point(135, 37)
                lblVisualStyle.Location = New System.Drawing.Point(378, 13)
            Case CommonModule.TLanguage.Italian
                tbSearch.Width = 520
                cmbDocumentsType.Location = New System.Drawing.Point(125, 11)
                tbSearch.Location = New System.Drawing.Point(125, 37)
                lblVisualStyle.Location = New System.Drawing.Point(403, 13)
            Case CommonModule.TLanguage.Czech
                tbSearch.Width = 525
                cmbDocumentsType.Location = New System.Drawing.Point(120, 11)
                tbSearch.Location = New System.Drawing.Point(120, 37)
                lblVisualStyle.Location = New System.Drawing.Point(400, 13)
            Case CommonModule.TLanguage.Ukrainian
                tbSearch.Width = 535
                cmbDocumentsType.Location = New System.Drawing.Point(110, 11)
                tbSearch.Location = New System.Drawing.Point(110, 37)
                lblVisualStyle.Location = New System.Drawing.Point(383, 13)
            ' For these languages, only the visual style label is moved.
            Case CommonModule.TLanguage.Albanian, CommonModule.TLanguage.Romanian
                lblVisualStyle.Location = New System.Drawing.Point(373, 13)
            Case CommonModule.TLanguage.Armenian, CommonModule.TLanguage.English, CommonModule.TLanguage.German, _
                CommonModule.TLanguage.Norwegian, CommonModule.TLanguage.Polish, CommonModule.TLanguage.Spanish, _
                CommonModule.TLanguage.CrossPlatform
                lblVisualStyle.Location = New System.Drawing.Point(400, 13)
            Case CommonModule.TLanguage.Arabic, CommonModule.TLanguage.Serbian
                lblVisualStyle.Location = New System.Drawing.Point(413, 13)
            Case CommonModule.TLanguage.Greek
                lblVisualStyle.Location = New System.Drawing.Point(425, 13)
        End Select
    End Sub

    ''' <summary>
    ''' Maps the database access type to the value stored in the DatabaseType column. Both MSSQL
    ''' variants become one MSSQL value.
    ''' </summary>
    Private Function ConvertDBType(ByVal tdbType As TDBAccessType) As CommonModule.DatabaseType
        If (tdbType = TDBAccessType.MSSQL) = True _
        Or (tdbType = TDBAccessType.MSSQLSingleUser) = True Then
            Return CommonModule.DatabaseType.MSSQL
        Else
            ' Every other access type is returned unchanged as a DatabaseType.
            Return tdbType
        End If
    End Function

    ''' <summary>
    ''' The order matters: the layout and combos are set up first, then the table is loaded before
    ''' the first filter runs, then the saved control values are restored, and the caller's document
    ''' is selected last.
    ''' </summary>
    Private Sub DocumentSelectionForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        CommonModule.Busy(True)

        LocalizeControlsByLanguage()

        SetHelpKeyword(Me, Dictionary.GetResource("strHelpPrintController"))

        ' Set combo box items
        cmbDocumentsType.Items.Clear()
        ' The order of these entries must match the index cases in ShowDocuments: All, Crystal,
        ' Excel, user reports.
        cmbDocumentsType.Items.Add(Dictionary.GetResource("strAll"))
        cmbDocumentsType.Items.Add(Dictionary.GetResource("strStandartDocuments"))
        cmbDocumentsType.Items.Add(Dictionary.GetResource("tabExcelDocuments.Text"))
        cmbDocumentsType.Items.Add(Dictionary.GetResource("strCustomDocuments"))
        cmbDocumentsType.SelectedIndex = 0

        ' set visual style combobox items
        cmbVisualStyle.Items.Clear()
        ' Entry n+1 stands for visual style n, because ShowDocuments subtracts one to skip "All".
        cmbVisualStyle.Items.Add(Dictionary.GetResource("strAll"))
        cmbVisualStyle.Items.Add(Dictionary.GetResource("strDocStyle00"))
        cmbVisualStyle.Items.Add(Dictionary.GetResource("strDocStyle01"))
        cmbVisualStyle.Items.Add(Dictionary.GetResource("strDocStyle02"))
        cmbVisualStyle.Items.Add(Dictionary.GetResource("strDocStyle03"))
        cmbVisualStyle.Items.Add(Dictionary.GetResource("strDocStyle04"))
        cmbVisualStyle.Items.Add(Dictionary.GetResource("strDocStyle05"))
        cmbVisualStyle.Items.Add(Dictionary.GetResource("strDocStyle06"))
        cmbVisualStyle.Items.Add(Dictionary.GetResource("strDocStyle07"))
        cmbVisualStyle.Items.Add(Dictionary.GetResource("strSpecial"))
        cmbVisualStyle.SelectedIndex = 0

        'Localize window
        SetResources()

        'Documents
        LoadDocumentsTable()
        ShowDocuments()
        'Emulators
        LoadExternalApps()

        m_firstLoadFlag = False

        ' Restores the same controls, from the same file name, that the Closing handler saves.
        Serialization.Restore("DocumentSelectionForm.dat", Me, cmbDocumentsType, cmbVisualStyle, chbTreeView, tbSearch)

        'Active file
        SetActiveDocument()

        CommonModule.Busy(False)
    End Sub

    ''' <summary>
    ''' Loads all four element types from the cache and translates "str" names directly in the
    ''' table. This lets the quick search's LIKE on [Name] match the text the user sees.
    ''' </summary>
    Private Sub LoadDocumentsTable()
        ' Download the documents from the cache
        m_documentsTable = m_cache.CacheTable(TExternalElementType.CrystalDocument, TExternalElementType.ExcelDocument, _
            TExternalElementType.UserReportsDocument, TExternalElementType.ExternalApplication)

        If m_documentsTable.Columns.Contains("Name") Then
            For Each row As DataRow In m_documentsTable.Rows
                ' Only names beginning with "str" are treated as resource keys. Other names stay
                ' as stored.
                If CStr(row.Item("Name")).StartsWith("str") Then
                    row.Item("Name") = Dictionary.GetResource(CStr(row.Item("Name")))
                End If
            Next
        End If
    End Sub

    Private Sub DocumentSelectionForm_Closing() Handles Me.Closing
        ' Saves the form and filter controls so the next opening of the dialog starts with the
        ' same filters.
        Save("DocumentSelectionForm.dat", Me, cmbDocumentsType, cmbVisualStyle, chbTreeView, tbSearch)
    End Sub

    ''' <summary>
    ''' Ctrl+Q and Ctrl+Shift+F8 both show the file path of the selected document when the documents
    ''' tab is active.
    ''' </summary>
    Private Sub DocumentSelectionForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim iKeyQ As Integer = If(e.Control AndAlso e.KeyCode = Keys.Q, 1, 0)
        Dim iKeyControlShiftF8 As Integer = If(e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.F8, 1, 0)
        ' Each flag is 1 or 0, so Or is nonzero when either shortcut was pressed.
        If (iKeyQ Or iKeyControlShiftF8) <> 0 Then
            If ctrlTabDocuments.SelectedTab Is tabDocuments AndAlso tvDocuments.SelectedNode IsNot Nothing Then
                Dim selectedDetails As DocumentDetails = CType(tvDocuments.SelectedNode.Tag, DocumentDetails)
                Telbebex.Controls.MIMessageBox.Show(selectedDetails.Path, "Document file path:")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both combo boxes share this handler. Any change in type or visual style rebuilds the tree.
    ''' </summary>
    Private Sub Combos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDocumentsType.SelectedIndexChanged, cmbVisualStyle.SelectedIndexChanged
        If Not m_firstLoadFlag Then
            ShowDocuments()
        End If
    End Sub

    ''' <summary>
    ''' Switches a folder between the closed (0) and open (1) icons as it collapses or expands.
    ''' </summary>
    Private Sub tvDocuments_AfterCollapseExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvDocuments.AfterExpand, tvDocuments.AfterCollapse
        If e.Node.IsExpanded Then
            e.Node.ImageIndex = 1
        Else
            e.Node.ImageIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Shows the description of a selected document and clears it for folders. The selected icon is
    ''' set to match the normal icon so it does not change on selection.
    ''' </summary>
    Private Sub tvDocuments_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvDocuments.AfterSelect
        If Not e.Node.Tag Is Nothing Then
            Dim dTemp As DocumentDetails = CType(e.Node.Tag, DocumentDetails)
            lblDescription.Text = dTemp.Description
            Select Case dTemp.DocumentType
                Case TExternalElementType.CrystalDocument
                    e.Node.SelectedImageIndex = 3
                Case TExternalElementType.ExcelDocument
                    e.Node.SelectedImageIndex = 2
                Case TExternalElementType.UserReportsDocument
                    e.Node.SelectedImageIndex = 5
                ' External applications get no selected-icon change here.
                Case TExternalElementType.ExternalApplication
            End Select
        Else
            lblDescription.Text = String.Empty

            If e.Node.IsExpanded Then
                e.Node.SelectedImageIndex = 1
            Else
                e.Node.SelectedImageIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a document accepts it immediately. Double-clicking a folder does nothing
    ''' here.
    ''' </summary>
    Private Sub tvDocuments_NodeMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvDocuments.NodeMouseDoubleClick
        If Not e.Node.Tag Is Nothing Then
            If Not tvDocuments.SelectedNode Is Nothing Then
                m_documentDetails = SetDocumentDetails(CType(e.Node.Tag, DocumentDetails))
            End If
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub tvExtApplications_NodeMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvExtApplications.NodeMouseDoubleClick
        If Not e.Node.Tag Is Nothing Then
            If Not tvExtApplications.SelectedNode Is Nothing Then
                m_documentDetails = SetDocumentDetails(CType(e.Node.Tag, DocumentDetails))
            End If
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Takes the selected node from whichever tab is active. OK is set only when that node is a
    ''' document, not a folder or an empty selection.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        If ctrlTabDocuments.SelectedIndex = 0 Then
            If Not tvDocuments.SelectedNode Is Nothing Then
                If Not tvDocuments.SelectedNode.Tag Is Nothing Then
                    m_documentDetails = SetDocumentDetails(CType(tvDocuments.SelectedNode.Tag, DocumentDetails))
                    DialogResult = Windows.Forms.DialogResult.OK
                End If
            End If
        Else
            If Not tvExtApplications.SelectedNode Is Nothing Then
                If Not tvExtApplications.SelectedNode.Tag Is Nothing Then
                    m_documentDetails = SetDocumentDetails(CType(tvExtApplications.SelectedNode.Tag, DocumentDetails))
                    DialogResult = Windows.Forms.DialogResult.OK
                End If
            End If
        End If
        ' The form closes even when OK was not set, so the caller must check DialogResult before
        ' using SelectedDocument.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub chbTreeView_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbTreeView.CheckedChanged
        If Not m_firstLoadFlag Then
            ShowDocuments()
        End If
    End Sub

    ''' <summary>
    ''' Comparing the trimmed text with m_filter means that adding or removing spaces, for example
    ''' going from "inv" to "inv ", does not rebuild the tree.
    ''' </summary>
    Private Sub tbSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSearch.TextChanged
        ' Reload the treeview only if necessary
        If Not tbSearch.Text.Trim = m_filter Then
            ShowDocuments()
            m_filter = tbSearch.Text.Trim
        End If
    End Sub

    ''' <summary>
    ''' The configuration supplies the language, database type and country that the filters and
    ''' layout depend on.
    ''' </summary>
    Public Sub New(ByVal config As Configuration)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_firstLoadFlag = False
        m_filter = String.Empty
        m_config = config
        ' The cache must exist before the Load handler calls LoadDocumentsTable.
        m_cache = New DocumentDetailsCache
    End Sub

End Class
