<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GoodsMovesReport_Form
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
        Me.chbObjects = New Telbebex.Controls.MICheckBox()
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGoodCatalog = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGoodBarcode = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGoodCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGood = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDate = New Telbebex.Controls.MILabel()
        Me.lblObject = New Telbebex.Controls.MILabel()
        Me.lblSort = New Telbebex.Controls.MILabel()
        Me.lblCatalog = New Telbebex.Controls.MILabel()
        Me.lblBarcode = New Telbebex.Controls.MILabel()
        Me.lblGoodCode = New Telbebex.Controls.MILabel()
        Me.lblGoodName = New Telbebex.Controls.MILabel()
        Me.cmbObject = New Telbebex.Controls.MIComboBox()
        Me.cmbSort = New Telbebex.Controls.MIComboBox()
        Me.lblDateSlash = New Telbebex.Controls.MILabel()
        Me.tbGoodGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbGroup = New Telbebex.Controls.MICheckBox()
        Me.lblGoodsGroup = New Telbebex.Controls.MILabel()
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
        Me.cbGoodType = New Telbebex.Controls.MIComboBox()
        Me.lblGoodType = New Telbebex.Controls.MILabel()
        Me.pnlLots.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.Text = "NOT TRANSLATED"
        '
        'btnCancel
        '
        Me.btnCancel.Text = "Отказ"
        '
        'chbCatalog
        '
        Me.chbCatalog.Checked = True
        Me.chbCatalog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbCatalog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbCatalog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbCatalog.Location = New System.Drawing.Point(326, 102)
        Me.chbCatalog.Name = "chbCatalog"
        Me.chbCatalog.Size = New System.Drawing.Size(15, 20)
        Me.chbCatalog.TabIndex = 7
        Me.chbCatalog.Text = "NOT TRANSLATED"
        '
        'chbBarcode
        '
        Me.chbBarcode.Checked = True
        Me.chbBarcode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbBarcode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbBarcode.Location = New System.Drawing.Point(326, 79)
        Me.chbBarcode.Name = "chbBarcode"
        Me.chbBarcode.Size = New System.Drawing.Size(15, 20)
        Me.chbBarcode.TabIndex = 5
        Me.chbBarcode.Text = "NOT TRANSLATED"
        '
        'chbObjects
        '
        Me.chbObjects.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbObjects.Checked = True
        Me.chbObjects.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbObjects.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbObjects.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbObjects.Location = New System.Drawing.Point(326, 296)
        Me.chbObjects.Name = "chbObjects"
        Me.chbObjects.Size = New System.Drawing.Size(15, 18)
        Me.chbObjects.TabIndex = 24
        Me.chbObjects.Text = "NOT TRANSLATED"
        '
        'tbDateTo
        '
        Me.tbDateTo.BrowseButton = True
        Me.tbDateTo.Cue = Nothing
        Me.tbDateTo.EnableEmpty = False
        Me.tbDateTo.IsOperational = False
        Me.tbDateTo.Location = New System.Drawing.Point(230, 6)
        Me.tbDateTo.Name = "tbDateTo"
        Me.tbDateTo.NumbersOnly = False
        Me.tbDateTo.Size = New System.Drawing.Size(111, 20)
        Me.tbDateTo.TabIndex = 1
        Me.tbDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDateFrom
        '
        Me.tbDateFrom.BrowseButton = True
        Me.tbDateFrom.Cue = Nothing
        Me.tbDateFrom.EnableEmpty = False
        Me.tbDateFrom.IsOperational = False
        Me.tbDateFrom.Location = New System.Drawing.Point(105, 6)
        Me.tbDateFrom.Name = "tbDateFrom"
        Me.tbDateFrom.NumbersOnly = False
        Me.tbDateFrom.Size = New System.Drawing.Size(111, 20)
        Me.tbDateFrom.TabIndex = 0
        Me.tbDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbGoodCatalog
        '
        Me.tbGoodCatalog.Browse_Button = Nothing
        Me.tbGoodCatalog.BrowseButton = False
        Me.tbGoodCatalog.Cue = Nothing
        Me.tbGoodCatalog.EnableEmpty = True
        Me.tbGoodCatalog.IsOperational = False
        Me.tbGoodCatalog.Location = New System.Drawing.Point(104, 102)
        Me.tbGoodCatalog.Name = "tbGoodCatalog"
        Me.tbGoodCatalog.NumbersOnly = False
        Me.tbGoodCatalog.Size = New System.Drawing.Size(219, 20)
        Me.tbGoodCatalog.TabIndex = 6
        '
        'tbGoodBarcode
        '
        Me.tbGoodBarcode.Browse_Button = Nothing
        Me.tbGoodBarcode.BrowseButton = False
        Me.tbGoodBarcode.Cue = Nothing
        Me.tbGoodBarcode.EnableEmpty = True
        Me.tbGoodBarcode.IsOperational = False
        Me.tbGoodBarcode.Location = New System.Drawing.Point(104, 78)
        Me.tbGoodBarcode.Name = "tbGoodBarcode"
        Me.tbGoodBarcode.NumbersOnly = False
        Me.tbGoodBarcode.Size = New System.Drawing.Size(219, 20)
        Me.tbGoodBarcode.TabIndex = 4
        '
        'tbGoodCode
        '
        Me.tbGoodCode.BrowseButton = True
        Me.tbGoodCode.Cue = Nothing
        Me.tbGoodCode.EnableEmpty = False
        Me.tbGoodCode.IsOperational = False
        Me.tbGoodCode.Location = New System.Drawing.Point(104, 30)
        Me.tbGoodCode.Name = "tbGoodCode"
        Me.tbGoodCode.NumbersOnly = False
        Me.tbGoodCode.Size = New System.Drawing.Size(237, 20)
        Me.tbGoodCode.TabIndex = 2
        '
        'tbGood
        '
        Me.tbGood.BrowseButton = True
        Me.tbGood.Cue = Nothing
        Me.tbGood.EnableEmpty = False
        Me.tbGood.IsOperational = False
        Me.tbGood.Location = New System.Drawing.Point(104, 54)
        Me.tbGood.Name = "tbGood"
        Me.tbGood.NumbersOnly = False
        Me.tbGood.Size = New System.Drawing.Size(237, 20)
        Me.tbGood.TabIndex = 3
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDate.Location = New System.Drawing.Point(3, 9)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(96, 18)
        Me.lblDate.TabIndex = 274
        Me.lblDate.Text = "NOT TRANSLATED"
        '
        'lblObject
        '
        Me.lblObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObject.Location = New System.Drawing.Point(3, 299)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(96, 18)
        Me.lblObject.TabIndex = 273
        Me.lblObject.Text = "NOT TRANSLATED"
        '
        'lblSort
        '
        Me.lblSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSort.Location = New System.Drawing.Point(3, 323)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(96, 18)
        Me.lblSort.TabIndex = 272
        Me.lblSort.Text = "NOT TRANSLATED"
        '
        'lblCatalog
        '
        Me.lblCatalog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCatalog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCatalog.Location = New System.Drawing.Point(3, 105)
        Me.lblCatalog.Name = "lblCatalog"
        Me.lblCatalog.Size = New System.Drawing.Size(96, 18)
        Me.lblCatalog.TabIndex = 271
        Me.lblCatalog.Text = "NOT TRANSLATED"
        '
        'lblBarcode
        '
        Me.lblBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBarcode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBarcode.Location = New System.Drawing.Point(3, 81)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(96, 18)
        Me.lblBarcode.TabIndex = 270
        Me.lblBarcode.Text = "NOT TRANSLATED"
        '
        'lblGoodCode
        '
        Me.lblGoodCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodCode.Location = New System.Drawing.Point(3, 26)
        Me.lblGoodCode.Name = "lblGoodCode"
        Me.lblGoodCode.Size = New System.Drawing.Size(98, 28)
        Me.lblGoodCode.TabIndex = 416
        Me.lblGoodCode.Text = "NOT TRANSLATED"
        Me.lblGoodCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGoodName
        '
        Me.lblGoodName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodName.Location = New System.Drawing.Point(3, 52)
        Me.lblGoodName.Name = "lblGoodName"
        Me.lblGoodName.Size = New System.Drawing.Size(98, 28)
        Me.lblGoodName.TabIndex = 417
        Me.lblGoodName.Text = "NOT TRANSLATED"
        Me.lblGoodName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbObject
        '
        Me.cmbObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbObject.BackColor = System.Drawing.SystemColors.Window
        Me.cmbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObject.ItemHeight = 13
        Me.cmbObject.Location = New System.Drawing.Point(104, 296)
        Me.cmbObject.Name = "cmbObject"
        Me.cmbObject.Size = New System.Drawing.Size(219, 21)
        Me.cmbObject.TabIndex = 23
        '
        'cmbSort
        '
        Me.cmbSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbSort.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.ItemHeight = 13
        Me.cmbSort.Location = New System.Drawing.Point(104, 320)
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.Size = New System.Drawing.Size(237, 21)
        Me.cmbSort.TabIndex = 25
        '
        'lblDateSlash
        '
        Me.lblDateSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDateSlash.Location = New System.Drawing.Point(217, 9)
        Me.lblDateSlash.Name = "lblDateSlash"
        Me.lblDateSlash.Size = New System.Drawing.Size(12, 15)
        Me.lblDateSlash.TabIndex = 409
        Me.lblDateSlash.Text = "NOT TRANSLATED"
        '
        'tbGoodGroup
        '
        Me.tbGoodGroup.BrowseButton = True
        Me.tbGoodGroup.Cue = Nothing
        Me.tbGoodGroup.EnableEmpty = False
        Me.tbGoodGroup.IsOperational = False
        Me.tbGoodGroup.Location = New System.Drawing.Point(104, 126)
        Me.tbGoodGroup.Name = "tbGoodGroup"
        Me.tbGoodGroup.NumbersOnly = False
        Me.tbGoodGroup.Size = New System.Drawing.Size(219, 20)
        Me.tbGoodGroup.TabIndex = 8
        '
        'chbGroup
        '
        Me.chbGroup.Checked = True
        Me.chbGroup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbGroup.Location = New System.Drawing.Point(326, 126)
        Me.chbGroup.Name = "chbGroup"
        Me.chbGroup.Size = New System.Drawing.Size(15, 20)
        Me.chbGroup.TabIndex = 9
        Me.chbGroup.Text = "NOT TRANSLATED"
        '
        'lblGoodsGroup
        '
        Me.lblGoodsGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodsGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodsGroup.Location = New System.Drawing.Point(3, 129)
        Me.lblGoodsGroup.Name = "lblGoodsGroup"
        Me.lblGoodsGroup.Size = New System.Drawing.Size(96, 18)
        Me.lblGoodsGroup.TabIndex = 415
        Me.lblGoodsGroup.Text = "NOT TRANSLATED"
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
        Me.chbEndDate.TabIndex = 20
        Me.chbEndDate.Text = "NOT TRANSLATED"
        Me.chbEndDate.UseVisualStyleBackColor = True
        '
        'chbProductionDate
        '
        Me.chbProductionDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbProductionDate.Location = New System.Drawing.Point(327, 49)
        Me.chbProductionDate.Name = "chbProductionDate"
        Me.chbProductionDate.Size = New System.Drawing.Size(15, 18)
        Me.chbProductionDate.TabIndex = 17
        Me.chbProductionDate.Text = "NOT TRANSLATED"
        Me.chbProductionDate.UseVisualStyleBackColor = True
        '
        'chbLocation
        '
        Me.chbLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbLocation.Location = New System.Drawing.Point(327, 97)
        Me.chbLocation.Name = "chbLocation"
        Me.chbLocation.Size = New System.Drawing.Size(15, 18)
        Me.chbLocation.TabIndex = 22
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
        Me.tbLocation.TabIndex = 21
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
        Me.tbEndDateTo.TabIndex = 19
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
        Me.tbProductionDateTo.TabIndex = 16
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
        Me.lblProductionDate.Text = "NOT TRANSLATED"
        '
        'chbSerial
        '
        Me.chbSerial.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbSerial.Location = New System.Drawing.Point(327, 25)
        Me.chbSerial.Name = "chbSerial"
        Me.chbSerial.Size = New System.Drawing.Size(15, 18)
        Me.chbSerial.TabIndex = 14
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
        Me.lblSerial.Text = "NOT TRANSLATED"
        '
        'chbLot
        '
        Me.chbLot.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbLot.Location = New System.Drawing.Point(327, 1)
        Me.chbLot.Name = "chbLot"
        Me.chbLot.Size = New System.Drawing.Size(15, 18)
        Me.chbLot.TabIndex = 12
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
        Me.lblLot.Text = "NOT TRANSLATED"
        '
        'cbGoodType
        '
        Me.cbGoodType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbGoodType.BackColor = System.Drawing.SystemColors.Window
        Me.cbGoodType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGoodType.ItemHeight = 13
        Me.cbGoodType.Location = New System.Drawing.Point(104, 272)
        Me.cbGoodType.Name = "cbGoodType"
        Me.cbGoodType.Size = New System.Drawing.Size(237, 21)
        Me.cbGoodType.TabIndex = 418
        '
        'lblGoodType
        '
        Me.lblGoodType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblGoodType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodType.Location = New System.Drawing.Point(2, 275)
        Me.lblGoodType.Name = "lblGoodType"
        Me.lblGoodType.Size = New System.Drawing.Size(102, 16)
        Me.lblGoodType.TabIndex = 419
        Me.lblGoodType.Text = "NOT TRANSLATED"
        '
        'GoodsMovesReport_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 352)
        Me.Controls.Add(Me.cbGoodType)
        Me.Controls.Add(Me.lblGoodType)
        Me.Controls.Add(Me.pnlLots)
        Me.Controls.Add(Me.tbGoodGroup)
        Me.Controls.Add(Me.chbGroup)
        Me.Controls.Add(Me.lblGoodsGroup)
        Me.Controls.Add(Me.lblDateSlash)
        Me.Controls.Add(Me.cmbSort)
        Me.Controls.Add(Me.cmbObject)
        Me.Controls.Add(Me.chbCatalog)
        Me.Controls.Add(Me.chbBarcode)
        Me.Controls.Add(Me.chbObjects)
        Me.Controls.Add(Me.tbDateTo)
        Me.Controls.Add(Me.tbDateFrom)
        Me.Controls.Add(Me.tbGoodCatalog)
        Me.Controls.Add(Me.tbGoodBarcode)
        Me.Controls.Add(Me.tbGoodCode)
        Me.Controls.Add(Me.tbGood)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.lblCatalog)
        Me.Controls.Add(Me.lblBarcode)
        Me.Controls.Add(Me.lblGoodCode)
        Me.Controls.Add(Me.lblGoodName)
        Me.Name = "GoodsMovesReport_Form"
        Me.Text = "NOT TRANSLATED"
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.lblGoodName, 0)
        Me.Controls.SetChildIndex(Me.lblGoodCode, 0)
        Me.Controls.SetChildIndex(Me.lblBarcode, 0)
        Me.Controls.SetChildIndex(Me.lblCatalog, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.tbGood, 0)
        Me.Controls.SetChildIndex(Me.tbGoodCode, 0)
        Me.Controls.SetChildIndex(Me.tbGoodBarcode, 0)
        Me.Controls.SetChildIndex(Me.tbGoodCatalog, 0)
        Me.Controls.SetChildIndex(Me.tbDateFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDateTo, 0)
        Me.Controls.SetChildIndex(Me.chbObjects, 0)
        Me.Controls.SetChildIndex(Me.chbBarcode, 0)
        Me.Controls.SetChildIndex(Me.chbCatalog, 0)
        Me.Controls.SetChildIndex(Me.cmbObject, 0)
        Me.Controls.SetChildIndex(Me.cmbSort, 0)
        Me.Controls.SetChildIndex(Me.lblDateSlash, 0)
        Me.Controls.SetChildIndex(Me.lblGoodsGroup, 0)
        Me.Controls.SetChildIndex(Me.chbGroup, 0)
        Me.Controls.SetChildIndex(Me.tbGoodGroup, 0)
        Me.Controls.SetChildIndex(Me.pnlLots, 0)
        Me.Controls.SetChildIndex(Me.lblGoodType, 0)
        Me.Controls.SetChildIndex(Me.cbGoodType, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.pnlLots.ResumeLayout(False)
        Me.pnlLots.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chbCatalog As Telbebex.Controls.MICheckBox
    Friend WithEvents chbBarcode As Telbebex.Controls.MICheckBox
    Friend WithEvents chbObjects As Telbebex.Controls.MICheckBox
    Friend WithEvents tbDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents tbGoodCatalog As Telbebex.Controls.MITextBox
    Friend WithEvents tbGoodBarcode As Telbebex.Controls.MITextBox
    Friend WithEvents tbGoodCode As Telbebex.Controls.MITextBox
    Friend WithEvents tbGood As Telbebex.Controls.MITextBox
    Friend WithEvents lblDate As Telbebex.Controls.MILabel
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents lblCatalog As Telbebex.Controls.MILabel
    Friend WithEvents lblBarcode As Telbebex.Controls.MILabel
    Friend WithEvents lblGoodCode As Telbebex.Controls.MILabel
    Friend WithEvents lblGoodName As Telbebex.Controls.MILabel
    Friend WithEvents cmbObject As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents lblDateSlash As Telbebex.Controls.MILabel
    Friend WithEvents tbGoodGroup As Telbebex.Controls.MITextBox
    Friend WithEvents chbGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents lblGoodsGroup As Telbebex.Controls.MILabel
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
    Friend WithEvents cbGoodType As Telbebex.Controls.MIComboBox
    Friend WithEvents lblGoodType As Telbebex.Controls.MILabel
End Class
