<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransferReport_Form
    Inherits Telbebex.Reports.BaseClasses.StandartReportsFilterForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.chbCatalog = New Telbebex.Controls.MICheckBox()
        Me.chbBarcode = New Telbebex.Controls.MICheckBox()
        Me.tbCatalog = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbBarcode = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGood = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbUser = New Telbebex.Controls.MITextBox(Me.components)
        Me.cmbToObject = New Telbebex.Controls.MIComboBox()
        Me.cmbFromObject = New Telbebex.Controls.MIComboBox()
        Me.tbGoodCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDocNumTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDocNumFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbUser = New Telbebex.Controls.MICheckBox()
        Me.lblCatalog = New Telbebex.Controls.MILabel()
        Me.lblBarcode = New Telbebex.Controls.MILabel()
        Me.lblSortBy = New Telbebex.Controls.MILabel()
        Me.lblReportType = New Telbebex.Controls.MILabel()
        Me.lblGoodName = New Telbebex.Controls.MILabel()
        Me.lblUser = New Telbebex.Controls.MILabel()
        Me.lblToObject = New Telbebex.Controls.MILabel()
        Me.lblFromObject = New Telbebex.Controls.MILabel()
        Me.lblGoodCode = New Telbebex.Controls.MILabel()
        Me.lblDate = New Telbebex.Controls.MILabel()
        Me.lblDocNumber = New Telbebex.Controls.MILabel()
        Me.cmbReportType = New Telbebex.Controls.MIComboBox()
        Me.cmbSort = New Telbebex.Controls.MIComboBox()
        Me.lblDocumentSlash = New Telbebex.Controls.MILabel()
        Me.lblDateSlash = New Telbebex.Controls.MILabel()
        Me.pnlLots = New Telbebex.Controls.MIPanel()
        Me.lblBestBeforeSlash = New Telbebex.Controls.MILabel()
        Me.lblProductionDateSlash = New Telbebex.Controls.MILabel()
        Me.chbEndDate = New Telbebex.Controls.MICheckBox()
        Me.chbProductionDate = New Telbebex.Controls.MICheckBox()
        Me.chbLocation = New Telbebex.Controls.MICheckBox()
        Me.tbLocation = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblLocation = New Telbebex.Controls.MILabel()
        Me.tbEndDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbEndDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblEndDate = New Telbebex.Controls.MILabel()
        Me.tbProductionDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbProductionDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblProductionDate = New Telbebex.Controls.MILabel()
        Me.chbSerial = New Telbebex.Controls.MICheckBox()
        Me.tbSerial = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblSerial = New Telbebex.Controls.MILabel()
        Me.chbLot = New Telbebex.Controls.MICheckBox()
        Me.tbLot = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblLot = New Telbebex.Controls.MILabel()
        Me.chbNote = New Telbebex.Controls.MICheckBox()
        Me.tbNote = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblNote = New Telbebex.Controls.MILabel()
        Me.pnlLots.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.Text = "Изчистване"
        '
        'btnCancel
        '
        Me.btnCancel.IsComboButton = True
        Me.btnCancel.Text = "Отказ"
        '
        'btnOK
        '
        Me.btnOK.Text = "ОК"
        '
        'chbCatalog
        '
        Me.chbCatalog.Checked = True
        Me.chbCatalog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbCatalog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbCatalog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbCatalog.Location = New System.Drawing.Point(326, 126)
        Me.chbCatalog.Name = "chbCatalog"
        Me.chbCatalog.Size = New System.Drawing.Size(15, 20)
        Me.chbCatalog.TabIndex = 9
        '
        'chbBarcode
        '
        Me.chbBarcode.Checked = True
        Me.chbBarcode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbBarcode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbBarcode.Location = New System.Drawing.Point(326, 102)
        Me.chbBarcode.Name = "chbBarcode"
        Me.chbBarcode.Size = New System.Drawing.Size(15, 20)
        Me.chbBarcode.TabIndex = 7
        '
        'tbCatalog
        '
        Me.tbCatalog.BrowseButton = False
        Me.tbCatalog.EnableEmpty = False
        Me.tbCatalog.IsOperational = False
        Me.tbCatalog.Location = New System.Drawing.Point(105, 126)
        Me.tbCatalog.Name = "tbCatalog"
        Me.tbCatalog.NumbersOnly = False
        Me.tbCatalog.Size = New System.Drawing.Size(219, 20)
        Me.tbCatalog.TabIndex = 8
        '
        'tbBarcode
        '
        Me.tbBarcode.BrowseButton = False
        Me.tbBarcode.EnableEmpty = False
        Me.tbBarcode.IsOperational = False
        Me.tbBarcode.Location = New System.Drawing.Point(105, 102)
        Me.tbBarcode.Name = "tbBarcode"
        Me.tbBarcode.NumbersOnly = False
        Me.tbBarcode.Size = New System.Drawing.Size(219, 20)
        Me.tbBarcode.TabIndex = 6
        '
        'tbGood
        '
        Me.tbGood.BrowseButton = True
        Me.tbGood.EnableEmpty = False
        Me.tbGood.IsOperational = False
        Me.tbGood.Location = New System.Drawing.Point(105, 78)
        Me.tbGood.Name = "tbGood"
        Me.tbGood.NumbersOnly = False
        Me.tbGood.Size = New System.Drawing.Size(237, 20)
        Me.tbGood.TabIndex = 5
        '
        'tbUser
        '
        Me.tbUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbUser.BrowseButton = True
        Me.tbUser.EnableEmpty = False
        Me.tbUser.IsOperational = False
        Me.tbUser.Location = New System.Drawing.Point(105, 318)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.NumbersOnly = False
        Me.tbUser.Size = New System.Drawing.Size(219, 20)
        Me.tbUser.TabIndex = 25
        '
        'cmbToObject
        '
        Me.cmbToObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbToObject.DataSource = Nothing
        Me.cmbToObject.DisplayMember = ""
        Me.cmbToObject.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbToObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbToObject.IntegralHeight = True
        Me.cmbToObject.ItemHeight = 15
        Me.cmbToObject.Location = New System.Drawing.Point(105, 294)
        Me.cmbToObject.MaxDropDownItems = 8
        Me.cmbToObject.MaxLength = 0
        Me.cmbToObject.Name = "cmbToObject"
        Me.cmbToObject.SelectedIndex = -1
        Me.cmbToObject.SelectedItem = Nothing
        Me.cmbToObject.SelectedValue = Nothing
        Me.cmbToObject.Size = New System.Drawing.Size(237, 19)
        Me.cmbToObject.TabIndex = 24
        Me.cmbToObject.ValueMember = ""
        '
        'cmbFromObject
        '
        Me.cmbFromObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbFromObject.DataSource = Nothing
        Me.cmbFromObject.DisplayMember = ""
        Me.cmbFromObject.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbFromObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFromObject.IntegralHeight = True
        Me.cmbFromObject.ItemHeight = 15
        Me.cmbFromObject.Location = New System.Drawing.Point(105, 270)
        Me.cmbFromObject.MaxDropDownItems = 8
        Me.cmbFromObject.MaxLength = 0
        Me.cmbFromObject.Name = "cmbFromObject"
        Me.cmbFromObject.SelectedIndex = -1
        Me.cmbFromObject.SelectedItem = Nothing
        Me.cmbFromObject.SelectedValue = Nothing
        Me.cmbFromObject.Size = New System.Drawing.Size(237, 19)
        Me.cmbFromObject.TabIndex = 23
        Me.cmbFromObject.ValueMember = ""
        '
        'tbGoodCode
        '
        Me.tbGoodCode.BrowseButton = True
        Me.tbGoodCode.EnableEmpty = False
        Me.tbGoodCode.IsOperational = False
        Me.tbGoodCode.Location = New System.Drawing.Point(105, 54)
        Me.tbGoodCode.Name = "tbGoodCode"
        Me.tbGoodCode.NumbersOnly = False
        Me.tbGoodCode.Size = New System.Drawing.Size(237, 20)
        Me.tbGoodCode.TabIndex = 4
        '
        'tbDateTo
        '
        Me.tbDateTo.BrowseButton = True
        Me.tbDateTo.EnableEmpty = False
        Me.tbDateTo.IsOperational = False
        Me.tbDateTo.Location = New System.Drawing.Point(230, 30)
        Me.tbDateTo.Name = "tbDateTo"
        Me.tbDateTo.NumbersOnly = False
        Me.tbDateTo.Size = New System.Drawing.Size(111, 20)
        Me.tbDateTo.TabIndex = 3
        Me.tbDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDateFrom
        '
        Me.tbDateFrom.BrowseButton = True
        Me.tbDateFrom.EnableEmpty = False
        Me.tbDateFrom.IsOperational = False
        Me.tbDateFrom.Location = New System.Drawing.Point(105, 30)
        Me.tbDateFrom.Name = "tbDateFrom"
        Me.tbDateFrom.NumbersOnly = False
        Me.tbDateFrom.Size = New System.Drawing.Size(111, 20)
        Me.tbDateFrom.TabIndex = 2
        Me.tbDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDocNumTo
        '
        Me.tbDocNumTo.BrowseButton = False
        Me.tbDocNumTo.EnableEmpty = True
        Me.tbDocNumTo.IsOperational = False
        Me.tbDocNumTo.Location = New System.Drawing.Point(230, 6)
        Me.tbDocNumTo.Name = "tbDocNumTo"
        Me.tbDocNumTo.NumbersOnly = True
        Me.tbDocNumTo.Size = New System.Drawing.Size(111, 20)
        Me.tbDocNumTo.TabIndex = 1
        '
        'tbDocNumFrom
        '
        Me.tbDocNumFrom.BrowseButton = False
        Me.tbDocNumFrom.EnableEmpty = True
        Me.tbDocNumFrom.IsOperational = False
        Me.tbDocNumFrom.Location = New System.Drawing.Point(105, 6)
        Me.tbDocNumFrom.Name = "tbDocNumFrom"
        Me.tbDocNumFrom.NumbersOnly = True
        Me.tbDocNumFrom.Size = New System.Drawing.Size(111, 20)
        Me.tbDocNumFrom.TabIndex = 0
        '
        'chbUser
        '
        Me.chbUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbUser.Checked = True
        Me.chbUser.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbUser.Location = New System.Drawing.Point(326, 318)
        Me.chbUser.Name = "chbUser"
        Me.chbUser.Size = New System.Drawing.Size(15, 20)
        Me.chbUser.TabIndex = 26
        '
        'lblCatalog
        '
        Me.lblCatalog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCatalog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCatalog.Location = New System.Drawing.Point(3, 129)
        Me.lblCatalog.Name = "lblCatalog"
        Me.lblCatalog.Size = New System.Drawing.Size(96, 18)
        Me.lblCatalog.TabIndex = 340
        Me.lblCatalog.Text = "Каталог"
        '
        'lblBarcode
        '
        Me.lblBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBarcode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBarcode.Location = New System.Drawing.Point(3, 105)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(96, 18)
        Me.lblBarcode.TabIndex = 339
        Me.lblBarcode.Text = "Баркод"
        '
        'lblSortBy
        '
        Me.lblSortBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSortBy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSortBy.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSortBy.Location = New System.Drawing.Point(3, 391)
        Me.lblSortBy.Name = "lblSortBy"
        Me.lblSortBy.Size = New System.Drawing.Size(96, 18)
        Me.lblSortBy.TabIndex = 338
        Me.lblSortBy.Text = "Сортиране"
        '
        'lblReportType
        '
        Me.lblReportType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblReportType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReportType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblReportType.Location = New System.Drawing.Point(3, 368)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(96, 18)
        Me.lblReportType.TabIndex = 337
        Me.lblReportType.Text = "Тип на справката"
        '
        'lblGoodName
        '
        Me.lblGoodName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodName.Location = New System.Drawing.Point(3, 72)
        Me.lblGoodName.Name = "lblGoodName"
        Me.lblGoodName.Size = New System.Drawing.Size(100, 28)
        Me.lblGoodName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblGoodName.Text = "Име на стока"
        '
        'lblUser
        '
        Me.lblUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUser.Location = New System.Drawing.Point(3, 320)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(96, 18)
        Me.lblUser.TabIndex = 335
        Me.lblUser.Text = "Потребител"
        '
        'lblToObject
        '
        Me.lblToObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblToObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblToObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblToObject.Location = New System.Drawing.Point(3, 296)
        Me.lblToObject.Name = "lblToObject"
        Me.lblToObject.Size = New System.Drawing.Size(96, 18)
        Me.lblToObject.TabIndex = 334
        Me.lblToObject.Text = "Към обект"
        '
        'lblFromObject
        '
        Me.lblFromObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFromObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFromObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFromObject.Location = New System.Drawing.Point(3, 272)
        Me.lblFromObject.Name = "lblFromObject"
        Me.lblFromObject.Size = New System.Drawing.Size(96, 18)
        Me.lblFromObject.TabIndex = 333
        Me.lblFromObject.Text = "От обект"
        '
        'lblGoodCode
        '
        Me.lblGoodCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodCode.Location = New System.Drawing.Point(3, 46)
        Me.lblGoodCode.Name = "lblGoodCode"
        Me.lblGoodCode.Size = New System.Drawing.Size(104, 32)
        Me.lblGoodCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblGoodCode.Text = "Код на стока"
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDate.Location = New System.Drawing.Point(3, 33)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(96, 18)
        Me.lblDate.TabIndex = 331
        Me.lblDate.Text = "Дата"
        '
        'lblDocNumber
        '
        Me.lblDocNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDocNumber.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDocNumber.Location = New System.Drawing.Point(3, 9)
        Me.lblDocNumber.Name = "lblDocNumber"
        Me.lblDocNumber.Size = New System.Drawing.Size(96, 18)
        Me.lblDocNumber.TabIndex = 330
        Me.lblDocNumber.Text = "Документ №"
        '
        'cmbReportType
        '
        Me.cmbReportType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbReportType.DataSource = Nothing
        Me.cmbReportType.DisplayMember = ""
        Me.cmbReportType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportType.IntegralHeight = True
        Me.cmbReportType.ItemHeight = 15
        Me.cmbReportType.Location = New System.Drawing.Point(105, 366)
        Me.cmbReportType.MaxDropDownItems = 8
        Me.cmbReportType.MaxLength = 0
        Me.cmbReportType.Name = "cmbReportType"
        Me.cmbReportType.SelectedIndex = -1
        Me.cmbReportType.SelectedItem = Nothing
        Me.cmbReportType.SelectedValue = Nothing
        Me.cmbReportType.Size = New System.Drawing.Size(237, 19)
        Me.cmbReportType.TabIndex = 29
        Me.cmbReportType.ValueMember = ""
        '
        'cmbSort
        '
        Me.cmbSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbSort.DataSource = Nothing
        Me.cmbSort.DisplayMember = ""
        Me.cmbSort.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.IntegralHeight = True
        Me.cmbSort.ItemHeight = 15
        Me.cmbSort.Location = New System.Drawing.Point(105, 389)
        Me.cmbSort.MaxDropDownItems = 8
        Me.cmbSort.MaxLength = 0
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.SelectedIndex = -1
        Me.cmbSort.SelectedItem = Nothing
        Me.cmbSort.SelectedValue = Nothing
        Me.cmbSort.Size = New System.Drawing.Size(237, 19)
        Me.cmbSort.TabIndex = 30
        Me.cmbSort.ValueMember = ""
        '
        'lblDocumentSlash
        '
        Me.lblDocumentSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDocumentSlash.Location = New System.Drawing.Point(217, 8)
        Me.lblDocumentSlash.Name = "lblDocumentSlash"
        Me.lblDocumentSlash.Size = New System.Drawing.Size(12, 15)
        Me.lblDocumentSlash.TabIndex = 444
        Me.lblDocumentSlash.Text = "--"
        '
        'lblDateSlash
        '
        Me.lblDateSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDateSlash.Location = New System.Drawing.Point(217, 32)
        Me.lblDateSlash.Name = "lblDateSlash"
        Me.lblDateSlash.Size = New System.Drawing.Size(12, 15)
        Me.lblDateSlash.TabIndex = 445
        Me.lblDateSlash.Text = "--"
        '
        'pnlLots
        '
        Me.pnlLots.BackColor = System.Drawing.SystemColors.Control
        Me.pnlLots.Controls.Add(Me.lblBestBeforeSlash)
        Me.pnlLots.Controls.Add(Me.lblProductionDateSlash)
        Me.pnlLots.Controls.Add(Me.chbEndDate)
        Me.pnlLots.Controls.Add(Me.chbProductionDate)
        Me.pnlLots.Controls.Add(Me.chbLocation)
        Me.pnlLots.Controls.Add(Me.tbLocation)
        Me.pnlLots.Controls.Add(Me.lblLocation)
        Me.pnlLots.Controls.Add(Me.tbEndDateTo)
        Me.pnlLots.Controls.Add(Me.tbEndDateFrom)
        Me.pnlLots.Controls.Add(Me.lblEndDate)
        Me.pnlLots.Controls.Add(Me.tbProductionDateTo)
        Me.pnlLots.Controls.Add(Me.tbProductionDateFrom)
        Me.pnlLots.Controls.Add(Me.lblProductionDate)
        Me.pnlLots.Controls.Add(Me.chbSerial)
        Me.pnlLots.Controls.Add(Me.tbSerial)
        Me.pnlLots.Controls.Add(Me.lblSerial)
        Me.pnlLots.Controls.Add(Me.chbLot)
        Me.pnlLots.Controls.Add(Me.tbLot)
        Me.pnlLots.Controls.Add(Me.lblLot)
        Me.pnlLots.Location = New System.Drawing.Point(0, 150)
        Me.pnlLots.Name = "pnlLots"
        Me.pnlLots.Size = New System.Drawing.Size(345, 119)
        Me.pnlLots.TabIndex = 10
        '
        'lblBestBeforeSlash
        '
        Me.lblBestBeforeSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBestBeforeSlash.Location = New System.Drawing.Point(208, 72)
        Me.lblBestBeforeSlash.Name = "lblBestBeforeSlash"
        Me.lblBestBeforeSlash.Size = New System.Drawing.Size(12, 15)
        Me.lblBestBeforeSlash.TabIndex = 442
        Me.lblBestBeforeSlash.Text = "--"
        '
        'lblProductionDateSlash
        '
        Me.lblProductionDateSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProductionDateSlash.Location = New System.Drawing.Point(208, 48)
        Me.lblProductionDateSlash.Name = "lblProductionDateSlash"
        Me.lblProductionDateSlash.Size = New System.Drawing.Size(12, 15)
        Me.lblProductionDateSlash.TabIndex = 441
        Me.lblProductionDateSlash.Text = "--"
        '
        'chbEndDate
        '
        Me.chbEndDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbEndDate.Location = New System.Drawing.Point(327, 73)
        Me.chbEndDate.Name = "chbEndDate"
        Me.chbEndDate.Size = New System.Drawing.Size(15, 18)
        Me.chbEndDate.TabIndex = 20
        Me.chbEndDate.UseVisualStyleBackColor = True
        '
        'chbProductionDate
        '
        Me.chbProductionDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbProductionDate.Location = New System.Drawing.Point(327, 49)
        Me.chbProductionDate.Name = "chbProductionDate"
        Me.chbProductionDate.Size = New System.Drawing.Size(15, 18)
        Me.chbProductionDate.TabIndex = 17
        Me.chbProductionDate.UseVisualStyleBackColor = True
        '
        'chbLocation
        '
        Me.chbLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbLocation.Location = New System.Drawing.Point(327, 97)
        Me.chbLocation.Name = "chbLocation"
        Me.chbLocation.Size = New System.Drawing.Size(15, 18)
        Me.chbLocation.TabIndex = 22
        Me.chbLocation.UseVisualStyleBackColor = True
        '
        'tbLocation
        '
        Me.tbLocation.BrowseButton = False
        Me.tbLocation.EnableEmpty = True
        Me.tbLocation.IsOperational = False
        Me.tbLocation.Location = New System.Drawing.Point(105, 96)
        Me.tbLocation.Name = "tbLocation"
        Me.tbLocation.NumbersOnly = False
        Me.tbLocation.Size = New System.Drawing.Size(219, 20)
        Me.tbLocation.TabIndex = 21
        '
        'lblLocation
        '
        Me.lblLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLocation.Location = New System.Drawing.Point(5, 99)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(103, 13)
        Me.lblLocation.TabIndex = 440
        Me.lblLocation.Text = "Местоположение"
        '
        'tbEndDateTo
        '
        Me.tbEndDateTo.BrowseButton = True
        Me.tbEndDateTo.EnableEmpty = False
        Me.tbEndDateTo.IsOperational = False
        Me.tbEndDateTo.Location = New System.Drawing.Point(222, 72)
        Me.tbEndDateTo.Name = "tbEndDateTo"
        Me.tbEndDateTo.NumbersOnly = False
        Me.tbEndDateTo.Size = New System.Drawing.Size(102, 20)
        Me.tbEndDateTo.TabIndex = 19
        Me.tbEndDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbEndDateFrom
        '
        Me.tbEndDateFrom.BrowseButton = True
        Me.tbEndDateFrom.EnableEmpty = False
        Me.tbEndDateFrom.IsOperational = False
        Me.tbEndDateFrom.Location = New System.Drawing.Point(105, 72)
        Me.tbEndDateFrom.Name = "tbEndDateFrom"
        Me.tbEndDateFrom.NumbersOnly = False
        Me.tbEndDateFrom.Size = New System.Drawing.Size(102, 20)
        Me.tbEndDateFrom.TabIndex = 18
        Me.tbEndDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblEndDate
        '
        Me.lblEndDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEndDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEndDate.Location = New System.Drawing.Point(5, 75)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(103, 13)
        Me.lblEndDate.TabIndex = 439
        Me.lblEndDate.Text = "Годност"
        '
        'tbProductionDateTo
        '
        Me.tbProductionDateTo.BrowseButton = True
        Me.tbProductionDateTo.EnableEmpty = False
        Me.tbProductionDateTo.IsOperational = False
        Me.tbProductionDateTo.Location = New System.Drawing.Point(222, 48)
        Me.tbProductionDateTo.Name = "tbProductionDateTo"
        Me.tbProductionDateTo.NumbersOnly = False
        Me.tbProductionDateTo.Size = New System.Drawing.Size(102, 20)
        Me.tbProductionDateTo.TabIndex = 16
        Me.tbProductionDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbProductionDateFrom
        '
        Me.tbProductionDateFrom.BrowseButton = True
        Me.tbProductionDateFrom.EnableEmpty = False
        Me.tbProductionDateFrom.IsOperational = False
        Me.tbProductionDateFrom.Location = New System.Drawing.Point(105, 48)
        Me.tbProductionDateFrom.Name = "tbProductionDateFrom"
        Me.tbProductionDateFrom.NumbersOnly = False
        Me.tbProductionDateFrom.Size = New System.Drawing.Size(102, 20)
        Me.tbProductionDateFrom.TabIndex = 15
        Me.tbProductionDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblProductionDate
        '
        Me.lblProductionDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProductionDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProductionDate.Location = New System.Drawing.Point(5, 51)
        Me.lblProductionDate.Name = "lblProductionDate"
        Me.lblProductionDate.Size = New System.Drawing.Size(103, 13)
        Me.lblProductionDate.TabIndex = 438
        Me.lblProductionDate.Text = "Дата на произв."
        '
        'chbSerial
        '
        Me.chbSerial.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbSerial.Location = New System.Drawing.Point(327, 25)
        Me.chbSerial.Name = "chbSerial"
        Me.chbSerial.Size = New System.Drawing.Size(15, 18)
        Me.chbSerial.TabIndex = 14
        Me.chbSerial.UseVisualStyleBackColor = True
        '
        'tbSerial
        '
        Me.tbSerial.BrowseButton = False
        Me.tbSerial.EnableEmpty = True
        Me.tbSerial.IsOperational = False
        Me.tbSerial.Location = New System.Drawing.Point(105, 24)
        Me.tbSerial.Name = "tbSerial"
        Me.tbSerial.NumbersOnly = False
        Me.tbSerial.Size = New System.Drawing.Size(219, 20)
        Me.tbSerial.TabIndex = 13
        '
        'lblSerial
        '
        Me.lblSerial.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSerial.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSerial.Location = New System.Drawing.Point(5, 27)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.Size = New System.Drawing.Size(103, 13)
        Me.lblSerial.TabIndex = 437
        Me.lblSerial.Text = "Сериен номер"
        '
        'chbLot
        '
        Me.chbLot.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbLot.Location = New System.Drawing.Point(327, 1)
        Me.chbLot.Name = "chbLot"
        Me.chbLot.Size = New System.Drawing.Size(15, 18)
        Me.chbLot.TabIndex = 12
        Me.chbLot.UseVisualStyleBackColor = True
        '
        'tbLot
        '
        Me.tbLot.BrowseButton = False
        Me.tbLot.EnableEmpty = True
        Me.tbLot.IsOperational = False
        Me.tbLot.Location = New System.Drawing.Point(105, 0)
        Me.tbLot.Name = "tbLot"
        Me.tbLot.NumbersOnly = False
        Me.tbLot.Size = New System.Drawing.Size(219, 20)
        Me.tbLot.TabIndex = 11
        '
        'lblLot
        '
        Me.lblLot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLot.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLot.Location = New System.Drawing.Point(5, 3)
        Me.lblLot.Name = "lblLot"
        Me.lblLot.Size = New System.Drawing.Size(91, 13)
        Me.lblLot.TabIndex = 436
        Me.lblLot.Text = "Партида"
        '
        'chbNote
        '
        Me.chbNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbNote.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbNote.Location = New System.Drawing.Point(327, 343)
        Me.chbNote.Name = "chbNote"
        Me.chbNote.Size = New System.Drawing.Size(15, 18)
        Me.chbNote.TabIndex = 28
        Me.chbNote.UseVisualStyleBackColor = True
        '
        'tbNote
        '
        Me.tbNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbNote.BrowseButton = False
        Me.tbNote.EnableEmpty = True
        Me.tbNote.IsOperational = False
        Me.tbNote.Location = New System.Drawing.Point(105, 342)
        Me.tbNote.Name = "tbNote"
        Me.tbNote.NumbersOnly = False
        Me.tbNote.Size = New System.Drawing.Size(219, 20)
        Me.tbNote.TabIndex = 27
        '
        'lblNote
        '
        Me.lblNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNote.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNote.Location = New System.Drawing.Point(3, 344)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(96, 18)
        Me.lblNote.TabIndex = 448
        Me.lblNote.Text = "Забележка"
        '
        'TransferReport_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 419)
        Me.Controls.Add(Me.chbNote)
        Me.Controls.Add(Me.tbNote)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.pnlLots)
        Me.Controls.Add(Me.lblDateSlash)
        Me.Controls.Add(Me.lblDocumentSlash)
        Me.Controls.Add(Me.cmbSort)
        Me.Controls.Add(Me.cmbReportType)
        Me.Controls.Add(Me.chbCatalog)
        Me.Controls.Add(Me.chbBarcode)
        Me.Controls.Add(Me.tbCatalog)
        Me.Controls.Add(Me.tbBarcode)
        Me.Controls.Add(Me.tbGood)
        Me.Controls.Add(Me.tbUser)
        Me.Controls.Add(Me.cmbToObject)
        Me.Controls.Add(Me.cmbFromObject)
        Me.Controls.Add(Me.tbGoodCode)
        Me.Controls.Add(Me.tbDateTo)
        Me.Controls.Add(Me.tbDateFrom)
        Me.Controls.Add(Me.tbDocNumTo)
        Me.Controls.Add(Me.tbDocNumFrom)
        Me.Controls.Add(Me.chbUser)
        Me.Controls.Add(Me.lblCatalog)
        Me.Controls.Add(Me.lblBarcode)
        Me.Controls.Add(Me.lblSortBy)
        Me.Controls.Add(Me.lblReportType)
        Me.Controls.Add(Me.lblGoodName)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblToObject)
        Me.Controls.Add(Me.lblFromObject)
        Me.Controls.Add(Me.lblGoodCode)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblDocNumber)
        Me.Name = "TransferReport_Form"
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.lblDocNumber, 0)
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.lblGoodCode, 0)
        Me.Controls.SetChildIndex(Me.lblFromObject, 0)
        Me.Controls.SetChildIndex(Me.lblToObject, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.lblGoodName, 0)
        Me.Controls.SetChildIndex(Me.lblReportType, 0)
        Me.Controls.SetChildIndex(Me.lblSortBy, 0)
        Me.Controls.SetChildIndex(Me.lblBarcode, 0)
        Me.Controls.SetChildIndex(Me.lblCatalog, 0)
        Me.Controls.SetChildIndex(Me.chbUser, 0)
        Me.Controls.SetChildIndex(Me.tbDocNumFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDocNumTo, 0)
        Me.Controls.SetChildIndex(Me.tbDateFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDateTo, 0)
        Me.Controls.SetChildIndex(Me.tbGoodCode, 0)
        Me.Controls.SetChildIndex(Me.cmbFromObject, 0)
        Me.Controls.SetChildIndex(Me.cmbToObject, 0)
        Me.Controls.SetChildIndex(Me.tbUser, 0)
        Me.Controls.SetChildIndex(Me.tbGood, 0)
        Me.Controls.SetChildIndex(Me.tbBarcode, 0)
        Me.Controls.SetChildIndex(Me.tbCatalog, 0)
        Me.Controls.SetChildIndex(Me.chbBarcode, 0)
        Me.Controls.SetChildIndex(Me.chbCatalog, 0)
        Me.Controls.SetChildIndex(Me.cmbReportType, 0)
        Me.Controls.SetChildIndex(Me.cmbSort, 0)
        Me.Controls.SetChildIndex(Me.lblDocumentSlash, 0)
        Me.Controls.SetChildIndex(Me.lblDateSlash, 0)
        Me.Controls.SetChildIndex(Me.pnlLots, 0)
        Me.Controls.SetChildIndex(Me.lblNote, 0)
        Me.Controls.SetChildIndex(Me.tbNote, 0)
        Me.Controls.SetChildIndex(Me.chbNote, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.pnlLots.ResumeLayout(False)
        Me.pnlLots.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chbCatalog As Telbebex.Controls.MICheckBox
    Friend WithEvents chbBarcode As Telbebex.Controls.MICheckBox
    Friend WithEvents tbCatalog As Telbebex.Controls.MITextBox
    Friend WithEvents tbBarcode As Telbebex.Controls.MITextBox
    Friend WithEvents tbGood As Telbebex.Controls.MITextBox
    Friend WithEvents tbUser As Telbebex.Controls.MITextBox
    Friend WithEvents cmbToObject As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbFromObject As Telbebex.Controls.MIComboBox
    Friend WithEvents tbGoodCode As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents tbDocNumTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDocNumFrom As Telbebex.Controls.MITextBox
    Friend WithEvents chbUser As Telbebex.Controls.MICheckBox
    Friend WithEvents lblCatalog As Telbebex.Controls.MILabel
    Friend WithEvents lblBarcode As Telbebex.Controls.MILabel
    Friend WithEvents lblSortBy As Telbebex.Controls.MILabel
    Friend WithEvents lblReportType As Telbebex.Controls.MILabel
    Friend WithEvents lblGoodName As Telbebex.Controls.MILabel
    Friend WithEvents lblUser As Telbebex.Controls.MILabel
    Friend WithEvents lblToObject As Telbebex.Controls.MILabel
    Friend WithEvents lblFromObject As Telbebex.Controls.MILabel
    Friend WithEvents lblGoodCode As Telbebex.Controls.MILabel
    Friend WithEvents lblDate As Telbebex.Controls.MILabel
    Friend WithEvents lblDocNumber As Telbebex.Controls.MILabel
    Friend WithEvents cmbReportType As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents lblDocumentSlash As Telbebex.Controls.MILabel
    Friend WithEvents lblDateSlash As Telbebex.Controls.MILabel
    Friend WithEvents pnlLots As Telbebex.Controls.MIPanel
    Friend WithEvents lblBestBeforeSlash As Telbebex.Controls.MILabel
    Friend WithEvents lblProductionDateSlash As Telbebex.Controls.MILabel
    Friend WithEvents chbEndDate As Telbebex.Controls.MICheckBox
    Friend WithEvents chbProductionDate As Telbebex.Controls.MICheckBox
    Friend WithEvents chbLocation As Telbebex.Controls.MICheckBox
    Friend WithEvents tbLocation As Telbebex.Controls.MITextBox
    Friend WithEvents lblLocation As Telbebex.Controls.MILabel
    Friend WithEvents tbEndDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbEndDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblEndDate As Telbebex.Controls.MILabel
    Friend WithEvents tbProductionDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbProductionDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblProductionDate As Telbebex.Controls.MILabel
    Friend WithEvents chbSerial As Telbebex.Controls.MICheckBox
    Friend WithEvents tbSerial As Telbebex.Controls.MITextBox
    Friend WithEvents lblSerial As Telbebex.Controls.MILabel
    Friend WithEvents chbLot As Telbebex.Controls.MICheckBox
    Friend WithEvents tbLot As Telbebex.Controls.MITextBox
    Friend WithEvents lblLot As Telbebex.Controls.MILabel
    Friend WithEvents chbNote As Telbebex.Controls.MICheckBox
    Friend WithEvents tbNote As Telbebex.Controls.MITextBox
    Friend WithEvents lblNote As Telbebex.Controls.MILabel
End Class
