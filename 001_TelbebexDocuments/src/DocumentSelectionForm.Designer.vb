<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentSelectionForm
    Inherits Telbebex.Controls.MIForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentSelectionForm))
        Me.imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.tvDocuments = New Telbebex.Documents.MITreeView
        Me.ctrlTabDocuments = New Telbebex.Controls.MITabControl
        Me.tabDocuments = New System.Windows.Forms.TabPage
        Me.cmbVisualStyle = New Telbebex.Controls.MIComboBox
        Me.lblVisualStyle = New Telbebex.Controls.MILabel
        Me.lbSearchText = New Telbebex.Controls.MILabel
        Me.tbSearch = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbTreeView = New Telbebex.Controls.MICheckBox
        Me.grpDescription = New Telbebex.Controls.MIGroupBox
        Me.lblDescription = New Telbebex.Controls.MILabel
        Me.cmbDocumentsType = New Telbebex.Controls.MIComboBox
        Me.lblDocumentType = New Telbebex.Controls.MILabel
        Me.tabEmulators = New System.Windows.Forms.TabPage
        Me.lblCompatibleApps = New Telbebex.Controls.MILabel
        Me.tvExtApplications = New Telbebex.Documents.MITreeView
        Me.btnCancel = New Telbebex.Controls.MIButton
        Me.btnLoad = New Telbebex.Controls.MIButton
        Me.ctrlTabDocuments.SuspendLayout()
        Me.tabDocuments.SuspendLayout()
        Me.grpDescription.SuspendLayout()
        Me.tabEmulators.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        If Me.imgList.Images.Count = 0 Then Me.imgList.Images.AddStrip(CType(resources.GetObject("imgList.Images"), System.Drawing.Image))
        Me.imgList.TransparentColor = System.Drawing.Color.Transparent
        Me.imgList.Images.SetKeyName(0, "Closed Folder.ico")
        Me.imgList.Images.SetKeyName(1, "Open Folder.ico")
        Me.imgList.Images.SetKeyName(2, "Excel16x16.ico")
        Me.imgList.Images.SetKeyName(3, "document.ico")
        Me.imgList.Images.SetKeyName(4, "cubes.ico")
        Me.imgList.Images.SetKeyName(5, "document1.ico")
        '
        'tvDocuments
        '
        Me.tvDocuments.HideSelection = False
        Me.tvDocuments.ImageIndex = 0
        Me.tvDocuments.ImageList = Me.imgList
        Me.tvDocuments.Location = New System.Drawing.Point(6, 63)
        Me.tvDocuments.Name = "tvDocuments"
        Me.tvDocuments.SelectedImageIndex = 0
        Me.tvDocuments.Size = New System.Drawing.Size(642, 323)
        Me.tvDocuments.TabIndex = 1
        '
        'ctrlTabDocuments
        '
        Me.ctrlTabDocuments.Controls.Add(Me.tabDocuments)
        Me.ctrlTabDocuments.Controls.Add(Me.tabEmulators)
        Me.ctrlTabDocuments.Location = New System.Drawing.Point(2, 3)
        Me.ctrlTabDocuments.Name = "ctrlTabDocuments"
        Me.ctrlTabDocuments.SelectedIndex = 0
        Me.ctrlTabDocuments.Size = New System.Drawing.Size(663, 515)
        Me.ctrlTabDocuments.TabIndex = 2
        '
        'tabDocuments
        '
        Me.tabDocuments.Controls.Add(Me.cmbVisualStyle)
        Me.tabDocuments.Controls.Add(Me.lblVisualStyle)
        Me.tabDocuments.Controls.Add(Me.lbSearchText)
        Me.tabDocuments.Controls.Add(Me.tbSearch)
        Me.tabDocuments.Controls.Add(Me.chbTreeView)
        Me.tabDocuments.Controls.Add(Me.grpDescription)
        Me.tabDocuments.Controls.Add(Me.tvDocuments)
        Me.tabDocuments.Controls.Add(Me.cmbDocumentsType)
        Me.tabDocuments.Controls.Add(Me.lblDocumentType)
        Me.tabDocuments.Location = New System.Drawing.Point(4, 25)
        Me.tabDocuments.Name = "tabDocuments"
        Me.tabDocuments.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDocuments.Size = New System.Drawing.Size(655, 486)
        Me.tabDocuments.TabIndex = 0
        Me.tabDocuments.Text = "Документи"
        '
        'cmbVisualStyle
        '
        Me.cmbVisualStyle.BackColor = System.Drawing.SystemColors.Window
        Me.cmbVisualStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVisualStyle.ItemHeight = 13
        Me.cmbVisualStyle.Location = New System.Drawing.Point(475, 10)
        Me.cmbVisualStyle.MaxDropDownItems = 10
        Me.cmbVisualStyle.Name = "cmbVisualStyle"
        Me.cmbVisualStyle.Size = New System.Drawing.Size(170, 21)
        Me.cmbVisualStyle.TabIndex = 5
        '
        'lblVisualStyle
        '
        Me.lblVisualStyle.AutoSize = True
        Me.lblVisualStyle.Location = New System.Drawing.Point(388, 13)
        Me.lblVisualStyle.Name = "lblVisualStyle"
        Me.lblVisualStyle.Size = New System.Drawing.Size(81, 13)
        Me.lblVisualStyle.TabIndex = 114
        Me.lblVisualStyle.Text = "Визуален стил"
        '
        'lbSearchText
        '
        Me.lbSearchText.AutoSize = True
        Me.lbSearchText.Location = New System.Drawing.Point(5, 38)
        Me.lbSearchText.Name = "lbSearchText"
        Me.lbSearchText.Size = New System.Drawing.Size(84, 13)
        Me.lbSearchText.TabIndex = 112
        Me.lbSearchText.Text = "Бързо търсене"
        '
        'tbSearch
        '
        Me.tbSearch.BrowseButton = False
        Me.tbSearch.EnableEmpty = False
        Me.tbSearch.IsOperational = False
        Me.tbSearch.Location = New System.Drawing.Point(99, 37)
        Me.tbSearch.Name = "tbSearch"
        Me.tbSearch.NumbersOnly = False
        Me.tbSearch.Size = New System.Drawing.Size(546, 20)
        Me.tbSearch.TabIndex = 6
        '
        'chbTreeView
        '
        Me.chbTreeView.AutoSize = True
        Me.chbTreeView.Location = New System.Drawing.Point(6, 391)
        Me.chbTreeView.Name = "chbTreeView"
        Me.chbTreeView.Size = New System.Drawing.Size(143, 17)
        Me.chbTreeView.TabIndex = 6
        Me.chbTreeView.Text = "Дървовидна структура"
        '
        'grpDescription
        '
        Me.grpDescription.BackColor = System.Drawing.SystemColors.Control
        Me.grpDescription.Controls.Add(Me.lblDescription)
        Me.grpDescription.Location = New System.Drawing.Point(6, 409)
        Me.grpDescription.Name = "grpDescription"
        Me.grpDescription.Size = New System.Drawing.Size(642, 70)
        Me.grpDescription.TabIndex = 109
        Me.grpDescription.TabStop = False
        Me.grpDescription.Text = "Описание"
        '
        'lblDescription
        '
        Me.lblDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDescription.Location = New System.Drawing.Point(3, 16)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(636, 51)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "Описание"
        '
        'cmbDocumentsType
        '
        Me.cmbDocumentsType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDocumentsType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDocumentsType.ItemHeight = 13
        Me.cmbDocumentsType.Location = New System.Drawing.Point(99, 11)
        Me.cmbDocumentsType.Name = "cmbDocumentsType"
        Me.cmbDocumentsType.Size = New System.Drawing.Size(170, 21)
        Me.cmbDocumentsType.TabIndex = 4
        '
        'lblDocumentType
        '
        Me.lblDocumentType.AutoSize = True
        Me.lblDocumentType.Location = New System.Drawing.Point(6, 13)
        Me.lblDocumentType.Name = "lblDocumentType"
        Me.lblDocumentType.Size = New System.Drawing.Size(83, 13)
        Me.lblDocumentType.TabIndex = 0
        Me.lblDocumentType.Text = "Вид документи"
        '
        'tabEmulators
        '
        Me.tabEmulators.Controls.Add(Me.lblCompatibleApps)
        Me.tabEmulators.Controls.Add(Me.tvExtApplications)
        Me.tabEmulators.Location = New System.Drawing.Point(4, 25)
        Me.tabEmulators.Name = "tabEmulators"
        Me.tabEmulators.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEmulators.Size = New System.Drawing.Size(655, 486)
        Me.tabEmulators.TabIndex = 1
        Me.tabEmulators.Text = "Външни приложения"
        '
        'lblCompatibleApps
        '
        Me.lblCompatibleApps.AutoSize = True
        Me.lblCompatibleApps.Location = New System.Drawing.Point(6, 12)
        Me.lblCompatibleApps.Name = "lblCompatibleApps"
        Me.lblCompatibleApps.Size = New System.Drawing.Size(137, 13)
        Me.lblCompatibleApps.TabIndex = 12
        Me.lblCompatibleApps.Text = "Съвместими приложения"
        '
        'tvExtApplications
        '
        Me.tvExtApplications.HideSelection = False
        Me.tvExtApplications.ImageIndex = 4
        Me.tvExtApplications.ImageList = Me.imgList
        Me.tvExtApplications.Location = New System.Drawing.Point(6, 37)
        Me.tvExtApplications.Name = "tvExtApplications"
        Me.tvExtApplications.SelectedImageIndex = 4
        Me.tvExtApplications.ShowLines = False
        Me.tvExtApplications.ShowPlusMinus = False
        Me.tvExtApplications.ShowRootLines = False
        Me.tvExtApplications.Size = New System.Drawing.Size(642, 443)
        Me.tvExtApplications.TabIndex = 7
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.IsComboButton = False
        Me.btnCancel.Location = New System.Drawing.Point(348, 524)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Отказ"
        '
        'btnLoad
        '
        Me.btnLoad.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLoad.IsComboButton = False
        Me.btnLoad.Location = New System.Drawing.Point(258, 524)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(75, 24)
        Me.btnLoad.TabIndex = 2
        Me.btnLoad.Text = "OK"
        '
        'DocumentSelectionForm
        '
        Me.AcceptButton = Me.btnLoad
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(666, 555)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.ctrlTabDocuments)
        Me.Culture = Telbebex.Resources.MILocalizableForm.SupportedCultures.bg_BG
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DocumentSelectionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Избор на документ"
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ctrlTabDocuments.ResumeLayout(False)
        Me.tabDocuments.ResumeLayout(False)
        Me.tabDocuments.PerformLayout()
        Me.grpDescription.ResumeLayout(False)
        Me.tabEmulators.ResumeLayout(False)
        Me.tabEmulators.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imgList As System.Windows.Forms.ImageList
    Friend WithEvents tvDocuments As Telbebex.Documents.MITreeView
    Friend WithEvents ctrlTabDocuments As Telbebex.Controls.MITabControl
    Friend WithEvents tabDocuments As System.Windows.Forms.TabPage
    Friend WithEvents tabEmulators As System.Windows.Forms.TabPage
    Friend WithEvents btnCancel As Telbebex.Controls.MIButton
    Friend WithEvents btnLoad As Telbebex.Controls.MIButton
    Friend WithEvents cmbDocumentsType As Telbebex.Controls.MIComboBox
    Friend WithEvents lblDocumentType As Telbebex.Controls.MILabel
    Friend WithEvents tvExtApplications As Telbebex.Documents.MITreeView
    Friend WithEvents chbTreeView As Telbebex.Controls.MICheckBox
    Friend WithEvents grpDescription As Telbebex.Controls.MIGroupBox
    Friend WithEvents lblDescription As Telbebex.Controls.MILabel
    Friend WithEvents lblCompatibleApps As Telbebex.Controls.MILabel
    Friend WithEvents tbSearch As Telbebex.Controls.MITextBox
    Friend WithEvents lbSearchText As Telbebex.Controls.MILabel
    Friend WithEvents lblVisualStyle As Telbebex.Controls.MILabel
    Friend WithEvents cmbVisualStyle As Telbebex.Controls.MIComboBox

End Class
