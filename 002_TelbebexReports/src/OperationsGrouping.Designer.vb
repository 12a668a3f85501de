<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OperationsGrouping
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
        Me.chbUserGroup = New Telbebex.Controls.MICheckBox
        Me.chbObjectGroup = New Telbebex.Controls.MICheckBox
        Me.chbPartnerGroup = New Telbebex.Controls.MICheckBox
        Me.chbGoodsGroup = New Telbebex.Controls.MICheckBox
        Me.tbUserGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbUser = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbObjectGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbObject = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbPartnerGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbPartner = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGoodsGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDocTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDocFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbPrice = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbQtty = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGood = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbUser = New Telbebex.Controls.MICheckBox
        Me.lblUser = New Telbebex.Controls.MILabel
        Me.chbObject = New Telbebex.Controls.MICheckBox
        Me.lblObject = New Telbebex.Controls.MILabel
        Me.chbPartner = New Telbebex.Controls.MICheckBox
        Me.lblPartner = New Telbebex.Controls.MILabel
        Me.lblDocumentSlash = New Telbebex.Controls.MILabel
        Me.lblDocNumber = New Telbebex.Controls.MILabel
        Me.lblSort = New Telbebex.Controls.MILabel
        Me.lblOperation = New Telbebex.Controls.MILabel
        Me.lblAmount = New Telbebex.Controls.MILabel
        Me.lblQtty = New Telbebex.Controls.MILabel
        Me.chbGood = New Telbebex.Controls.MICheckBox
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
        Me.btnClear.Location = New System.Drawing.Point(471, 66)
        Me.btnClear.Text = "C"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(471, 36)
        Me.btnCancel.Text = "Отказ"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(471, 6)
        '
        'chbUserGroup
        '
        Me.chbUserGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbUserGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbUserGroup.Location = New System.Drawing.Point(231, 126)
        Me.chbUserGroup.Name = "chbUserGroup"
        Me.chbUserGroup.Size = New System.Drawing.Size(15, 18)
        Me.chbUserGroup.TabIndex = 17
        '
        'chbObjectGroup
        '
        Me.chbObjectGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbObjectGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbObjectGroup.Location = New System.Drawing.Point(231, 102)
        Me.chbObjectGroup.Name = "chbObjectGroup"
        Me.chbObjectGroup.Size = New System.Drawing.Size(15, 18)
        Me.chbObjectGroup.TabIndex = 13
        '
        'chbPartnerGroup
        '
        Me.chbPartnerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbPartnerGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbPartnerGroup.Location = New System.Drawing.Point(231, 78)
        Me.chbPartnerGroup.Name = "chbPartnerGroup"
        Me.chbPartnerGroup.Size = New System.Drawing.Size(15, 18)
        Me.chbPartnerGroup.TabIndex = 9
        '
        'chbGoodsGroup
        '
        Me.chbGoodsGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbGoodsGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbGoodsGroup.Location = New System.Drawing.Point(231, 54)
        Me.chbGoodsGroup.Name = "chbGoodsGroup"
        Me.chbGoodsGroup.Size = New System.Drawing.Size(15, 18)
        Me.chbGoodsGroup.TabIndex = 5
        '
        'tbUserGroup
        '
        Me.tbUserGroup.BrowseButton = True
        Me.tbUserGroup.Cue = Nothing
        Me.tbUserGroup.EnableEmpty = False
        Me.tbUserGroup.IsOperational = False
        Me.tbUserGroup.Location = New System.Drawing.Point(102, 126)
        Me.tbUserGroup.Name = "tbUserGroup"
        Me.tbUserGroup.NumbersOnly = False
        Me.tbUserGroup.Size = New System.Drawing.Size(126, 20)
        Me.tbUserGroup.TabIndex = 16
        '
        'tbUser
        '
        Me.tbUser.BrowseButton = True
        Me.tbUser.Cue = Nothing
        Me.tbUser.EnableEmpty = False
        Me.tbUser.IsOperational = False
        Me.tbUser.Location = New System.Drawing.Point(249, 126)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.NumbersOnly = False
        Me.tbUser.Size = New System.Drawing.Size(195, 20)
        Me.tbUser.TabIndex = 18
        '
        'tbObjectGroup
        '
        Me.tbObjectGroup.BrowseButton = True
        Me.tbObjectGroup.Cue = Nothing
        Me.tbObjectGroup.EnableEmpty = False
        Me.tbObjectGroup.IsOperational = False
        Me.tbObjectGroup.Location = New System.Drawing.Point(102, 102)
        Me.tbObjectGroup.Name = "tbObjectGroup"
        Me.tbObjectGroup.NumbersOnly = False
        Me.tbObjectGroup.Size = New System.Drawing.Size(126, 20)
        Me.tbObjectGroup.TabIndex = 12
        '
        'tbObject
        '
        Me.tbObject.BrowseButton = True
        Me.tbObject.Cue = Nothing
        Me.tbObject.EnableEmpty = False
        Me.tbObject.IsOperational = False
        Me.tbObject.Location = New System.Drawing.Point(249, 102)
        Me.tbObject.Name = "tbObject"
        Me.tbObject.NumbersOnly = False
        Me.tbObject.Size = New System.Drawing.Size(195, 20)
        Me.tbObject.TabIndex = 14
        '
        'tbPartnerGroup
        '
        Me.tbPartnerGroup.BrowseButton = True
        Me.tbPartnerGroup.Cue = Nothing
        Me.tbPartnerGroup.EnableEmpty = False
        Me.tbPartnerGroup.IsOperational = False
        Me.tbPartnerGroup.Location = New System.Drawing.Point(102, 78)
        Me.tbPartnerGroup.Name = "tbPartnerGroup"
        Me.tbPartnerGroup.NumbersOnly = False
        Me.tbPartnerGroup.Size = New System.Drawing.Size(126, 20)
        Me.tbPartnerGroup.TabIndex = 8
        '
        'tbPartner
        '
        Me.tbPartner.BrowseButton = True
        Me.tbPartner.Cue = Nothing
        Me.tbPartner.EnableEmpty = False
        Me.tbPartner.IsOperational = False
        Me.tbPartner.Location = New System.Drawing.Point(249, 78)
        Me.tbPartner.Name = "tbPartner"
        Me.tbPartner.NumbersOnly = False
        Me.tbPartner.Size = New System.Drawing.Size(195, 20)
        Me.tbPartner.TabIndex = 10
        '
        'tbGoodsGroup
        '
        Me.tbGoodsGroup.BrowseButton = True
        Me.tbGoodsGroup.Cue = Nothing
        Me.tbGoodsGroup.EnableEmpty = False
        Me.tbGoodsGroup.IsOperational = False
        Me.tbGoodsGroup.Location = New System.Drawing.Point(102, 54)
        Me.tbGoodsGroup.Name = "tbGoodsGroup"
        Me.tbGoodsGroup.NumbersOnly = False
        Me.tbGoodsGroup.Size = New System.Drawing.Size(126, 20)
        Me.tbGoodsGroup.TabIndex = 4
        '
        'tbDocTo
        '
        Me.tbDocTo.Browse_Button = Nothing
        Me.tbDocTo.BrowseButton = False
        Me.tbDocTo.Cue = Nothing
        Me.tbDocTo.EnableEmpty = True
        Me.tbDocTo.IsOperational = False
        Me.tbDocTo.Location = New System.Drawing.Point(291, 6)
        Me.tbDocTo.Name = "tbDocTo"
        Me.tbDocTo.NumbersOnly = True
        Me.tbDocTo.Size = New System.Drawing.Size(171, 20)
        Me.tbDocTo.TabIndex = 1
        '
        'tbDocFrom
        '
        Me.tbDocFrom.Browse_Button = Nothing
        Me.tbDocFrom.BrowseButton = False
        Me.tbDocFrom.Cue = Nothing
        Me.tbDocFrom.EnableEmpty = True
        Me.tbDocFrom.IsOperational = False
        Me.tbDocFrom.Location = New System.Drawing.Point(102, 6)
        Me.tbDocFrom.Name = "tbDocFrom"
        Me.tbDocFrom.NumbersOnly = True
        Me.tbDocFrom.Size = New System.Drawing.Size(171, 20)
        Me.tbDocFrom.TabIndex = 0
        '
        'tbPrice
        '
        Me.tbPrice.Browse_Button = Nothing
        Me.tbPrice.BrowseButton = False
        Me.tbPrice.Cue = Nothing
        Me.tbPrice.EnableEmpty = True
        Me.tbPrice.IsOperational = False
        Me.tbPrice.Location = New System.Drawing.Point(249, 174)
        Me.tbPrice.Name = "tbPrice"
        Me.tbPrice.NumbersOnly = True
        Me.tbPrice.Size = New System.Drawing.Size(213, 20)
        Me.tbPrice.TabIndex = 23
        '
        'tbQtty
        '
        Me.tbQtty.Browse_Button = Nothing
        Me.tbQtty.BrowseButton = False
        Me.tbQtty.Cue = Nothing
        Me.tbQtty.EnableEmpty = True
        Me.tbQtty.IsOperational = False
        Me.tbQtty.Location = New System.Drawing.Point(249, 150)
        Me.tbQtty.Name = "tbQtty"
        Me.tbQtty.NumbersOnly = True
        Me.tbQtty.Size = New System.Drawing.Size(213, 20)
        Me.tbQtty.TabIndex = 21
        '
        'tbGood
        '
        Me.tbGood.BrowseButton = True
        Me.tbGood.Cue = Nothing
        Me.tbGood.EnableEmpty = False
        Me.tbGood.IsOperational = False
        Me.tbGood.Location = New System.Drawing.Point(249, 54)
        Me.tbGood.Name = "tbGood"
        Me.tbGood.NumbersOnly = False
        Me.tbGood.Size = New System.Drawing.Size(195, 20)
        Me.tbGood.TabIndex = 6
        '
        'tbDateTo
        '
        Me.tbDateTo.BrowseButton = True
        Me.tbDateTo.Cue = Nothing
        Me.tbDateTo.EnableEmpty = False
        Me.tbDateTo.IsOperational = False
        Me.tbDateTo.Location = New System.Drawing.Point(291, 30)
        Me.tbDateTo.Name = "tbDateTo"
        Me.tbDateTo.NumbersOnly = False
        Me.tbDateTo.Size = New System.Drawing.Size(171, 20)
        Me.tbDateTo.TabIndex = 3
        Me.tbDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDateFrom
        '
        Me.tbDateFrom.BrowseButton = True
        Me.tbDateFrom.Cue = Nothing
        Me.tbDateFrom.EnableEmpty = False
        Me.tbDateFrom.IsOperational = False
        Me.tbDateFrom.Location = New System.Drawing.Point(102, 30)
        Me.tbDateFrom.Name = "tbDateFrom"
        Me.tbDateFrom.NumbersOnly = False
        Me.tbDateFrom.Size = New System.Drawing.Size(171, 20)
        Me.tbDateFrom.TabIndex = 2
        Me.tbDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chbUser
        '
        Me.chbUser.Checked = True
        Me.chbUser.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbUser.Location = New System.Drawing.Point(447, 126)
        Me.chbUser.Name = "chbUser"
        Me.chbUser.Size = New System.Drawing.Size(15, 18)
        Me.chbUser.TabIndex = 19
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
        'chbObject
        '
        Me.chbObject.Checked = True
        Me.chbObject.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbObject.Location = New System.Drawing.Point(447, 102)
        Me.chbObject.Name = "chbObject"
        Me.chbObject.Size = New System.Drawing.Size(15, 18)
        Me.chbObject.TabIndex = 15
        '
        'lblObject
        '
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObject.Location = New System.Drawing.Point(3, 102)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(96, 18)
        Me.lblObject.TabIndex = 444
        Me.lblObject.Text = "Обект"
        '
        'chbPartner
        '
        Me.chbPartner.Checked = True
        Me.chbPartner.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbPartner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbPartner.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbPartner.Location = New System.Drawing.Point(447, 78)
        Me.chbPartner.Name = "chbPartner"
        Me.chbPartner.Size = New System.Drawing.Size(15, 18)
        Me.chbPartner.TabIndex = 11
        '
        'lblPartner
        '
        Me.lblPartner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPartner.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPartner.Location = New System.Drawing.Point(3, 78)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(96, 18)
        Me.lblPartner.TabIndex = 443
        Me.lblPartner.Text = "Партньор"
        '
        'lblDocumentSlash
        '
        Me.lblDocumentSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDocumentSlash.Location = New System.Drawing.Point(276, 6)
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
        'chbGood
        '
        Me.chbGood.Checked = True
        Me.chbGood.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbGood.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbGood.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbGood.Location = New System.Drawing.Point(447, 54)
        Me.chbGood.Name = "chbGood"
        Me.chbGood.Size = New System.Drawing.Size(15, 18)
        Me.chbGood.TabIndex = 7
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
        Me.lblDateSlash.Location = New System.Drawing.Point(276, 33)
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
        Me.cbQtty.BackColor = System.Drawing.SystemColors.Window
        Me.cbQtty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbQtty.ItemHeight = 13
        Me.cbQtty.Location = New System.Drawing.Point(102, 150)
        Me.cbQtty.Name = "cbQtty"
        Me.cbQtty.Size = New System.Drawing.Size(144, 21)
        Me.cbQtty.TabIndex = 20
        '
        'cbPrice
        '
        Me.cbPrice.BackColor = System.Drawing.SystemColors.Window
        Me.cbPrice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPrice.ItemHeight = 13
        Me.cbPrice.Location = New System.Drawing.Point(102, 174)
        Me.cbPrice.Name = "cbPrice"
        Me.cbPrice.Size = New System.Drawing.Size(144, 21)
        Me.cbPrice.TabIndex = 22
        '
        'cbOperation
        '
        Me.cbOperation.BackColor = System.Drawing.SystemColors.Window
        Me.cbOperation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOperation.ItemHeight = 13
        Me.cbOperation.Location = New System.Drawing.Point(102, 198)
        Me.cbOperation.Name = "cbOperation"
        Me.cbOperation.Size = New System.Drawing.Size(360, 21)
        Me.cbOperation.TabIndex = 24
        '
        'cbSort
        '
        Me.cbSort.BackColor = System.Drawing.SystemColors.Window
        Me.cbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSort.ItemHeight = 13
        Me.cbSort.Location = New System.Drawing.Point(102, 222)
        Me.cbSort.Name = "cbSort"
        Me.cbSort.Size = New System.Drawing.Size(360, 21)
        Me.cbSort.TabIndex = 25
        '
        'OperationsGrouping
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(553, 255)
        Me.Controls.Add(Me.cbSort)
        Me.Controls.Add(Me.cbOperation)
        Me.Controls.Add(Me.cbPrice)
        Me.Controls.Add(Me.cbQtty)
        Me.Controls.Add(Me.chbUserGroup)
        Me.Controls.Add(Me.chbObjectGroup)
        Me.Controls.Add(Me.chbPartnerGroup)
        Me.Controls.Add(Me.chbGoodsGroup)
        Me.Controls.Add(Me.tbUserGroup)
        Me.Controls.Add(Me.tbUser)
        Me.Controls.Add(Me.tbObjectGroup)
        Me.Controls.Add(Me.tbObject)
        Me.Controls.Add(Me.tbPartnerGroup)
        Me.Controls.Add(Me.tbPartner)
        Me.Controls.Add(Me.tbGoodsGroup)
        Me.Controls.Add(Me.tbDocTo)
        Me.Controls.Add(Me.tbDocFrom)
        Me.Controls.Add(Me.tbPrice)
        Me.Controls.Add(Me.tbQtty)
        Me.Controls.Add(Me.tbGood)
        Me.Controls.Add(Me.tbDateTo)
        Me.Controls.Add(Me.tbDateFrom)
        Me.Controls.Add(Me.chbUser)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.chbObject)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.chbPartner)
        Me.Controls.Add(Me.lblPartner)
        Me.Controls.Add(Me.lblDocumentSlash)
        Me.Controls.Add(Me.lblDocNumber)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.lblOperation)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lblQtty)
        Me.Controls.Add(Me.chbGood)
        Me.Controls.Add(Me.lblGood)
        Me.Controls.Add(Me.lblDateSlash)
        Me.Controls.Add(Me.lblDate)
        Me.Name = "OperationsGrouping"
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.lblDateSlash, 0)
        Me.Controls.SetChildIndex(Me.lblGood, 0)
        Me.Controls.SetChildIndex(Me.chbGood, 0)
        Me.Controls.SetChildIndex(Me.lblQtty, 0)
        Me.Controls.SetChildIndex(Me.lblAmount, 0)
        Me.Controls.SetChildIndex(Me.lblOperation, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.lblDocNumber, 0)
        Me.Controls.SetChildIndex(Me.lblDocumentSlash, 0)
        Me.Controls.SetChildIndex(Me.lblPartner, 0)
        Me.Controls.SetChildIndex(Me.chbPartner, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.chbObject, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.chbUser, 0)
        Me.Controls.SetChildIndex(Me.tbDateFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDateTo, 0)
        Me.Controls.SetChildIndex(Me.tbGood, 0)
        Me.Controls.SetChildIndex(Me.tbQtty, 0)
        Me.Controls.SetChildIndex(Me.tbPrice, 0)
        Me.Controls.SetChildIndex(Me.tbDocFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDocTo, 0)
        Me.Controls.SetChildIndex(Me.tbGoodsGroup, 0)
        Me.Controls.SetChildIndex(Me.tbPartner, 0)
        Me.Controls.SetChildIndex(Me.tbPartnerGroup, 0)
        Me.Controls.SetChildIndex(Me.tbObject, 0)
        Me.Controls.SetChildIndex(Me.tbObjectGroup, 0)
        Me.Controls.SetChildIndex(Me.tbUser, 0)
        Me.Controls.SetChildIndex(Me.tbUserGroup, 0)
        Me.Controls.SetChildIndex(Me.chbGoodsGroup, 0)
        Me.Controls.SetChildIndex(Me.chbPartnerGroup, 0)
        Me.Controls.SetChildIndex(Me.chbObjectGroup, 0)
        Me.Controls.SetChildIndex(Me.chbUserGroup, 0)
        Me.Controls.SetChildIndex(Me.cbQtty, 0)
        Me.Controls.SetChildIndex(Me.cbPrice, 0)
        Me.Controls.SetChildIndex(Me.cbOperation, 0)
        Me.Controls.SetChildIndex(Me.cbSort, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chbUserGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents chbObjectGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents chbPartnerGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents chbGoodsGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents tbUserGroup As Telbebex.Controls.MITextBox
    Friend WithEvents tbUser As Telbebex.Controls.MITextBox
    Friend WithEvents tbObjectGroup As Telbebex.Controls.MITextBox
    Friend WithEvents tbObject As Telbebex.Controls.MITextBox
    Friend WithEvents tbPartnerGroup As Telbebex.Controls.MITextBox
    Friend WithEvents tbPartner As Telbebex.Controls.MITextBox
    Friend WithEvents tbGoodsGroup As Telbebex.Controls.MITextBox
    Friend WithEvents tbDocTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDocFrom As Telbebex.Controls.MITextBox
    Friend WithEvents tbPrice As Telbebex.Controls.MITextBox
    Friend WithEvents tbQtty As Telbebex.Controls.MITextBox
    Friend WithEvents tbGood As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents chbUser As Telbebex.Controls.MICheckBox
    Friend WithEvents lblUser As Telbebex.Controls.MILabel
    Friend WithEvents chbObject As Telbebex.Controls.MICheckBox
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents chbPartner As Telbebex.Controls.MICheckBox
    Friend WithEvents lblPartner As Telbebex.Controls.MILabel
    Friend WithEvents lblDocumentSlash As Telbebex.Controls.MILabel
    Friend WithEvents lblDocNumber As Telbebex.Controls.MILabel
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents lblOperation As Telbebex.Controls.MILabel
    Friend WithEvents lblAmount As Telbebex.Controls.MILabel
    Friend WithEvents lblQtty As Telbebex.Controls.MILabel
    Friend WithEvents chbGood As Telbebex.Controls.MICheckBox
    Friend WithEvents lblGood As Telbebex.Controls.MILabel
    Friend WithEvents lblDateSlash As Telbebex.Controls.MILabel
    Friend WithEvents lblDate As Telbebex.Controls.MILabel
    Friend WithEvents cbQtty As Telbebex.Controls.MIComboBox
    Friend WithEvents cbPrice As Telbebex.Controls.MIComboBox
    Friend WithEvents cbOperation As Telbebex.Controls.MIComboBox
    Friend WithEvents cbSort As Telbebex.Controls.MIComboBox
End Class
