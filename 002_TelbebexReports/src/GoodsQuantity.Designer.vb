Imports Telbebex.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GoodsQuantity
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
        Me.lblReportType = New Telbebex.Controls.MILabel()
        Me.tbGoodsGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbQtty = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbCatalog = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbBarcode = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGoodCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGoodName = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbGoodsGroup = New Telbebex.Controls.MICheckBox()
        Me.chbCatalog = New Telbebex.Controls.MICheckBox()
        Me.chbBarcode = New Telbebex.Controls.MICheckBox()
        Me.lblGroup = New Telbebex.Controls.MILabel()
        Me.lblSort = New Telbebex.Controls.MILabel()
        Me.lblGoodType = New Telbebex.Controls.MILabel()
        Me.lblQtty = New Telbebex.Controls.MILabel()
        Me.lblCatalog = New Telbebex.Controls.MILabel()
        Me.lblBarcode = New Telbebex.Controls.MILabel()
        Me.lblGoodCode = New Telbebex.Controls.MILabel()
        Me.lblGoodName = New Telbebex.Controls.MILabel()
        Me.cbQtty = New Telbebex.Controls.MIComboBox()
        Me.cbGoodType = New Telbebex.Controls.MIComboBox()
        Me.cbReportType = New Telbebex.Controls.MIComboBox()
        Me.cbSort = New Telbebex.Controls.MIComboBox()
        Me.lblSQLObject = New Telbebex.Controls.MILabel()
        Me.lblObjectID = New Telbebex.Controls.MILabel()
        Me.cbPriceGroup = New Telbebex.Controls.MIComboBox()
        Me.lblPriceGroup = New Telbebex.Controls.MILabel()
        Me.pnlLots = New Telbebex.Controls.MIPanel()
        Me.lblBestBeforeSlash = New Telbebex.Controls.MILabel()
        Me.lblProductionDateSlash = New Telbebex.Controls.MILabel()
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
        Me.lblState = New Telbebex.Controls.MILabel()
        Me.cmbStatus = New Telbebex.Controls.MIComboBox()
        Me.tbObjectsGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.cbObjectsGroup = New Telbebex.Controls.MICheckBox()
        Me.lblObjectsGroup = New Telbebex.Controls.MILabel()
        Me.lblObject = New Telbebex.Controls.MILabel()
        Me.cbObject = New Telbebex.Controls.MIComboBox()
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
        'lblReportType
        '
        Me.lblReportType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblReportType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReportType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblReportType.Location = New System.Drawing.Point(3, 369)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(104, 16)
        Me.lblReportType.TabIndex = 201
        Me.lblReportType.Text = "NOT TRANSLATED"
        '
        'tbGoodsGroup
        '
        Me.tbGoodsGroup.BrowseButton = True
        Me.tbGoodsGroup.Cue = Nothing
        Me.tbGoodsGroup.EnableEmpty = False
        Me.tbGoodsGroup.IsOperational = False
        Me.tbGoodsGroup.Location = New System.Drawing.Point(105, 54)
        Me.tbGoodsGroup.Name = "tbGoodsGroup"
        Me.tbGoodsGroup.NumbersOnly = False
        Me.tbGoodsGroup.Size = New System.Drawing.Size(219, 20)
        Me.tbGoodsGroup.TabIndex = 2
        '
        'tbQtty
        '
        Me.tbQtty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbQtty.Browse_Button = Nothing
        Me.tbQtty.BrowseButton = False
        Me.tbQtty.Cue = Nothing
        Me.tbQtty.EnableEmpty = True
        Me.tbQtty.IsOperational = False
        Me.tbQtty.Location = New System.Drawing.Point(201, 294)
        Me.tbQtty.Name = "tbQtty"
        Me.tbQtty.NumbersOnly = True
        Me.tbQtty.Size = New System.Drawing.Size(141, 20)
        Me.tbQtty.TabIndex = 22
        '
        'tbCatalog
        '
        Me.tbCatalog.Browse_Button = Nothing
        Me.tbCatalog.BrowseButton = False
        Me.tbCatalog.Cue = Nothing
        Me.tbCatalog.EnableEmpty = True
        Me.tbCatalog.IsOperational = False
        Me.tbCatalog.Location = New System.Drawing.Point(105, 102)
        Me.tbCatalog.Name = "tbCatalog"
        Me.tbCatalog.NumbersOnly = False
        Me.tbCatalog.Size = New System.Drawing.Size(219, 20)
        Me.tbCatalog.TabIndex = 6
        '
        'tbBarcode
        '
        Me.tbBarcode.Browse_Button = Nothing
        Me.tbBarcode.BrowseButton = False
        Me.tbBarcode.Cue = Nothing
        Me.tbBarcode.EnableEmpty = True
        Me.tbBarcode.IsOperational = False
        Me.tbBarcode.Location = New System.Drawing.Point(105, 78)
        Me.tbBarcode.Name = "tbBarcode"
        Me.tbBarcode.NumbersOnly = False
        Me.tbBarcode.Size = New System.Drawing.Size(219, 20)
        Me.tbBarcode.TabIndex = 4
        '
        'tbGoodCode
        '
        Me.tbGoodCode.BrowseButton = True
        Me.tbGoodCode.Cue = Nothing
        Me.tbGoodCode.EnableEmpty = False
        Me.tbGoodCode.IsOperational = False
        Me.tbGoodCode.Location = New System.Drawing.Point(105, 6)
        Me.tbGoodCode.Name = "tbGoodCode"
        Me.tbGoodCode.NumbersOnly = False
        Me.tbGoodCode.Size = New System.Drawing.Size(237, 20)
        Me.tbGoodCode.TabIndex = 0
        '
        'tbGoodName
        '
        Me.tbGoodName.BrowseButton = True
        Me.tbGoodName.Cue = Nothing
        Me.tbGoodName.EnableEmpty = False
        Me.tbGoodName.IsOperational = False
        Me.tbGoodName.Location = New System.Drawing.Point(105, 30)
        Me.tbGoodName.Name = "tbGoodName"
        Me.tbGoodName.NumbersOnly = False
        Me.tbGoodName.Size = New System.Drawing.Size(237, 20)
        Me.tbGoodName.TabIndex = 1
        '
        'chbGoodsGroup
        '
        Me.chbGoodsGroup.Checked = True
        Me.chbGoodsGroup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbGoodsGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbGoodsGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbGoodsGroup.Location = New System.Drawing.Point(327, 54)
        Me.chbGoodsGroup.Name = "chbGoodsGroup"
        Me.chbGoodsGroup.Size = New System.Drawing.Size(15, 18)
        Me.chbGoodsGroup.TabIndex = 3
        Me.chbGoodsGroup.Text = "NOT TRANSLATED"
        '
        'chbCatalog
        '
        Me.chbCatalog.Checked = True
        Me.chbCatalog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbCatalog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbCatalog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbCatalog.Location = New System.Drawing.Point(327, 102)
        Me.chbCatalog.Name = "chbCatalog"
        Me.chbCatalog.Size = New System.Drawing.Size(15, 18)
        Me.chbCatalog.TabIndex = 7
        Me.chbCatalog.Text = "NOT TRANSLATED"
        '
        'chbBarcode
        '
        Me.chbBarcode.Checked = True
        Me.chbBarcode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbBarcode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbBarcode.Location = New System.Drawing.Point(327, 78)
        Me.chbBarcode.Name = "chbBarcode"
        Me.chbBarcode.Size = New System.Drawing.Size(15, 18)
        Me.chbBarcode.TabIndex = 5
        Me.chbBarcode.Text = "NOT TRANSLATED"
        '
        'lblGroup
        '
        Me.lblGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGroup.Location = New System.Drawing.Point(3, 57)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(96, 16)
        Me.lblGroup.TabIndex = 198
        Me.lblGroup.Text = "NOT TRANSLATED"
        '
        'lblSort
        '
        Me.lblSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSort.Location = New System.Drawing.Point(3, 417)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(96, 16)
        Me.lblSort.TabIndex = 197
        Me.lblSort.Text = "NOT TRANSLATED"
        '
        'lblGoodType
        '
        Me.lblGoodType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblGoodType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodType.Location = New System.Drawing.Point(3, 345)
        Me.lblGoodType.Name = "lblGoodType"
        Me.lblGoodType.Size = New System.Drawing.Size(104, 16)
        Me.lblGoodType.TabIndex = 448
        Me.lblGoodType.Text = "NOT TRANSLATED"
        Me.lblGoodType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblQtty
        '
        Me.lblQtty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblQtty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQtty.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblQtty.Location = New System.Drawing.Point(3, 297)
        Me.lblQtty.Name = "lblQtty"
        Me.lblQtty.Size = New System.Drawing.Size(96, 16)
        Me.lblQtty.TabIndex = 195
        Me.lblQtty.Text = "NOT TRANSLATED"
        '
        'lblCatalog
        '
        Me.lblCatalog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCatalog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCatalog.Location = New System.Drawing.Point(3, 105)
        Me.lblCatalog.Name = "lblCatalog"
        Me.lblCatalog.Size = New System.Drawing.Size(96, 16)
        Me.lblCatalog.TabIndex = 194
        Me.lblCatalog.Text = "NOT TRANSLATED"
        '
        'lblBarcode
        '
        Me.lblBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBarcode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBarcode.Location = New System.Drawing.Point(3, 81)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(96, 16)
        Me.lblBarcode.TabIndex = 193
        Me.lblBarcode.Text = "NOT TRANSLATED"
        '
        'lblGoodCode
        '
        Me.lblGoodCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodCode.Location = New System.Drawing.Point(3, 0)
        Me.lblGoodCode.Name = "lblGoodCode"
        Me.lblGoodCode.Size = New System.Drawing.Size(96, 28)
        Me.lblGoodCode.TabIndex = 449
        Me.lblGoodCode.Text = "NOT TRANSLATED"
        Me.lblGoodCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGoodName
        '
        Me.lblGoodName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodName.Location = New System.Drawing.Point(3, 26)
        Me.lblGoodName.Name = "lblGoodName"
        Me.lblGoodName.Size = New System.Drawing.Size(96, 28)
        Me.lblGoodName.TabIndex = 450
        Me.lblGoodName.Text = "NOT TRANSLATED"
        Me.lblGoodName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbQtty
        '
        Me.cbQtty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbQtty.BackColor = System.Drawing.SystemColors.Window
        Me.cbQtty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbQtty.ItemHeight = 13
        Me.cbQtty.Location = New System.Drawing.Point(105, 294)
        Me.cbQtty.Name = "cbQtty"
        Me.cbQtty.Size = New System.Drawing.Size(94, 21)
        Me.cbQtty.TabIndex = 21
        '
        'cbGoodType
        '
        Me.cbGoodType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbGoodType.BackColor = System.Drawing.SystemColors.Window
        Me.cbGoodType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGoodType.ItemHeight = 13
        Me.cbGoodType.Location = New System.Drawing.Point(105, 342)
        Me.cbGoodType.Name = "cbGoodType"
        Me.cbGoodType.Size = New System.Drawing.Size(237, 21)
        Me.cbGoodType.TabIndex = 24
        '
        'cbReportType
        '
        Me.cbReportType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbReportType.BackColor = System.Drawing.SystemColors.Window
        Me.cbReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbReportType.ItemHeight = 13
        Me.cbReportType.Location = New System.Drawing.Point(105, 366)
        Me.cbReportType.Name = "cbReportType"
        Me.cbReportType.Size = New System.Drawing.Size(237, 21)
        Me.cbReportType.TabIndex = 25
        '
        'cbSort
        '
        Me.cbSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbSort.BackColor = System.Drawing.SystemColors.Window
        Me.cbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSort.ItemHeight = 13
        Me.cbSort.Location = New System.Drawing.Point(105, 414)
        Me.cbSort.Name = "cbSort"
        Me.cbSort.Size = New System.Drawing.Size(237, 21)
        Me.cbSort.TabIndex = 26
        '
        'lblSQLObject
        '
        Me.lblSQLObject.AutoSize = True
        Me.lblSQLObject.Location = New System.Drawing.Point(355, 242)
        Me.lblSQLObject.Name = "lblSQLObject"
        Me.lblSQLObject.Size = New System.Drawing.Size(105, 13)
        Me.lblSQLObject.TabIndex = 202
        Me.lblSQLObject.Text = "NOT TRANSLATED"
        Me.lblSQLObject.Visible = False
        '
        'lblObjectID
        '
        Me.lblObjectID.AutoSize = True
        Me.lblObjectID.Location = New System.Drawing.Point(380, 223)
        Me.lblObjectID.Name = "lblObjectID"
        Me.lblObjectID.Size = New System.Drawing.Size(105, 13)
        Me.lblObjectID.TabIndex = 203
        Me.lblObjectID.Text = "NOT TRANSLATED"
        Me.lblObjectID.Visible = False
        '
        'cbPriceGroup
        '
        Me.cbPriceGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbPriceGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cbPriceGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPriceGroup.ItemHeight = 13
        Me.cbPriceGroup.Location = New System.Drawing.Point(105, 318)
        Me.cbPriceGroup.Name = "cbPriceGroup"
        Me.cbPriceGroup.Size = New System.Drawing.Size(237, 21)
        Me.cbPriceGroup.TabIndex = 23
        '
        'lblPriceGroup
        '
        Me.lblPriceGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPriceGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPriceGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPriceGroup.Location = New System.Drawing.Point(3, 321)
        Me.lblPriceGroup.Name = "lblPriceGroup"
        Me.lblPriceGroup.Size = New System.Drawing.Size(96, 16)
        Me.lblPriceGroup.TabIndex = 205
        Me.lblPriceGroup.Text = "NOT TRANSLATED"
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
        Me.pnlLots.Location = New System.Drawing.Point(0, 126)
        Me.pnlLots.Name = "pnlLots"
        Me.pnlLots.Size = New System.Drawing.Size(345, 119)
        Me.pnlLots.TabIndex = 445
        '
        'lblBestBeforeSlash
        '
        Me.lblBestBeforeSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBestBeforeSlash.Location = New System.Drawing.Point(208, 72)
        Me.lblBestBeforeSlash.Name = "lblBestBeforeSlash"
        Me.lblBestBeforeSlash.Size = New System.Drawing.Size(12, 15)
        Me.lblBestBeforeSlash.TabIndex = 442
        Me.lblBestBeforeSlash.Text = "NOT TRANSLATED"
        '
        'lblProductionDateSlash
        '
        Me.lblProductionDateSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProductionDateSlash.Location = New System.Drawing.Point(208, 48)
        Me.lblProductionDateSlash.Name = "lblProductionDateSlash"
        Me.lblProductionDateSlash.Size = New System.Drawing.Size(12, 15)
        Me.lblProductionDateSlash.TabIndex = 441
        Me.lblProductionDateSlash.Text = "NOT TRANSLATED"
        '
        'chbEndDate
        '
        Me.chbEndDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbEndDate.Location = New System.Drawing.Point(327, 73)
        Me.chbEndDate.Name = "chbEndDate"
        Me.chbEndDate.Size = New System.Drawing.Size(15, 18)
        Me.chbEndDate.TabIndex = 17
        Me.chbEndDate.Text = "NOT TRANSLATED"
        Me.chbEndDate.UseVisualStyleBackColor = True
        '
        'chbProductionDate
        '
        Me.chbProductionDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbProductionDate.Location = New System.Drawing.Point(327, 49)
        Me.chbProductionDate.Name = "chbProductionDate"
        Me.chbProductionDate.Size = New System.Drawing.Size(15, 18)
        Me.chbProductionDate.TabIndex = 14
        Me.chbProductionDate.Text = "NOT TRANSLATED"
        Me.chbProductionDate.UseVisualStyleBackColor = True
        '
        'chbLocation
        '
        Me.chbLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbLocation.Location = New System.Drawing.Point(327, 97)
        Me.chbLocation.Name = "chbLocation"
        Me.chbLocation.Size = New System.Drawing.Size(15, 18)
        Me.chbLocation.TabIndex = 19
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
        Me.tbLocation.TabIndex = 18
        '
        'lblLotLocation
        '
        Me.lblLotLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLotLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLotLocation.Location = New System.Drawing.Point(5, 99)
        Me.lblLotLocation.Name = "lblLotLocation"
        Me.lblLotLocation.Size = New System.Drawing.Size(103, 13)
        Me.lblLotLocation.TabIndex = 440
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
        Me.tbEndDateTo.TabIndex = 16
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
        Me.tbEndDateFrom.TabIndex = 15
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
        Me.tbProductionDateTo.TabIndex = 13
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
        Me.tbProductionDateFrom.TabIndex = 12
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
        Me.lblProductionDate.Text = "NOT TRANSLATED"
        '
        'chbSerial
        '
        Me.chbSerial.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbSerial.Location = New System.Drawing.Point(327, 25)
        Me.chbSerial.Name = "chbSerial"
        Me.chbSerial.Size = New System.Drawing.Size(15, 18)
        Me.chbSerial.TabIndex = 11
        Me.chbSerial.Text = "NOT TRANSLATED"
        Me.chbSerial.UseVisualStyleBackColor = True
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
        Me.lblSerial.TabIndex = 437
        Me.lblSerial.Text = "NOT TRANSLATED"
        '
        'chbLot
        '
        Me.chbLot.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbLot.Location = New System.Drawing.Point(327, 1)
        Me.chbLot.Name = "chbLot"
        Me.chbLot.Size = New System.Drawing.Size(15, 18)
        Me.chbLot.TabIndex = 9
        Me.chbLot.Text = "NOT TRANSLATED"
        Me.chbLot.UseVisualStyleBackColor = True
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
        Me.tbLot.TabIndex = 8
        '
        'lblLot
        '
        Me.lblLot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLot.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLot.Location = New System.Drawing.Point(5, 3)
        Me.lblLot.Name = "lblLot"
        Me.lblLot.Size = New System.Drawing.Size(91, 13)
        Me.lblLot.TabIndex = 436
        Me.lblLot.Text = "NOT TRANSLATED"
        '
        'lblState
        '
        Me.lblState.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblState.Location = New System.Drawing.Point(3, 393)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(96, 18)
        Me.lblState.TabIndex = 447
        Me.lblState.Text = "NOT TRANSLATED"
        '
        'cmbStatus
        '
        Me.cmbStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbStatus.BackColor = System.Drawing.SystemColors.Window
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.ItemHeight = 13
        Me.cmbStatus.Location = New System.Drawing.Point(105, 390)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(237, 21)
        Me.cmbStatus.TabIndex = 451
        '
        'tbObjectsGroup
        '
        Me.tbObjectsGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbObjectsGroup.BrowseButton = True
        Me.tbObjectsGroup.Cue = Nothing
        Me.tbObjectsGroup.EnableEmpty = False
        Me.tbObjectsGroup.IsOperational = False
        Me.tbObjectsGroup.Location = New System.Drawing.Point(105, 271)
        Me.tbObjectsGroup.Name = "tbObjectsGroup"
        Me.tbObjectsGroup.NumbersOnly = False
        Me.tbObjectsGroup.Size = New System.Drawing.Size(237, 20)
        Me.tbObjectsGroup.TabIndex = 452
        '
        'cbObjectsGroup
        '
        Me.cbObjectsGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbObjectsGroup.Checked = True
        Me.cbObjectsGroup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbObjectsGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbObjectsGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbObjectsGroup.Location = New System.Drawing.Point(349, 271)
        Me.cbObjectsGroup.Name = "cbObjectsGroup"
        Me.cbObjectsGroup.Size = New System.Drawing.Size(15, 18)
        Me.cbObjectsGroup.TabIndex = 453
        Me.cbObjectsGroup.Text = "NOT TRANSLATED"
        Me.cbObjectsGroup.Visible = False
        '
        'lblObjectsGroup
        '
        Me.lblObjectsGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblObjectsGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObjectsGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObjectsGroup.Location = New System.Drawing.Point(3, 274)
        Me.lblObjectsGroup.Name = "lblObjectsGroup"
        Me.lblObjectsGroup.Size = New System.Drawing.Size(96, 16)
        Me.lblObjectsGroup.TabIndex = 454
        Me.lblObjectsGroup.Text = "NOT TRANSLATED"
        '
        'lblObject
        '
        Me.lblObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObject.Location = New System.Drawing.Point(3, 250)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(96, 16)
        Me.lblObject.TabIndex = 199
        Me.lblObject.Text = "NOT TRANSLATED"
        '
        'cbObject
        '
        Me.cbObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbObject.BackColor = System.Drawing.SystemColors.Window
        Me.cbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbObject.ItemHeight = 13
        Me.cbObject.Location = New System.Drawing.Point(105, 247)
        Me.cbObject.Name = "cbObject"
        Me.cbObject.Size = New System.Drawing.Size(237, 21)
        Me.cbObject.TabIndex = 20
        '
        'GoodsQuantity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 438)
        Me.Controls.Add(Me.tbObjectsGroup)
        Me.Controls.Add(Me.cbObjectsGroup)
        Me.Controls.Add(Me.lblObjectsGroup)
        Me.Controls.Add(Me.cmbStatus)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.pnlLots)
        Me.Controls.Add(Me.lblPriceGroup)
        Me.Controls.Add(Me.cbPriceGroup)
        Me.Controls.Add(Me.cbObject)
        Me.Controls.Add(Me.lblObjectID)
        Me.Controls.Add(Me.lblSQLObject)
        Me.Controls.Add(Me.cbSort)
        Me.Controls.Add(Me.cbReportType)
        Me.Controls.Add(Me.cbGoodType)
        Me.Controls.Add(Me.cbQtty)
        Me.Controls.Add(Me.lblReportType)
        Me.Controls.Add(Me.tbGoodsGroup)
        Me.Controls.Add(Me.tbQtty)
        Me.Controls.Add(Me.tbCatalog)
        Me.Controls.Add(Me.tbBarcode)
        Me.Controls.Add(Me.tbGoodCode)
        Me.Controls.Add(Me.tbGoodName)
        Me.Controls.Add(Me.chbGoodsGroup)
        Me.Controls.Add(Me.chbCatalog)
        Me.Controls.Add(Me.chbBarcode)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.lblGoodType)
        Me.Controls.Add(Me.lblQtty)
        Me.Controls.Add(Me.lblCatalog)
        Me.Controls.Add(Me.lblBarcode)
        Me.Controls.Add(Me.lblGoodCode)
        Me.Controls.Add(Me.lblGoodName)
        Me.Name = "GoodsQuantity"
        Me.Text = "NOT TRANSLATED"
        Me.Controls.SetChildIndex(Me.lblGoodName, 0)
        Me.Controls.SetChildIndex(Me.lblGoodCode, 0)
        Me.Controls.SetChildIndex(Me.lblBarcode, 0)
        Me.Controls.SetChildIndex(Me.lblCatalog, 0)
        Me.Controls.SetChildIndex(Me.lblQtty, 0)
        Me.Controls.SetChildIndex(Me.lblGoodType, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.lblGroup, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.chbBarcode, 0)
        Me.Controls.SetChildIndex(Me.chbCatalog, 0)
        Me.Controls.SetChildIndex(Me.chbGoodsGroup, 0)
        Me.Controls.SetChildIndex(Me.tbGoodName, 0)
        Me.Controls.SetChildIndex(Me.tbGoodCode, 0)
        Me.Controls.SetChildIndex(Me.tbBarcode, 0)
        Me.Controls.SetChildIndex(Me.tbCatalog, 0)
        Me.Controls.SetChildIndex(Me.tbQtty, 0)
        Me.Controls.SetChildIndex(Me.tbGoodsGroup, 0)
        Me.Controls.SetChildIndex(Me.lblReportType, 0)
        Me.Controls.SetChildIndex(Me.cbQtty, 0)
        Me.Controls.SetChildIndex(Me.cbGoodType, 0)
        Me.Controls.SetChildIndex(Me.cbReportType, 0)
        Me.Controls.SetChildIndex(Me.cbSort, 0)
        Me.Controls.SetChildIndex(Me.lblSQLObject, 0)
        Me.Controls.SetChildIndex(Me.lblObjectID, 0)
        Me.Controls.SetChildIndex(Me.cbObject, 0)
        Me.Controls.SetChildIndex(Me.cbPriceGroup, 0)
        Me.Controls.SetChildIndex(Me.lblPriceGroup, 0)
        Me.Controls.SetChildIndex(Me.pnlLots, 0)
        Me.Controls.SetChildIndex(Me.lblState, 0)
        Me.Controls.SetChildIndex(Me.cmbStatus, 0)
        Me.Controls.SetChildIndex(Me.lblObjectsGroup, 0)
        Me.Controls.SetChildIndex(Me.cbObjectsGroup, 0)
        Me.Controls.SetChildIndex(Me.tbObjectsGroup, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.pnlLots.ResumeLayout(False)
        Me.pnlLots.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblReportType As MILabel
    Friend WithEvents tbGoodsGroup As MITextBox
    Friend WithEvents tbQtty As MITextBox
    Friend WithEvents tbCatalog As MITextBox
    Friend WithEvents tbBarcode As MITextBox
    Friend WithEvents tbGoodCode As MITextBox
    Friend WithEvents tbGoodName As MITextBox
    Friend WithEvents chbGoodsGroup As MICheckBox
    Friend WithEvents chbCatalog As MICheckBox
    Friend WithEvents chbBarcode As MICheckBox
    Friend WithEvents lblGroup As MILabel
    Friend WithEvents lblSort As MILabel
    Friend WithEvents lblGoodType As MILabel
    Friend WithEvents lblQtty As MILabel
    Friend WithEvents lblCatalog As MILabel
    Friend WithEvents lblBarcode As MILabel
    Friend WithEvents lblGoodCode As MILabel
    Friend WithEvents lblGoodName As MILabel
    Friend WithEvents cbQtty As MIComboBox
    Friend WithEvents cbGoodType As MIComboBox
    Friend WithEvents cbReportType As MIComboBox
    Friend WithEvents cbSort As MIComboBox
    Friend WithEvents lblSQLObject As MILabel
    Friend WithEvents lblObjectID As MILabel
    Friend WithEvents cbPriceGroup As MIComboBox
    Friend WithEvents lblPriceGroup As MILabel
    Friend WithEvents pnlLots As MIPanel
    Friend WithEvents lblBestBeforeSlash As MILabel
    Friend WithEvents lblProductionDateSlash As MILabel
    Friend WithEvents chbEndDate As MICheckBox
    Friend WithEvents chbProductionDate As MICheckBox
    Friend WithEvents chbLocation As MICheckBox
    Friend WithEvents tbLocation As MITextBox
    Friend WithEvents lblLotLocation As MILabel
    Friend WithEvents tbEndDateTo As MITextBox
    Friend WithEvents tbEndDateFrom As MITextBox
    Friend WithEvents lblEndDate As MILabel
    Friend WithEvents tbProductionDateTo As MITextBox
    Friend WithEvents tbProductionDateFrom As MITextBox
    Friend WithEvents lblProductionDate As MILabel
    Friend WithEvents chbSerial As MICheckBox
    Friend WithEvents tbSerial As MITextBox
    Friend WithEvents lblSerial As MILabel
    Friend WithEvents chbLot As MICheckBox
    Friend WithEvents tbLot As MITextBox
    Friend WithEvents lblLot As MILabel
    Friend WithEvents lblState As MILabel
    Friend WithEvents cmbStatus As MIComboBox
    Friend WithEvents tbObjectsGroup As MITextBox
    Friend WithEvents cbObjectsGroup As MICheckBox
    Friend WithEvents lblObjectsGroup As MILabel
    Friend WithEvents lblObject As MILabel
    Friend WithEvents cbObject As MIComboBox
End Class
