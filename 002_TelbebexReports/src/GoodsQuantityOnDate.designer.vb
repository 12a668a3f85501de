<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GoodsQuantityOnDate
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
        Me.lblQtty = New Telbebex.Controls.MILabel
        Me.tbQtty = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGoodGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbCatalog = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbBarcode = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGoodCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGood = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbGoodGroup = New Telbebex.Controls.MICheckBox
        Me.chbCatalog = New Telbebex.Controls.MICheckBox
        Me.chbBarcode = New Telbebex.Controls.MICheckBox
        Me.lblObject = New Telbebex.Controls.MILabel
        Me.lblGroup = New Telbebex.Controls.MILabel
        Me.lblSort = New Telbebex.Controls.MILabel
        Me.lblGoodType = New Telbebex.Controls.MILabel
        Me.lblDate = New Telbebex.Controls.MILabel
        Me.lblBarcode = New Telbebex.Controls.MILabel
        Me.lblGoodCode = New Telbebex.Controls.MILabel
        Me.lblGoodName = New Telbebex.Controls.MILabel
        Me.cbQtty = New Telbebex.Controls.MIComboBox
        Me.cbGoodType = New Telbebex.Controls.MIComboBox
        Me.cbSort = New Telbebex.Controls.MIComboBox
        Me.lblCatalog = New Telbebex.Controls.MILabel
        Me.cmbObject = New Telbebex.Controls.MIComboBox
        Me.lblReportType = New Telbebex.Controls.MILabel
        Me.cmbReportType = New Telbebex.Controls.MIComboBox
        Me.lblState = New Telbebex.Controls.MILabel
        Me.cmbStatus = New Telbebex.Controls.MIComboBox
        Me.pnlLots = New Telbebex.Controls.MIPanel
        Me.lblLot = New Telbebex.Controls.MILabel
        Me.tbLot = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbLot = New Telbebex.Controls.MICheckBox
        Me.lblSerial = New Telbebex.Controls.MILabel
        Me.tbSerial = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbSerial = New Telbebex.Controls.MICheckBox
        Me.lblProductionDate = New Telbebex.Controls.MILabel
        Me.tbProductionDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbProductionDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblProductionDateSlash = New Telbebex.Controls.MILabel
        Me.chbProductionDate = New Telbebex.Controls.MICheckBox
        Me.lblEndDate = New Telbebex.Controls.MILabel
        Me.tbEndDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblBestBeforeSlash = New Telbebex.Controls.MILabel
        Me.tbEndDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbEndDate = New Telbebex.Controls.MICheckBox
        Me.lblLotLocation = New Telbebex.Controls.MILabel
        Me.tbLocation = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbLocation = New Telbebex.Controls.MICheckBox
        Me.pnlLots.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(348, 66)
        Me.btnClear.Text = "Изчистване"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(348, 36)
        Me.btnCancel.Text = "Отказ"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(348, 6)
        Me.btnOK.Text = "ОК"
        '
        'lblQtty
        '
        Me.lblQtty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblQtty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQtty.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblQtty.Location = New System.Drawing.Point(3, 272)
        Me.lblQtty.Name = "lblQtty"
        Me.lblQtty.Size = New System.Drawing.Size(96, 18)
        Me.lblQtty.TabIndex = 118
        Me.lblQtty.Text = "Количество"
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
        Me.tbQtty.TabIndex = 8
        '
        'tbGoodGroup
        '
        Me.tbGoodGroup.BrowseButton = True
        Me.tbGoodGroup.EnableEmpty = False
        Me.tbGoodGroup.IsOperational = False
        Me.tbGoodGroup.Location = New System.Drawing.Point(105, 78)
        Me.tbGoodGroup.Name = "tbGoodGroup"
        Me.tbGoodGroup.NumbersOnly = False
        Me.tbGoodGroup.Size = New System.Drawing.Size(219, 20)
        Me.tbGoodGroup.TabIndex = 3
        '
        'tbDateFrom
        '
        Me.tbDateFrom.BrowseButton = True
        Me.tbDateFrom.EnableEmpty = False
        Me.tbDateFrom.IsOperational = False
        Me.tbDateFrom.Location = New System.Drawing.Point(105, 6)
        Me.tbDateFrom.Name = "tbDateFrom"
        Me.tbDateFrom.NumbersOnly = False
        Me.tbDateFrom.Size = New System.Drawing.Size(237, 20)
        Me.tbDateFrom.TabIndex = 0
        Me.tbDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbCatalog
        '
        Me.tbCatalog.BrowseButton = False
        Me.tbCatalog.EnableEmpty = True
        Me.tbCatalog.IsOperational = False
        Me.tbCatalog.Location = New System.Drawing.Point(105, 126)
        Me.tbCatalog.Name = "tbCatalog"
        Me.tbCatalog.NumbersOnly = False
        Me.tbCatalog.Size = New System.Drawing.Size(219, 20)
        Me.tbCatalog.TabIndex = 5
        '
        'tbBarcode
        '
        Me.tbBarcode.BrowseButton = False
        Me.tbBarcode.EnableEmpty = True
        Me.tbBarcode.IsOperational = False
        Me.tbBarcode.Location = New System.Drawing.Point(105, 102)
        Me.tbBarcode.Name = "tbBarcode"
        Me.tbBarcode.NumbersOnly = False
        Me.tbBarcode.Size = New System.Drawing.Size(219, 20)
        Me.tbBarcode.TabIndex = 4
        '
        'tbGoodCode
        '
        Me.tbGoodCode.BrowseButton = True
        Me.tbGoodCode.EnableEmpty = False
        Me.tbGoodCode.IsOperational = False
        Me.tbGoodCode.Location = New System.Drawing.Point(105, 30)
        Me.tbGoodCode.Name = "tbGoodCode"
        Me.tbGoodCode.NumbersOnly = False
        Me.tbGoodCode.Size = New System.Drawing.Size(237, 20)
        Me.tbGoodCode.TabIndex = 1
        '
        'tbGood
        '
        Me.tbGood.BrowseButton = True
        Me.tbGood.EnableEmpty = False
        Me.tbGood.IsOperational = False
        Me.tbGood.Location = New System.Drawing.Point(105, 54)
        Me.tbGood.Name = "tbGood"
        Me.tbGood.NumbersOnly = False
        Me.tbGood.Size = New System.Drawing.Size(237, 20)
        Me.tbGood.TabIndex = 2
        '
        'chbGoodGroup
        '
        Me.chbGoodGroup.Checked = True
        Me.chbGoodGroup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbGoodGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbGoodGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbGoodGroup.Location = New System.Drawing.Point(327, 78)
        Me.chbGoodGroup.Name = "chbGoodGroup"
        Me.chbGoodGroup.Size = New System.Drawing.Size(15, 20)
        Me.chbGoodGroup.TabIndex = 11
        '
        'chbCatalog
        '
        Me.chbCatalog.Checked = True
        Me.chbCatalog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbCatalog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbCatalog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbCatalog.Location = New System.Drawing.Point(327, 126)
        Me.chbCatalog.Name = "chbCatalog"
        Me.chbCatalog.Size = New System.Drawing.Size(15, 20)
        Me.chbCatalog.TabIndex = 13
        '
        'chbBarcode
        '
        Me.chbBarcode.Checked = True
        Me.chbBarcode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbBarcode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbBarcode.Location = New System.Drawing.Point(327, 102)
        Me.chbBarcode.Name = "chbBarcode"
        Me.chbBarcode.Size = New System.Drawing.Size(15, 20)
        Me.chbBarcode.TabIndex = 12
        '
        'lblObject
        '
        Me.lblObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObject.Location = New System.Drawing.Point(3, 248)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(96, 18)
        Me.lblObject.TabIndex = 108
        Me.lblObject.Text = "Обект"
        '
        'lblGroup
        '
        Me.lblGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGroup.Location = New System.Drawing.Point(3, 80)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(96, 18)
        Me.lblGroup.TabIndex = 109
        Me.lblGroup.Text = "Група"
        '
        'lblSort
        '
        Me.lblSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSort.Location = New System.Drawing.Point(3, 369)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(96, 18)
        Me.lblSort.TabIndex = 110
        Me.lblSort.Text = "Сортиране"
        '
        'lblGoodType
        '
        Me.lblGoodType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblGoodType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodType.Location = New System.Drawing.Point(3, 297)
        Me.lblGoodType.Name = "lblGoodType"
        Me.lblGoodType.Size = New System.Drawing.Size(102, 16)
        Me.lblGoodType.TabIndex = 119
        Me.lblGoodType.Text = "Тип на стоката"
        Me.lblGoodType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDate.Location = New System.Drawing.Point(3, 8)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(96, 18)
        Me.lblDate.TabIndex = 112
        Me.lblDate.Text = "Дата"
        '
        'lblBarcode
        '
        Me.lblBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBarcode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBarcode.Location = New System.Drawing.Point(3, 104)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(96, 18)
        Me.lblBarcode.TabIndex = 113
        Me.lblBarcode.Text = "Баркод"
        '
        'lblGoodCode
        '
        Me.lblGoodCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodCode.Location = New System.Drawing.Point(3, 22)
        Me.lblGoodCode.Name = "lblGoodCode"
        Me.lblGoodCode.Size = New System.Drawing.Size(98, 28)
        Me.lblGoodCode.TabIndex = 120
        Me.lblGoodCode.Text = "Код на стока"
        Me.lblGoodCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGoodName
        '
        Me.lblGoodName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodName.Location = New System.Drawing.Point(3, 48)
        Me.lblGoodName.Name = "lblGoodName"
        Me.lblGoodName.Size = New System.Drawing.Size(98, 28)
        Me.lblGoodName.TabIndex = 121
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
        Me.cbQtty.Size = New System.Drawing.Size(94, 21)
        Me.cbQtty.TabIndex = 7
        '
        'cbGoodType
        '
        Me.cbGoodType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbGoodType.BackColor = System.Drawing.SystemColors.Window
        Me.cbGoodType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGoodType.ItemHeight = 13
        Me.cbGoodType.Location = New System.Drawing.Point(105, 294)
        Me.cbGoodType.Name = "cbGoodType"
        Me.cbGoodType.Size = New System.Drawing.Size(237, 21)
        Me.cbGoodType.TabIndex = 9
        '
        'cbSort
        '
        Me.cbSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbSort.BackColor = System.Drawing.SystemColors.Window
        Me.cbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSort.ItemHeight = 13
        Me.cbSort.Location = New System.Drawing.Point(105, 366)
        Me.cbSort.Name = "cbSort"
        Me.cbSort.Size = New System.Drawing.Size(237, 21)
        Me.cbSort.TabIndex = 11
        '
        'lblCatalog
        '
        Me.lblCatalog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCatalog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCatalog.Location = New System.Drawing.Point(3, 128)
        Me.lblCatalog.Name = "lblCatalog"
        Me.lblCatalog.Size = New System.Drawing.Size(96, 16)
        Me.lblCatalog.TabIndex = 106
        Me.lblCatalog.Text = "Каталог"
        '
        'cmbObject
        '
        Me.cmbObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbObject.BackColor = System.Drawing.SystemColors.Window
        Me.cmbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObject.ItemHeight = 13
        Me.cmbObject.Location = New System.Drawing.Point(105, 246)
        Me.cmbObject.Name = "cmbObject"
        Me.cmbObject.Size = New System.Drawing.Size(237, 21)
        Me.cmbObject.TabIndex = 6
        '
        'lblReportType
        '
        Me.lblReportType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblReportType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReportType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblReportType.Location = New System.Drawing.Point(3, 345)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(96, 18)
        Me.lblReportType.TabIndex = 117
        Me.lblReportType.Text = "Тип справка"
        '
        'cmbReportType
        '
        Me.cmbReportType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbReportType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportType.ItemHeight = 13
        Me.cmbReportType.Location = New System.Drawing.Point(105, 342)
        Me.cmbReportType.Name = "cmbReportType"
        Me.cmbReportType.Size = New System.Drawing.Size(237, 21)
        Me.cmbReportType.TabIndex = 10
        '
        'lblState
        '
        Me.lblState.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblState.Location = New System.Drawing.Point(3, 321)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(96, 18)
        Me.lblState.TabIndex = 447
        Me.lblState.Text = "Състояние"
        '
        'cmbStatus
        '
        Me.cmbStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbStatus.BackColor = System.Drawing.SystemColors.Window
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.ItemHeight = 13
        Me.cmbStatus.Location = New System.Drawing.Point(105, 318)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(237, 21)
        Me.cmbStatus.TabIndex = 448
        '
        'pnlLots
        '
        Me.pnlLots.BackColor = System.Drawing.SystemColors.Control
        Me.pnlLots.Controls.Add(Me.lblLot)
        Me.pnlLots.Controls.Add(Me.tbLot)
        Me.pnlLots.Controls.Add(Me.chbLot)
        Me.pnlLots.Controls.Add(Me.lblSerial)
        Me.pnlLots.Controls.Add(Me.tbSerial)
        Me.pnlLots.Controls.Add(Me.chbSerial)
        Me.pnlLots.Controls.Add(Me.lblProductionDate)
        Me.pnlLots.Controls.Add(Me.tbProductionDateFrom)
        Me.pnlLots.Controls.Add(Me.tbProductionDateTo)
        Me.pnlLots.Controls.Add(Me.lblProductionDateSlash)
        Me.pnlLots.Controls.Add(Me.chbProductionDate)
        Me.pnlLots.Controls.Add(Me.lblEndDate)
        Me.pnlLots.Controls.Add(Me.tbEndDateFrom)
        Me.pnlLots.Controls.Add(Me.lblBestBeforeSlash)
        Me.pnlLots.Controls.Add(Me.tbEndDateTo)
        Me.pnlLots.Controls.Add(Me.chbEndDate)
        Me.pnlLots.Controls.Add(Me.lblLotLocation)
        Me.pnlLots.Controls.Add(Me.tbLocation)
        Me.pnlLots.Controls.Add(Me.chbLocation)
        Me.pnlLots.Location = New System.Drawing.Point(0, 126)
        Me.pnlLots.Name = "pnlLots"
        Me.pnlLots.Size = New System.Drawing.Size(345, 119)
        Me.pnlLots.TabIndex = 445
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
        'tbLot
        '
        Me.tbLot.BrowseButton = False
        Me.tbLot.EnableEmpty = True
        Me.tbLot.IsOperational = False
        Me.tbLot.Location = New System.Drawing.Point(105, 0)
        Me.tbLot.Name = "tbLot"
        Me.tbLot.NumbersOnly = False
        Me.tbLot.Size = New System.Drawing.Size(219, 20)
        Me.tbLot.TabIndex = 8
        '
        'chbLot
        '
        Me.chbLot.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbLot.Location = New System.Drawing.Point(327, 1)
        Me.chbLot.Name = "chbLot"
        Me.chbLot.Size = New System.Drawing.Size(15, 18)
        Me.chbLot.TabIndex = 9
        Me.chbLot.UseVisualStyleBackColor = True
        '
        'lblSerial
        '
        Me.lblSerial.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSerial.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSerial.Location = New System.Drawing.Point(5, 27)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.Size = New System.Drawing.Size(98, 13)
        Me.lblSerial.TabIndex = 437
        Me.lblSerial.Text = "Сериен номер"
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
        Me.tbSerial.TabIndex = 10
        '
        'chbSerial
        '
        Me.chbSerial.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbSerial.Location = New System.Drawing.Point(327, 25)
        Me.chbSerial.Name = "chbSerial"
        Me.chbSerial.Size = New System.Drawing.Size(15, 18)
        Me.chbSerial.TabIndex = 11
        Me.chbSerial.UseVisualStyleBackColor = True
        '
        'lblProductionDate
        '
        Me.lblProductionDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProductionDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProductionDate.Location = New System.Drawing.Point(5, 51)
        Me.lblProductionDate.Name = "lblProductionDate"
        Me.lblProductionDate.Size = New System.Drawing.Size(98, 13)
        Me.lblProductionDate.TabIndex = 438
        Me.lblProductionDate.Text = "Дата на произв."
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
        Me.tbProductionDateFrom.TabIndex = 12
        Me.tbProductionDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        Me.tbProductionDateTo.TabIndex = 13
        Me.tbProductionDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'chbProductionDate
        '
        Me.chbProductionDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbProductionDate.Location = New System.Drawing.Point(327, 49)
        Me.chbProductionDate.Name = "chbProductionDate"
        Me.chbProductionDate.Size = New System.Drawing.Size(15, 18)
        Me.chbProductionDate.TabIndex = 14
        Me.chbProductionDate.UseVisualStyleBackColor = True
        '
        'lblEndDate
        '
        Me.lblEndDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEndDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEndDate.Location = New System.Drawing.Point(5, 75)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(98, 13)
        Me.lblEndDate.TabIndex = 439
        Me.lblEndDate.Text = "Годност"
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
        Me.tbEndDateFrom.TabIndex = 15
        Me.tbEndDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'tbEndDateTo
        '
        Me.tbEndDateTo.BrowseButton = True
        Me.tbEndDateTo.EnableEmpty = False
        Me.tbEndDateTo.IsOperational = False
        Me.tbEndDateTo.Location = New System.Drawing.Point(222, 72)
        Me.tbEndDateTo.Name = "tbEndDateTo"
        Me.tbEndDateTo.NumbersOnly = False
        Me.tbEndDateTo.Size = New System.Drawing.Size(102, 20)
        Me.tbEndDateTo.TabIndex = 16
        Me.tbEndDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chbEndDate
        '
        Me.chbEndDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbEndDate.Location = New System.Drawing.Point(327, 73)
        Me.chbEndDate.Name = "chbEndDate"
        Me.chbEndDate.Size = New System.Drawing.Size(15, 18)
        Me.chbEndDate.TabIndex = 17
        Me.chbEndDate.UseVisualStyleBackColor = True
        '
        'lblLotLocation
        '
        Me.lblLotLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLotLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLotLocation.Location = New System.Drawing.Point(5, 99)
        Me.lblLotLocation.Name = "lblLotLocation"
        Me.lblLotLocation.Size = New System.Drawing.Size(98, 13)
        Me.lblLotLocation.TabIndex = 440
        Me.lblLotLocation.Text = "Местоположение"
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
        Me.tbLocation.TabIndex = 18
        '
        'chbLocation
        '
        Me.chbLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbLocation.Location = New System.Drawing.Point(327, 97)
        Me.chbLocation.Name = "chbLocation"
        Me.chbLocation.Size = New System.Drawing.Size(15, 18)
        Me.chbLocation.TabIndex = 19
        Me.chbLocation.UseVisualStyleBackColor = True
        '
        'GoodsQuantityOnDate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(429, 392)
        Me.Controls.Add(Me.pnlLots)
        Me.Controls.Add(Me.cmbReportType)
        Me.Controls.Add(Me.lblReportType)
        Me.Controls.Add(Me.cmbObject)
        Me.Controls.Add(Me.lblCatalog)
        Me.Controls.Add(Me.cbSort)
        Me.Controls.Add(Me.cbGoodType)
        Me.Controls.Add(Me.cbQtty)
        Me.Controls.Add(Me.lblQtty)
        Me.Controls.Add(Me.tbQtty)
        Me.Controls.Add(Me.tbGoodGroup)
        Me.Controls.Add(Me.tbDateFrom)
        Me.Controls.Add(Me.tbCatalog)
        Me.Controls.Add(Me.tbBarcode)
        Me.Controls.Add(Me.tbGoodCode)
        Me.Controls.Add(Me.tbGood)
        Me.Controls.Add(Me.chbGoodGroup)
        Me.Controls.Add(Me.chbCatalog)
        Me.Controls.Add(Me.chbBarcode)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.lblGoodType)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblBarcode)
        Me.Controls.Add(Me.lblGoodCode)
        Me.Controls.Add(Me.lblGoodName)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.cmbStatus)
        Me.Name = "GoodsQuantityOnDate"
        Me.Controls.SetChildIndex(Me.cmbStatus, 0)
        Me.Controls.SetChildIndex(Me.lblState, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.lblGoodName, 0)
        Me.Controls.SetChildIndex(Me.lblGoodCode, 0)
        Me.Controls.SetChildIndex(Me.lblBarcode, 0)
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.lblGoodType, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.lblGroup, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.chbBarcode, 0)
        Me.Controls.SetChildIndex(Me.chbCatalog, 0)
        Me.Controls.SetChildIndex(Me.chbGoodGroup, 0)
        Me.Controls.SetChildIndex(Me.tbGood, 0)
        Me.Controls.SetChildIndex(Me.tbGoodCode, 0)
        Me.Controls.SetChildIndex(Me.tbBarcode, 0)
        Me.Controls.SetChildIndex(Me.tbCatalog, 0)
        Me.Controls.SetChildIndex(Me.tbDateFrom, 0)
        Me.Controls.SetChildIndex(Me.tbGoodGroup, 0)
        Me.Controls.SetChildIndex(Me.tbQtty, 0)
        Me.Controls.SetChildIndex(Me.lblQtty, 0)
        Me.Controls.SetChildIndex(Me.cbQtty, 0)
        Me.Controls.SetChildIndex(Me.cbGoodType, 0)
        Me.Controls.SetChildIndex(Me.cbSort, 0)
        Me.Controls.SetChildIndex(Me.lblCatalog, 0)
        Me.Controls.SetChildIndex(Me.cmbObject, 0)
        Me.Controls.SetChildIndex(Me.lblReportType, 0)
        Me.Controls.SetChildIndex(Me.cmbReportType, 0)
        Me.Controls.SetChildIndex(Me.pnlLots, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.pnlLots.ResumeLayout(False)
        Me.pnlLots.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblQtty As Telbebex.Controls.MILabel
    Friend WithEvents tbQtty As Telbebex.Controls.MITextBox
    Friend WithEvents tbGoodGroup As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents tbCatalog As Telbebex.Controls.MITextBox
    Friend WithEvents tbBarcode As Telbebex.Controls.MITextBox
    Friend WithEvents tbGoodCode As Telbebex.Controls.MITextBox
    Friend WithEvents tbGood As Telbebex.Controls.MITextBox
    Friend WithEvents chbGoodGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents chbCatalog As Telbebex.Controls.MICheckBox
    Friend WithEvents chbBarcode As Telbebex.Controls.MICheckBox
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents lblGroup As Telbebex.Controls.MILabel
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents lblGoodType As Telbebex.Controls.MILabel
    Friend WithEvents lblDate As Telbebex.Controls.MILabel
    Friend WithEvents lblBarcode As Telbebex.Controls.MILabel
    Friend WithEvents lblGoodCode As Telbebex.Controls.MILabel
    Friend WithEvents lblGoodName As Telbebex.Controls.MILabel
    Friend WithEvents cbQtty As Telbebex.Controls.MIComboBox
    Friend WithEvents cbGoodType As Telbebex.Controls.MIComboBox
    Friend WithEvents cbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents lblCatalog As Telbebex.Controls.MILabel
    Friend WithEvents cmbObject As Telbebex.Controls.MIComboBox
    Friend WithEvents lblReportType As Telbebex.Controls.MILabel
    Friend WithEvents cmbReportType As Telbebex.Controls.MIComboBox
    Friend WithEvents lblState As Telbebex.Controls.MILabel
    Friend WithEvents cmbStatus As Telbebex.Controls.MIComboBox
    Friend WithEvents pnlLots As Telbebex.Controls.MIPanel
    Friend WithEvents lblLot As Telbebex.Controls.MILabel
    Friend WithEvents tbLot As Telbebex.Controls.MITextBox
    Friend WithEvents chbLot As Telbebex.Controls.MICheckBox
    Friend WithEvents lblSerial As Telbebex.Controls.MILabel
    Friend WithEvents tbSerial As Telbebex.Controls.MITextBox
    Friend WithEvents chbSerial As Telbebex.Controls.MICheckBox
    Friend WithEvents lblProductionDate As Telbebex.Controls.MILabel
    Friend WithEvents tbProductionDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblProductionDateSlash As Telbebex.Controls.MILabel
    Friend WithEvents tbProductionDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents chbProductionDate As Telbebex.Controls.MICheckBox
    Friend WithEvents lblEndDate As Telbebex.Controls.MILabel
    Friend WithEvents tbEndDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblBestBeforeSlash As Telbebex.Controls.MILabel
    Friend WithEvents tbEndDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents chbEndDate As Telbebex.Controls.MICheckBox
    Friend WithEvents lblLotLocation As Telbebex.Controls.MILabel
    Friend WithEvents tbLocation As Telbebex.Controls.MITextBox
    Friend WithEvents chbLocation As Telbebex.Controls.MICheckBox
End Class
