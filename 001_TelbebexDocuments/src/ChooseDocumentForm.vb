Imports System.IO
Imports Telbebex.Resources

''' <summary>
''' Shown by PrintCenter.Print when documents of the entry point are set to "user's choice" (Action 2):
''' lists those documents with a check box each. Print sets the checked ones to Print, Preview to
''' Preview; every other "choice" row, and all of them on Cancel, becomes None. The other rows of
''' DocumentsTable are left as they are.
''' </summary>
Public Class ChooseDocumentForm
    Inherits Telbebex.Controls.MIForm

    ''' <summary>
    ''' The caller's table; the grid rows keep references to its DataRow objects, so the dialog
    ''' writes the chosen actions straight into it.
    ''' </summary>
    Private m_documentsTable As DataTable
    Private m_entryID As Integer

    ''' <summary>
    ''' The documents of the entry point (columns FilePath, Type, Action, ...). After the dialog
    ''' the rows that were Action 2 hold the action picked.
    ''' </summary>
    Public Property DocumentsTable() As DataTable
        Get
            Return m_documentsTable
        End Get
        Set(ByVal value As DataTable)
            m_documentsTable = value
        End Set
    End Property

    ''' <summary>
    ''' The entry point whose documents are shown; its name is the window's caption.
    ''' </summary>
    Public WriteOnly Property EntryID() As Integer
        Set(ByVal value As Integer)
            m_entryID = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ChooseDocumentForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' EntryID should be set before the form is shown; an ID with no entry in EntryPoints.xml
        ' leaves the caption empty.
        Me.Text = EntryName(m_entryID)
        clnDocument.HeaderText = Dictionary.GetResource("strDocument")
        If m_documentsTable Is Nothing Then Exit Sub
        For Each row As DataRow In m_documentsTable.Rows
            ' Only rows with Action Choose get a grid row, each checked at first; other rows are
            ' never tagged, so SetChosenAction cannot touch them.
            If CInt(row("Action")) = PrintCenter.TDocumentAction.Choose Then
                ' The two values fill clnChosen and clnDocument in that order; a FilePath such as
                ' C:\Docs\Invoice.rpt is listed as Invoice.
                Dim index As Integer = dgDocuments.Rows.Add(True, Path.GetFileNameWithoutExtension(CStr(row("FilePath"))))
                dgDocuments.Rows(index).Tag = row
            End If
        Next
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' The actions are written before DialogResult is set, since setting it closes the modal
        ' form and FormClosed then sees OK and leaves the rows alone.
        SetChosenAction(PrintCenter.TDocumentAction.Print)
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        SetChosenAction(PrintCenter.TDocumentAction.Preview)
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Closed without Print or Preview: nothing of the choice rows is produced.
    ''' </summary>
    Private Sub ChooseDocumentForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Cancel, Esc (CancelButton) and the window's close box all arrive here without OK, so
        ' every choice row ends as None.
        If DialogResult <> Windows.Forms.DialogResult.OK Then
            SetChosenAction(PrintCenter.TDocumentAction.None)
        End If
    End Sub

    Private Sub SetChosenAction(ByVal action As PrintCenter.TDocumentAction)
        ' Commits a check box the user just clicked; otherwise its cell may still hold the old
        ' value when read below.
        dgDocuments.EndEdit()
        For Each gridRow As DataGridViewRow In dgDocuments.Rows
            Dim row As DataRow = CType(gridRow.Tag, DataRow)
            ' Checked rows get the picked action and unchecked ones None, so no row keeps Action
            ' Choose after the dialog.
            If CBool(gridRow.Cells(0).Value) Then
                row("Action") = CInt(action)
            Else
                row("Action") = CInt(PrintCenter.TDocumentAction.None)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads the embedded entry list on each call; if several rows share the ID, the last one's
    ''' translated name wins.
    ''' </summary>
    Private Shared Function EntryName(ByVal entryID As Integer) As String
        Dim name As String = String.Empty
        Using entries As New DataSet
            entries.ReadXml(GetType(ChooseDocumentForm).Assembly.GetManifestResourceStream("Telbebex.Documents.EntryPoints.xml"))
            For Each row As DataRow In entries.Tables("Entry").Rows
                If CInt(row("ID")) = entryID Then name = Dictionary.GetResource(CStr(row("Name")))
            Next
        End Using
        Return name
    End Function

    Private Sub InitializeComponent()
        Me.dgDocuments = New DataGridView
        Me.clnChosen = New DataGridViewCheckBoxColumn
        Me.clnDocument = New DataGridViewTextBoxColumn
        Me.btnPrint = New Telbebex.Controls.MIButton
        Me.btnPreview = New Telbebex.Controls.MIButton
        Me.btnCancel = New Telbebex.Controls.MIButton
        CType(Me.dgDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgDocuments
        '
        Me.dgDocuments.AllowUserToAddRows = False
        Me.dgDocuments.AllowUserToDeleteRows = False
        Me.dgDocuments.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.dgDocuments.Columns.AddRange(New DataGridViewColumn() {Me.clnChosen, Me.clnDocument})
        Me.dgDocuments.Location = New Point(12, 12)
        Me.dgDocuments.Name = "dgDocuments"
        Me.dgDocuments.RowHeadersVisible = False
        Me.dgDocuments.Size = New Size(380, 200)
        Me.dgDocuments.TabIndex = 0
        '
        'clnChosen
        '
        Me.clnChosen.FillWeight = 15.0!
        Me.clnChosen.HeaderText = ""
        Me.clnChosen.Name = "clnChosen"
        '
        'clnDocument
        '
        Me.clnDocument.HeaderText = "Документ"
        Me.clnDocument.Name = "clnDocument"
        Me.clnDocument.ReadOnly = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New Point(398, 12)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New Size(75, 23)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = "Печат"
        '
        'btnPreview
        '
        Me.btnPreview.Location = New Point(398, 41)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New Size(75, 23)
        Me.btnPreview.TabIndex = 2
        Me.btnPreview.Text = "Преглед"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New Point(398, 70)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Отказ"
        '
        'ChooseDocumentForm
        '
        Me.AcceptButton = Me.btnPrint
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New Size(485, 224)
        Me.Controls.Add(Me.dgDocuments)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChooseDocumentForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        CType(Me.dgDocuments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents dgDocuments As DataGridView
    Friend WithEvents clnChosen As DataGridViewCheckBoxColumn
    Friend WithEvents clnDocument As DataGridViewTextBoxColumn
    Friend WithEvents btnPrint As Telbebex.Controls.MIButton
    Friend WithEvents btnPreview As Telbebex.Controls.MIButton
    Friend WithEvents btnCancel As Telbebex.Controls.MIButton
End Class
