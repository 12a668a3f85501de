<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsigmentFlowReport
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
        Me.components = New System.ComponentModel.Container
        Me.chbObjects = New Telbebex.Controls.MICheckBox
        Me.chbUsers = New Telbebex.Controls.MICheckBox
        Me.lblObject = New Telbebex.Controls.MILabel
        Me.tbQtty = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbCatalog = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbBarcode = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGoodCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbPartner = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbUserName = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGoodName = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblQtty = New Telbebex.Controls.MILabel
        Me.chbCatalog = New Telbebex.Controls.MICheckBox
        Me.chbBarcode = New Telbebex.Controls.MICheckBox
        Me.lblCatalog = New Telbebex.Controls.MILabel
        Me.lblBarcode = New Telbebex.Controls.MILabel
        Me.lblGoodCode = New Telbebex.Controls.MILabel
        Me.lblSort = New Telbebex.Controls.MILabel
        Me.chbByDate = New Telbebex.Controls.MICheckBox
        Me.chbByPartners = New Telbebex.Controls.MICheckBox
        Me.lblPartner = New Telbebex.Controls.MILabel
        Me.lblDate = New Telbebex.Controls.MILabel
        Me.lblUser = New Telbebex.Controls.MILabel
        Me.lblGoodName = New Telbebex.Controls.MILabel
        Me.cbQtty = New Telbebex.Controls.MIComboBox
        Me.cbSort = New Telbebex.Controls.MIComboBox
        Me.lblDateRangeGlyph = New Telbebex.Controls.MILabel
        Me.cbObjects = New Telbebex.Controls.MIComboBox
        Me.pnlLots = New Telbebex.Controls.MIPanel
        Me.lblBestBeforeSlash = New Telbebex.Controls.MILabel
        Me.lblProductionDateSlash = New Telbebex.Controls.MILabel
        Me.chbEndDate = New Telbebex.Controls.MICheckBox
        Me.chbProductionDate = New Telbebex.Controls.MICheckBox
        Me.chbLocation = New Telbebex.Controls.MICheckBox
        Me.tbLocation = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblLotLocation = New Telbebex.Controls.MILabel
        Me.tbEndDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbEndDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblEndDate = New Telbebex.Controls.MILabel
        Me.tbProductionDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbProductionDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblProductionDate = New Telbebex.Controls.MILabel
        Me.chbSerial = New Telbebex.Controls.MICheckBox
        Me.tbSerial = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblSerial = New Telbebex.Controls.MILabel
        Me.tbLot = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblLot = New Telbebex.Controls.MILabel
        Me.lblDocRangeGlyph = New Telbebex.Controls.MILabel
        Me.tbDocTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDocFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDocNumber = New Telbebex.Controls.MILabel
        Me.lblReportType = New Telbebex.Controls.MILabel
        Me.chbDocNumber = New Telbebex.Controls.MICheckBox
        Me.cmbReportType = New Telbebex.Controls.MIComboBox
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
        'chbObjects
        '
        Me.chbObjects.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbObjects.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbObjects.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbObjects.Location = New System.Drawing.Point(327, 319)
        Me.chbObjects.Name = "chbObjects"
        Me.chbObjects.Size = New System.Drawing.Size(15, 18)
        Me.chbObjects.TabIndex = 31
        '
        'chbUsers
        '
        Me.chbUsers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbUsers.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbUsers.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbUsers.Location = New System.Drawing.Point(327, 343)
        Me.chbUsers.Name = "chbUsers"
        Me.chbUsers.Size = New System.Drawing.Size(15, 18)
        Me.chbUsers.TabIndex = 32
        '
        'lblObject
        '
        Me.lblObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObject.Location = New System.Drawing.Point(4, 321)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(96, 16)
        Me.lblObject.TabIndex = 405
        Me.lblObject.Text = "Обект"
        '
        'tbQtty
        '
        Me.tbQtty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbQtty.BrowseButton = False
        Me.tbQtty.EnableEmpty = True
        Me.tbQtty.IsOperational = False
        Me.tbQtty.Location = New System.Drawing.Point(201, 270)
        Me.tbQtty.Name = "tbQtty"
        Me.tbQtty.NumbersOnly = True
        Me.tbQtty.Size = New System.Drawing.Size(141, 20)
        Me.tbQtty.TabIndex = 16
        '
        'tbCatalog
        '
        Me.tbCatalog.BrowseButton = False
        Me.tbCatalog.EnableEmpty = False
        Me.tbCatalog.IsOperational = False
        Me.tbCatalog.Location = New System.Drawing.Point(105, 126)
        Me.tbCatalog.Name = "tbCatalog"
        Me.tbCatalog.NumbersOnly = False
        Me.tbCatalog.Size = New System.Drawing.Size(220, 20)
        Me.tbCatalog.TabIndex = 7
        '
        'tbBarcode
        '
        Me.tbBarcode.BrowseButton = False
        Me.tbBarcode.EnableEmpty = False
        Me.tbBarcode.IsOperational = False
        Me.tbBarcode.Location = New System.Drawing.Point(105, 102)
        Me.tbBarcode.Name = "tbBarcode"
        Me.tbBarcode.NumbersOnly = False
        Me.tbBarcode.Size = New System.Drawing.Size(220, 20)
        Me.tbBarcode.TabIndex = 6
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
        'tbPartner
        '
        Me.tbPartner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbPartner.BrowseButton = True
        Me.tbPartner.EnableEmpty = False
        Me.tbPartner.IsOperational = False
        Me.tbPartner.Location = New System.Drawing.Point(105, 294)
        Me.tbPartner.Name = "tbPartner"
        Me.tbPartner.NumbersOnly = False
        Me.tbPartner.Size = New System.Drawing.Size(220, 20)
        Me.tbPartner.TabIndex = 17
        '
        'tbUserName
        '
        Me.tbUserName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbUserName.BrowseButton = True
        Me.tbUserName.EnableEmpty = False
        Me.tbUserName.IsOperational = False
        Me.tbUserName.Location = New System.Drawing.Point(105, 342)
        Me.tbUserName.Name = "tbUserName"
        Me.tbUserName.NumbersOnly = False
        Me.tbUserName.Size = New System.Drawing.Size(220, 20)
        Me.tbUserName.TabIndex = 19
        '
        'tbDateTo
        '
        Me.tbDateTo.BrowseButton = True
        Me.tbDateTo.EnableEmpty = False
        Me.tbDateTo.IsOperational = False
        Me.tbDateTo.Location = New System.Drawing.Point(222, 30)
        Me.tbDateTo.Name = "tbDateTo"
        Me.tbDateTo.NumbersOnly = False
        Me.tbDateTo.Size = New System.Drawing.Size(102, 20)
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
        Me.tbDateFrom.Size = New System.Drawing.Size(102, 20)
        Me.tbDateFrom.TabIndex = 2
        Me.tbDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbGoodName
        '
        Me.tbGoodName.BrowseButton = True
        Me.tbGoodName.EnableEmpty = False
        Me.tbGoodName.IsOperational = False
        Me.tbGoodName.Location = New System.Drawing.Point(105, 78)
        Me.tbGoodName.Name = "tbGoodName"
        Me.tbGoodName.NumbersOnly = False
        Me.tbGoodName.Size = New System.Drawing.Size(237, 20)
        Me.tbGoodName.TabIndex = 5
        '
        'lblQtty
        '
        Me.lblQtty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblQtty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQtty.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblQtty.Location = New System.Drawing.Point(4, 273)
        Me.lblQtty.Name = "lblQtty"
        Me.lblQtty.Size = New System.Drawing.Size(96, 16)
        Me.lblQtty.TabIndex = 404
        Me.lblQtty.Text = "Количество"
        '
        'chbCatalog
        '
        Me.chbCatalog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbCatalog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbCatalog.Location = New System.Drawing.Point(327, 127)
        Me.chbCatalog.Name = "chbCatalog"
        Me.chbCatalog.Size = New System.Drawing.Size(15, 18)
        Me.chbCatalog.TabIndex = 25
        '
        'chbBarcode
        '
        Me.chbBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbBarcode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbBarcode.Location = New System.Drawing.Point(327, 103)
        Me.chbBarcode.Name = "chbBarcode"
        Me.chbBarcode.Size = New System.Drawing.Size(15, 18)
        Me.chbBarcode.TabIndex = 24
        '
        'lblCatalog
        '
        Me.lblCatalog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCatalog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCatalog.Location = New System.Drawing.Point(4, 129)
        Me.lblCatalog.Name = "lblCatalog"
        Me.lblCatalog.Size = New System.Drawing.Size(96, 16)
        Me.lblCatalog.TabIndex = 403
        Me.lblCatalog.Text = "Каталог"
        '
        'lblBarcode
        '
        Me.lblBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBarcode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBarcode.Location = New System.Drawing.Point(4, 105)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(96, 16)
        Me.lblBarcode.TabIndex = 402
        Me.lblBarcode.Text = "Баркод"
        '
        'lblGoodCode
        '
        Me.lblGoodCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodCode.Location = New System.Drawing.Point(4, 48)
        Me.lblGoodCode.Name = "lblGoodCode"
        Me.lblGoodCode.Size = New System.Drawing.Size(104, 24)
        Me.lblGoodCode.TabIndex = 417
        Me.lblGoodCode.Text = "Код на стока"
        Me.lblGoodCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSort
        '
        Me.lblSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSort.Location = New System.Drawing.Point(4, 393)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(96, 18)
        Me.lblSort.TabIndex = 400
        Me.lblSort.Text = "Сортиране"
        '
        'chbByDate
        '
        Me.chbByDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbByDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbByDate.Location = New System.Drawing.Point(327, 30)
        Me.chbByDate.Name = "chbByDate"
        Me.chbByDate.Size = New System.Drawing.Size(15, 18)
        Me.chbByDate.TabIndex = 23
        '
        'chbByPartners
        '
        Me.chbByPartners.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbByPartners.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbByPartners.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbByPartners.Location = New System.Drawing.Point(327, 295)
        Me.chbByPartners.Name = "chbByPartners"
        Me.chbByPartners.Size = New System.Drawing.Size(15, 18)
        Me.chbByPartners.TabIndex = 30
        '
        'lblPartner
        '
        Me.lblPartner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPartner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPartner.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPartner.Location = New System.Drawing.Point(4, 297)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(96, 16)
        Me.lblPartner.TabIndex = 398
        Me.lblPartner.Text = "Партньор"
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDate.Location = New System.Drawing.Point(4, 33)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(96, 16)
        Me.lblDate.TabIndex = 397
        Me.lblDate.Text = "Дата"
        '
        'lblUser
        '
        Me.lblUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUser.Location = New System.Drawing.Point(4, 345)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(96, 16)
        Me.lblUser.TabIndex = 396
        Me.lblUser.Text = "Потребител"
        '
        'lblGoodName
        '
        Me.lblGoodName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodName.Location = New System.Drawing.Point(4, 72)
        Me.lblGoodName.Name = "lblGoodName"
        Me.lblGoodName.Size = New System.Drawing.Size(104, 32)
        Me.lblGoodName.TabIndex = 418
        Me.lblGoodName.Text = "Име на стока"
        Me.lblGoodName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbQtty
        '
        Me.cbQtty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbQtty.BackColor = System.Drawing.SystemColors.Window
        Me.cbQtty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbQtty.ItemHeight = 13
        Me.cbQtty.Location = New System.Drawing.Point(105, 270)
        Me.cbQtty.Name = "cbQtty"
        Me.cbQtty.Size = New System.Drawing.Size(90, 21)
        Me.cbQtty.TabIndex = 15
        '
        'cbSort
        '
        Me.cbSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbSort.BackColor = System.Drawing.SystemColors.Window
        Me.cbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSort.ItemHeight = 13
        Me.cbSort.Location = New System.Drawing.Point(105, 390)
        Me.cbSort.Name = "cbSort"
        Me.cbSort.Size = New System.Drawing.Size(237, 21)
        Me.cbSort.TabIndex = 21
        '
        'lblDateRangeGlyph
        '
        Me.lblDateRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDateRangeGlyph.Location = New System.Drawing.Point(210, 33)
        Me.lblDateRangeGlyph.Name = "lblDateRangeGlyph"
        Me.lblDateRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDateRangeGlyph.TabIndex = 406
        Me.lblDateRangeGlyph.Text = "--"
        '
        'cbObjects
        '
        Me.cbObjects.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbObjects.BackColor = System.Drawing.SystemColors.Window
        Me.cbObjects.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbObjects.ItemHeight = 13
        Me.cbObjects.Location = New System.Drawing.Point(105, 318)
        Me.cbObjects.Name = "cbObjects"
        Me.cbObjects.Size = New System.Drawing.Size(219, 21)
        Me.cbObjects.TabIndex = 18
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
        Me.pnlLots.Controls.Add(Me.tbLot)
        Me.pnlLots.Controls.Add(Me.lblLot)
        Me.pnlLots.Location = New System.Drawing.Point(0, 150)
        Me.pnlLots.Name = "pnlLots"
        Me.pnlLots.Size = New System.Drawing.Size(345, 119)
        Me.pnlLots.TabIndex = 9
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
        Me.chbEndDate.TabIndex = 28
        Me.chbEndDate.UseVisualStyleBackColor = True
        '
        'chbProductionDate
        '
        Me.chbProductionDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbProductionDate.Location = New System.Drawing.Point(327, 49)
        Me.chbProductionDate.Name = "chbProductionDate"
        Me.chbProductionDate.Size = New System.Drawing.Size(15, 18)
        Me.chbProductionDate.TabIndex = 27
        Me.chbProductionDate.UseVisualStyleBackColor = True
        '
        'chbLocation
        '
        Me.chbLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbLocation.Location = New System.Drawing.Point(327, 97)
        Me.chbLocation.Name = "chbLocation"
        Me.chbLocation.Size = New System.Drawing.Size(15, 18)
        Me.chbLocation.TabIndex = 29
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
        Me.tbLocation.TabIndex = 14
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
        Me.tbEndDateTo.TabIndex = 13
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
        Me.tbEndDateFrom.TabIndex = 12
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
        Me.tbProductionDateTo.TabIndex = 11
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
        Me.tbProductionDateFrom.TabIndex = 10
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
        Me.chbSerial.TabIndex = 26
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
        Me.tbSerial.TabIndex = 9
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
        'tbLot
        '
        Me.tbLot.BrowseButton = False
        Me.tbLot.EnableEmpty = True
        Me.tbLot.IsOperational = False
        Me.tbLot.Location = New System.Drawing.Point(105, 0)
        Me.tbLot.Name = "tbLot"
        Me.tbLot.NumbersOnly = False
        Me.tbLot.Size = New System.Drawing.Size(237, 20)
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
        Me.lblLot.Text = "Партида"
        '
        'lblDocRangeGlyph
        '
        Me.lblDocRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDocRangeGlyph.Location = New System.Drawing.Point(210, 9)
        Me.lblDocRangeGlyph.Name = "lblDocRangeGlyph"
        Me.lblDocRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDocRangeGlyph.TabIndex = 414
        Me.lblDocRangeGlyph.Text = "--"
        '
        'tbDocTo
        '
        Me.tbDocTo.BrowseButton = False
        Me.tbDocTo.EnableEmpty = True
        Me.tbDocTo.IsOperational = False
        Me.tbDocTo.Location = New System.Drawing.Point(222, 6)
        Me.tbDocTo.Name = "tbDocTo"
        Me.tbDocTo.NumbersOnly = True
        Me.tbDocTo.Size = New System.Drawing.Size(102, 20)
        Me.tbDocTo.TabIndex = 1
        Me.tbDocTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDocFrom
        '
        Me.tbDocFrom.BrowseButton = False
        Me.tbDocFrom.EnableEmpty = True
        Me.tbDocFrom.IsOperational = False
        Me.tbDocFrom.Location = New System.Drawing.Point(105, 6)
        Me.tbDocFrom.Name = "tbDocFrom"
        Me.tbDocFrom.NumbersOnly = True
        Me.tbDocFrom.Size = New System.Drawing.Size(102, 20)
        Me.tbDocFrom.TabIndex = 0
        Me.tbDocFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDocNumber
        '
        Me.lblDocNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDocNumber.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDocNumber.Location = New System.Drawing.Point(4, 9)
        Me.lblDocNumber.Name = "lblDocNumber"
        Me.lblDocNumber.Size = New System.Drawing.Size(91, 13)
        Me.lblDocNumber.TabIndex = 413
        Me.lblDocNumber.Text = "NOT TRANSLATED"
        '
        'lblReportType
        '
        Me.lblReportType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblReportType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReportType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblReportType.Location = New System.Drawing.Point(4, 369)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(96, 16)
        Me.lblReportType.TabIndex = 416
        Me.lblReportType.Text = "Тип справка"
        '
        'chbDocNumber
        '
        Me.chbDocNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbDocNumber.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbDocNumber.Location = New System.Drawing.Point(327, 6)
        Me.chbDocNumber.Name = "chbDocNumber"
        Me.chbDocNumber.Size = New System.Drawing.Size(15, 18)
        Me.chbDocNumber.TabIndex = 22
        '
        'cmbReportType
        '
        Me.cmbReportType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbReportType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportType.ItemHeight = 13
        Me.cmbReportType.Location = New System.Drawing.Point(105, 366)
        Me.cmbReportType.Name = "cmbReportType"
        Me.cmbReportType.Size = New System.Drawing.Size(237, 21)
        Me.cmbReportType.TabIndex = 20
        '
        'ConsigmentFlowReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 417)
        Me.Controls.Add(Me.cmbReportType)
        Me.Controls.Add(Me.chbDocNumber)
        Me.Controls.Add(Me.lblReportType)
        Me.Controls.Add(Me.lblDocRangeGlyph)
        Me.Controls.Add(Me.tbDocTo)
        Me.Controls.Add(Me.tbDocFrom)
        Me.Controls.Add(Me.lblDocNumber)
        Me.Controls.Add(Me.pnlLots)
        Me.Controls.Add(Me.cbObjects)
        Me.Controls.Add(Me.lblDateRangeGlyph)
        Me.Controls.Add(Me.cbSort)
        Me.Controls.Add(Me.cbQtty)
        Me.Controls.Add(Me.chbObjects)
        Me.Controls.Add(Me.chbUsers)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.tbQtty)
        Me.Controls.Add(Me.tbCatalog)
        Me.Controls.Add(Me.tbBarcode)
        Me.Controls.Add(Me.tbGoodCode)
        Me.Controls.Add(Me.tbPartner)
        Me.Controls.Add(Me.tbUserName)
        Me.Controls.Add(Me.tbDateTo)
        Me.Controls.Add(Me.tbDateFrom)
        Me.Controls.Add(Me.tbGoodName)
        Me.Controls.Add(Me.lblQtty)
        Me.Controls.Add(Me.chbCatalog)
        Me.Controls.Add(Me.chbBarcode)
        Me.Controls.Add(Me.lblCatalog)
        Me.Controls.Add(Me.lblBarcode)
        Me.Controls.Add(Me.lblGoodCode)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.chbByDate)
        Me.Controls.Add(Me.chbByPartners)
        Me.Controls.Add(Me.lblPartner)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblGoodName)
        Me.Name = "ConsigmentFlowReport"
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.lblGoodName, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.lblPartner, 0)
        Me.Controls.SetChildIndex(Me.chbByPartners, 0)
        Me.Controls.SetChildIndex(Me.chbByDate, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.lblGoodCode, 0)
        Me.Controls.SetChildIndex(Me.lblBarcode, 0)
        Me.Controls.SetChildIndex(Me.lblCatalog, 0)
        Me.Controls.SetChildIndex(Me.chbBarcode, 0)
        Me.Controls.SetChildIndex(Me.chbCatalog, 0)
        Me.Controls.SetChildIndex(Me.lblQtty, 0)
        Me.Controls.SetChildIndex(Me.tbGoodName, 0)
        Me.Controls.SetChildIndex(Me.tbDateFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDateTo, 0)
        Me.Controls.SetChildIndex(Me.tbUserName, 0)
        Me.Controls.SetChildIndex(Me.tbPartner, 0)
        Me.Controls.SetChildIndex(Me.tbGoodCode, 0)
        Me.Controls.SetChildIndex(Me.tbBarcode, 0)
        Me.Controls.SetChildIndex(Me.tbCatalog, 0)
        Me.Controls.SetChildIndex(Me.tbQtty, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.chbUsers, 0)
        Me.Controls.SetChildIndex(Me.chbObjects, 0)
        Me.Controls.SetChildIndex(Me.cbQtty, 0)
        Me.Controls.SetChildIndex(Me.cbSort, 0)
        Me.Controls.SetChildIndex(Me.lblDateRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.cbObjects, 0)
        Me.Controls.SetChildIndex(Me.pnlLots, 0)
        Me.Controls.SetChildIndex(Me.lblDocNumber, 0)
        Me.Controls.SetChildIndex(Me.tbDocFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDocTo, 0)
        Me.Controls.SetChildIndex(Me.lblDocRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.lblReportType, 0)
        Me.Controls.SetChildIndex(Me.chbDocNumber, 0)
        Me.Controls.SetChildIndex(Me.cmbReportType, 0)
        Resources.Dictionary.ApplyResources(Me)
        Me.pnlLots.ResumeLayout(False)
        Me.pnlLots.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chbObjects As Telbebex.Controls.MICheckBox
    Friend WithEvents chbUsers As Telbebex.Controls.MICheckBox
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents tbQtty As Telbebex.Controls.MITextBox
    Friend WithEvents tbCatalog As Telbebex.Controls.MITextBox
    Friend WithEvents tbBarcode As Telbebex.Controls.MITextBox
    Friend WithEvents tbGoodCode As Telbebex.Controls.MITextBox
    Friend WithEvents tbPartner As Telbebex.Controls.MITextBox
    Friend WithEvents tbUserName As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents tbGoodName As Telbebex.Controls.MITextBox
    Friend WithEvents lblQtty As Telbebex.Controls.MILabel
    Friend WithEvents chbCatalog As Telbebex.Controls.MICheckBox
    Friend WithEvents chbBarcode As Telbebex.Controls.MICheckBox
    Friend WithEvents lblCatalog As Telbebex.Controls.MILabel
    Friend WithEvents lblBarcode As Telbebex.Controls.MILabel
    Friend WithEvents lblGoodCode As Telbebex.Controls.MILabel
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents chbByDate As Telbebex.Controls.MICheckBox
    Friend WithEvents chbByPartners As Telbebex.Controls.MICheckBox
    Friend WithEvents lblPartner As Telbebex.Controls.MILabel
    Friend WithEvents lblDate As Telbebex.Controls.MILabel
    Friend WithEvents lblUser As Telbebex.Controls.MILabel
    Friend WithEvents lblGoodName As Telbebex.Controls.MILabel
    Friend WithEvents cbQtty As Telbebex.Controls.MIComboBox
    Friend WithEvents cbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents lblDateRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents cbObjects As Telbebex.Controls.MIComboBox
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
    Friend WithEvents tbLot As Telbebex.Controls.MITextBox
    Friend WithEvents lblLot As Telbebex.Controls.MILabel
    Friend WithEvents lblDocRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents tbDocTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDocFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblDocNumber As Telbebex.Controls.MILabel
    Friend WithEvents lblReportType As Telbebex.Controls.MILabel
    Friend WithEvents chbDocNumber As Telbebex.Controls.MICheckBox
    Friend WithEvents cmbReportType As Telbebex.Controls.MIComboBox
End Class
