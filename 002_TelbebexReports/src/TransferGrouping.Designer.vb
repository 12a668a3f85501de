<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransferGrouping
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TransferGrouping))
        Me.tbUser = New Telbebex.Controls.MITextBox(Me.components)
        Me.cmbObjectTo = New Telbebex.Controls.MIComboBox
        Me.cmbObjectFrom = New Telbebex.Controls.MIComboBox
        Me.tbDocTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDocFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbPrice = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbQtty = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGood = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblUser = New Telbebex.Controls.MILabel
        Me.lblObjectTo = New Telbebex.Controls.MILabel
        Me.lblObjectFrom = New Telbebex.Controls.MILabel
        Me.lblDocumentSlash = New Telbebex.Controls.MILabel
        Me.lblDocNumber = New Telbebex.Controls.MILabel
        Me.lblSort = New Telbebex.Controls.MILabel
        Me.lblOperation = New Telbebex.Controls.MILabel
        Me.lblAmount = New Telbebex.Controls.MILabel
        Me.lblQtty = New Telbebex.Controls.MILabel
        Me.lblGood = New Telbebex.Controls.MILabel
        Me.lblDateSlash = New Telbebex.Controls.MILabel
        Me.lblDate = New Telbebex.Controls.MILabel
        Me.cbQtty = New Telbebex.Controls.MIComboBox
        Me.cbPrice = New Telbebex.Controls.MIComboBox
        Me.cbOperation = New Telbebex.Controls.MIComboBox
        Me.cbSort = New Telbebex.Controls.MIComboBox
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
        'tbUser
        '
        Me.tbUser.BrowseButton = True
        Me.tbUser.EnableEmpty = False
        Me.tbUser.IsOperational = False
        Me.tbUser.Location = New System.Drawing.Point(105, 126)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.NumbersOnly = False
        Me.tbUser.Size = New System.Drawing.Size(237, 20)
        Me.tbUser.TabIndex = 18
        '
        'cmbObjectTo
        '
        Me.cmbObjectTo.DataSource = Nothing
        Me.cmbObjectTo.DisplayMember = ""
        Me.cmbObjectTo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbObjectTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObjectTo.IntegralHeight = True
        Me.cmbObjectTo.ItemHeight = 15
        Me.cmbObjectTo.Location = New System.Drawing.Point(105, 102)
        Me.cmbObjectTo.MaxDropDownItems = 8
        Me.cmbObjectTo.MaxLength = 0
        Me.cmbObjectTo.Name = "cmbObjectTo"
        Me.cmbObjectTo.SelectedIndex = -1
        Me.cmbObjectTo.SelectedItem = Nothing
        Me.cmbObjectTo.SelectedValue = Nothing
        Me.cmbObjectTo.Size = New System.Drawing.Size(237, 19)
        Me.cmbObjectTo.TabIndex = 14
        Me.cmbObjectTo.ValueMember = ""
        '
        'cmbObjectFrom
        '
        Me.cmbObjectFrom.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbObjectFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObjectFrom.IntegralHeight = True
        Me.cmbObjectFrom.ItemHeight = 15
        Me.cmbObjectFrom.Location = New System.Drawing.Point(105, 78)
        Me.cmbObjectFrom.MaxDropDownItems = 8
        Me.cmbObjectFrom.MaxLength = 0
        Me.cmbObjectFrom.Name = "cmbObjectFrom"
        Me.cmbObjectFrom.Size = New System.Drawing.Size(237, 19)
        Me.cmbObjectFrom.TabIndex = 10
        '
        'tbDocTo
        '
        Me.tbDocTo.BrowseButton = False
        Me.tbDocTo.EnableEmpty = True
        Me.tbDocTo.IsOperational = False
        Me.tbDocTo.Location = New System.Drawing.Point(230, 6)
        Me.tbDocTo.Name = "tbDocTo"
        Me.tbDocTo.NumbersOnly = True
        Me.tbDocTo.Size = New System.Drawing.Size(111, 20)
        Me.tbDocTo.TabIndex = 1
        '
        'tbDocFrom
        '
        Me.tbDocFrom.BrowseButton = False
        Me.tbDocFrom.EnableEmpty = True
        Me.tbDocFrom.IsOperational = False
        Me.tbDocFrom.Location = New System.Drawing.Point(105, 6)
        Me.tbDocFrom.Name = "tbDocFrom"
        Me.tbDocFrom.NumbersOnly = True
        Me.tbDocFrom.Size = New System.Drawing.Size(111, 20)
        Me.tbDocFrom.TabIndex = 0
        '
        'tbPrice
        '
        Me.tbPrice.BrowseButton = False
        Me.tbPrice.EnableEmpty = True
        Me.tbPrice.IsOperational = False
        Me.tbPrice.Location = New System.Drawing.Point(201, 174)
        Me.tbPrice.Name = "tbPrice"
        Me.tbPrice.NumbersOnly = True
        Me.tbPrice.Size = New System.Drawing.Size(141, 20)
        Me.tbPrice.TabIndex = 23
        '
        'tbQtty
        '
        Me.tbQtty.BrowseButton = False
        Me.tbQtty.EnableEmpty = True
        Me.tbQtty.IsOperational = False
        Me.tbQtty.Location = New System.Drawing.Point(201, 150)
        Me.tbQtty.Name = "tbQtty"
        Me.tbQtty.NumbersOnly = True
        Me.tbQtty.Size = New System.Drawing.Size(141, 20)
        Me.tbQtty.TabIndex = 21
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
        Me.tbGood.TabIndex = 6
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
        'lblUser
        '
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUser.Location = New System.Drawing.Point(3, 126)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(96, 18)
        Me.lblUser.TabIndex = 445
        Me.lblUser.Text = "Потребител"
        '
        'lblObjectTo
        '
        Me.lblObjectTo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObjectTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObjectTo.Location = New System.Drawing.Point(3, 102)
        Me.lblObjectTo.Name = "lblObjectTo"
        Me.lblObjectTo.Size = New System.Drawing.Size(96, 18)
        Me.lblObjectTo.TabIndex = 444
        Me.lblObjectTo.Text = "Към обект"
        '
        'lblObjectFrom
        '
        Me.lblObjectFrom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObjectFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObjectFrom.Location = New System.Drawing.Point(3, 78)
        Me.lblObjectFrom.Name = "lblObjectFrom"
        Me.lblObjectFrom.Size = New System.Drawing.Size(96, 18)
        Me.lblObjectFrom.TabIndex = 443
        Me.lblObjectFrom.Text = "От обект"
        '
        'lblDocumentSlash
        '
        Me.lblDocumentSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDocumentSlash.Location = New System.Drawing.Point(217, 8)
        Me.lblDocumentSlash.Name = "lblDocumentSlash"
        Me.lblDocumentSlash.Size = New System.Drawing.Size(12, 15)
        Me.lblDocumentSlash.TabIndex = 442
        Me.lblDocumentSlash.Text = "--"
        '
        'lblDocNumber
        '
        Me.lblDocNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDocNumber.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDocNumber.Location = New System.Drawing.Point(3, 6)
        Me.lblDocNumber.Name = "lblDocNumber"
        Me.lblDocNumber.Size = New System.Drawing.Size(96, 18)
        Me.lblDocNumber.TabIndex = 441
        Me.lblDocNumber.Text = "Документ №"
        '
        'lblSort
        '
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSort.Location = New System.Drawing.Point(3, 222)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(96, 18)
        Me.lblSort.TabIndex = 440
        Me.lblSort.Text = "Сортиране"
        '
        'lblOperation
        '
        Me.lblOperation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOperation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblOperation.Location = New System.Drawing.Point(3, 198)
        Me.lblOperation.Name = "lblOperation"
        Me.lblOperation.Size = New System.Drawing.Size(96, 18)
        Me.lblOperation.TabIndex = 439
        Me.lblOperation.Text = "Операция"
        '
        'lblAmount
        '
        Me.lblAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAmount.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAmount.Location = New System.Drawing.Point(3, 174)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(96, 18)
        Me.lblAmount.TabIndex = 438
        Me.lblAmount.Text = "Стойност"
        '
        'lblQtty
        '
        Me.lblQtty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQtty.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblQtty.Location = New System.Drawing.Point(3, 150)
        Me.lblQtty.Name = "lblQtty"
        Me.lblQtty.Size = New System.Drawing.Size(96, 18)
        Me.lblQtty.TabIndex = 437
        Me.lblQtty.Text = "Количество"
        '
        'lblGood
        '
        Me.lblGood.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGood.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGood.Location = New System.Drawing.Point(3, 54)
        Me.lblGood.Name = "lblGood"
        Me.lblGood.Size = New System.Drawing.Size(96, 18)
        Me.lblGood.TabIndex = 436
        Me.lblGood.Text = "Стока"
        '
        'lblDateSlash
        '
        Me.lblDateSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDateSlash.Location = New System.Drawing.Point(217, 32)
        Me.lblDateSlash.Name = "lblDateSlash"
        Me.lblDateSlash.Size = New System.Drawing.Size(12, 15)
        Me.lblDateSlash.TabIndex = 435
        Me.lblDateSlash.Text = "--"
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDate.Location = New System.Drawing.Point(3, 30)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(96, 18)
        Me.lblDate.TabIndex = 434
        Me.lblDate.Text = "Дата"
        '
        'cbQtty
        '
        Me.cbQtty.DataSource = Nothing
        Me.cbQtty.DisplayMember = ""
        Me.cbQtty.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cbQtty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbQtty.IntegralHeight = True
        Me.cbQtty.ItemHeight = 15
        Me.cbQtty.Location = New System.Drawing.Point(105, 150)
        Me.cbQtty.MaxDropDownItems = 8
        Me.cbQtty.MaxLength = 0
        Me.cbQtty.Name = "cbQtty"
        Me.cbQtty.SelectedIndex = -1
        Me.cbQtty.SelectedItem = Nothing
        Me.cbQtty.SelectedValue = Nothing
        Me.cbQtty.Size = New System.Drawing.Size(94, 19)
        Me.cbQtty.TabIndex = 20
        Me.cbQtty.ValueMember = ""
        '
        'cbPrice
        '
        Me.cbPrice.DataSource = Nothing
        Me.cbPrice.DisplayMember = ""
        Me.cbPrice.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cbPrice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPrice.IntegralHeight = True
        Me.cbPrice.ItemHeight = 15
        Me.cbPrice.Location = New System.Drawing.Point(105, 174)
        Me.cbPrice.MaxDropDownItems = 8
        Me.cbPrice.MaxLength = 0
        Me.cbPrice.Name = "cbPrice"
        Me.cbPrice.SelectedIndex = -1
        Me.cbPrice.SelectedItem = Nothing
        Me.cbPrice.SelectedValue = Nothing
        Me.cbPrice.Size = New System.Drawing.Size(94, 19)
        Me.cbPrice.TabIndex = 22
        Me.cbPrice.ValueMember = ""
        '
        'cbOperation
        '
        Me.cbOperation.DataSource = Nothing
        Me.cbOperation.DisplayMember = ""
        Me.cbOperation.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cbOperation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOperation.IntegralHeight = True
        Me.cbOperation.ItemHeight = 15
        Me.cbOperation.Location = New System.Drawing.Point(105, 198)
        Me.cbOperation.MaxDropDownItems = 8
        Me.cbOperation.MaxLength = 0
        Me.cbOperation.Name = "cbOperation"
        Me.cbOperation.SelectedIndex = -1
        Me.cbOperation.SelectedItem = Nothing
        Me.cbOperation.SelectedValue = Nothing
        Me.cbOperation.Size = New System.Drawing.Size(237, 19)
        Me.cbOperation.TabIndex = 24
        Me.cbOperation.ValueMember = ""
        '
        'cbSort
        '
        Me.cbSort.DataSource = Nothing
        Me.cbSort.DisplayMember = ""
        Me.cbSort.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSort.IntegralHeight = True
        Me.cbSort.ItemHeight = 15
        Me.cbSort.Location = New System.Drawing.Point(105, 222)
        Me.cbSort.MaxDropDownItems = 8
        Me.cbSort.MaxLength = 0
        Me.cbSort.Name = "cbSort"
        Me.cbSort.SelectedIndex = -1
        Me.cbSort.SelectedItem = Nothing
        Me.cbSort.SelectedValue = Nothing
        Me.cbSort.Size = New System.Drawing.Size(237, 19)
        Me.cbSort.TabIndex = 25
        Me.cbSort.ValueMember = ""
        '
        'TransferGrouping
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 255)
        Me.Controls.Add(Me.cbSort)
        Me.Controls.Add(Me.cbOperation)
        Me.Controls.Add(Me.cbPrice)
        Me.Controls.Add(Me.cbQtty)
        Me.Controls.Add(Me.tbUser)
        Me.Controls.Add(Me.cmbObjectTo)
        Me.Controls.Add(Me.cmbObjectFrom)
        Me.Controls.Add(Me.tbDocTo)
        Me.Controls.Add(Me.tbDocFrom)
        Me.Controls.Add(Me.tbPrice)
        Me.Controls.Add(Me.tbQtty)
        Me.Controls.Add(Me.tbGood)
        Me.Controls.Add(Me.tbDateTo)
        Me.Controls.Add(Me.tbDateFrom)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblObjectTo)
        Me.Controls.Add(Me.lblObjectFrom)
        Me.Controls.Add(Me.lblDocumentSlash)
        Me.Controls.Add(Me.lblDocNumber)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.lblOperation)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lblQtty)
        Me.Controls.Add(Me.lblGood)
        Me.Controls.Add(Me.lblDateSlash)
        Me.Controls.Add(Me.lblDate)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TransferGrouping"
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.lblDateSlash, 0)
        Me.Controls.SetChildIndex(Me.lblGood, 0)
        Me.Controls.SetChildIndex(Me.lblQtty, 0)
        Me.Controls.SetChildIndex(Me.lblAmount, 0)
        Me.Controls.SetChildIndex(Me.lblOperation, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.lblDocNumber, 0)
        Me.Controls.SetChildIndex(Me.lblDocumentSlash, 0)
        Me.Controls.SetChildIndex(Me.lblObjectFrom, 0)
        Me.Controls.SetChildIndex(Me.lblObjectTo, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.tbDateFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDateTo, 0)
        Me.Controls.SetChildIndex(Me.tbGood, 0)
        Me.Controls.SetChildIndex(Me.tbQtty, 0)
        Me.Controls.SetChildIndex(Me.tbPrice, 0)
        Me.Controls.SetChildIndex(Me.tbDocFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDocTo, 0)
        Me.Controls.SetChildIndex(Me.cmbObjectFrom, 0)
        Me.Controls.SetChildIndex(Me.cmbObjectTo, 0)
        Me.Controls.SetChildIndex(Me.tbUser, 0)
        Me.Controls.SetChildIndex(Me.cbQtty, 0)
        Me.Controls.SetChildIndex(Me.cbPrice, 0)
        Me.Controls.SetChildIndex(Me.cbOperation, 0)
        Me.Controls.SetChildIndex(Me.cbSort, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbUser As Telbebex.Controls.MITextBox
    Friend WithEvents cmbObjectTo As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbObjectFrom As Telbebex.Controls.MIComboBox
    Friend WithEvents tbDocTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDocFrom As Telbebex.Controls.MITextBox
    Friend WithEvents tbPrice As Telbebex.Controls.MITextBox
    Friend WithEvents tbQtty As Telbebex.Controls.MITextBox
    Friend WithEvents tbGood As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblUser As Telbebex.Controls.MILabel
    Friend WithEvents lblObjectTo As Telbebex.Controls.MILabel
    Friend WithEvents lblObjectFrom As Telbebex.Controls.MILabel
    Friend WithEvents lblDocumentSlash As Telbebex.Controls.MILabel
    Friend WithEvents lblDocNumber As Telbebex.Controls.MILabel
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents lblOperation As Telbebex.Controls.MILabel
    Friend WithEvents lblAmount As Telbebex.Controls.MILabel
    Friend WithEvents lblQtty As Telbebex.Controls.MILabel
    Friend WithEvents lblGood As Telbebex.Controls.MILabel
    Friend WithEvents lblDateSlash As Telbebex.Controls.MILabel
    Friend WithEvents lblDate As Telbebex.Controls.MILabel
    Friend WithEvents cbQtty As Telbebex.Controls.MIComboBox
    Friend WithEvents cbPrice As Telbebex.Controls.MIComboBox
    Friend WithEvents cbOperation As Telbebex.Controls.MIComboBox
    Friend WithEvents cbSort As Telbebex.Controls.MIComboBox
End Class
