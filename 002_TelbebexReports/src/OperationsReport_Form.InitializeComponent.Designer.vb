Partial Class OperationsReport_Form
    Inherits Telbebex.Reports.BaseClasses.StandartReportsFilterForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDate = New Telbebex.Controls.MILabel()
        Me.tbDocTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDocFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDocNumber = New Telbebex.Controls.MILabel()
        Me.chbGoodCode = New Telbebex.Controls.MICheckBox()
        Me.tbGoodCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblGoodCode = New Telbebex.Controls.MILabel()
        Me.tbGood = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblGoodName = New Telbebex.Controls.MILabel()
        Me.tbBarCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblBarcode = New Telbebex.Controls.MILabel()
        Me.chbBarcode = New Telbebex.Controls.MICheckBox()
        Me.chbCatalog = New Telbebex.Controls.MICheckBox()
        Me.tbCatalog = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblCatalog = New Telbebex.Controls.MILabel()
        Me.chbGroup = New Telbebex.Controls.MICheckBox()
        Me.tbGoodsGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblGroup = New Telbebex.Controls.MILabel()
        Me.chbPartner = New Telbebex.Controls.MICheckBox()
        Me.chbManufacturer = New Telbebex.Controls.MICheckBox()
        Me.tbPartner = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbManufacturer = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblPartner = New Telbebex.Controls.MILabel()
        Me.lblManufacturer = New Telbebex.Controls.MILabel()
        Me.cmbObject = New Telbebex.Controls.MIComboBox()
        Me.chbObject = New Telbebex.Controls.MICheckBox()
        Me.lblObject = New Telbebex.Controls.MILabel()
        Me.chbUser = New Telbebex.Controls.MICheckBox()
        Me.tbUser = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblUser = New Telbebex.Controls.MILabel()
        Me.cmbQtty = New Telbebex.Controls.MIComboBox()
        Me.chbQtty = New Telbebex.Controls.MICheckBox()
        Me.tbQtty = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblQtty = New Telbebex.Controls.MILabel()
        Me.cmbPrice = New Telbebex.Controls.MIComboBox()
        Me.tbPrice = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblPrice = New Telbebex.Controls.MILabel()
        Me.cmbSort = New Telbebex.Controls.MIComboBox()
        Me.cmbReportType = New Telbebex.Controls.MIComboBox()
        Me.ccbOperation = New Telbebex.Controls.MICheckedComboBox()
        Me.lblSort = New Telbebex.Controls.MILabel()
        Me.lblReportType = New Telbebex.Controls.MILabel()
        Me.lblOperation = New Telbebex.Controls.MILabel()
        Me.chbOperation = New Telbebex.Controls.MICheckBox()
        Me.lblDocRangeGlyph = New Telbebex.Controls.MILabel()
        Me.lblDateRangeGlyph = New Telbebex.Controls.MILabel()
        Me.pnlLots = New Telbebex.Controls.MIPanel()
        Me.lblEndDateRangeGlyph = New Telbebex.Controls.MILabel()
        Me.lblProductionDateRangeGlyph = New Telbebex.Controls.MILabel()
        Me.chbEndDate = New Telbebex.Controls.MICheckBox()
        Me.chbProductionDate = New Telbebex.Controls.MICheckBox()
        Me.chbLocation = New Telbebex.Controls.MICheckBox()
        Me.tbLocation = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblLotLocation = New Telbebex.Controls.MILabel()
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
        Me.tbPartnerGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblPartnerGroup = New Telbebex.Controls.MILabel()
        Me.chbPartnerGroup = New Telbebex.Controls.MICheckBox()
        Me.lblState = New Telbebex.Controls.MILabel()
        Me.cmbStatus = New Telbebex.Controls.MIComboBox()
        Me.pnlLots.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.Text = "NOT TRANSLATED"
        '
        'btnCancel
        '
        Me.btnCancel.Text = "NOT TRANSLATED"
        '
        'btnOK
        '
        Me.btnOK.Text = "NOT TRANSLATED"
        '
        'tbDateTo
        '
        Me.tbDateTo.BrowseButton = True
        Me.tbDateTo.Cue = Nothing
        Me.tbDateTo.EnableEmpty = False
        Me.tbDateTo.IsOperational = False
        Me.tbDateTo.Location = New System.Drawing.Point(230, 30)
        Me.tbDateTo.Name = "tbDateTo"
        Me.tbDateTo.NumbersOnly = False
        Me.tbDateTo.Size = New System.Drawing.Size(112, 20)
        Me.tbDateTo.TabIndex = 3
        Me.tbDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDateFrom
        '
        Me.tbDateFrom.BrowseButton = True
        Me.tbDateFrom.Cue = Nothing
        Me.tbDateFrom.EnableEmpty = False
        Me.tbDateFrom.IsOperational = False
        Me.tbDateFrom.Location = New System.Drawing.Point(105, 30)
        Me.tbDateFrom.Name = "tbDateFrom"
        Me.tbDateFrom.NumbersOnly = False
        Me.tbDateFrom.Size = New System.Drawing.Size(112, 20)
        Me.tbDateFrom.TabIndex = 2
        Me.tbDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(4, 33)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(91, 13)
        Me.lblDate.TabIndex = 123
        Me.lblDate.Text = "NOT TRANSLATED"
        '
        'tbDocTo
        '
        Me.tbDocTo.Browse_Button = Nothing
        Me.tbDocTo.BrowseButton = False
        Me.tbDocTo.Cue = Nothing
        Me.tbDocTo.EnableEmpty = True
        Me.tbDocTo.IsOperational = False
        Me.tbDocTo.Location = New System.Drawing.Point(230, 6)
        Me.tbDocTo.Name = "tbDocTo"
        Me.tbDocTo.NumbersOnly = True
        Me.tbDocTo.Size = New System.Drawing.Size(112, 20)
        Me.tbDocTo.TabIndex = 1
        Me.tbDocTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDocFrom
        '
        Me.tbDocFrom.Browse_Button = Nothing
        Me.tbDocFrom.BrowseButton = False
        Me.tbDocFrom.Cue = Nothing
        Me.tbDocFrom.EnableEmpty = True
        Me.tbDocFrom.IsOperational = False
        Me.tbDocFrom.Location = New System.Drawing.Point(105, 6)
        Me.tbDocFrom.Name = "tbDocFrom"
        Me.tbDocFrom.NumbersOnly = True
        Me.tbDocFrom.Size = New System.Drawing.Size(112, 20)
        Me.tbDocFrom.TabIndex = 0
        Me.tbDocFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDocNumber
        '
        Me.lblDocNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDocNumber.Location = New System.Drawing.Point(3, 9)
        Me.lblDocNumber.Name = "lblDocNumber"
        Me.lblDocNumber.Size = New System.Drawing.Size(91, 13)
        Me.lblDocNumber.TabIndex = 122
        Me.lblDocNumber.Text = "NOT TRANSLATED"
        '
        'chbGoodCode
        '
        Me.chbGoodCode.Location = New System.Drawing.Point(327, 54)
        Me.chbGoodCode.Name = "chbGoodCode"
        Me.chbGoodCode.Size = New System.Drawing.Size(15, 18)
        Me.chbGoodCode.TabIndex = 28
        Me.chbGoodCode.Text = "NOT TRANSLATED"
        Me.chbGoodCode.UseVisualStyleBackColor = True
        '
        'tbGoodCode
        '
        Me.tbGoodCode.BrowseButton = True
        Me.tbGoodCode.Cue = Nothing
        Me.tbGoodCode.EnableEmpty = True
        Me.tbGoodCode.IsOperational = False
        Me.tbGoodCode.Location = New System.Drawing.Point(105, 54)
        Me.tbGoodCode.Name = "tbGoodCode"
        Me.tbGoodCode.NumbersOnly = False
        Me.tbGoodCode.Size = New System.Drawing.Size(219, 20)
        Me.tbGoodCode.TabIndex = 4
        '
        'lblGoodCode
        '
        Me.lblGoodCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodCode.Location = New System.Drawing.Point(4, 48)
        Me.lblGoodCode.Name = "lblGoodCode"
        Me.lblGoodCode.Size = New System.Drawing.Size(102, 28)
        Me.lblGoodCode.TabIndex = 130
        Me.lblGoodCode.Text = "NOT TRANSLATED"
        Me.lblGoodCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbGood
        '
        Me.tbGood.BrowseButton = True
        Me.tbGood.Cue = Nothing
        Me.tbGood.EnableEmpty = True
        Me.tbGood.IsOperational = False
        Me.tbGood.Location = New System.Drawing.Point(105, 78)
        Me.tbGood.Name = "tbGood"
        Me.tbGood.NumbersOnly = False
        Me.tbGood.Size = New System.Drawing.Size(237, 20)
        Me.tbGood.TabIndex = 5
        '
        'lblGoodName
        '
        Me.lblGoodName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodName.Location = New System.Drawing.Point(4, 73)
        Me.lblGoodName.Name = "lblGoodName"
        Me.lblGoodName.Size = New System.Drawing.Size(102, 28)
        Me.lblGoodName.TabIndex = 129
        Me.lblGoodName.Text = "NOT TRANSLATED"
        Me.lblGoodName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbBarCode
        '
        Me.tbBarCode.Browse_Button = Nothing
        Me.tbBarCode.BrowseButton = False
        Me.tbBarCode.Cue = Nothing
        Me.tbBarCode.EnableEmpty = True
        Me.tbBarCode.IsOperational = False
        Me.tbBarCode.Location = New System.Drawing.Point(105, 102)
        Me.tbBarCode.Name = "tbBarCode"
        Me.tbBarCode.NumbersOnly = False
        Me.tbBarCode.Size = New System.Drawing.Size(219, 20)
        Me.tbBarCode.TabIndex = 6
        '
        'lblBarcode
        '
        Me.lblBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBarcode.Location = New System.Drawing.Point(4, 105)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(91, 13)
        Me.lblBarcode.TabIndex = 119
        Me.lblBarcode.Text = "NOT TRANSLATED"
        '
        'chbBarcode
        '
        Me.chbBarcode.Location = New System.Drawing.Point(327, 103)
        Me.chbBarcode.Name = "chbBarcode"
        Me.chbBarcode.Size = New System.Drawing.Size(15, 18)
        Me.chbBarcode.TabIndex = 29
        Me.chbBarcode.Text = "NOT TRANSLATED"
        Me.chbBarcode.UseVisualStyleBackColor = True
        '
        'chbCatalog
        '
        Me.chbCatalog.Location = New System.Drawing.Point(327, 127)
        Me.chbCatalog.Name = "chbCatalog"
        Me.chbCatalog.Size = New System.Drawing.Size(15, 18)
        Me.chbCatalog.TabIndex = 30
        Me.chbCatalog.Text = "NOT TRANSLATED"
        Me.chbCatalog.UseVisualStyleBackColor = True
        '
        'tbCatalog
        '
        Me.tbCatalog.Browse_Button = Nothing
        Me.tbCatalog.BrowseButton = False
        Me.tbCatalog.Cue = Nothing
        Me.tbCatalog.EnableEmpty = True
        Me.tbCatalog.IsOperational = False
        Me.tbCatalog.Location = New System.Drawing.Point(105, 126)
        Me.tbCatalog.Name = "tbCatalog"
        Me.tbCatalog.NumbersOnly = False
        Me.tbCatalog.Size = New System.Drawing.Size(219, 20)
        Me.tbCatalog.TabIndex = 7
        '
        'lblCatalog
        '
        Me.lblCatalog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCatalog.Location = New System.Drawing.Point(4, 129)
        Me.lblCatalog.Name = "lblCatalog"
        Me.lblCatalog.Size = New System.Drawing.Size(91, 13)
        Me.lblCatalog.TabIndex = 118
        Me.lblCatalog.Text = "NOT TRANSLATED"
        '
        'chbGroup
        '
        Me.chbGroup.Location = New System.Drawing.Point(327, 151)
        Me.chbGroup.Name = "chbGroup"
        Me.chbGroup.Size = New System.Drawing.Size(15, 18)
        Me.chbGroup.TabIndex = 31
        Me.chbGroup.Text = "NOT TRANSLATED"
        Me.chbGroup.UseVisualStyleBackColor = True
        '
        'tbGoodsGroup
        '
        Me.tbGoodsGroup.BrowseButton = True
        Me.tbGoodsGroup.Cue = Nothing
        Me.tbGoodsGroup.EnableEmpty = True
        Me.tbGoodsGroup.IsOperational = False
        Me.tbGoodsGroup.Location = New System.Drawing.Point(105, 150)
        Me.tbGoodsGroup.Name = "tbGoodsGroup"
        Me.tbGoodsGroup.NumbersOnly = False
        Me.tbGoodsGroup.Size = New System.Drawing.Size(219, 20)
        Me.tbGoodsGroup.TabIndex = 8
        '
        'lblGroup
        '
        Me.lblGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGroup.Location = New System.Drawing.Point(4, 153)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(91, 13)
        Me.lblGroup.TabIndex = 117
        Me.lblGroup.Text = "NOT TRANSLATED"
        '
        'chbPartner
        '
        Me.chbPartner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbPartner.Location = New System.Drawing.Point(327, 296)
        Me.chbPartner.Name = "chbPartner"
        Me.chbPartner.Size = New System.Drawing.Size(15, 18)
        Me.chbPartner.TabIndex = 37
        Me.chbPartner.Text = "NOT TRANSLATED"
        Me.chbPartner.UseVisualStyleBackColor = True
        '
        'chbManufacturer
        '
        Me.chbManufacturer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbManufacturer.Location = New System.Drawing.Point(327, 296)
        Me.chbManufacturer.Name = "chbManufacturer"
        Me.chbManufacturer.Size = New System.Drawing.Size(15, 18)
        Me.chbManufacturer.TabIndex = 37
        Me.chbManufacturer.Text = "NOT TRANSLATED"
        Me.chbManufacturer.UseVisualStyleBackColor = True
        Me.chbManufacturer.Visible = False
        '
        'tbPartner
        '
        Me.tbPartner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbPartner.BrowseButton = True
        Me.tbPartner.Cue = Nothing
        Me.tbPartner.EnableEmpty = True
        Me.tbPartner.IsOperational = False
        Me.tbPartner.Location = New System.Drawing.Point(105, 294)
        Me.tbPartner.Name = "tbPartner"
        Me.tbPartner.NumbersOnly = False
        Me.tbPartner.Size = New System.Drawing.Size(219, 20)
        Me.tbPartner.TabIndex = 16
        '
        'tbManufacturer
        '
        Me.tbManufacturer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbManufacturer.Browse_Button = Nothing
        Me.tbManufacturer.BrowseButton = False
        Me.tbManufacturer.Cue = Nothing
        Me.tbManufacturer.EnableEmpty = True
        Me.tbManufacturer.IsOperational = False
        Me.tbManufacturer.Location = New System.Drawing.Point(105, 294)
        Me.tbManufacturer.Name = "tbManufacturer"
        Me.tbManufacturer.NumbersOnly = False
        Me.tbManufacturer.Size = New System.Drawing.Size(219, 20)
        Me.tbManufacturer.TabIndex = 16
        Me.tbManufacturer.Visible = False
        '
        'lblPartner
        '
        Me.lblPartner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPartner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPartner.Location = New System.Drawing.Point(4, 290)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(91, 28)
        Me.lblPartner.TabIndex = 128
        Me.lblPartner.Text = "NOT TRANSLATED"
        Me.lblPartner.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblManufacturer
        '
        Me.lblManufacturer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblManufacturer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblManufacturer.Location = New System.Drawing.Point(4, 290)
        Me.lblManufacturer.Name = "lblManufacturer"
        Me.lblManufacturer.Size = New System.Drawing.Size(91, 28)
        Me.lblManufacturer.TabIndex = 128
        Me.lblManufacturer.Text = "NOT TRANSLATED"
        Me.lblManufacturer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblManufacturer.Visible = False
        '
        'cmbObject
        '
        Me.cmbObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbObject.BackColor = System.Drawing.SystemColors.Window
        Me.cmbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObject.ItemHeight = 13
        Me.cmbObject.Location = New System.Drawing.Point(105, 342)
        Me.cmbObject.Name = "cmbObject"
        Me.cmbObject.Size = New System.Drawing.Size(219, 21)
        Me.cmbObject.TabIndex = 18
        '
        'chbObject
        '
        Me.chbObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbObject.Location = New System.Drawing.Point(327, 343)
        Me.chbObject.Name = "chbObject"
        Me.chbObject.Size = New System.Drawing.Size(15, 18)
        Me.chbObject.TabIndex = 39
        Me.chbObject.Text = "NOT TRANSLATED"
        Me.chbObject.UseVisualStyleBackColor = True
        '
        'lblObject
        '
        Me.lblObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.Location = New System.Drawing.Point(4, 338)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(91, 28)
        Me.lblObject.TabIndex = 127
        Me.lblObject.Text = "NOT TRANSLATED"
        Me.lblObject.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chbUser
        '
        Me.chbUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbUser.Location = New System.Drawing.Point(327, 367)
        Me.chbUser.Name = "chbUser"
        Me.chbUser.Size = New System.Drawing.Size(15, 18)
        Me.chbUser.TabIndex = 40
        Me.chbUser.Text = "NOT TRANSLATED"
        Me.chbUser.UseVisualStyleBackColor = True
        '
        'tbUser
        '
        Me.tbUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbUser.BrowseButton = True
        Me.tbUser.Cue = Nothing
        Me.tbUser.EnableEmpty = True
        Me.tbUser.IsOperational = False
        Me.tbUser.Location = New System.Drawing.Point(105, 366)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.NumbersOnly = False
        Me.tbUser.Size = New System.Drawing.Size(219, 20)
        Me.tbUser.TabIndex = 19
        '
        'lblUser
        '
        Me.lblUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.Location = New System.Drawing.Point(4, 369)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(91, 13)
        Me.lblUser.TabIndex = 114
        Me.lblUser.Text = "NOT TRANSLATED"
        '
        'cmbQtty
        '
        Me.cmbQtty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbQtty.BackColor = System.Drawing.SystemColors.Window
        Me.cmbQtty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQtty.ItemHeight = 13
        Me.cmbQtty.Location = New System.Drawing.Point(105, 390)
        Me.cmbQtty.Name = "cmbQtty"
        Me.cmbQtty.Size = New System.Drawing.Size(90, 21)
        Me.cmbQtty.TabIndex = 20
        '
        'chbQtty
        '
        Me.chbQtty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbQtty.Location = New System.Drawing.Point(327, 391)
        Me.chbQtty.Name = "chbQtty"
        Me.chbQtty.Size = New System.Drawing.Size(15, 18)
        Me.chbQtty.TabIndex = 41
        Me.chbQtty.Text = "NOT TRANSLATED"
        Me.chbQtty.UseVisualStyleBackColor = True
        '
        'tbQtty
        '
        Me.tbQtty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbQtty.Browse_Button = Nothing
        Me.tbQtty.BrowseButton = False
        Me.tbQtty.Cue = Nothing
        Me.tbQtty.EnableEmpty = True
        Me.tbQtty.IsOperational = False
        Me.tbQtty.Location = New System.Drawing.Point(196, 390)
        Me.tbQtty.Name = "tbQtty"
        Me.tbQtty.NumbersOnly = True
        Me.tbQtty.Size = New System.Drawing.Size(128, 20)
        Me.tbQtty.TabIndex = 21
        '
        'lblQtty
        '
        Me.lblQtty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblQtty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQtty.Location = New System.Drawing.Point(4, 393)
        Me.lblQtty.Name = "lblQtty"
        Me.lblQtty.Size = New System.Drawing.Size(91, 13)
        Me.lblQtty.TabIndex = 113
        Me.lblQtty.Text = "NOT TRANSLATED"
        '
        'cmbPrice
        '
        Me.cmbPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbPrice.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPrice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrice.ItemHeight = 13
        Me.cmbPrice.Location = New System.Drawing.Point(105, 414)
        Me.cmbPrice.Name = "cmbPrice"
        Me.cmbPrice.Size = New System.Drawing.Size(90, 21)
        Me.cmbPrice.TabIndex = 22
        '
        'tbPrice
        '
        Me.tbPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbPrice.Browse_Button = Nothing
        Me.tbPrice.BrowseButton = False
        Me.tbPrice.Cue = Nothing
        Me.tbPrice.EnableEmpty = True
        Me.tbPrice.IsOperational = False
        Me.tbPrice.Location = New System.Drawing.Point(196, 414)
        Me.tbPrice.Name = "tbPrice"
        Me.tbPrice.NumbersOnly = True
        Me.tbPrice.Size = New System.Drawing.Size(146, 20)
        Me.tbPrice.TabIndex = 23
        '
        'lblPrice
        '
        Me.lblPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPrice.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrice.Location = New System.Drawing.Point(4, 417)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(91, 13)
        Me.lblPrice.TabIndex = 112
        Me.lblPrice.Text = "NOT TRANSLATED"
        '
        'cmbSort
        '
        Me.cmbSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbSort.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.ItemHeight = 13
        Me.cmbSort.Location = New System.Drawing.Point(105, 510)
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.Size = New System.Drawing.Size(237, 21)
        Me.cmbSort.TabIndex = 27
        '
        'cmbReportType
        '
        Me.cmbReportType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbReportType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportType.ItemHeight = 13
        Me.cmbReportType.Location = New System.Drawing.Point(105, 486)
        Me.cmbReportType.Name = "cmbReportType"
        Me.cmbReportType.Size = New System.Drawing.Size(237, 21)
        Me.cmbReportType.TabIndex = 26
        '
        'ccbOperation
        '
        Me.ccbOperation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ccbOperation.BackColor = System.Drawing.SystemColors.Window
        Me.ccbOperation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.ccbOperation.MaxDropDownItems = 5
        Me.ccbOperation.DisplayMember = "Name"
        Me.ccbOperation.ValueSeparator = ", "
        Me.ccbOperation.ItemHeight = 13
        Me.ccbOperation.Location = New System.Drawing.Point(105, 462)
        Me.ccbOperation.Name = "ccbOperation"
        Me.ccbOperation.Size = New System.Drawing.Size(219, 21)
        Me.ccbOperation.TabIndex = 25
        '
        'lblSort
        '
        Me.lblSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.Location = New System.Drawing.Point(4, 513)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(91, 13)
        Me.lblSort.TabIndex = 126
        Me.lblSort.Text = "NOT TRANSLATED"
        '
        'lblReportType
        '
        Me.lblReportType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblReportType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReportType.Location = New System.Drawing.Point(4, 489)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(96, 13)
        Me.lblReportType.TabIndex = 110
        Me.lblReportType.Text = "NOT TRANSLATED"
        '
        'lblOperation
        '
        Me.lblOperation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblOperation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOperation.Location = New System.Drawing.Point(4, 465)
        Me.lblOperation.Name = "lblOperation"
        Me.lblOperation.Size = New System.Drawing.Size(91, 13)
        Me.lblOperation.TabIndex = 109
        Me.lblOperation.Text = "NOT TRANSLATED"
        '
        'chbOperation
        '
        Me.chbOperation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbOperation.Location = New System.Drawing.Point(327, 463)
        Me.chbOperation.Name = "chbOperation"
        Me.chbOperation.Size = New System.Drawing.Size(15, 18)
        Me.chbOperation.TabIndex = 43
        Me.chbOperation.Text = "NOT TRANSLATED"
        Me.chbOperation.UseVisualStyleBackColor = True
        '
        'lblDocRangeGlyph
        '
        Me.lblDocRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDocRangeGlyph.Location = New System.Drawing.Point(218, 9)
        Me.lblDocRangeGlyph.Name = "lblDocRangeGlyph"
        Me.lblDocRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDocRangeGlyph.TabIndex = 108
        Me.lblDocRangeGlyph.Text = "NOT TRANSLATED"
        '
        'lblDateRangeGlyph
        '
        Me.lblDateRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDateRangeGlyph.Location = New System.Drawing.Point(218, 33)
        Me.lblDateRangeGlyph.Name = "lblDateRangeGlyph"
        Me.lblDateRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDateRangeGlyph.TabIndex = 107
        Me.lblDateRangeGlyph.Text = "NOT TRANSLATED"
        '
        'pnlLots
        '
        Me.pnlLots.BackColor = System.Drawing.SystemColors.Control
        Me.pnlLots.Controls.Add(Me.lblEndDateRangeGlyph)
        Me.pnlLots.Controls.Add(Me.lblProductionDateRangeGlyph)
        Me.pnlLots.Controls.Add(Me.chbEndDate)
        Me.pnlLots.Controls.Add(Me.chbProductionDate)
        Me.pnlLots.Controls.Add(Me.chbLocation)
        Me.pnlLots.Controls.Add(Me.tbLocation)
        Me.pnlLots.Controls.Add(Me.lblLotLocation)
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
        Me.pnlLots.Location = New System.Drawing.Point(0, 174)
        Me.pnlLots.Name = "pnlLots"
        Me.pnlLots.Size = New System.Drawing.Size(345, 119)
        Me.pnlLots.TabIndex = 13
        '
        'lblEndDateRangeGlyph
        '
        Me.lblEndDateRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEndDateRangeGlyph.Location = New System.Drawing.Point(208, 72)
        Me.lblEndDateRangeGlyph.Name = "lblEndDateRangeGlyph"
        Me.lblEndDateRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblEndDateRangeGlyph.TabIndex = 0
        Me.lblEndDateRangeGlyph.Text = "NOT TRANSLATED"
        '
        'lblProductionDateRangeGlyph
        '
        Me.lblProductionDateRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProductionDateRangeGlyph.Location = New System.Drawing.Point(208, 48)
        Me.lblProductionDateRangeGlyph.Name = "lblProductionDateRangeGlyph"
        Me.lblProductionDateRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblProductionDateRangeGlyph.TabIndex = 1
        Me.lblProductionDateRangeGlyph.Text = "NOT TRANSLATED"
        '
        'chbEndDate
        '
        Me.chbEndDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbEndDate.Location = New System.Drawing.Point(327, 73)
        Me.chbEndDate.Name = "chbEndDate"
        Me.chbEndDate.Size = New System.Drawing.Size(15, 18)
        Me.chbEndDate.TabIndex = 35
        Me.chbEndDate.Text = "NOT TRANSLATED"
        Me.chbEndDate.UseVisualStyleBackColor = True
        '
        'chbProductionDate
        '
        Me.chbProductionDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbProductionDate.Location = New System.Drawing.Point(327, 49)
        Me.chbProductionDate.Name = "chbProductionDate"
        Me.chbProductionDate.Size = New System.Drawing.Size(15, 18)
        Me.chbProductionDate.TabIndex = 34
        Me.chbProductionDate.Text = "NOT TRANSLATED"
        Me.chbProductionDate.UseVisualStyleBackColor = True
        '
        'chbLocation
        '
        Me.chbLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbLocation.Location = New System.Drawing.Point(327, 97)
        Me.chbLocation.Name = "chbLocation"
        Me.chbLocation.Size = New System.Drawing.Size(15, 18)
        Me.chbLocation.TabIndex = 36
        Me.chbLocation.Text = "NOT TRANSLATED"
        Me.chbLocation.UseVisualStyleBackColor = True
        '
        'tbLocation
        '
        Me.tbLocation.Browse_Button = Nothing
        Me.tbLocation.BrowseButton = False
        Me.tbLocation.Cue = Nothing
        Me.tbLocation.EnableEmpty = True
        Me.tbLocation.IsOperational = False
        Me.tbLocation.Location = New System.Drawing.Point(105, 96)
        Me.tbLocation.Name = "tbLocation"
        Me.tbLocation.NumbersOnly = False
        Me.tbLocation.Size = New System.Drawing.Size(219, 20)
        Me.tbLocation.TabIndex = 15
        '
        'lblLotLocation
        '
        Me.lblLotLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLotLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLotLocation.Location = New System.Drawing.Point(5, 99)
        Me.lblLotLocation.Name = "lblLotLocation"
        Me.lblLotLocation.Size = New System.Drawing.Size(103, 13)
        Me.lblLotLocation.TabIndex = 36
        Me.lblLotLocation.Text = "NOT TRANSLATED"
        '
        'tbEndDateTo
        '
        Me.tbEndDateTo.BrowseButton = True
        Me.tbEndDateTo.Cue = Nothing
        Me.tbEndDateTo.EnableEmpty = False
        Me.tbEndDateTo.IsOperational = False
        Me.tbEndDateTo.Location = New System.Drawing.Point(222, 72)
        Me.tbEndDateTo.Name = "tbEndDateTo"
        Me.tbEndDateTo.NumbersOnly = False
        Me.tbEndDateTo.Size = New System.Drawing.Size(102, 20)
        Me.tbEndDateTo.TabIndex = 14
        Me.tbEndDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbEndDateFrom
        '
        Me.tbEndDateFrom.BrowseButton = True
        Me.tbEndDateFrom.Cue = Nothing
        Me.tbEndDateFrom.EnableEmpty = False
        Me.tbEndDateFrom.IsOperational = False
        Me.tbEndDateFrom.Location = New System.Drawing.Point(105, 72)
        Me.tbEndDateFrom.Name = "tbEndDateFrom"
        Me.tbEndDateFrom.NumbersOnly = False
        Me.tbEndDateFrom.Size = New System.Drawing.Size(102, 20)
        Me.tbEndDateFrom.TabIndex = 13
        Me.tbEndDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblEndDate
        '
        Me.lblEndDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEndDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEndDate.Location = New System.Drawing.Point(5, 75)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(103, 13)
        Me.lblEndDate.TabIndex = 37
        Me.lblEndDate.Text = "NOT TRANSLATED"
        '
        'tbProductionDateTo
        '
        Me.tbProductionDateTo.BrowseButton = True
        Me.tbProductionDateTo.Cue = Nothing
        Me.tbProductionDateTo.EnableEmpty = False
        Me.tbProductionDateTo.IsOperational = False
        Me.tbProductionDateTo.Location = New System.Drawing.Point(222, 48)
        Me.tbProductionDateTo.Name = "tbProductionDateTo"
        Me.tbProductionDateTo.NumbersOnly = False
        Me.tbProductionDateTo.Size = New System.Drawing.Size(102, 20)
        Me.tbProductionDateTo.TabIndex = 12
        Me.tbProductionDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbProductionDateFrom
        '
        Me.tbProductionDateFrom.BrowseButton = True
        Me.tbProductionDateFrom.Cue = Nothing
        Me.tbProductionDateFrom.EnableEmpty = False
        Me.tbProductionDateFrom.IsOperational = False
        Me.tbProductionDateFrom.Location = New System.Drawing.Point(105, 48)
        Me.tbProductionDateFrom.Name = "tbProductionDateFrom"
        Me.tbProductionDateFrom.NumbersOnly = False
        Me.tbProductionDateFrom.Size = New System.Drawing.Size(102, 20)
        Me.tbProductionDateFrom.TabIndex = 11
        Me.tbProductionDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblProductionDate
        '
        Me.lblProductionDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProductionDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProductionDate.Location = New System.Drawing.Point(5, 44)
        Me.lblProductionDate.Name = "lblProductionDate"
        Me.lblProductionDate.Size = New System.Drawing.Size(96, 28)
        Me.lblProductionDate.TabIndex = 38
        Me.lblProductionDate.Text = "NOT TRANSLATED"
        Me.lblProductionDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chbSerial
        '
        Me.chbSerial.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbSerial.Location = New System.Drawing.Point(327, 25)
        Me.chbSerial.Name = "chbSerial"
        Me.chbSerial.Size = New System.Drawing.Size(15, 18)
        Me.chbSerial.TabIndex = 33
        Me.chbSerial.Text = "NOT TRANSLATED"
        '
        'tbSerial
        '
        Me.tbSerial.Browse_Button = Nothing
        Me.tbSerial.BrowseButton = False
        Me.tbSerial.Cue = Nothing
        Me.tbSerial.EnableEmpty = True
        Me.tbSerial.IsOperational = False
        Me.tbSerial.Location = New System.Drawing.Point(105, 24)
        Me.tbSerial.Name = "tbSerial"
        Me.tbSerial.NumbersOnly = False
        Me.tbSerial.Size = New System.Drawing.Size(219, 20)
        Me.tbSerial.TabIndex = 10
        '
        'lblSerial
        '
        Me.lblSerial.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSerial.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSerial.Location = New System.Drawing.Point(5, 27)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.Size = New System.Drawing.Size(103, 13)
        Me.lblSerial.TabIndex = 39
        Me.lblSerial.Text = "NOT TRANSLATED"
        '
        'chbLot
        '
        Me.chbLot.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbLot.Location = New System.Drawing.Point(327, 1)
        Me.chbLot.Name = "chbLot"
        Me.chbLot.Size = New System.Drawing.Size(15, 18)
        Me.chbLot.TabIndex = 32
        Me.chbLot.Text = "NOT TRANSLATED"
        '
        'tbLot
        '
        Me.tbLot.Browse_Button = Nothing
        Me.tbLot.BrowseButton = False
        Me.tbLot.Cue = Nothing
        Me.tbLot.EnableEmpty = True
        Me.tbLot.IsOperational = False
        Me.tbLot.Location = New System.Drawing.Point(105, 0)
        Me.tbLot.Name = "tbLot"
        Me.tbLot.NumbersOnly = False
        Me.tbLot.Size = New System.Drawing.Size(219, 20)
        Me.tbLot.TabIndex = 9
        '
        'lblLot
        '
        Me.lblLot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLot.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLot.Location = New System.Drawing.Point(5, 3)
        Me.lblLot.Name = "lblLot"
        Me.lblLot.Size = New System.Drawing.Size(91, 13)
        Me.lblLot.TabIndex = 40
        Me.lblLot.Text = "NOT TRANSLATED"
        '
        'chbNote
        '
        Me.chbNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbNote.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbNote.Location = New System.Drawing.Point(327, 439)
        Me.chbNote.Name = "chbNote"
        Me.chbNote.Size = New System.Drawing.Size(15, 18)
        Me.chbNote.TabIndex = 42
        Me.chbNote.Text = "NOT TRANSLATED"
        '
        'tbNote
        '
        Me.tbNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbNote.Browse_Button = Nothing
        Me.tbNote.BrowseButton = False
        Me.tbNote.Cue = Nothing
        Me.tbNote.EnableEmpty = True
        Me.tbNote.IsOperational = False
        Me.tbNote.Location = New System.Drawing.Point(105, 438)
        Me.tbNote.Name = "tbNote"
        Me.tbNote.NumbersOnly = False
        Me.tbNote.Size = New System.Drawing.Size(219, 20)
        Me.tbNote.TabIndex = 24
        '
        'lblNote
        '
        Me.lblNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNote.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNote.Location = New System.Drawing.Point(4, 441)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(104, 13)
        Me.lblNote.TabIndex = 106
        Me.lblNote.Text = "NOT TRANSLATED"
        '
        'tbPartnerGroup
        '
        Me.tbPartnerGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbPartnerGroup.BrowseButton = True
        Me.tbPartnerGroup.Cue = Nothing
        Me.tbPartnerGroup.EnableEmpty = True
        Me.tbPartnerGroup.IsOperational = False
        Me.tbPartnerGroup.Location = New System.Drawing.Point(105, 318)
        Me.tbPartnerGroup.Name = "tbPartnerGroup"
        Me.tbPartnerGroup.NumbersOnly = False
        Me.tbPartnerGroup.Size = New System.Drawing.Size(219, 20)
        Me.tbPartnerGroup.TabIndex = 17
        '
        'lblPartnerGroup
        '
        Me.lblPartnerGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPartnerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPartnerGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPartnerGroup.Location = New System.Drawing.Point(4, 321)
        Me.lblPartnerGroup.Name = "lblPartnerGroup"
        Me.lblPartnerGroup.Size = New System.Drawing.Size(91, 13)
        Me.lblPartnerGroup.TabIndex = 125
        Me.lblPartnerGroup.Text = "NOT TRANSLATED"
        '
        'chbPartnerGroup
        '
        Me.chbPartnerGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbPartnerGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbPartnerGroup.Location = New System.Drawing.Point(327, 319)
        Me.chbPartnerGroup.Name = "chbPartnerGroup"
        Me.chbPartnerGroup.Size = New System.Drawing.Size(15, 18)
        Me.chbPartnerGroup.TabIndex = 38
        Me.chbPartnerGroup.Text = "NOT TRANSLATED"
        Me.chbPartnerGroup.UseVisualStyleBackColor = True
        '
        'lblState
        '
        Me.lblState.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblState.Location = New System.Drawing.Point(3, 489)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(96, 18)
        Me.lblState.TabIndex = 131
        Me.lblState.Text = "NOT TRANSLATED"
        Me.lblState.Visible = False
        '
        'cmbStatus
        '
        Me.cmbStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbStatus.BackColor = System.Drawing.SystemColors.Window
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.ItemHeight = 13
        Me.cmbStatus.Location = New System.Drawing.Point(105, 486)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(237, 21)
        Me.cmbStatus.TabIndex = 26
        Me.cmbStatus.Visible = False
        '
        'OperationsReport_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(432, 539)
        Me.Controls.Add(Me.chbPartnerGroup)
        Me.Controls.Add(Me.tbPartnerGroup)
        Me.Controls.Add(Me.lblPartnerGroup)
        Me.Controls.Add(Me.chbNote)
        Me.Controls.Add(Me.tbNote)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.pnlLots)
        Me.Controls.Add(Me.lblDateRangeGlyph)
        Me.Controls.Add(Me.lblDocRangeGlyph)
        Me.Controls.Add(Me.chbOperation)
        Me.Controls.Add(Me.lblOperation)
        Me.Controls.Add(Me.lblReportType)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.ccbOperation)
        Me.Controls.Add(Me.cmbReportType)
        Me.Controls.Add(Me.cmbSort)
        Me.Controls.Add(Me.tbPrice)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.cmbPrice)
        Me.Controls.Add(Me.chbQtty)
        Me.Controls.Add(Me.tbQtty)
        Me.Controls.Add(Me.lblQtty)
        Me.Controls.Add(Me.cmbQtty)
        Me.Controls.Add(Me.chbUser)
        Me.Controls.Add(Me.tbUser)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.chbObject)
        Me.Controls.Add(Me.cmbObject)
        Me.Controls.Add(Me.chbManufacturer)
        Me.Controls.Add(Me.chbPartner)
        Me.Controls.Add(Me.tbManufacturer)
        Me.Controls.Add(Me.tbPartner)
        Me.Controls.Add(Me.lblManufacturer)
        Me.Controls.Add(Me.lblPartner)
        Me.Controls.Add(Me.chbGroup)
        Me.Controls.Add(Me.tbGoodsGroup)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.chbCatalog)
        Me.Controls.Add(Me.tbCatalog)
        Me.Controls.Add(Me.lblCatalog)
        Me.Controls.Add(Me.chbBarcode)
        Me.Controls.Add(Me.tbBarCode)
        Me.Controls.Add(Me.lblBarcode)
        Me.Controls.Add(Me.tbGood)
        Me.Controls.Add(Me.lblGoodName)
        Me.Controls.Add(Me.chbGoodCode)
        Me.Controls.Add(Me.tbGoodCode)
        Me.Controls.Add(Me.lblGoodCode)
        Me.Controls.Add(Me.tbDocTo)
        Me.Controls.Add(Me.tbDocFrom)
        Me.Controls.Add(Me.lblDocNumber)
        Me.Controls.Add(Me.tbDateTo)
        Me.Controls.Add(Me.tbDateFrom)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.cmbStatus)
        Me.Name = "OperationsReport_Form"
        Me.Text = "NOT TRANSLATED"
        Me.Controls.SetChildIndex(Me.cmbStatus, 0)
        Me.Controls.SetChildIndex(Me.lblState, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.tbDateFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDateTo, 0)
        Me.Controls.SetChildIndex(Me.lblDocNumber, 0)
        Me.Controls.SetChildIndex(Me.tbDocFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDocTo, 0)
        Me.Controls.SetChildIndex(Me.lblGoodCode, 0)
        Me.Controls.SetChildIndex(Me.tbGoodCode, 0)
        Me.Controls.SetChildIndex(Me.chbGoodCode, 0)
        Me.Controls.SetChildIndex(Me.lblGoodName, 0)
        Me.Controls.SetChildIndex(Me.tbGood, 0)
        Me.Controls.SetChildIndex(Me.lblBarcode, 0)
        Me.Controls.SetChildIndex(Me.tbBarCode, 0)
        Me.Controls.SetChildIndex(Me.chbBarcode, 0)
        Me.Controls.SetChildIndex(Me.lblCatalog, 0)
        Me.Controls.SetChildIndex(Me.tbCatalog, 0)
        Me.Controls.SetChildIndex(Me.chbCatalog, 0)
        Me.Controls.SetChildIndex(Me.lblGroup, 0)
        Me.Controls.SetChildIndex(Me.tbGoodsGroup, 0)
        Me.Controls.SetChildIndex(Me.chbGroup, 0)
        Me.Controls.SetChildIndex(Me.lblPartner, 0)
        Me.Controls.SetChildIndex(Me.lblManufacturer, 0)
        Me.Controls.SetChildIndex(Me.tbPartner, 0)
        Me.Controls.SetChildIndex(Me.tbManufacturer, 0)
        Me.Controls.SetChildIndex(Me.chbPartner, 0)
        Me.Controls.SetChildIndex(Me.chbManufacturer, 0)
        Me.Controls.SetChildIndex(Me.cmbObject, 0)
        Me.Controls.SetChildIndex(Me.chbObject, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.tbUser, 0)
        Me.Controls.SetChildIndex(Me.chbUser, 0)
        Me.Controls.SetChildIndex(Me.cmbQtty, 0)
        Me.Controls.SetChildIndex(Me.lblQtty, 0)
        Me.Controls.SetChildIndex(Me.tbQtty, 0)
        Me.Controls.SetChildIndex(Me.chbQtty, 0)
        Me.Controls.SetChildIndex(Me.cmbPrice, 0)
        Me.Controls.SetChildIndex(Me.lblPrice, 0)
        Me.Controls.SetChildIndex(Me.tbPrice, 0)
        Me.Controls.SetChildIndex(Me.cmbSort, 0)
        Me.Controls.SetChildIndex(Me.cmbReportType, 0)
        Me.Controls.SetChildIndex(Me.ccbOperation, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.lblReportType, 0)
        Me.Controls.SetChildIndex(Me.lblOperation, 0)
        Me.Controls.SetChildIndex(Me.chbOperation, 0)
        Me.Controls.SetChildIndex(Me.lblDocRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.lblDateRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.pnlLots, 0)
        Me.Controls.SetChildIndex(Me.lblNote, 0)
        Me.Controls.SetChildIndex(Me.tbNote, 0)
        Me.Controls.SetChildIndex(Me.chbNote, 0)
        Me.Controls.SetChildIndex(Me.lblPartnerGroup, 0)
        Me.Controls.SetChildIndex(Me.tbPartnerGroup, 0)
        Me.Controls.SetChildIndex(Me.chbPartnerGroup, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.pnlLots.ResumeLayout(False)
        Me.pnlLots.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
