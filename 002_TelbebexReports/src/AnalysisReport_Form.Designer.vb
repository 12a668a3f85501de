<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnalysisReport_Form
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
        Me.lblSort = New Telbebex.Controls.MILabel()
        Me.lblUser = New Telbebex.Controls.MILabel()
        Me.lblPartner = New Telbebex.Controls.MILabel()
        Me.lblCatalog = New Telbebex.Controls.MILabel()
        Me.lblBarcode = New Telbebex.Controls.MILabel()
        Me.lblGoodName = New Telbebex.Controls.MILabel()
        Me.lblGoodCode = New Telbebex.Controls.MILabel()
        Me.lblDate = New Telbebex.Controls.MILabel()
        Me.chbCatalog = New Telbebex.Controls.MICheckBox()
        Me.tbCatalog = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbBarcode = New Telbebex.Controls.MICheckBox()
        Me.tbBarCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGood = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGoodCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbPartner = New Telbebex.Controls.MICheckBox()
        Me.tbPartner = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbUser = New Telbebex.Controls.MICheckBox()
        Me.tbUser = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbObject = New Telbebex.Controls.MICheckBox()
        Me.cmbReportType = New Telbebex.Controls.MIComboBox()
        Me.cmbSort = New Telbebex.Controls.MIComboBox()
        Me.cmbObject = New Telbebex.Controls.MIComboBox()
        Me.chbDate = New Telbebex.Controls.MICheckBox()
        Me.lblObject = New Telbebex.Controls.MILabel()
        Me.lblDateSlash = New Telbebex.Controls.MILabel()
        Me.chbGood = New Telbebex.Controls.MICheckBox()
        Me.chbGoodCode = New Telbebex.Controls.MICheckBox()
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
        Me.chbPartnerGroup = New Telbebex.Controls.MICheckBox()
        Me.tbPartnerGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblPartnerGroup = New Telbebex.Controls.MILabel()
        Me.pnlLots.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.btnClear.Text = "Изчистване"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.btnCancel.Text = "Отказ"
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.btnOK.Text = "ОК"
        '
        'lblReportType
        '
        Me.lblReportType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblReportType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReportType.Location = New System.Drawing.Point(3, 345)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(100, 16)
        Me.lblReportType.TabIndex = 161
        Me.lblReportType.Text = "Тип справка"
        '
        'lblSort
        '
        Me.lblSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.Location = New System.Drawing.Point(3, 369)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(100, 16)
        Me.lblSort.TabIndex = 160
        Me.lblSort.Text = "Сортиране"
        '
        'lblUser
        '
        Me.lblUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.Location = New System.Drawing.Point(3, 321)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(100, 16)
        Me.lblUser.TabIndex = 157
        Me.lblUser.Text = "Потребител"
        '
        'lblPartner
        '
        Me.lblPartner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPartner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPartner.Location = New System.Drawing.Point(3, 249)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(100, 16)
        Me.lblPartner.TabIndex = 155
        Me.lblPartner.Text = "Партньор"
        '
        'lblCatalog
        '
        Me.lblCatalog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCatalog.Location = New System.Drawing.Point(3, 105)
        Me.lblCatalog.Name = "lblCatalog"
        Me.lblCatalog.Size = New System.Drawing.Size(100, 16)
        Me.lblCatalog.TabIndex = 152
        Me.lblCatalog.Text = "Каталог"
        '
        'lblBarcode
        '
        Me.lblBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBarcode.Location = New System.Drawing.Point(3, 81)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(100, 16)
        Me.lblBarcode.TabIndex = 151
        Me.lblBarcode.Text = "Баркод"
        '
        'lblGoodName
        '
        Me.lblGoodName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodName.Location = New System.Drawing.Point(3, 50)
        Me.lblGoodName.Name = "lblGoodName"
        Me.lblGoodName.Size = New System.Drawing.Size(104, 28)
        Me.lblGoodName.TabIndex = 449
        Me.lblGoodName.Text = "Име на стока"
        Me.lblGoodName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGoodCode
        '
        Me.lblGoodCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodCode.Location = New System.Drawing.Point(3, 26)
        Me.lblGoodCode.Name = "lblGoodCode"
        Me.lblGoodCode.Size = New System.Drawing.Size(104, 28)
        Me.lblGoodCode.TabIndex = 450
        Me.lblGoodCode.Text = "Код на стока"
        Me.lblGoodCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(3, 9)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(100, 16)
        Me.lblDate.TabIndex = 148
        Me.lblDate.Text = "Дата"
        '
        'chbCatalog
        '
        Me.chbCatalog.Location = New System.Drawing.Point(327, 102)
        Me.chbCatalog.Name = "chbCatalog"
        Me.chbCatalog.Size = New System.Drawing.Size(18, 18)
        Me.chbCatalog.TabIndex = 10
        Me.chbCatalog.UseVisualStyleBackColor = True
        '
        'tbCatalog
        '
        Me.tbCatalog.BrowseButton = False
        Me.tbCatalog.EnableEmpty = True
        Me.tbCatalog.IsOperational = False
        Me.tbCatalog.Location = New System.Drawing.Point(105, 102)
        Me.tbCatalog.Name = "tbCatalog"
        Me.tbCatalog.NumbersOnly = False
        Me.tbCatalog.Size = New System.Drawing.Size(220, 20)
        Me.tbCatalog.TabIndex = 5
        '
        'chbBarcode
        '
        Me.chbBarcode.Location = New System.Drawing.Point(327, 78)
        Me.chbBarcode.Name = "chbBarcode"
        Me.chbBarcode.Size = New System.Drawing.Size(18, 18)
        Me.chbBarcode.TabIndex = 448
        Me.chbBarcode.UseVisualStyleBackColor = True
        '
        'tbBarCode
        '
        Me.tbBarCode.BrowseButton = False
        Me.tbBarCode.EnableEmpty = True
        Me.tbBarCode.IsOperational = False
        Me.tbBarCode.Location = New System.Drawing.Point(105, 78)
        Me.tbBarCode.Name = "tbBarCode"
        Me.tbBarCode.NumbersOnly = False
        Me.tbBarCode.Size = New System.Drawing.Size(220, 20)
        Me.tbBarCode.TabIndex = 4
        '
        'tbGood
        '
        Me.tbGood.BrowseButton = True
        Me.tbGood.EnableEmpty = True
        Me.tbGood.IsOperational = False
        Me.tbGood.Location = New System.Drawing.Point(105, 54)
        Me.tbGood.Name = "tbGood"
        Me.tbGood.NumbersOnly = False
        Me.tbGood.Size = New System.Drawing.Size(220, 20)
        Me.tbGood.TabIndex = 3
        '
        'tbGoodCode
        '
        Me.tbGoodCode.BrowseButton = True
        Me.tbGoodCode.EnableEmpty = True
        Me.tbGoodCode.IsOperational = False
        Me.tbGoodCode.Location = New System.Drawing.Point(105, 30)
        Me.tbGoodCode.Name = "tbGoodCode"
        Me.tbGoodCode.NumbersOnly = True
        Me.tbGoodCode.Size = New System.Drawing.Size(220, 20)
        Me.tbGoodCode.TabIndex = 2
        '
        'tbDateTo
        '
        Me.tbDateTo.BrowseButton = True
        Me.tbDateTo.EnableEmpty = False
        Me.tbDateTo.IsOperational = False
        Me.tbDateTo.Location = New System.Drawing.Point(223, 6)
        Me.tbDateTo.Name = "tbDateTo"
        Me.tbDateTo.NumbersOnly = False
        Me.tbDateTo.Size = New System.Drawing.Size(102, 20)
        Me.tbDateTo.TabIndex = 1
        Me.tbDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDateFrom
        '
        Me.tbDateFrom.BrowseButton = True
        Me.tbDateFrom.EnableEmpty = False
        Me.tbDateFrom.IsOperational = False
        Me.tbDateFrom.Location = New System.Drawing.Point(105, 6)
        Me.tbDateFrom.Name = "tbDateFrom"
        Me.tbDateFrom.NumbersOnly = False
        Me.tbDateFrom.Size = New System.Drawing.Size(102, 20)
        Me.tbDateFrom.TabIndex = 0
        Me.tbDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chbPartner
        '
        Me.chbPartner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbPartner.Location = New System.Drawing.Point(327, 246)
        Me.chbPartner.Name = "chbPartner"
        Me.chbPartner.Size = New System.Drawing.Size(18, 18)
        Me.chbPartner.TabIndex = 447
        Me.chbPartner.UseVisualStyleBackColor = True
        '
        'tbPartner
        '
        Me.tbPartner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbPartner.BrowseButton = True
        Me.tbPartner.EnableEmpty = True
        Me.tbPartner.IsOperational = False
        Me.tbPartner.Location = New System.Drawing.Point(105, 246)
        Me.tbPartner.Name = "tbPartner"
        Me.tbPartner.NumbersOnly = False
        Me.tbPartner.Size = New System.Drawing.Size(220, 20)
        Me.tbPartner.TabIndex = 13
        '
        'chbUser
        '
        Me.chbUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbUser.Location = New System.Drawing.Point(327, 318)
        Me.chbUser.Name = "chbUser"
        Me.chbUser.Size = New System.Drawing.Size(18, 18)
        Me.chbUser.TabIndex = 446
        Me.chbUser.UseVisualStyleBackColor = True
        '
        'tbUser
        '
        Me.tbUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbUser.BrowseButton = True
        Me.tbUser.EnableEmpty = True
        Me.tbUser.IsOperational = False
        Me.tbUser.Location = New System.Drawing.Point(105, 318)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.NumbersOnly = False
        Me.tbUser.Size = New System.Drawing.Size(220, 20)
        Me.tbUser.TabIndex = 15
        '
        'chbObject
        '
        Me.chbObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbObject.Location = New System.Drawing.Point(327, 294)
        Me.chbObject.Name = "chbObject"
        Me.chbObject.Size = New System.Drawing.Size(18, 18)
        Me.chbObject.TabIndex = 445
        Me.chbObject.UseVisualStyleBackColor = True
        '
        'cmbReportType
        '
        Me.cmbReportType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbReportType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportType.ItemHeight = 13
        Me.cmbReportType.Location = New System.Drawing.Point(105, 342)
        Me.cmbReportType.Name = "cmbReportType"
        Me.cmbReportType.Size = New System.Drawing.Size(238, 21)
        Me.cmbReportType.TabIndex = 16
        '
        'cmbSort
        '
        Me.cmbSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbSort.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.ItemHeight = 13
        Me.cmbSort.Location = New System.Drawing.Point(105, 366)
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.Size = New System.Drawing.Size(238, 21)
        Me.cmbSort.TabIndex = 17
        '
        'cmbObject
        '
        Me.cmbObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbObject.BackColor = System.Drawing.SystemColors.Window
        Me.cmbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObject.ItemHeight = 13
        Me.cmbObject.Location = New System.Drawing.Point(105, 294)
        Me.cmbObject.Name = "cmbObject"
        Me.cmbObject.Size = New System.Drawing.Size(220, 21)
        Me.cmbObject.TabIndex = 14
        '
        'chbDate
        '
        Me.chbDate.Location = New System.Drawing.Point(327, 6)
        Me.chbDate.Name = "chbDate"
        Me.chbDate.Size = New System.Drawing.Size(18, 18)
        Me.chbDate.TabIndex = 444
        Me.chbDate.UseVisualStyleBackColor = True
        '
        'lblObject
        '
        Me.lblObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObject.Location = New System.Drawing.Point(3, 297)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(100, 16)
        Me.lblObject.TabIndex = 403
        Me.lblObject.Text = "Обект"
        '
        'lblDateSlash
        '
        Me.lblDateSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDateSlash.Location = New System.Drawing.Point(208, 8)
        Me.lblDateSlash.Name = "lblDateSlash"
        Me.lblDateSlash.Size = New System.Drawing.Size(12, 15)
        Me.lblDateSlash.TabIndex = 443
        Me.lblDateSlash.Text = "--"
        '
        'chbGood
        '
        Me.chbGood.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbGood.Location = New System.Drawing.Point(327, 54)
        Me.chbGood.Name = "chbGood"
        Me.chbGood.Size = New System.Drawing.Size(18, 18)
        Me.chbGood.TabIndex = 106
        Me.chbGood.UseVisualStyleBackColor = True
        '
        'chbGoodCode
        '
        Me.chbGoodCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbGoodCode.Location = New System.Drawing.Point(327, 30)
        Me.chbGoodCode.Name = "chbGoodCode"
        Me.chbGoodCode.Size = New System.Drawing.Size(18, 18)
        Me.chbGoodCode.TabIndex = 107
        Me.chbGoodCode.UseVisualStyleBackColor = True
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
        Me.pnlLots.TabIndex = 11
        Me.pnlLots.Text = "NOT TRANSLATED"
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
        Me.chbEndDate.TabIndex = 21
        Me.chbEndDate.UseVisualStyleBackColor = True
        '
        'chbProductionDate
        '
        Me.chbProductionDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbProductionDate.Location = New System.Drawing.Point(327, 49)
        Me.chbProductionDate.Name = "chbProductionDate"
        Me.chbProductionDate.Size = New System.Drawing.Size(15, 18)
        Me.chbProductionDate.TabIndex = 443
        Me.chbProductionDate.UseVisualStyleBackColor = True
        '
        'chbLocation
        '
        Me.chbLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbLocation.Location = New System.Drawing.Point(327, 97)
        Me.chbLocation.Name = "chbLocation"
        Me.chbLocation.Size = New System.Drawing.Size(15, 18)
        Me.chbLocation.TabIndex = 23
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
        Me.tbLocation.TabIndex = 12
        '
        'lblLotLocation
        '
        Me.lblLotLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLotLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLotLocation.Location = New System.Drawing.Point(5, 99)
        Me.lblLotLocation.Name = "lblLotLocation"
        Me.lblLotLocation.Size = New System.Drawing.Size(103, 13)
        Me.lblLotLocation.TabIndex = 440
        Me.lblLotLocation.Text = "Местоположение"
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
        Me.tbEndDateTo.TabIndex = 11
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
        Me.tbEndDateFrom.TabIndex = 10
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
        Me.tbProductionDateTo.TabIndex = 9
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
        Me.tbProductionDateFrom.TabIndex = 8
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
        Me.chbSerial.TabIndex = 15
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
        Me.tbSerial.TabIndex = 7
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
        Me.chbLot.TabIndex = 13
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
        Me.tbLot.TabIndex = 6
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
        'chbPartnerGroup
        '
        Me.chbPartnerGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbPartnerGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbPartnerGroup.Location = New System.Drawing.Point(327, 270)
        Me.chbPartnerGroup.Name = "chbPartnerGroup"
        Me.chbPartnerGroup.Size = New System.Drawing.Size(15, 18)
        Me.chbPartnerGroup.TabIndex = 452
        Me.chbPartnerGroup.UseVisualStyleBackColor = True
        '
        'tbPartnerGroup
        '
        Me.tbPartnerGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbPartnerGroup.BrowseButton = True
        Me.tbPartnerGroup.EnableEmpty = True
        Me.tbPartnerGroup.IsOperational = False
        Me.tbPartnerGroup.Location = New System.Drawing.Point(105, 270)
        Me.tbPartnerGroup.Name = "tbPartnerGroup"
        Me.tbPartnerGroup.NumbersOnly = False
        Me.tbPartnerGroup.Size = New System.Drawing.Size(220, 20)
        Me.tbPartnerGroup.TabIndex = 451
        '
        'lblPartnerGroup
        '
        Me.lblPartnerGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPartnerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPartnerGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPartnerGroup.Location = New System.Drawing.Point(3, 273)
        Me.lblPartnerGroup.Name = "lblPartnerGroup"
        Me.lblPartnerGroup.Size = New System.Drawing.Size(91, 13)
        Me.lblPartnerGroup.TabIndex = 453
        Me.lblPartnerGroup.Text = "Група"
        '
        'AnalysisReport_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 395)
        Me.Controls.Add(Me.chbPartnerGroup)
        Me.Controls.Add(Me.tbPartnerGroup)
        Me.Controls.Add(Me.lblPartnerGroup)
        Me.Controls.Add(Me.pnlLots)
        Me.Controls.Add(Me.chbGood)
        Me.Controls.Add(Me.chbGoodCode)
        Me.Controls.Add(Me.lblDateSlash)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.chbDate)
        Me.Controls.Add(Me.cmbObject)
        Me.Controls.Add(Me.cmbSort)
        Me.Controls.Add(Me.cmbReportType)
        Me.Controls.Add(Me.chbObject)
        Me.Controls.Add(Me.chbUser)
        Me.Controls.Add(Me.tbUser)
        Me.Controls.Add(Me.chbPartner)
        Me.Controls.Add(Me.tbPartner)
        Me.Controls.Add(Me.chbCatalog)
        Me.Controls.Add(Me.tbCatalog)
        Me.Controls.Add(Me.chbBarcode)
        Me.Controls.Add(Me.tbBarCode)
        Me.Controls.Add(Me.tbGood)
        Me.Controls.Add(Me.tbGoodCode)
        Me.Controls.Add(Me.tbDateTo)
        Me.Controls.Add(Me.tbDateFrom)
        Me.Controls.Add(Me.lblReportType)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblPartner)
        Me.Controls.Add(Me.lblCatalog)
        Me.Controls.Add(Me.lblBarcode)
        Me.Controls.Add(Me.lblGoodName)
        Me.Controls.Add(Me.lblGoodCode)
        Me.Controls.Add(Me.lblDate)
        Me.Name = "AnalysisReport_Form"
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.lblGoodCode, 0)
        Me.Controls.SetChildIndex(Me.lblGoodName, 0)
        Me.Controls.SetChildIndex(Me.lblBarcode, 0)
        Me.Controls.SetChildIndex(Me.lblCatalog, 0)
        Me.Controls.SetChildIndex(Me.lblPartner, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.lblReportType, 0)
        Me.Controls.SetChildIndex(Me.tbDateFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDateTo, 0)
        Me.Controls.SetChildIndex(Me.tbGoodCode, 0)
        Me.Controls.SetChildIndex(Me.tbGood, 0)
        Me.Controls.SetChildIndex(Me.tbBarCode, 0)
        Me.Controls.SetChildIndex(Me.chbBarcode, 0)
        Me.Controls.SetChildIndex(Me.tbCatalog, 0)
        Me.Controls.SetChildIndex(Me.chbCatalog, 0)
        Me.Controls.SetChildIndex(Me.tbPartner, 0)
        Me.Controls.SetChildIndex(Me.chbPartner, 0)
        Me.Controls.SetChildIndex(Me.tbUser, 0)
        Me.Controls.SetChildIndex(Me.chbUser, 0)
        Me.Controls.SetChildIndex(Me.chbObject, 0)
        Me.Controls.SetChildIndex(Me.cmbReportType, 0)
        Me.Controls.SetChildIndex(Me.cmbSort, 0)
        Me.Controls.SetChildIndex(Me.cmbObject, 0)
        Me.Controls.SetChildIndex(Me.chbDate, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.lblDateSlash, 0)
        Me.Controls.SetChildIndex(Me.chbGoodCode, 0)
        Me.Controls.SetChildIndex(Me.chbGood, 0)
        Me.Controls.SetChildIndex(Me.pnlLots, 0)
        Me.Controls.SetChildIndex(Me.lblPartnerGroup, 0)
        Me.Controls.SetChildIndex(Me.tbPartnerGroup, 0)
        Me.Controls.SetChildIndex(Me.chbPartnerGroup, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.pnlLots.ResumeLayout(False)
        Me.pnlLots.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblReportType As Telbebex.Controls.MILabel
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents lblUser As Telbebex.Controls.MILabel
    Friend WithEvents lblPartner As Telbebex.Controls.MILabel
    Friend WithEvents lblCatalog As Telbebex.Controls.MILabel
    Friend WithEvents lblBarcode As Telbebex.Controls.MILabel
    Friend WithEvents lblGoodName As Telbebex.Controls.MILabel
    Friend WithEvents lblGoodCode As Telbebex.Controls.MILabel
    Friend WithEvents lblDate As Telbebex.Controls.MILabel
    Friend WithEvents chbCatalog As Telbebex.Controls.MICheckBox
    Friend WithEvents tbCatalog As Telbebex.Controls.MITextBox
    Friend WithEvents chbBarcode As Telbebex.Controls.MICheckBox
    Friend WithEvents tbBarCode As Telbebex.Controls.MITextBox
    Friend WithEvents tbGood As Telbebex.Controls.MITextBox
    Friend WithEvents tbGoodCode As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents chbPartner As Telbebex.Controls.MICheckBox
    Friend WithEvents tbPartner As Telbebex.Controls.MITextBox
    Friend WithEvents chbUser As Telbebex.Controls.MICheckBox
    Friend WithEvents tbUser As Telbebex.Controls.MITextBox
    Friend WithEvents chbObject As Telbebex.Controls.MICheckBox
    Friend WithEvents cmbReportType As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbObject As Telbebex.Controls.MIComboBox
    Friend WithEvents chbDate As Telbebex.Controls.MICheckBox
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents lblDateSlash As Telbebex.Controls.MILabel
    Friend WithEvents chbGood As Telbebex.Controls.MICheckBox
    Friend WithEvents chbGoodCode As Telbebex.Controls.MICheckBox
    Friend WithEvents pnlLots As Telbebex.Controls.MIPanel
    Friend WithEvents lblBestBeforeSlash As Telbebex.Controls.MILabel
    Friend WithEvents lblProductionDateSlash As Telbebex.Controls.MILabel
    Friend WithEvents chbEndDate As Telbebex.Controls.MICheckBox
    Friend WithEvents chbProductionDate As Telbebex.Controls.MICheckBox
    Friend WithEvents chbLocation As Telbebex.Controls.MICheckBox
    Friend WithEvents tbLocation As Telbebex.Controls.MITextBox
    Friend WithEvents lblLotLocation As Telbebex.Controls.MILabel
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
    Friend WithEvents chbPartnerGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents tbPartnerGroup As Telbebex.Controls.MITextBox
    Friend WithEvents lblPartnerGroup As Telbebex.Controls.MILabel
End Class
