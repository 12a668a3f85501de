<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeneralOperationsReport_Form
    Inherits BaseClasses.StandartReportsFilterForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GeneralOperationsReport_Form))
        Me.chbCatalog = New Telbebex.Controls.MICheckBox()
        Me.tbCatalog = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblCatalog = New Telbebex.Controls.MILabel()
        Me.chbBarcode = New Telbebex.Controls.MICheckBox()
        Me.tbBarCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblBarcode = New Telbebex.Controls.MILabel()
        Me.tbGood = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblGoodName = New Telbebex.Controls.MILabel()
        Me.chbGoodCode = New Telbebex.Controls.MICheckBox()
        Me.tbGoodCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblGoodCode = New Telbebex.Controls.MILabel()
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDate = New Telbebex.Controls.MILabel()
        Me.chbUser = New Telbebex.Controls.MICheckBox()
        Me.tbUser = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblUser = New Telbebex.Controls.MILabel()
        Me.lblObject = New Telbebex.Controls.MILabel()
        Me.chbObject = New Telbebex.Controls.MICheckBox()
        Me.chbPartner = New Telbebex.Controls.MICheckBox()
        Me.tbPartner = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblPartner = New Telbebex.Controls.MILabel()
        Me.lblOperation = New Telbebex.Controls.MILabel()
        Me.lblSort = New Telbebex.Controls.MILabel()
        Me.cmbObject = New Telbebex.Controls.MIComboBox()
        Me.cmbOperation = New Telbebex.Controls.MIComboBox()
        Me.cmbSort = New Telbebex.Controls.MIComboBox()
        Me.chbDate = New Telbebex.Controls.MICheckBox()
        Me.chbGood = New Telbebex.Controls.MICheckBox()
        Me.lblDateSlash = New Telbebex.Controls.MILabel()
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
        Me.pnlLots.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.Text = "Изчистване"
        '
        'btnCancel
        '
        Me.btnCancel.Text = "Отказ"
        '
        'btnOK
        '
        Me.btnOK.Text = "ОК"
        '
        'chbCatalog
        '
        Me.chbCatalog.Location = New System.Drawing.Point(327, 102)
        Me.chbCatalog.Name = "chbCatalog"
        Me.chbCatalog.Size = New System.Drawing.Size(15, 18)
        Me.chbCatalog.TabIndex = 15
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
        Me.tbCatalog.Size = New System.Drawing.Size(219, 20)
        Me.tbCatalog.TabIndex = 5
        '
        'lblCatalog
        '
        Me.lblCatalog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCatalog.Location = New System.Drawing.Point(3, 105)
        Me.lblCatalog.Name = "lblCatalog"
        Me.lblCatalog.Size = New System.Drawing.Size(97, 13)
        Me.lblCatalog.TabIndex = 113
        Me.lblCatalog.Text = "Каталог"
        '
        'chbBarcode
        '
        Me.chbBarcode.Location = New System.Drawing.Point(327, 78)
        Me.chbBarcode.Name = "chbBarcode"
        Me.chbBarcode.Size = New System.Drawing.Size(15, 18)
        Me.chbBarcode.TabIndex = 14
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
        Me.tbBarCode.Size = New System.Drawing.Size(219, 20)
        Me.tbBarCode.TabIndex = 4
        '
        'lblBarcode
        '
        Me.lblBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBarcode.Location = New System.Drawing.Point(3, 81)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(97, 13)
        Me.lblBarcode.TabIndex = 114
        Me.lblBarcode.Text = "Баркод"
        '
        'tbGood
        '
        Me.tbGood.BrowseButton = True
        Me.tbGood.EnableEmpty = True
        Me.tbGood.IsOperational = False
        Me.tbGood.Location = New System.Drawing.Point(105, 54)
        Me.tbGood.Name = "tbGood"
        Me.tbGood.NumbersOnly = False
        Me.tbGood.Size = New System.Drawing.Size(219, 20)
        Me.tbGood.TabIndex = 3
        '
        'lblGoodName
        '
        Me.lblGoodName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodName.Location = New System.Drawing.Point(3, 49)
        Me.lblGoodName.Name = "lblGoodName"
        Me.lblGoodName.Size = New System.Drawing.Size(100, 30)
        Me.lblGoodName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblGoodName.Text = "Име на стока"
        '
        'chbGoodCode
        '
        Me.chbGoodCode.Location = New System.Drawing.Point(327, 30)
        Me.chbGoodCode.Name = "chbGoodCode"
        Me.chbGoodCode.Size = New System.Drawing.Size(15, 18)
        Me.chbGoodCode.TabIndex = 12
        Me.chbGoodCode.UseVisualStyleBackColor = True
        '
        'tbGoodCode
        '
        Me.tbGoodCode.BrowseButton = True
        Me.tbGoodCode.EnableEmpty = True
        Me.tbGoodCode.IsOperational = False
        Me.tbGoodCode.Location = New System.Drawing.Point(105, 30)
        Me.tbGoodCode.Name = "tbGoodCode"
        Me.tbGoodCode.NumbersOnly = True
        Me.tbGoodCode.Size = New System.Drawing.Size(219, 20)
        Me.tbGoodCode.TabIndex = 2
        '
        'lblGoodCode
        '
        Me.lblGoodCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodCode.Location = New System.Drawing.Point(3, 24)
        Me.lblGoodCode.Name = "lblGoodCode"
        Me.lblGoodCode.Size = New System.Drawing.Size(100, 30)
        Me.lblGoodCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblGoodCode.Text = "Код на стока"
        '
        'tbDateTo
        '
        Me.tbDateTo.BrowseButton = True
        Me.tbDateTo.EnableEmpty = False
        Me.tbDateTo.IsOperational = False
        Me.tbDateTo.Location = New System.Drawing.Point(222, 6)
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
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(3, 9)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(97, 13)
        Me.lblDate.TabIndex = 117
        Me.lblDate.Text = "Дата"
        '
        'chbUser
        '
        Me.chbUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbUser.Location = New System.Drawing.Point(327, 294)
        Me.chbUser.Name = "chbUser"
        Me.chbUser.Size = New System.Drawing.Size(15, 18)
        Me.chbUser.TabIndex = 18
        Me.chbUser.UseVisualStyleBackColor = True
        '
        'tbUser
        '
        Me.tbUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbUser.BrowseButton = True
        Me.tbUser.EnableEmpty = True
        Me.tbUser.IsOperational = False
        Me.tbUser.Location = New System.Drawing.Point(105, 294)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.NumbersOnly = False
        Me.tbUser.Size = New System.Drawing.Size(219, 20)
        Me.tbUser.TabIndex = 8
        '
        'lblUser
        '
        Me.lblUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUser.Location = New System.Drawing.Point(3, 297)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(97, 13)
        Me.lblUser.TabIndex = 110
        Me.lblUser.Text = "Потребител"
        '
        'lblObject
        '
        Me.lblObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObject.Location = New System.Drawing.Point(3, 273)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(97, 13)
        Me.lblObject.TabIndex = 111
        Me.lblObject.Text = "Обект"
        '
        'chbObject
        '
        Me.chbObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbObject.Location = New System.Drawing.Point(327, 270)
        Me.chbObject.Name = "chbObject"
        Me.chbObject.Size = New System.Drawing.Size(15, 18)
        Me.chbObject.TabIndex = 17
        Me.chbObject.UseVisualStyleBackColor = True
        '
        'chbPartner
        '
        Me.chbPartner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbPartner.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbPartner.Location = New System.Drawing.Point(327, 246)
        Me.chbPartner.Name = "chbPartner"
        Me.chbPartner.Size = New System.Drawing.Size(15, 18)
        Me.chbPartner.TabIndex = 16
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
        Me.tbPartner.Size = New System.Drawing.Size(219, 20)
        Me.tbPartner.TabIndex = 6
        '
        'lblPartner
        '
        Me.lblPartner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPartner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPartner.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPartner.Location = New System.Drawing.Point(3, 249)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(97, 13)
        Me.lblPartner.TabIndex = 112
        Me.lblPartner.Text = "Партньор"
        '
        'lblOperation
        '
        Me.lblOperation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblOperation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOperation.Location = New System.Drawing.Point(3, 321)
        Me.lblOperation.Name = "lblOperation"
        Me.lblOperation.Size = New System.Drawing.Size(97, 13)
        Me.lblOperation.TabIndex = 108
        Me.lblOperation.Text = "Операция"
        '
        'lblSort
        '
        Me.lblSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.Location = New System.Drawing.Point(3, 345)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(97, 13)
        Me.lblSort.TabIndex = 109
        Me.lblSort.Text = "Сортиране"
        '
        'cmbObject
        '
        Me.cmbObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbObject.DataSource = Nothing
        Me.cmbObject.DisplayMember = ""
        Me.cmbObject.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObject.IntegralHeight = True
        Me.cmbObject.ItemHeight = 15
        Me.cmbObject.Location = New System.Drawing.Point(105, 270)
        Me.cmbObject.MaxDropDownItems = 8
        Me.cmbObject.MaxLength = 0
        Me.cmbObject.Name = "cmbObject"
        Me.cmbObject.SelectedIndex = -1
        Me.cmbObject.SelectedItem = Nothing
        Me.cmbObject.SelectedValue = Nothing
        Me.cmbObject.Size = New System.Drawing.Size(219, 19)
        Me.cmbObject.TabIndex = 7
        Me.cmbObject.ValueMember = ""
        '
        'cmbOperation
        '
        Me.cmbOperation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbOperation.DataSource = Nothing
        Me.cmbOperation.DisplayMember = ""
        Me.cmbOperation.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbOperation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOperation.IntegralHeight = True
        Me.cmbOperation.ItemHeight = 15
        Me.cmbOperation.Location = New System.Drawing.Point(105, 318)
        Me.cmbOperation.MaxDropDownItems = 8
        Me.cmbOperation.MaxLength = 0
        Me.cmbOperation.Name = "cmbOperation"
        Me.cmbOperation.SelectedIndex = -1
        Me.cmbOperation.SelectedItem = Nothing
        Me.cmbOperation.SelectedValue = Nothing
        Me.cmbOperation.Size = New System.Drawing.Size(237, 19)
        Me.cmbOperation.TabIndex = 9
        Me.cmbOperation.ValueMember = ""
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
        Me.cmbSort.Location = New System.Drawing.Point(105, 342)
        Me.cmbSort.MaxDropDownItems = 8
        Me.cmbSort.MaxLength = 0
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.SelectedIndex = -1
        Me.cmbSort.SelectedItem = Nothing
        Me.cmbSort.SelectedValue = Nothing
        Me.cmbSort.Size = New System.Drawing.Size(237, 19)
        Me.cmbSort.TabIndex = 10
        Me.cmbSort.ValueMember = ""
        '
        'chbDate
        '
        Me.chbDate.Location = New System.Drawing.Point(327, 6)
        Me.chbDate.Name = "chbDate"
        Me.chbDate.Size = New System.Drawing.Size(15, 18)
        Me.chbDate.TabIndex = 11
        Me.chbDate.UseVisualStyleBackColor = True
        '
        'chbGood
        '
        Me.chbGood.Location = New System.Drawing.Point(327, 54)
        Me.chbGood.Name = "chbGood"
        Me.chbGood.Size = New System.Drawing.Size(15, 18)
        Me.chbGood.TabIndex = 3
        Me.chbGood.UseVisualStyleBackColor = True
        '
        'lblDateSlash
        '
        Me.lblDateSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDateSlash.Location = New System.Drawing.Point(209, 8)
        Me.lblDateSlash.Name = "lblDateSlash"
        Me.lblDateSlash.Size = New System.Drawing.Size(12, 15)
        Me.lblDateSlash.TabIndex = 107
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
        Me.pnlLots.TabIndex = 106
        '
        'lblBestBeforeSlash
        '
        Me.lblBestBeforeSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBestBeforeSlash.Location = New System.Drawing.Point(208, 72)
        Me.lblBestBeforeSlash.Name = "lblBestBeforeSlash"
        Me.lblBestBeforeSlash.Size = New System.Drawing.Size(12, 15)
        Me.lblBestBeforeSlash.TabIndex = 0
        Me.lblBestBeforeSlash.Text = "--"
        '
        'lblProductionDateSlash
        '
        Me.lblProductionDateSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProductionDateSlash.Location = New System.Drawing.Point(208, 48)
        Me.lblProductionDateSlash.Name = "lblProductionDateSlash"
        Me.lblProductionDateSlash.Size = New System.Drawing.Size(12, 15)
        Me.lblProductionDateSlash.TabIndex = 1
        Me.lblProductionDateSlash.Text = "--"
        '
        'chbEndDate
        '
        Me.chbEndDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbEndDate.Location = New System.Drawing.Point(327, 73)
        Me.chbEndDate.Name = "chbEndDate"
        Me.chbEndDate.Size = New System.Drawing.Size(15, 18)
        Me.chbEndDate.TabIndex = 2
        Me.chbEndDate.UseVisualStyleBackColor = True
        '
        'chbProductionDate
        '
        Me.chbProductionDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbProductionDate.Location = New System.Drawing.Point(327, 49)
        Me.chbProductionDate.Name = "chbProductionDate"
        Me.chbProductionDate.Size = New System.Drawing.Size(15, 18)
        Me.chbProductionDate.TabIndex = 3
        Me.chbProductionDate.UseVisualStyleBackColor = True
        '
        'chbLocation
        '
        Me.chbLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbLocation.Location = New System.Drawing.Point(327, 97)
        Me.chbLocation.Name = "chbLocation"
        Me.chbLocation.Size = New System.Drawing.Size(15, 18)
        Me.chbLocation.TabIndex = 4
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
        Me.tbLocation.TabIndex = 5
        '
        'lblLotLocation
        '
        Me.lblLotLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLotLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLotLocation.Location = New System.Drawing.Point(5, 99)
        Me.lblLotLocation.Name = "lblLotLocation"
        Me.lblLotLocation.Size = New System.Drawing.Size(103, 13)
        Me.lblLotLocation.TabIndex = 6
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
        Me.tbEndDateTo.TabIndex = 7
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
        Me.tbEndDateFrom.TabIndex = 8
        Me.tbEndDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblEndDate
        '
        Me.lblEndDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEndDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEndDate.Location = New System.Drawing.Point(5, 75)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(103, 13)
        Me.lblEndDate.TabIndex = 9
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
        Me.tbProductionDateTo.TabIndex = 10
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
        Me.tbProductionDateFrom.TabIndex = 11
        Me.tbProductionDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblProductionDate
        '
        Me.lblProductionDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProductionDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProductionDate.Location = New System.Drawing.Point(5, 51)
        Me.lblProductionDate.Name = "lblProductionDate"
        Me.lblProductionDate.Size = New System.Drawing.Size(103, 13)
        Me.lblProductionDate.TabIndex = 12
        Me.lblProductionDate.Text = "Дата на произв."
        '
        'chbSerial
        '
        Me.chbSerial.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbSerial.Location = New System.Drawing.Point(327, 25)
        Me.chbSerial.Name = "chbSerial"
        Me.chbSerial.Size = New System.Drawing.Size(15, 18)
        Me.chbSerial.TabIndex = 13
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
        Me.tbSerial.TabIndex = 14
        '
        'lblSerial
        '
        Me.lblSerial.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSerial.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSerial.Location = New System.Drawing.Point(5, 27)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.Size = New System.Drawing.Size(103, 13)
        Me.lblSerial.TabIndex = 15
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
        Me.tbLot.TabIndex = 12
        '
        'lblLot
        '
        Me.lblLot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLot.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLot.Location = New System.Drawing.Point(5, 3)
        Me.lblLot.Name = "lblLot"
        Me.lblLot.Size = New System.Drawing.Size(91, 13)
        Me.lblLot.TabIndex = 16
        Me.lblLot.Text = "Партида"
        '
        'GeneralOperationsReport_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 371)
        Me.Controls.Add(Me.pnlLots)
        Me.Controls.Add(Me.lblDateSlash)
        Me.Controls.Add(Me.chbGood)
        Me.Controls.Add(Me.chbDate)
        Me.Controls.Add(Me.cmbSort)
        Me.Controls.Add(Me.cmbOperation)
        Me.Controls.Add(Me.cmbObject)
        Me.Controls.Add(Me.lblOperation)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.chbUser)
        Me.Controls.Add(Me.tbUser)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.chbObject)
        Me.Controls.Add(Me.chbPartner)
        Me.Controls.Add(Me.tbPartner)
        Me.Controls.Add(Me.lblPartner)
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
        Me.Controls.Add(Me.tbDateTo)
        Me.Controls.Add(Me.tbDateFrom)
        Me.Controls.Add(Me.lblDate)
        Me.Name = "GeneralOperationsReport_Form"
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.tbDateFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDateTo, 0)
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
        Me.Controls.SetChildIndex(Me.lblPartner, 0)
        Me.Controls.SetChildIndex(Me.tbPartner, 0)
        Me.Controls.SetChildIndex(Me.chbPartner, 0)
        Me.Controls.SetChildIndex(Me.chbObject, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.tbUser, 0)
        Me.Controls.SetChildIndex(Me.chbUser, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.lblOperation, 0)
        Me.Controls.SetChildIndex(Me.cmbObject, 0)
        Me.Controls.SetChildIndex(Me.cmbOperation, 0)
        Me.Controls.SetChildIndex(Me.cmbSort, 0)
        Me.Controls.SetChildIndex(Me.chbDate, 0)
        Me.Controls.SetChildIndex(Me.chbGood, 0)
        Me.Controls.SetChildIndex(Me.lblDateSlash, 0)
        Me.Controls.SetChildIndex(Me.pnlLots, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.pnlLots.ResumeLayout(False)
        Me.pnlLots.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chbCatalog As Telbebex.Controls.MICheckBox
    Friend WithEvents tbCatalog As Telbebex.Controls.MITextBox
    Friend WithEvents lblCatalog As Telbebex.Controls.MILabel
    Friend WithEvents chbBarcode As Telbebex.Controls.MICheckBox
    Friend WithEvents tbBarCode As Telbebex.Controls.MITextBox
    Friend WithEvents lblBarcode As Telbebex.Controls.MILabel
    Friend WithEvents tbGood As Telbebex.Controls.MITextBox
    Friend WithEvents lblGoodName As Telbebex.Controls.MILabel
    Friend WithEvents chbGoodCode As Telbebex.Controls.MICheckBox
    Friend WithEvents tbGoodCode As Telbebex.Controls.MITextBox
    Friend WithEvents lblGoodCode As Telbebex.Controls.MILabel
    Friend WithEvents tbDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblDate As Telbebex.Controls.MILabel
    Friend WithEvents chbUser As Telbebex.Controls.MICheckBox
    Friend WithEvents tbUser As Telbebex.Controls.MITextBox
    Friend WithEvents lblUser As Telbebex.Controls.MILabel
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents chbObject As Telbebex.Controls.MICheckBox
    Friend WithEvents chbPartner As Telbebex.Controls.MICheckBox
    Friend WithEvents tbPartner As Telbebex.Controls.MITextBox
    Friend WithEvents lblPartner As Telbebex.Controls.MILabel
    Friend WithEvents lblOperation As Telbebex.Controls.MILabel
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents cmbObject As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbOperation As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents chbDate As Telbebex.Controls.MICheckBox
    Friend WithEvents chbGood As Telbebex.Controls.MICheckBox
    Friend WithEvents lblDateSlash As Telbebex.Controls.MILabel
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
End Class
