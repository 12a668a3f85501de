#Region " Imports "

Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports Telbebex.Common
Imports Telbebex.Resources
Imports Telbebex.Controls
Imports Drawing = System.Drawing

#End Region

''' <summary>
''' Dialog that edits, for each operation, which documents print, how, for whom, on which printers
''' and how many copies. Changes are held in PrintCenter until Apply or Save.
''' </summary>
Public Class PrintController

#Region " Declarations "

    Private m_config As Setup.Configuration
    Private m_dbApp As Data.Database

    Private sourceOperations As New BindingSource
    Private WithEvents sourceDocuments As New BindingSource
    Private sourcePrinters As New BindingSource
    ''' <summary>
    ''' True while the default configuration is being rebound.
    ''' </summary>
    Private suppressEvents As Boolean
    ''' <summary>
    ''' False until Load finishes, so grid changes raised during setup are not counted as user
    ''' edits.
    ''' </summary>
    Private loadedFlag As Boolean
    ''' <summary>
    ''' The factor the form was scaled by to its font.
    ''' </summary>
    Private m_scale As New Drawing.SizeF(1, 1)

#End Region

#Region "Class local variables"

    Private printCenter As PrintCenter

#End Region

    ''' <summary>
    ''' Only stores its dependencies. All data is loaded in the Load handler.
    ''' </summary>
    Public Sub New(ByVal dbApp As Data.Database, ByVal config As Setup.Configuration)

        InitializeComponent()

        m_dbApp = dbApp
        m_config = config
        loadedFlag = False
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Common.CommonModule.Busy(True)

            LocalizeControlsByLanguage()

            Common.CommonModule.SetHelpKeyword(Me, Dictionary.GetResource("strHelpPrintController"))

            printCenter = New PrintCenter(m_dbApp, m_config)
            ' Loaded and checked for missing documents and printers before any grid is bound, so
            ' the grids show the checked data.
            printCenter.Load()

            printCenter.CheckForMissingDocuments()
            printCenter.CheckForMissingPrinters()

            sourceOperations.DataSource = printCenter.ConfigurationDataSet
            sourceOperations.DataMember = "Entry"

            ' The three sources form a master-detail chain through the dataset relations, so
            ' documents follow the selected operation and printers follow the selected document.
            ' Each parent must be bound before its child names the relation.
            sourceDocuments.DataSource = sourceOperations
            sourceDocuments.DataMember = "Entry_Document"

            sourcePrinters.DataSource = sourceDocuments
            sourcePrinters.DataMember = "Document_Printer"

            ' Each combo column's cell value must match an ID in its lookup table, or the grid
            ' cannot show that value.
            DirectCast(dgDocuments.Columns("clnUserName"), DataGridViewComboBoxColumn).DataSource = printCenter.ActiveUsersTable
            DirectCast(dgDocuments.Columns("clnUserName"), DataGridViewComboBoxColumn).DisplayMember = "Name"
            DirectCast(dgDocuments.Columns("clnUserName"), DataGridViewComboBoxColumn).ValueMember = "ID"

            DirectCast(dgDocuments.Columns("clnAction"), DataGridViewComboBoxColumn).DataSource = printCenter.PossibleActions
            DirectCast(dgDocuments.Columns("clnAction"), DataGridViewComboBoxColumn).DisplayMember = "Name"
            DirectCast(dgDocuments.Columns("clnAction"), DataGridViewComboBoxColumn).ValueMember = "ID"

            DirectCast(dgPrinters.Columns("clnPrinterName"), DataGridViewComboBoxColumn).DataSource = printCenter.InstalledPrintersTable
            DirectCast(dgPrinters.Columns("clnPrinterName"), DataGridViewComboBoxColumn).DisplayMember = "Name"
            DirectCast(dgPrinters.Columns("clnPrinterName"), DataGridViewComboBoxColumn).ValueMember = "ID"

            ' The grids are given their sources once these and the lists of the combo columns hold
            ' the data: a grid binds its columns when its DataSource is set (under Mono only then),
            ' in rows tall enough for the font's text (17 pixels cut it off under Mono).
            dgOperations.RowTemplate.Height = Math.Max(dgOperations.RowTemplate.Height, dgOperations.Font.Height + 9)
            dgOperations.DataSource = sourceOperations
            dgDocuments.DataSource = sourceDocuments
            dgPrinters.DataSource = sourcePrinters

            btnApply.Enabled = False

            ' Restores the form state written on closing. Headers are set after it, so the
            ' localized texts are the ones shown.
            Serialization.Restore("PrintCenterForm.dat", Me)

            Call SetResources()

            ' Set last, so changes raised while binding and restoring the layout do not enable
            ' Apply. If loading throws first, the flag stays False and edits never enable Apply.
            loadedFlag = True

        Catch Ex As Exception
            ErrorReport.ShowError(Ex, "Telbebex Warehouse.Documents.PrintCenterForm.frmMain_Load()", "")
        Finally
            Common.CommonModule.Busy(False)
        End Try
    End Sub

    Private Sub PrintCenterForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                btnApply_Click(sender, e)
            Case Keys.F3
                btnRestore_Click(sender, e)
            Case Keys.Enter
                btnSave_Click(sender, e)
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub PrintCenterForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Apply being enabled is the unsaved-changes flag: edits enable it, and Save, Apply and
        ' load clear it. Choosing Cancel in the warning keeps the form open.
        If btnApply.Enabled Then
            If MIMessageBox.Show(Dictionary.GetResource("strLoseSettings"), Dictionary.GetResource("strWarning"), MIMessageBox.MIMessageBoxButtons.OKCancel, MIMessageBox.MIMessageBoxIcon.Warning) <> MIMessageBox.DialogResult.OK Then
                e.Cancel = True
            End If
        End If
        ' Runs even when closing was cancelled above.
        Serialization.Save("PrintCenterForm.dat", Me)
    End Sub

    Private Sub dgDocuments_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgDocuments.KeyDown
        If suppressEvents Then Exit Sub
        If e.KeyData = Keys.F4 Then
            ' Treats F4 like a double click on the current cell. It assumes a current cell exists.
            Call dgDocuments_CellDoubleClick(sender, New DataGridViewCellEventArgs(Me.dgDocuments.CurrentCell.ColumnIndex, Me.dgDocuments.CurrentCell.RowIndex))
        End If
    End Sub

    Private Sub dgDocuments_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDocuments.CellDoubleClick
        If suppressEvents Then Exit Sub

        If e.RowIndex > -1 Then

            Dim selectDocumentForm As New DocumentSelectionForm(m_config)
            Dim doc As PrintCenter.DocumentDetails = Nothing

            Common.CommonModule.Busy(True)

            ' A DBNull type marks a row with no document yet. The selection form then opens with
            ' no document, and the result is added to the selected operation.
            If dgDocuments.Rows(e.RowIndex).Cells("clnType").Value Is DBNull.Value Then 'adding new document

                selectDocumentForm.SelectedDocument = doc

                If selectDocumentForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Needs a selected operation row. ClearEmptyRow then drops leftover rows whose
                    ' FilePath is still DBNull.
                    printCenter.AddDocument(selectDocumentForm.SelectedDocument, CInt(dgOperations.SelectedRows(0).Cells("clnEntryID").Value))
                    ClearEmptyRow()
                End If
            Else 'editing an already existing document

                doc = printCenter.GetCurrentDocumentDetails(CInt(dgDocuments.Rows(e.RowIndex).Cells("clnDocument_Id").Value))
                ' The action is read before the dialog and passed on with the edited document.
                Dim selectedAction As Integer = CInt(dgDocuments.Rows(e.RowIndex).Cells("clnAction").Value)

                selectDocumentForm.SelectedDocument = doc

                If selectDocumentForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    printCenter.EditDocument(selectDocumentForm.SelectedDocument, selectedAction)
                End If
            End If

            Common.CommonModule.Busy(False)

            ' Apply is enabled whether or not the dialog returned OK.
            btnApply.Enabled = True
        End If
    End Sub

    Private Sub dgDocuments_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgDocuments.CellFormatting
        If suppressEvents Then Exit Sub

        If dgDocuments.Columns.Contains("clnAvailable") Then

            ' Documents not marked Available are drawn red and get a tooltip on their name.
            If e.RowIndex > -1 AndAlso e.Value IsNot DBNull.Value Then
                If Not CBool(dgDocuments.Rows(e.RowIndex).Cells("clnAvailable").Value) Then
                    If Not dgDocuments.Rows(e.RowIndex).Cells("clnDocumentName").Value Is Nothing Then
                        dgDocuments.Rows(e.RowIndex).Cells("clnDocumentName").ToolTipText = Dictionary.GetResource("strNotAvalableDocument")
                        e.CellStyle.ForeColor = Drawing.Color.Red
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The printers grid is put on its first row before it is given another document's printers: Mono's
    ''' grid keeps its row for a list that becomes empty (the documents' new row) and throws on it.
    ''' </summary>
    Private Sub sourceDocuments_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sourceDocuments.CurrentChanged
        If sourcePrinters.Count > 0 Then sourcePrinters.Position = 0
    End Sub

    ''' <summary>
    ''' The documents are put on their first row before another operation's documents are bound: Mono's list keeps its
    ''' row for the next operation's documents and throws on a row past their end.
    ''' </summary>
    Private Sub dgOperations_RowLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgOperations.RowLeave
        If sourceDocuments.Count > 0 Then sourceDocuments.Position = 0
    End Sub

    Private Sub dgPrinters_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgPrinters.EditingControlShowing
        ' Събитие за активиране на промяната на броят копия.
        If suppressEvents Then Exit Sub
        ' Only the Copies column is filtered. The printer column edits through a combo box, so the
        ' TextBox cast below would fail on it.
        If Not dgPrinters.CurrentCell.ColumnIndex = dgPrinters.Columns("clnCopies").Index Then Exit Sub
        If e.Control IsNot Nothing Then
            Dim textBox As TextBox = CType(e.Control, TextBox)
            ' добавя условие за само цяли числа.
            AddHandler textBox.KeyPress, AddressOf TextBox_KeyPress
            ' добавяме събитие, което проверява текста в колоната и ако е празен,
            ' извиква метода TextBox_TextChanges за обработка на евента.
            AddHandler textBox.TextChanged, AddressOf TextBox_TextChanges
        End If
    End Sub

    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Проверява да бъда въведено само цяло число.
        If Not Char.IsDigit(e.KeyChar) And Not e.KeyChar = Chr(8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox_TextChanges(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A blank copies cell becomes "1". For example, deleting the "3" in "3" leaves "1".
        If CType(sender, System.Windows.Forms.TextBox).Text.Trim() = String.Empty Then
            CType(sender, System.Windows.Forms.TextBox).Text = "1"
        End If
    End Sub

    Private Sub dgDocuments_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDocuments.SelectionChanged, dgOperations.SelectionChanged
        If suppressEvents Then Exit Sub

        ' Printers can only be edited for a row that holds a document.
        If dgDocuments.SelectedRows.Count > 0 AndAlso Not dgDocuments.SelectedRows(0).Cells("clnType").Value Is DBNull.Value Then
            dgPrinters.Enabled = True
        Else
            dgPrinters.Enabled = False
        End If

        'enable show only in case of standard sources
        If dgOperations.SelectedRows.Count > 0 Then
            Dim key As String = CStr(dgOperations.SelectedRows(0).Cells("clnKey").Value)
            ' Preview is off for the Payment, AdvancePayment and ChangePrices operations.
            btnPreview.Enabled = IsSourceStandart(key)
        End If
    End Sub

    Private Sub dataGrids_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDocuments.CellValueChanged, dgPrinters.CellValueChanged
        If suppressEvents Then Exit Sub
        If loadedFlag Then btnApply.Enabled = True
    End Sub

    Private Sub dgPrinters_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgPrinters.CurrentCellChanged
        If suppressEvents Then Exit Sub
        If dgPrinters.CurrentCell Is Nothing Then Exit Sub

        ' Copies stays read-only until the row has a printer.
        If dgPrinters.Rows(dgPrinters.CurrentCell.RowIndex).Cells(dgPrinters.Columns("clnPrinterName").Index).Value Is Nothing OrElse String.IsNullOrEmpty(dgPrinters.Rows(dgPrinters.CurrentCell.RowIndex).Cells(dgPrinters.Columns("clnPrinterName").Index).Value.ToString()) Then
            dgPrinters.Rows(dgPrinters.CurrentCell.RowIndex).Cells(dgPrinters.Columns("clnCopies").Index).ReadOnly = True
        Else
            dgPrinters.Rows(dgPrinters.CurrentCell.RowIndex).Cells(dgPrinters.Columns("clnCopies").Index).ReadOnly = False
        End If
    End Sub

    Private Sub dgDocuments_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDocuments.CurrentCellChanged
        If suppressEvents Then Exit Sub
        If dgDocuments.CurrentCell Is Nothing Then Exit Sub

        ' Mode and user stay read-only until the row has a document name.
        If dgDocuments.Rows(dgDocuments.CurrentCell.RowIndex).Cells(dgDocuments.Columns("clnDocumentName").Index).Value Is Nothing OrElse String.IsNullOrEmpty(dgDocuments.Rows(dgDocuments.CurrentCell.RowIndex).Cells(dgDocuments.Columns("clnDocumentName").Index).Value.ToString()) Then
            dgDocuments.Rows(dgDocuments.CurrentCell.RowIndex).Cells(dgDocuments.Columns("clnAction").Index).ReadOnly = True
            dgDocuments.Rows(dgDocuments.CurrentCell.RowIndex).Cells(dgDocuments.Columns("clnUserName").Index).ReadOnly = True
        Else
            dgDocuments.Rows(dgDocuments.CurrentCell.RowIndex).Cells(dgDocuments.Columns("clnAction").Index).ReadOnly = False
            dgDocuments.Rows(dgDocuments.CurrentCell.RowIndex).Cells(dgDocuments.Columns("clnUserName").Index).ReadOnly = False
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The row being edited in a grid is ended first, so its values are in the data (under Mono
        ' a click on a button does not end it).
        sourceDocuments.EndEdit()
        sourcePrinters.EndEdit()
        ClearUnfilledRows()
        printCenter.Save()
        ' Cleared before closing so the Closing handler does not warn about losing settings that
        ' were just saved.
        btnApply.Enabled = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Prints the selected operation's documents. The button is hidden in the designer.
        printCenter.Print(CInt(dgOperations.SelectedRows(0).Cells("clnEntryID").Value))
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        If dgDocuments.SelectedRows.Count > 0 AndAlso dgDocuments.SelectedRows(0).Cells("clnType").Value IsNot Nothing _
           AndAlso dgDocuments.SelectedRows(0).Cells("clnType").Value IsNot DBNull.Value Then
            ' FilePath and the numeric Type of the selected document select what is previewed.
            printCenter.Preview(CStr(dgDocuments.SelectedRows(0).Cells("clnFilePath").Value), _
                                CType(CInt(dgDocuments.SelectedRows(0).Cells("clnTypeInv").Value), PrintCenter.TExternalElementType))
        End If
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        sourceDocuments.EndEdit()
        sourcePrinters.EndEdit()
        ClearUnfilledRows()
        printCenter.Save()
        btnApply.Enabled = False
    End Sub

    Private Sub btnRestore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDefault.Click
        ' Every grid handler returns early while this is set, so they do not run against
        ' half-rebound sources.
        suppressEvents = True
        ' Mono keeps a source's row when its list is replaced and throws for a row past the new list's
        ' end, so the documents (and with them the printers) go to their first row, which each default
        ' entry has.
        sourceDocuments.Position = 0

        sourceOperations.SuspendBinding()
        sourceDocuments.SuspendBinding()
        sourcePrinters.SuspendBinding()

        ' The sources are rebound afterwards so the grids read ConfigurationDataSet again and show
        ' the restored setup.
        printCenter.RestoreDefaultConfig()

        sourceOperations.DataSource = printCenter.ConfigurationDataSet
        sourceOperations.DataMember = "Entry"

        sourceDocuments.DataSource = sourceOperations
        sourceDocuments.DataMember = "Entry_Document"

        sourcePrinters.DataSource = sourceDocuments
        sourcePrinters.DataMember = "Document_Printer"

        sourceOperations.ResumeBinding()
        sourceDocuments.ResumeBinding()
        sourcePrinters.ResumeBinding()

        ' Passing True tells the grids that the schema may have changed, not only the values.
        sourceOperations.ResetBindings(True)
        sourceDocuments.ResetBindings(True)
        sourcePrinters.ResetBindings(True)

        ' Restored defaults are only kept after Apply or Save.
        btnApply.Enabled = True

        suppressEvents = False
    End Sub

#Region " Helper functions "

    Private Sub SetResources()
        dgDocuments.Columns("clnDocumentName").HeaderText = Dictionary.GetResource("strDocument")
        dgDocuments.Columns("clnType").HeaderText = Dictionary.GetResource("strType")
        dgDocuments.Columns("clnAction").HeaderText = Dictionary.GetResource("strMode")
        dgDocuments.Columns("clnUserName").HeaderText = Dictionary.GetResource("strSortUser")

        dgPrinters.Columns("clnPrinterName").HeaderText = Dictionary.GetResource("strPrinter")
        dgPrinters.Columns("clnCopies").HeaderText = Dictionary.GetResource("strNumberOfCopies")
    End Sub

    Private Sub LocalizeControlsByLanguage()

        Select Case m_config.Language
            Case CommonModule.TLanguage.enDan
                btnSave.Width = 80
                btnCancel.Width = 80
                btnApply.Width = 80
                btnDefault.Width = 80
                btnPreview.Width = 80
                btnPrint.Width = 80

                btnSave.Location = New Drawing.Point(900, 12)
                btnCancel.Location = New Drawing.Point(900, 39)
                btnApply.Location = New Drawing.Point(900, 66)
                btnDefault.Location = New Drawing.Point(900, 93)
                btnPreview.Location = New Drawing.Point(900, 120)
                btnPrint.Location = New Drawing.Point(900, 147)
                '
            Case CommonModule.TLanguage.enEng
                btnSave.Width = 83
                btnCancel.Width = 83
                btnApply.Width = 83
                btnDefault.Width = 83
                btnPreview.Width = 83
                btnPrint.Width = 83

                btnSave.Location = New Drawing.Point(898, 12)
                btnCancel.Location = New Drawing.Point(898, 39)
                btnApply.Location = New Drawing.Point(898, 66)
                btnDefault.Location = New Drawing.Point(898, 93)
                btnPreview.Location = New Drawing.Point(898, 120)
                btnPrint.Location = New Drawing.Point(898, 147)
                '
            Case CommonModule.TLanguage.enRus
                ' The Russian buttons are 90 wide, so at x 902 they end at 992, past the 989-wide
                ' client area. The form is widened to fit them. The other layouts fit: 902+75=977,
                ' 898+83=981, 900+80=980.
                Me.Width = 1010

                btnSave.Width = 90
                btnCancel.Width = 90
                btnApply.Width = 90
                btnDefault.Width = 90
                btnPreview.Width = 90
                btnPrint.Width = 90

                btnSave.Location = New Drawing.Point(902, 12)
                btnCancel.Location = New Drawing.Point(902, 39)
                btnApply.Location = New Drawing.Point(902, 66)
                btnDefault.Location = New Drawing.Point(902, 93)
                btnPreview.Location = New Drawing.Point(902, 120)
                btnPrint.Location = New Drawing.Point(902, 147)
                '
            Case Else
                btnSave.Width = 75
                btnCancel.Width = 75
                btnApply.Width = 75
                btnDefault.Width = 75
                btnPreview.Width = 75
                btnPrint.Width = 75

                btnSave.Location = New Drawing.Point(902, 12)
                btnCancel.Location = New Drawing.Point(902, 39)
                btnApply.Location = New Drawing.Point(902, 66)
                btnDefault.Location = New Drawing.Point(902, 93)
                btnPreview.Location = New Drawing.Point(902, 120)
                btnPrint.Location = New Drawing.Point(902, 147)
        End Select

        ' The places above are in the designer's units; the form has been scaled to its font since
        ' (AutoScaleMode.Font: a larger font, as under Mono, or more DPI), so the buttons are too.
        For Each button As Control In New Control() {btnSave, btnCancel, btnApply, btnDefault, btnPreview, btnPrint}
            button.Scale(m_scale)
        Next
    End Sub

    ''' <summary>
    ''' Keeps the factor the form was scaled by (LocalizeControlsByLanguage places buttons in designer units).
    ''' </summary>
    Protected Overrides Sub ScaleControl(ByVal factor As Drawing.SizeF, ByVal specified As BoundsSpecified)
        m_scale = New Drawing.SizeF(m_scale.Width * factor.Width, m_scale.Height * factor.Height)
        MyBase.ScaleControl(factor, specified)
    End Sub


    ''' <summary>
    ''' Every key except the three listed counts as standard.
    ''' </summary>
    Private Function IsSourceStandart(ByVal key As String) As Boolean
        Dim result As Boolean = True

        Select Case key
            Case "Payment", "AdvancePayment", "ChangePrices"
                result = False
        End Select

        Return result
    End Function

    ''' <summary>
    ''' Removes rows with no file path, leaving the grid's new row alone. The rows are looked at in a
    ''' copy of the list, and each is taken out of the data (the grid follows), which Mono's grid needs.
    ''' </summary>
    Private Sub ClearEmptyRow()
        ' Почиства празните редове, съответстващи на документи, които не са избрани, ако има такива.
        For Each row As DataGridViewRow In dgDocuments.Rows.Cast(Of DataGridViewRow)().ToList()
            If Not row.IsNewRow AndAlso row.Cells("clnFilePath").Value Is DBNull.Value Then
                CType(row.DataBoundItem, DataRowView).Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Takes the rows the user never filled (a document without a file, a printer row without a printer)
    ''' out of the data before it is saved: Mono's grid adds its empty row to the data when the user only
    ''' passes through it (Tab, a click), and such a row can't be read back or printed to. The documents go to
    ''' their first row first: Mono's grid, left on the row taken out, put its empty row into the data again.
    ''' </summary>
    Private Sub ClearUnfilledRows()
        sourceDocuments.Position = 0
        With printCenter.ConfigurationDataSet
            For Each row As DataRow In .Tables("Printer").Select("Path IS NULL").Concat(.Tables("Document").Select("FilePath IS NULL"))
                row.Delete()
            Next
        End With
        sourceDocuments.ResetBindings(False)
        sourcePrinters.ResetBindings(False)
    End Sub

#End Region


End Class
