<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ECRReceiptReport_Form
    Inherits BaseClasses.StandartReportsFilterForm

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
        Me.components = New System.ComponentModel.Container
        Me.chbUser = New Telbebex.Controls.MICheckBox
        Me.tbUser = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblUser = New Telbebex.Controls.MILabel
        Me.lblDateRangeGlyph = New Telbebex.Controls.MILabel
        Me.lblDocRangeGlyph = New Telbebex.Controls.MILabel
        Me.tbDocTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDocFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDocNumber = New Telbebex.Controls.MILabel
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDate = New Telbebex.Controls.MILabel
        Me.lblInvoiceRangeGlyph = New Telbebex.Controls.MILabel
        Me.tbReceiptTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbReceiptFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbReceiptType = New Telbebex.Controls.MICheckBox
        Me.lblReceiptType = New Telbebex.Controls.MILabel
        Me.cmbReceiptType = New Telbebex.Controls.MIComboBox
        Me.chbOperation = New Telbebex.Controls.MICheckBox
        Me.lblOperation = New Telbebex.Controls.MILabel
        Me.cmbOperation = New Telbebex.Controls.MIComboBox
        Me.lblReceiptNo = New Telbebex.Controls.MILabel
        Me.tbCombo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbECRID = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbECRID = New Telbebex.Controls.MICheckBox
        Me.lblCashRegisterSerialNo = New Telbebex.Controls.MILabel
        Me.chbNote = New Telbebex.Controls.MICheckBox
        Me.tbNote = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDescription = New Telbebex.Controls.MILabel
        Me.tbTotal = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblAmount = New Telbebex.Controls.MILabel
        Me.cmbTotal = New Telbebex.Controls.MIComboBox
        Me.lblSort = New Telbebex.Controls.MILabel
        Me.cmbSort = New Telbebex.Controls.MIComboBox
        Me.lblHour = New Telbebex.Controls.MILabel
        Me.lblTimeRangeGlyph = New Telbebex.Controls.MILabel
        Me.tbHourFrom = New Telbebex.Controls.MIMaskedTextBox
        Me.tbHourTo = New Telbebex.Controls.MIMaskedTextBox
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
        'chbUser
        '
        Me.chbUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbUser.Location = New System.Drawing.Point(328, 185)
        Me.chbUser.Name = "chbUser"
        Me.chbUser.Size = New System.Drawing.Size(15, 18)
        Me.chbUser.TabIndex = 15
        Me.chbUser.UseVisualStyleBackColor = True
        '
        'tbUser
        '
        Me.tbUser.BrowseButton = True
        Me.tbUser.EnableEmpty = True
        Me.tbUser.IsOperational = False
        Me.tbUser.Location = New System.Drawing.Point(106, 184)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.NumbersOnly = False
        Me.tbUser.Size = New System.Drawing.Size(219, 20)
        Me.tbUser.TabIndex = 14
        '
        'lblUser
        '
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUser.Location = New System.Drawing.Point(4, 187)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(67, 13)
        Me.lblUser.TabIndex = 450
        Me.lblUser.Text = "Потребител"
        '
        'lblDateRangeGlyph
        '
        Me.lblDateRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDateRangeGlyph.Location = New System.Drawing.Point(219, 33)
        Me.lblDateRangeGlyph.Name = "lblDateRangeGlyph"
        Me.lblDateRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDateRangeGlyph.TabIndex = 459
        Me.lblDateRangeGlyph.Text = "--"
        '
        'lblDocRangeGlyph
        '
        Me.lblDocRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDocRangeGlyph.Location = New System.Drawing.Point(219, 9)
        Me.lblDocRangeGlyph.Name = "lblDocRangeGlyph"
        Me.lblDocRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDocRangeGlyph.TabIndex = 458
        Me.lblDocRangeGlyph.Text = "--"
        '
        'tbDocTo
        '
        Me.tbDocTo.BrowseButton = False
        Me.tbDocTo.EnableEmpty = True
        Me.tbDocTo.IsOperational = False
        Me.tbDocTo.Location = New System.Drawing.Point(231, 6)
        Me.tbDocTo.Name = "tbDocTo"
        Me.tbDocTo.NumbersOnly = True
        Me.tbDocTo.Size = New System.Drawing.Size(112, 20)
        Me.tbDocTo.TabIndex = 1
        Me.tbDocTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDocFrom
        '
        Me.tbDocFrom.BrowseButton = False
        Me.tbDocFrom.EnableEmpty = True
        Me.tbDocFrom.IsOperational = False
        Me.tbDocFrom.Location = New System.Drawing.Point(106, 6)
        Me.tbDocFrom.Name = "tbDocFrom"
        Me.tbDocFrom.NumbersOnly = True
        Me.tbDocFrom.Size = New System.Drawing.Size(112, 20)
        Me.tbDocFrom.TabIndex = 0
        Me.tbDocFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDocNumber
        '
        Me.lblDocNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDocNumber.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDocNumber.Location = New System.Drawing.Point(3, 9)
        Me.lblDocNumber.Name = "lblDocNumber"
        Me.lblDocNumber.Size = New System.Drawing.Size(91, 13)
        Me.lblDocNumber.TabIndex = 457
        Me.lblDocNumber.Text = "Документ №"
        '
        'tbDateTo
        '
        Me.tbDateTo.BrowseButton = True
        Me.tbDateTo.EnableEmpty = False
        Me.tbDateTo.IsOperational = False
        Me.tbDateTo.Location = New System.Drawing.Point(231, 32)
        Me.tbDateTo.Name = "tbDateTo"
        Me.tbDateTo.NumbersOnly = False
        Me.tbDateTo.Size = New System.Drawing.Size(112, 20)
        Me.tbDateTo.TabIndex = 3
        Me.tbDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDateFrom
        '
        Me.tbDateFrom.BrowseButton = True
        Me.tbDateFrom.EnableEmpty = False
        Me.tbDateFrom.IsOperational = False
        Me.tbDateFrom.Location = New System.Drawing.Point(106, 32)
        Me.tbDateFrom.Name = "tbDateFrom"
        Me.tbDateFrom.NumbersOnly = False
        Me.tbDateFrom.Size = New System.Drawing.Size(112, 20)
        Me.tbDateFrom.TabIndex = 2
        Me.tbDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDate.Location = New System.Drawing.Point(3, 35)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(91, 13)
        Me.lblDate.TabIndex = 456
        Me.lblDate.Text = "Дата"
        '
        'lblInvoiceRangeGlyph
        '
        Me.lblInvoiceRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInvoiceRangeGlyph.Location = New System.Drawing.Point(220, 85)
        Me.lblInvoiceRangeGlyph.Name = "lblInvoiceRangeGlyph"
        Me.lblInvoiceRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblInvoiceRangeGlyph.TabIndex = 462
        Me.lblInvoiceRangeGlyph.Text = "--"
        '
        'tbReceiptTo
        '
        Me.tbReceiptTo.BrowseButton = False
        Me.tbReceiptTo.EnableEmpty = True
        Me.tbReceiptTo.IsOperational = False
        Me.tbReceiptTo.Location = New System.Drawing.Point(232, 82)
        Me.tbReceiptTo.Name = "tbReceiptTo"
        Me.tbReceiptTo.NumbersOnly = True
        Me.tbReceiptTo.Size = New System.Drawing.Size(112, 20)
        Me.tbReceiptTo.TabIndex = 7
        Me.tbReceiptTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbReceiptFrom
        '
        Me.tbReceiptFrom.BrowseButton = False
        Me.tbReceiptFrom.EnableEmpty = True
        Me.tbReceiptFrom.IsOperational = False
        Me.tbReceiptFrom.Location = New System.Drawing.Point(106, 82)
        Me.tbReceiptFrom.Name = "tbReceiptFrom"
        Me.tbReceiptFrom.NumbersOnly = True
        Me.tbReceiptFrom.Size = New System.Drawing.Size(112, 20)
        Me.tbReceiptFrom.TabIndex = 6
        Me.tbReceiptFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chbReceiptType
        '
        Me.chbReceiptType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbReceiptType.Location = New System.Drawing.Point(328, 134)
        Me.chbReceiptType.Name = "chbReceiptType"
        Me.chbReceiptType.Size = New System.Drawing.Size(15, 18)
        Me.chbReceiptType.TabIndex = 11
        Me.chbReceiptType.UseVisualStyleBackColor = True
        '
        'lblReceiptType
        '
        Me.lblReceiptType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReceiptType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblReceiptType.Location = New System.Drawing.Point(4, 136)
        Me.lblReceiptType.Name = "lblReceiptType"
        Me.lblReceiptType.Size = New System.Drawing.Size(91, 13)
        Me.lblReceiptType.TabIndex = 465
        Me.lblReceiptType.Text = "Тип бележка"
        '
        'cmbReceiptType
        '
        Me.cmbReceiptType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbReceiptType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReceiptType.ItemHeight = 13
        Me.cmbReceiptType.Location = New System.Drawing.Point(106, 133)
        Me.cmbReceiptType.Name = "cmbReceiptType"
        Me.cmbReceiptType.Size = New System.Drawing.Size(219, 21)
        Me.cmbReceiptType.TabIndex = 10
        '
        'chbOperation
        '
        Me.chbOperation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbOperation.Location = New System.Drawing.Point(328, 159)
        Me.chbOperation.Name = "chbOperation"
        Me.chbOperation.Size = New System.Drawing.Size(15, 18)
        Me.chbOperation.TabIndex = 13
        Me.chbOperation.UseVisualStyleBackColor = True
        '
        'lblOperation
        '
        Me.lblOperation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOperation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblOperation.Location = New System.Drawing.Point(4, 161)
        Me.lblOperation.Name = "lblOperation"
        Me.lblOperation.Size = New System.Drawing.Size(91, 13)
        Me.lblOperation.TabIndex = 468
        Me.lblOperation.Text = "Операция"
        '
        'cmbOperation
        '
        Me.cmbOperation.BackColor = System.Drawing.SystemColors.Window
        Me.cmbOperation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOperation.ItemHeight = 13
        Me.cmbOperation.Location = New System.Drawing.Point(106, 158)
        Me.cmbOperation.Name = "cmbOperation"
        Me.cmbOperation.Size = New System.Drawing.Size(219, 21)
        Me.cmbOperation.TabIndex = 12
        '
        'lblReceiptNo
        '
        Me.lblReceiptNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReceiptNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblReceiptNo.Location = New System.Drawing.Point(4, 85)
        Me.lblReceiptNo.Name = "lblReceiptNo"
        Me.lblReceiptNo.Size = New System.Drawing.Size(91, 13)
        Me.lblReceiptNo.TabIndex = 469
        Me.lblReceiptNo.Text = "Бележка №"
        '
        'tbCombo
        '
        Me.tbCombo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbCombo.BrowseButton = False
        Me.tbCombo.EnableEmpty = False
        Me.tbCombo.IsOperational = False
        Me.tbCombo.Location = New System.Drawing.Point(0, 0)
        Me.tbCombo.MaxLength = 0
        Me.tbCombo.Name = "tbCombo"
        Me.tbCombo.NumbersOnly = False
        Me.tbCombo.Size = New System.Drawing.Size(219, 20)
        Me.tbCombo.TabIndex = 2
        Me.tbCombo.Visible = False
        '
        'tbECRID
        '
        Me.tbECRID.BrowseButton = False
        Me.tbECRID.EnableEmpty = True
        Me.tbECRID.IsOperational = False
        Me.tbECRID.Location = New System.Drawing.Point(106, 107)
        Me.tbECRID.Name = "tbECRID"
        Me.tbECRID.NumbersOnly = False
        Me.tbECRID.Size = New System.Drawing.Size(219, 20)
        Me.tbECRID.TabIndex = 8
        '
        'chbECRID
        '
        Me.chbECRID.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbECRID.Location = New System.Drawing.Point(328, 108)
        Me.chbECRID.Name = "chbECRID"
        Me.chbECRID.Size = New System.Drawing.Size(15, 18)
        Me.chbECRID.TabIndex = 9
        Me.chbECRID.UseVisualStyleBackColor = True
        '
        'lblCashRegisterSerialNo
        '
        Me.lblCashRegisterSerialNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCashRegisterSerialNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCashRegisterSerialNo.Location = New System.Drawing.Point(4, 110)
        Me.lblCashRegisterSerialNo.Name = "lblCashRegisterSerialNo"
        Me.lblCashRegisterSerialNo.Size = New System.Drawing.Size(91, 13)
        Me.lblCashRegisterSerialNo.TabIndex = 474
        Me.lblCashRegisterSerialNo.Text = "Апарат №"
        '
        'chbNote
        '
        Me.chbNote.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbNote.Location = New System.Drawing.Point(328, 211)
        Me.chbNote.Name = "chbNote"
        Me.chbNote.Size = New System.Drawing.Size(15, 18)
        Me.chbNote.TabIndex = 17
        '
        'tbNote
        '
        Me.tbNote.BrowseButton = False
        Me.tbNote.EnableEmpty = True
        Me.tbNote.IsOperational = False
        Me.tbNote.Location = New System.Drawing.Point(106, 210)
        Me.tbNote.Name = "tbNote"
        Me.tbNote.NumbersOnly = False
        Me.tbNote.Size = New System.Drawing.Size(219, 20)
        Me.tbNote.TabIndex = 16
        '
        'lblDescription
        '
        Me.lblDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDescription.Location = New System.Drawing.Point(5, 213)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(104, 13)
        Me.lblDescription.TabIndex = 480
        Me.lblDescription.Text = "Описание"
        '
        'tbTotal
        '
        Me.tbTotal.BrowseButton = False
        Me.tbTotal.EnableEmpty = True
        Me.tbTotal.IsOperational = False
        Me.tbTotal.Location = New System.Drawing.Point(202, 236)
        Me.tbTotal.Name = "tbTotal"
        Me.tbTotal.NumbersOnly = True
        Me.tbTotal.Size = New System.Drawing.Size(141, 20)
        Me.tbTotal.TabIndex = 19
        '
        'lblAmount
        '
        Me.lblAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAmount.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAmount.Location = New System.Drawing.Point(5, 239)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(91, 13)
        Me.lblAmount.TabIndex = 479
        Me.lblAmount.Text = "Стойност"
        '
        'cmbTotal
        '
        Me.cmbTotal.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTotal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTotal.ItemHeight = 13
        Me.cmbTotal.Location = New System.Drawing.Point(106, 236)
        Me.cmbTotal.Name = "cmbTotal"
        Me.cmbTotal.Size = New System.Drawing.Size(90, 21)
        Me.cmbTotal.TabIndex = 18
        '
        'lblSort
        '
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSort.Location = New System.Drawing.Point(6, 264)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(91, 13)
        Me.lblSort.TabIndex = 482
        Me.lblSort.Text = "Сортиране"
        '
        'cmbSort
        '
        Me.cmbSort.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.ItemHeight = 13
        Me.cmbSort.Location = New System.Drawing.Point(106, 261)
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.Size = New System.Drawing.Size(237, 21)
        Me.cmbSort.TabIndex = 20
        '
        'lblHour
        '
        Me.lblHour.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHour.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblHour.Location = New System.Drawing.Point(3, 60)
        Me.lblHour.Name = "lblHour"
        Me.lblHour.Size = New System.Drawing.Size(91, 13)
        Me.lblHour.TabIndex = 483
        Me.lblHour.Text = "Час"
        '
        'lblTimeRangeGlyph
        '
        Me.lblTimeRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTimeRangeGlyph.Location = New System.Drawing.Point(219, 57)
        Me.lblTimeRangeGlyph.Name = "lblTimeRangeGlyph"
        Me.lblTimeRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblTimeRangeGlyph.TabIndex = 484
        Me.lblTimeRangeGlyph.Text = "--"
        '
        'tbHourFrom
        '
        Me.tbHourFrom.Location = New System.Drawing.Point(106, 57)
        Me.tbHourFrom.Mask = "00:00:00"
        Me.tbHourFrom.Name = "tbHourFrom"
        Me.tbHourFrom.Size = New System.Drawing.Size(112, 20)
        Me.tbHourFrom.TabIndex = 4
        Me.tbHourFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbHourTo
        '
        Me.tbHourTo.Location = New System.Drawing.Point(231, 57)
        Me.tbHourTo.Mask = "00:00:00"
        Me.tbHourTo.Name = "tbHourTo"
        Me.tbHourTo.Size = New System.Drawing.Size(112, 20)
        Me.tbHourTo.TabIndex = 5
        Me.tbHourTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ECRReceiptReport_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 293)
        Me.Controls.Add(Me.tbHourTo)
        Me.Controls.Add(Me.tbHourFrom)
        Me.Controls.Add(Me.lblTimeRangeGlyph)
        Me.Controls.Add(Me.lblHour)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.cmbSort)
        Me.Controls.Add(Me.chbNote)
        Me.Controls.Add(Me.tbNote)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.tbTotal)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.cmbTotal)
        Me.Controls.Add(Me.lblCashRegisterSerialNo)
        Me.Controls.Add(Me.chbECRID)
        Me.Controls.Add(Me.tbECRID)
        Me.Controls.Add(Me.lblReceiptNo)
        Me.Controls.Add(Me.chbOperation)
        Me.Controls.Add(Me.lblOperation)
        Me.Controls.Add(Me.cmbOperation)
        Me.Controls.Add(Me.chbReceiptType)
        Me.Controls.Add(Me.lblReceiptType)
        Me.Controls.Add(Me.cmbReceiptType)
        Me.Controls.Add(Me.lblInvoiceRangeGlyph)
        Me.Controls.Add(Me.tbReceiptTo)
        Me.Controls.Add(Me.tbReceiptFrom)
        Me.Controls.Add(Me.lblDateRangeGlyph)
        Me.Controls.Add(Me.lblDocRangeGlyph)
        Me.Controls.Add(Me.tbDocTo)
        Me.Controls.Add(Me.tbDocFrom)
        Me.Controls.Add(Me.lblDocNumber)
        Me.Controls.Add(Me.tbDateTo)
        Me.Controls.Add(Me.tbDateFrom)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.chbUser)
        Me.Controls.Add(Me.tbUser)
        Me.Controls.Add(Me.lblUser)
        Me.Name = "ECRReceiptReport_Form"
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.tbUser, 0)
        Me.Controls.SetChildIndex(Me.chbUser, 0)
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.tbDateFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDateTo, 0)
        Me.Controls.SetChildIndex(Me.lblDocNumber, 0)
        Me.Controls.SetChildIndex(Me.tbDocFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDocTo, 0)
        Me.Controls.SetChildIndex(Me.lblDocRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.lblDateRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.tbReceiptFrom, 0)
        Me.Controls.SetChildIndex(Me.tbReceiptTo, 0)
        Me.Controls.SetChildIndex(Me.lblInvoiceRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.cmbReceiptType, 0)
        Me.Controls.SetChildIndex(Me.lblReceiptType, 0)
        Me.Controls.SetChildIndex(Me.chbReceiptType, 0)
        Me.Controls.SetChildIndex(Me.cmbOperation, 0)
        Me.Controls.SetChildIndex(Me.lblOperation, 0)
        Me.Controls.SetChildIndex(Me.chbOperation, 0)
        Me.Controls.SetChildIndex(Me.lblReceiptNo, 0)
        Me.Controls.SetChildIndex(Me.tbECRID, 0)
        Me.Controls.SetChildIndex(Me.chbECRID, 0)
        Me.Controls.SetChildIndex(Me.lblCashRegisterSerialNo, 0)
        Me.Controls.SetChildIndex(Me.cmbTotal, 0)
        Me.Controls.SetChildIndex(Me.lblAmount, 0)
        Me.Controls.SetChildIndex(Me.tbTotal, 0)
        Me.Controls.SetChildIndex(Me.lblDescription, 0)
        Me.Controls.SetChildIndex(Me.tbNote, 0)
        Me.Controls.SetChildIndex(Me.chbNote, 0)
        Me.Controls.SetChildIndex(Me.cmbSort, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.lblHour, 0)
        Me.Controls.SetChildIndex(Me.lblTimeRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.tbHourFrom, 0)
        Me.Controls.SetChildIndex(Me.tbHourTo, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chbUser As Telbebex.Controls.MICheckBox
    Friend WithEvents tbUser As Telbebex.Controls.MITextBox
    Friend WithEvents lblUser As Telbebex.Controls.MILabel
    Friend WithEvents lblDateRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents lblDocRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents tbDocTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDocFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblDocNumber As Telbebex.Controls.MILabel
    Friend WithEvents tbDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblDate As Telbebex.Controls.MILabel
    Friend WithEvents lblInvoiceRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents tbReceiptTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbReceiptFrom As Telbebex.Controls.MITextBox
    Friend WithEvents chbReceiptType As Telbebex.Controls.MICheckBox
    Friend WithEvents lblReceiptType As Telbebex.Controls.MILabel
    Friend WithEvents cmbReceiptType As Telbebex.Controls.MIComboBox
    Friend WithEvents chbOperation As Telbebex.Controls.MICheckBox
    Friend WithEvents lblOperation As Telbebex.Controls.MILabel
    Friend WithEvents cmbOperation As Telbebex.Controls.MIComboBox
    Friend WithEvents lblReceiptNo As Telbebex.Controls.MILabel
    Friend WithEvents tbCombo As Telbebex.Controls.MITextBox
    Friend WithEvents tbECRID As Telbebex.Controls.MITextBox
    Friend WithEvents chbECRID As Telbebex.Controls.MICheckBox
    Friend WithEvents lblCashRegisterSerialNo As Telbebex.Controls.MILabel
    Friend WithEvents chbNote As Telbebex.Controls.MICheckBox
    Friend WithEvents tbNote As Telbebex.Controls.MITextBox
    Friend WithEvents lblDescription As Telbebex.Controls.MILabel
    Friend WithEvents tbTotal As Telbebex.Controls.MITextBox
    Friend WithEvents lblAmount As Telbebex.Controls.MILabel
    Friend WithEvents cmbTotal As Telbebex.Controls.MIComboBox
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents cmbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents lblHour As Telbebex.Controls.MILabel
    Friend WithEvents lblTimeRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents tbHourFrom As Telbebex.Controls.MIMaskedTextBox
    Friend WithEvents tbHourTo As Telbebex.Controls.MIMaskedTextBox
End Class
