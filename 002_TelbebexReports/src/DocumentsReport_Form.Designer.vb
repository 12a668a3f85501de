Imports Telbebex.Controls
Imports Telbebex.Resources

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentsReport_Form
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
        Me.chbPartner = New Telbebex.Controls.MICheckBox()
        Me.tbPartner = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblPartner = New Telbebex.Controls.MILabel()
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
        Me.tbDocTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDocFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDocNumber = New Telbebex.Controls.MILabel()
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDate = New Telbebex.Controls.MILabel()
        Me.lblSort = New Telbebex.Controls.MILabel()
        Me.chbUser = New Telbebex.Controls.MICheckBox()
        Me.tbUser = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblUser = New Telbebex.Controls.MILabel()
        Me.lblInvoice = New Telbebex.Controls.MILabel()
        Me.tbInvoiceTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbInvoiceFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbInvoice = New Telbebex.Controls.MICheckBox()
        Me.chbDoc = New Telbebex.Controls.MICheckBox()
        Me.chbDate = New Telbebex.Controls.MICheckBox()
        Me.chbGood = New Telbebex.Controls.MICheckBox()
        Me.lbRecipient = New Telbebex.Controls.MILabel()
        Me.tbReceipe = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbReceipe = New Telbebex.Controls.MICheckBox()
        Me.lblPaymentType = New Telbebex.Controls.MILabel()
        Me.cmbPaymentType = New Telbebex.Controls.MIComboBox()
        Me.cmbSort = New Telbebex.Controls.MIComboBox()
        Me.chbPaymentType = New Telbebex.Controls.MICheckBox()
        Me.lblInvoiceRangeGlyph = New Telbebex.Controls.MILabel()
        Me.lblDocRangeGlyph = New Telbebex.Controls.MILabel()
        Me.lblDateRangeGlyph = New Telbebex.Controls.MILabel()
        Me.cmbObject = New Telbebex.Controls.MIComboBox()
        Me.lblObject = New Telbebex.Controls.MILabel()
        Me.chbObject = New Telbebex.Controls.MICheckBox()
        Me.chbBulstat = New Telbebex.Controls.MICheckBox()
        Me.tbBulstat = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblBulstat = New Telbebex.Controls.MILabel()
        Me.chbTaxNo = New Telbebex.Controls.MICheckBox()
        Me.tbTaxNo = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblTaxNo = New Telbebex.Controls.MILabel()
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
        'chbPartner
        '
        Me.chbPartner.AutoSize = True
        Me.chbPartner.Location = New System.Drawing.Point(327, 177)
        Me.chbPartner.Name = "chbPartner"
        Me.chbPartner.Size = New System.Drawing.Size(15, 14)
        Me.chbPartner.TabIndex = 23
        '
        'tbPartner
        '
        Me.tbPartner.BrowseButton = True
        Me.tbPartner.EnableEmpty = True
        Me.tbPartner.IsOperational = False
        Me.tbPartner.Location = New System.Drawing.Point(105, 174)
        Me.tbPartner.Name = "tbPartner"
        Me.tbPartner.NumbersOnly = False
        Me.tbPartner.Size = New System.Drawing.Size(220, 20)
        Me.tbPartner.TabIndex = 10
        '
        'lblPartner
        '
        Me.lblPartner.AutoSize = True
        Me.lblPartner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPartner.Location = New System.Drawing.Point(3, 177)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(56, 13)
        Me.lblPartner.TabIndex = 154
        Me.lblPartner.Text = "Партньор"
        '
        'chbCatalog
        '
        Me.chbCatalog.AutoSize = True
        Me.chbCatalog.Location = New System.Drawing.Point(327, 153)
        Me.chbCatalog.Name = "chbCatalog"
        Me.chbCatalog.Size = New System.Drawing.Size(15, 14)
        Me.chbCatalog.TabIndex = 22
        '
        'tbCatalog
        '
        Me.tbCatalog.BrowseButton = False
        Me.tbCatalog.EnableEmpty = True
        Me.tbCatalog.IsOperational = False
        Me.tbCatalog.Location = New System.Drawing.Point(105, 150)
        Me.tbCatalog.Name = "tbCatalog"
        Me.tbCatalog.NumbersOnly = False
        Me.tbCatalog.Size = New System.Drawing.Size(220, 20)
        Me.tbCatalog.TabIndex = 9
        '
        'lblCatalog
        '
        Me.lblCatalog.AutoSize = True
        Me.lblCatalog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCatalog.Location = New System.Drawing.Point(3, 153)
        Me.lblCatalog.Name = "lblCatalog"
        Me.lblCatalog.Size = New System.Drawing.Size(48, 13)
        Me.lblCatalog.TabIndex = 151
        Me.lblCatalog.Text = "Каталог"
        '
        'chbBarcode
        '
        Me.chbBarcode.AutoSize = True
        Me.chbBarcode.Location = New System.Drawing.Point(327, 129)
        Me.chbBarcode.Name = "chbBarcode"
        Me.chbBarcode.Size = New System.Drawing.Size(15, 14)
        Me.chbBarcode.TabIndex = 21
        Me.chbBarcode.UseVisualStyleBackColor = True
        '
        'tbBarCode
        '
        Me.tbBarCode.BrowseButton = False
        Me.tbBarCode.EnableEmpty = True
        Me.tbBarCode.IsOperational = False
        Me.tbBarCode.Location = New System.Drawing.Point(105, 126)
        Me.tbBarCode.Name = "tbBarCode"
        Me.tbBarCode.NumbersOnly = False
        Me.tbBarCode.Size = New System.Drawing.Size(220, 20)
        Me.tbBarCode.TabIndex = 8
        '
        'lblBarcode
        '
        Me.lblBarcode.AutoSize = True
        Me.lblBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBarcode.Location = New System.Drawing.Point(3, 129)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(44, 13)
        Me.lblBarcode.TabIndex = 150
        Me.lblBarcode.Text = "Баркод"
        '
        'tbGood
        '
        Me.tbGood.BrowseButton = True
        Me.tbGood.EnableEmpty = True
        Me.tbGood.IsOperational = False
        Me.tbGood.Location = New System.Drawing.Point(105, 102)
        Me.tbGood.Name = "tbGood"
        Me.tbGood.NumbersOnly = False
        Me.tbGood.Size = New System.Drawing.Size(220, 20)
        Me.tbGood.TabIndex = 7
        '
        'lblGoodName
        '
        Me.lblGoodName.AutoSize = True
        Me.lblGoodName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodName.Location = New System.Drawing.Point(3, 105)
        Me.lblGoodName.Name = "lblGoodName"
        Me.lblGoodName.Size = New System.Drawing.Size(76, 13)
        Me.lblGoodName.TabIndex = 410
        Me.lblGoodName.Text = "Име на стока"
        Me.lblGoodName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chbGoodCode
        '
        Me.chbGoodCode.AutoSize = True
        Me.chbGoodCode.Location = New System.Drawing.Point(328, 81)
        Me.chbGoodCode.Name = "chbGoodCode"
        Me.chbGoodCode.Size = New System.Drawing.Size(15, 14)
        Me.chbGoodCode.TabIndex = 19
        Me.chbGoodCode.UseVisualStyleBackColor = True
        '
        'tbGoodCode
        '
        Me.tbGoodCode.BrowseButton = True
        Me.tbGoodCode.EnableEmpty = True
        Me.tbGoodCode.IsOperational = False
        Me.tbGoodCode.Location = New System.Drawing.Point(105, 78)
        Me.tbGoodCode.Name = "tbGoodCode"
        Me.tbGoodCode.NumbersOnly = True
        Me.tbGoodCode.Size = New System.Drawing.Size(220, 20)
        Me.tbGoodCode.TabIndex = 6
        '
        'lblGoodCode
        '
        Me.lblGoodCode.AutoSize = True
        Me.lblGoodCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodCode.Location = New System.Drawing.Point(3, 81)
        Me.lblGoodCode.Name = "lblGoodCode"
        Me.lblGoodCode.Size = New System.Drawing.Size(73, 13)
        Me.lblGoodCode.TabIndex = 411
        Me.lblGoodCode.Text = "Код на стока"
        Me.lblGoodCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDocTo
        '
        Me.tbDocTo.BrowseButton = False
        Me.tbDocTo.EnableEmpty = True
        Me.tbDocTo.IsOperational = False
        Me.tbDocTo.Location = New System.Drawing.Point(222, 30)
        Me.tbDocTo.Name = "tbDocTo"
        Me.tbDocTo.NumbersOnly = True
        Me.tbDocTo.Size = New System.Drawing.Size(102, 20)
        Me.tbDocTo.TabIndex = 3
        Me.tbDocTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDocFrom
        '
        Me.tbDocFrom.BrowseButton = False
        Me.tbDocFrom.EnableEmpty = True
        Me.tbDocFrom.IsOperational = False
        Me.tbDocFrom.Location = New System.Drawing.Point(105, 30)
        Me.tbDocFrom.Name = "tbDocFrom"
        Me.tbDocFrom.NumbersOnly = True
        Me.tbDocFrom.Size = New System.Drawing.Size(102, 20)
        Me.tbDocFrom.TabIndex = 2
        Me.tbDocFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDocNumber
        '
        Me.lblDocNumber.AutoSize = True
        Me.lblDocNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDocNumber.Location = New System.Drawing.Point(3, 33)
        Me.lblDocNumber.Name = "lblDocNumber"
        Me.lblDocNumber.Size = New System.Drawing.Size(72, 13)
        Me.lblDocNumber.TabIndex = 147
        Me.lblDocNumber.Text = "Документ №"
        '
        'tbDateTo
        '
        Me.tbDateTo.BrowseButton = True
        Me.tbDateTo.EnableEmpty = False
        Me.tbDateTo.IsOperational = False
        Me.tbDateTo.Location = New System.Drawing.Point(222, 54)
        Me.tbDateTo.Name = "tbDateTo"
        Me.tbDateTo.NumbersOnly = False
        Me.tbDateTo.Size = New System.Drawing.Size(102, 20)
        Me.tbDateTo.TabIndex = 5
        Me.tbDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDateFrom
        '
        Me.tbDateFrom.BrowseButton = True
        Me.tbDateFrom.EnableEmpty = False
        Me.tbDateFrom.IsOperational = False
        Me.tbDateFrom.Location = New System.Drawing.Point(105, 54)
        Me.tbDateFrom.Name = "tbDateFrom"
        Me.tbDateFrom.NumbersOnly = False
        Me.tbDateFrom.Size = New System.Drawing.Size(102, 20)
        Me.tbDateFrom.TabIndex = 4
        Me.tbDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(3, 57)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(33, 13)
        Me.lblDate.TabIndex = 146
        Me.lblDate.Text = "Дата"
        '
        'lblSort
        '
        Me.lblSort.AutoSize = True
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.Location = New System.Drawing.Point(3, 345)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(61, 13)
        Me.lblSort.TabIndex = 158
        Me.lblSort.Text = "Сортиране"
        '
        'chbUser
        '
        Me.chbUser.AutoSize = True
        Me.chbUser.Location = New System.Drawing.Point(327, 249)
        Me.chbUser.Name = "chbUser"
        Me.chbUser.Size = New System.Drawing.Size(15, 14)
        Me.chbUser.TabIndex = 25
        '
        'tbUser
        '
        Me.tbUser.BrowseButton = True
        Me.tbUser.EnableEmpty = True
        Me.tbUser.IsOperational = False
        Me.tbUser.Location = New System.Drawing.Point(105, 246)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.NumbersOnly = False
        Me.tbUser.Size = New System.Drawing.Size(220, 20)
        Me.tbUser.TabIndex = 12
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.Location = New System.Drawing.Point(3, 249)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(67, 13)
        Me.lblUser.TabIndex = 157
        Me.lblUser.Text = "Потребител"
        '
        'lblInvoice
        '
        Me.lblInvoice.AutoSize = True
        Me.lblInvoice.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInvoice.Location = New System.Drawing.Point(3, 9)
        Me.lblInvoice.Name = "lblInvoice"
        Me.lblInvoice.Size = New System.Drawing.Size(66, 13)
        Me.lblInvoice.TabIndex = 160
        Me.lblInvoice.Text = "Фактура №"
        '
        'tbInvoiceTo
        '
        Me.tbInvoiceTo.BrowseButton = False
        Me.tbInvoiceTo.EnableEmpty = True
        Me.tbInvoiceTo.IsOperational = False
        Me.tbInvoiceTo.Location = New System.Drawing.Point(222, 6)
        Me.tbInvoiceTo.Name = "tbInvoiceTo"
        Me.tbInvoiceTo.NumbersOnly = True
        Me.tbInvoiceTo.Size = New System.Drawing.Size(102, 20)
        Me.tbInvoiceTo.TabIndex = 1
        Me.tbInvoiceTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbInvoiceFrom
        '
        Me.tbInvoiceFrom.BrowseButton = False
        Me.tbInvoiceFrom.EnableEmpty = True
        Me.tbInvoiceFrom.IsOperational = False
        Me.tbInvoiceFrom.Location = New System.Drawing.Point(105, 6)
        Me.tbInvoiceFrom.Name = "tbInvoiceFrom"
        Me.tbInvoiceFrom.NumbersOnly = True
        Me.tbInvoiceFrom.Size = New System.Drawing.Size(102, 20)
        Me.tbInvoiceFrom.TabIndex = 0
        Me.tbInvoiceFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chbInvoice
        '
        Me.chbInvoice.AutoSize = True
        Me.chbInvoice.Location = New System.Drawing.Point(327, 9)
        Me.chbInvoice.Name = "chbInvoice"
        Me.chbInvoice.Size = New System.Drawing.Size(15, 14)
        Me.chbInvoice.TabIndex = 16
        Me.chbInvoice.UseVisualStyleBackColor = True
        '
        'chbDoc
        '
        Me.chbDoc.AutoSize = True
        Me.chbDoc.Location = New System.Drawing.Point(327, 33)
        Me.chbDoc.Name = "chbDoc"
        Me.chbDoc.Size = New System.Drawing.Size(15, 14)
        Me.chbDoc.TabIndex = 17
        Me.chbDoc.UseVisualStyleBackColor = True
        '
        'chbDate
        '
        Me.chbDate.AutoSize = True
        Me.chbDate.Location = New System.Drawing.Point(327, 57)
        Me.chbDate.Name = "chbDate"
        Me.chbDate.Size = New System.Drawing.Size(15, 14)
        Me.chbDate.TabIndex = 18
        Me.chbDate.UseVisualStyleBackColor = True
        '
        'chbGood
        '
        Me.chbGood.AutoSize = True
        Me.chbGood.Location = New System.Drawing.Point(327, 105)
        Me.chbGood.Name = "chbGood"
        Me.chbGood.Size = New System.Drawing.Size(15, 14)
        Me.chbGood.TabIndex = 20
        Me.chbGood.UseVisualStyleBackColor = True
        '
        'lbRecipient
        '
        Me.lbRecipient.AutoSize = True
        Me.lbRecipient.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbRecipient.Location = New System.Drawing.Point(3, 297)
        Me.lbRecipient.Name = "lbRecipient"
        Me.lbRecipient.Size = New System.Drawing.Size(60, 13)
        Me.lbRecipient.TabIndex = 167
        Me.lbRecipient.Text = "Получател"
        '
        'tbReceipe
        '
        Me.tbReceipe.BrowseButton = False
        Me.tbReceipe.EnableEmpty = False
        Me.tbReceipe.IsOperational = False
        Me.tbReceipe.Location = New System.Drawing.Point(105, 294)
        Me.tbReceipe.Name = "tbReceipe"
        Me.tbReceipe.NumbersOnly = False
        Me.tbReceipe.Size = New System.Drawing.Size(220, 20)
        Me.tbReceipe.TabIndex = 13
        '
        'chbReceipe
        '
        Me.chbReceipe.AutoSize = True
        Me.chbReceipe.Location = New System.Drawing.Point(327, 297)
        Me.chbReceipe.Name = "chbReceipe"
        Me.chbReceipe.Size = New System.Drawing.Size(15, 14)
        Me.chbReceipe.TabIndex = 26
        Me.chbReceipe.UseVisualStyleBackColor = True
        '
        'lblPaymentType
        '
        Me.lblPaymentType.AutoSize = True
        Me.lblPaymentType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaymentType.Location = New System.Drawing.Point(3, 321)
        Me.lblPaymentType.Name = "lblPaymentType"
        Me.lblPaymentType.Size = New System.Drawing.Size(89, 13)
        Me.lblPaymentType.TabIndex = 170
        Me.lblPaymentType.Text = "Тип на плащане"
        '
        'cmbPaymentType
        '
        Me.cmbPaymentType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPaymentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaymentType.ItemHeight = 13
        Me.cmbPaymentType.Location = New System.Drawing.Point(105, 318)
        Me.cmbPaymentType.Name = "cmbPaymentType"
        Me.cmbPaymentType.Size = New System.Drawing.Size(220, 21)
        Me.cmbPaymentType.TabIndex = 14
        '
        'cmbSort
        '
        Me.cmbSort.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.ItemHeight = 13
        Me.cmbSort.Location = New System.Drawing.Point(105, 342)
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.Size = New System.Drawing.Size(237, 21)
        Me.cmbSort.TabIndex = 15
        '
        'chbPaymentType
        '
        Me.chbPaymentType.AutoSize = True
        Me.chbPaymentType.Location = New System.Drawing.Point(327, 321)
        Me.chbPaymentType.Name = "chbPaymentType"
        Me.chbPaymentType.Size = New System.Drawing.Size(15, 14)
        Me.chbPaymentType.TabIndex = 27
        Me.chbPaymentType.UseVisualStyleBackColor = True
        '
        'lblInvoiceRangeGlyph
        '
        Me.lblInvoiceRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInvoiceRangeGlyph.Location = New System.Drawing.Point(210, 9)
        Me.lblInvoiceRangeGlyph.Name = "lblInvoiceRangeGlyph"
        Me.lblInvoiceRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblInvoiceRangeGlyph.TabIndex = 407
        Me.lblInvoiceRangeGlyph.Text = "--"
        '
        'lblDocRangeGlyph
        '
        Me.lblDocRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDocRangeGlyph.Location = New System.Drawing.Point(209, 33)
        Me.lblDocRangeGlyph.Name = "lblDocRangeGlyph"
        Me.lblDocRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDocRangeGlyph.TabIndex = 408
        Me.lblDocRangeGlyph.Text = "--"
        '
        'lblDateRangeGlyph
        '
        Me.lblDateRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDateRangeGlyph.Location = New System.Drawing.Point(208, 57)
        Me.lblDateRangeGlyph.Name = "lblDateRangeGlyph"
        Me.lblDateRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDateRangeGlyph.TabIndex = 409
        Me.lblDateRangeGlyph.Text = "--"
        '
        'cmbObject
        '
        Me.cmbObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbObject.BackColor = System.Drawing.SystemColors.Window
        Me.cmbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObject.ItemHeight = 13
        Me.cmbObject.Location = New System.Drawing.Point(105, 270)
        Me.cmbObject.Name = "cmbObject"
        Me.cmbObject.Size = New System.Drawing.Size(219, 21)
        Me.cmbObject.TabIndex = 11
        '
        'lblObject
        '
        Me.lblObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.Location = New System.Drawing.Point(4, 273)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(91, 13)
        Me.lblObject.TabIndex = 412
        Me.lblObject.Text = "Обект"
        '
        'chbObject
        '
        Me.chbObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbObject.Location = New System.Drawing.Point(327, 273)
        Me.chbObject.Name = "chbObject"
        Me.chbObject.Size = New System.Drawing.Size(15, 18)
        Me.chbObject.TabIndex = 24
        '
        'chbBulstat
        '
        Me.chbBulstat.AutoSize = True
        Me.chbBulstat.Location = New System.Drawing.Point(327, 201)
        Me.chbBulstat.Name = "chbBulstat"
        Me.chbBulstat.Size = New System.Drawing.Size(15, 14)
        Me.chbBulstat.TabIndex = 414
        '
        'tbBulstat
        '
        Me.tbBulstat.BrowseButton = False
        Me.tbBulstat.EnableEmpty = True
        Me.tbBulstat.IsOperational = False
        Me.tbBulstat.Location = New System.Drawing.Point(105, 198)
        Me.tbBulstat.Name = "tbBulstat"
        Me.tbBulstat.NumbersOnly = False
        Me.tbBulstat.Size = New System.Drawing.Size(220, 20)
        Me.tbBulstat.TabIndex = 413
        '
        'lblBulstat
        '
        Me.lblBulstat.AutoSize = True
        Me.lblBulstat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBulstat.Location = New System.Drawing.Point(3, 201)
        Me.lblBulstat.Name = "lblBulstat"
        Me.lblBulstat.Size = New System.Drawing.Size(55, 13)
        Me.lblBulstat.TabIndex = 415
        Me.lblBulstat.Text = "Идент. №"
        '
        'chbTaxNo
        '
        Me.chbTaxNo.AutoSize = True
        Me.chbTaxNo.Location = New System.Drawing.Point(327, 225)
        Me.chbTaxNo.Name = "chbTaxNo"
        Me.chbTaxNo.Size = New System.Drawing.Size(15, 14)
        Me.chbTaxNo.TabIndex = 417
        '
        'tbTaxNo
        '
        Me.tbTaxNo.BrowseButton = False
        Me.tbTaxNo.EnableEmpty = True
        Me.tbTaxNo.IsOperational = False
        Me.tbTaxNo.Location = New System.Drawing.Point(105, 222)
        Me.tbTaxNo.Name = "tbTaxNo"
        Me.tbTaxNo.NumbersOnly = False
        Me.tbTaxNo.Size = New System.Drawing.Size(220, 20)
        Me.tbTaxNo.TabIndex = 416
        '
        'lblTaxNo
        '
        Me.lblTaxNo.AutoSize = True
        Me.lblTaxNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTaxNo.Location = New System.Drawing.Point(3, 225)
        Me.lblTaxNo.Name = "lblTaxNo"
        Me.lblTaxNo.Size = New System.Drawing.Size(67, 13)
        Me.lblTaxNo.TabIndex = 418
        Me.lblTaxNo.Text = "ДДС номер"
        '
        'DocumentsReport_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 371)
        Me.Controls.Add(Me.chbTaxNo)
        Me.Controls.Add(Me.tbTaxNo)
        Me.Controls.Add(Me.lblTaxNo)
        Me.Controls.Add(Me.chbBulstat)
        Me.Controls.Add(Me.tbBulstat)
        Me.Controls.Add(Me.lblBulstat)
        Me.Controls.Add(Me.lblDateRangeGlyph)
        Me.Controls.Add(Me.lblDocRangeGlyph)
        Me.Controls.Add(Me.lblInvoiceRangeGlyph)
        Me.Controls.Add(Me.chbPaymentType)
        Me.Controls.Add(Me.cmbSort)
        Me.Controls.Add(Me.cmbPaymentType)
        Me.Controls.Add(Me.lblPaymentType)
        Me.Controls.Add(Me.chbReceipe)
        Me.Controls.Add(Me.tbReceipe)
        Me.Controls.Add(Me.lbRecipient)
        Me.Controls.Add(Me.chbGood)
        Me.Controls.Add(Me.chbDate)
        Me.Controls.Add(Me.chbDoc)
        Me.Controls.Add(Me.chbInvoice)
        Me.Controls.Add(Me.tbInvoiceTo)
        Me.Controls.Add(Me.tbInvoiceFrom)
        Me.Controls.Add(Me.lblInvoice)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.chbUser)
        Me.Controls.Add(Me.tbUser)
        Me.Controls.Add(Me.lblUser)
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
        Me.Controls.Add(Me.tbDocTo)
        Me.Controls.Add(Me.tbDocFrom)
        Me.Controls.Add(Me.lblDocNumber)
        Me.Controls.Add(Me.tbDateTo)
        Me.Controls.Add(Me.tbDateFrom)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.cmbObject)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.chbObject)
        Me.Name = "DocumentsReport_Form"
        Me.Controls.SetChildIndex(Me.chbObject, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.cmbObject, 0)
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
        Me.Controls.SetChildIndex(Me.lblPartner, 0)
        Me.Controls.SetChildIndex(Me.tbPartner, 0)
        Me.Controls.SetChildIndex(Me.chbPartner, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.tbUser, 0)
        Me.Controls.SetChildIndex(Me.chbUser, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.lblInvoice, 0)
        Me.Controls.SetChildIndex(Me.tbInvoiceFrom, 0)
        Me.Controls.SetChildIndex(Me.tbInvoiceTo, 0)
        Me.Controls.SetChildIndex(Me.chbInvoice, 0)
        Me.Controls.SetChildIndex(Me.chbDoc, 0)
        Me.Controls.SetChildIndex(Me.chbDate, 0)
        Me.Controls.SetChildIndex(Me.chbGood, 0)
        Me.Controls.SetChildIndex(Me.lbRecipient, 0)
        Me.Controls.SetChildIndex(Me.tbReceipe, 0)
        Me.Controls.SetChildIndex(Me.chbReceipe, 0)
        Me.Controls.SetChildIndex(Me.lblPaymentType, 0)
        Me.Controls.SetChildIndex(Me.cmbPaymentType, 0)
        Me.Controls.SetChildIndex(Me.cmbSort, 0)
        Me.Controls.SetChildIndex(Me.chbPaymentType, 0)
        Me.Controls.SetChildIndex(Me.lblInvoiceRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.lblDocRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.lblDateRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.lblBulstat, 0)
        Me.Controls.SetChildIndex(Me.tbBulstat, 0)
        Me.Controls.SetChildIndex(Me.chbBulstat, 0)
        Me.Controls.SetChildIndex(Me.lblTaxNo, 0)
        Me.Controls.SetChildIndex(Me.tbTaxNo, 0)
        Me.Controls.SetChildIndex(Me.chbTaxNo, 0)
        Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chbPartner As MICheckBox
    Friend WithEvents tbPartner As MITextBox
    Friend WithEvents lblPartner As MILabel
    Friend WithEvents chbCatalog As MICheckBox
    Friend WithEvents tbCatalog As MITextBox
    Friend WithEvents lblCatalog As MILabel
    Friend WithEvents chbBarcode As MICheckBox
    Friend WithEvents tbBarCode As MITextBox
    Friend WithEvents lblBarcode As MILabel
    Friend WithEvents tbGood As MITextBox
    Friend WithEvents lblGoodName As MILabel
    Friend WithEvents chbGoodCode As MICheckBox
    Friend WithEvents tbGoodCode As MITextBox
    Friend WithEvents lblGoodCode As MILabel
    Friend WithEvents tbDocTo As MITextBox
    Friend WithEvents tbDocFrom As MITextBox
    Friend WithEvents lblDocNumber As MILabel
    Friend WithEvents tbDateTo As MITextBox
    Friend WithEvents tbDateFrom As MITextBox
    Friend WithEvents lblDate As MILabel
    Friend WithEvents lblSort As MILabel
    Friend WithEvents chbUser As MICheckBox
    Friend WithEvents tbUser As MITextBox
    Friend WithEvents lblUser As MILabel
    Friend WithEvents lblInvoice As MILabel
    Friend WithEvents tbInvoiceTo As MITextBox
    Friend WithEvents tbInvoiceFrom As MITextBox
    Friend WithEvents chbInvoice As MICheckBox
    Friend WithEvents chbDoc As MICheckBox
    Friend WithEvents chbDate As MICheckBox
    Friend WithEvents chbGood As MICheckBox
    Friend WithEvents lbRecipient As MILabel
    Friend WithEvents tbReceipe As MITextBox
    Friend WithEvents chbReceipe As MICheckBox
    Friend WithEvents lblPaymentType As MILabel
    Friend WithEvents cmbPaymentType As MIComboBox
    Friend WithEvents cmbSort As MIComboBox
    Friend WithEvents chbPaymentType As MICheckBox
    Friend WithEvents lblInvoiceRangeGlyph As MILabel
    Friend WithEvents lblDocRangeGlyph As MILabel
    Friend WithEvents lblDateRangeGlyph As MILabel
    Friend WithEvents cmbObject As MIComboBox
    Friend WithEvents lblObject As MILabel
    Friend WithEvents chbObject As MICheckBox
    Friend WithEvents chbBulstat As MICheckBox
    Friend WithEvents tbBulstat As MITextBox
    Friend WithEvents lblBulstat As MILabel
    Friend WithEvents chbTaxNo As MICheckBox
    Friend WithEvents tbTaxNo As MITextBox
    Friend WithEvents lblTaxNo As MILabel

End Class
