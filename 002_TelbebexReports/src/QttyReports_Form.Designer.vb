<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QttyReports_Form
    Inherits Telbebex.Reports.BaseClasses.StandartReportsFilterForm

    Friend WithEvents lblDate As Controls.MILabel
    Friend WithEvents lblGood As Controls.MILabel
    Friend WithEvents lblPartner As Controls.MILabel
    Friend WithEvents lblObject As Controls.MILabel
    Friend WithEvents lblUser As Controls.MILabel
    Friend WithEvents lblOperation As Controls.MILabel
    Friend WithEvents lblQtty As Controls.MILabel
    Friend WithEvents lblSort As Controls.MILabel
    Friend WithEvents tbDateFrom As Controls.MITextBox
    Private components As System.ComponentModel.IContainer
    Friend WithEvents tbDateTo As Controls.MITextBox
    Friend WithEvents tbGoodsGroup As Controls.MITextBox
    Friend WithEvents tbGood As Controls.MITextBox
    Friend WithEvents tbPartnerGroup As Controls.MITextBox
    Friend WithEvents tbPartner As Controls.MITextBox
    Friend WithEvents tbObjectGroup As Controls.MITextBox
    Friend WithEvents tbUser As Controls.MITextBox
    Friend WithEvents tbUserGroup As Controls.MITextBox
    Friend WithEvents tbQtty As Controls.MITextBox
    Friend WithEvents cbOperationType As Controls.MIComboBox
    Friend WithEvents cbQtty As Controls.MIComboBox
    Friend WithEvents cbSort As Controls.MIComboBox
    Friend WithEvents chbObject As Controls.MICheckBox
    Friend WithEvents lblDateSlash As Controls.MILabel
    Friend WithEvents cbObjects As Controls.MIComboBox
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblDate = New Telbebex.Controls.MILabel
        Me.lblGood = New Telbebex.Controls.MILabel
        Me.lblPartner = New Telbebex.Controls.MILabel
        Me.lblObject = New Telbebex.Controls.MILabel
        Me.lblUser = New Telbebex.Controls.MILabel
        Me.lblOperation = New Telbebex.Controls.MILabel
        Me.lblQtty = New Telbebex.Controls.MILabel
        Me.lblSort = New Telbebex.Controls.MILabel
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGoodsGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGood = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbPartnerGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbPartner = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbObjectGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbUser = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbUserGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbQtty = New Telbebex.Controls.MITextBox(Me.components)
        Me.cbOperationType = New Telbebex.Controls.MIComboBox
        Me.cbQtty = New Telbebex.Controls.MIComboBox
        Me.cbSort = New Telbebex.Controls.MIComboBox
        Me.chbObject = New Telbebex.Controls.MICheckBox
        Me.lblDateSlash = New Telbebex.Controls.MILabel
        Me.cbObjects = New Telbebex.Controls.MIComboBox
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(471, 66)
        Me.btnClear.Text = "Изчистване"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(471, 36)
        Me.btnCancel.Text = "Отказ"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(471, 6)
        Me.btnOK.Text = "ОК"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(3, 9)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(33, 13)
        Me.lblDate.TabIndex = 101
        Me.lblDate.Text = "Дата"
        '
        'lblGood
        '
        Me.lblGood.AutoSize = True
        Me.lblGood.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGood.Location = New System.Drawing.Point(3, 33)
        Me.lblGood.Name = "lblGood"
        Me.lblGood.Size = New System.Drawing.Size(37, 13)
        Me.lblGood.TabIndex = 102
        Me.lblGood.Text = "Стока"
        '
        'lblPartner
        '
        Me.lblPartner.AutoSize = True
        Me.lblPartner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPartner.Location = New System.Drawing.Point(3, 57)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(56, 13)
        Me.lblPartner.TabIndex = 103
        Me.lblPartner.Text = "Партньор"
        '
        'lblObject
        '
        Me.lblObject.AutoSize = True
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.Location = New System.Drawing.Point(3, 81)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(38, 13)
        Me.lblObject.TabIndex = 104
        Me.lblObject.Text = "Обект"
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.Location = New System.Drawing.Point(3, 105)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(67, 13)
        Me.lblUser.TabIndex = 105
        Me.lblUser.Text = "Потребител"
        '
        'lblOperation
        '
        Me.lblOperation.AutoSize = True
        Me.lblOperation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOperation.Location = New System.Drawing.Point(3, 153)
        Me.lblOperation.Name = "lblOperation"
        Me.lblOperation.Size = New System.Drawing.Size(57, 13)
        Me.lblOperation.TabIndex = 106
        Me.lblOperation.Text = "Операция"
        '
        'lblQtty
        '
        Me.lblQtty.AutoSize = True
        Me.lblQtty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQtty.Location = New System.Drawing.Point(3, 129)
        Me.lblQtty.Name = "lblQtty"
        Me.lblQtty.Size = New System.Drawing.Size(66, 13)
        Me.lblQtty.TabIndex = 107
        Me.lblQtty.Text = "Количество"
        '
        'lblSort
        '
        Me.lblSort.AutoSize = True
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.Location = New System.Drawing.Point(3, 177)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(61, 13)
        Me.lblSort.TabIndex = 108
        Me.lblSort.Text = "Сортиране"
        '
        'tbDateFrom
        '
        Me.tbDateFrom.BrowseButton = True
        Me.tbDateFrom.EnableEmpty = False
        Me.tbDateFrom.IsOperational = False
        Me.tbDateFrom.Location = New System.Drawing.Point(105, 6)
        Me.tbDateFrom.Name = "tbDateFrom"
        Me.tbDateFrom.NumbersOnly = False
        Me.tbDateFrom.Size = New System.Drawing.Size(171, 20)
        Me.tbDateFrom.TabIndex = 0
        Me.tbDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDateTo
        '
        Me.tbDateTo.BrowseButton = True
        Me.tbDateTo.EnableEmpty = False
        Me.tbDateTo.IsOperational = False
        Me.tbDateTo.Location = New System.Drawing.Point(291, 6)
        Me.tbDateTo.Name = "tbDateTo"
        Me.tbDateTo.NumbersOnly = False
        Me.tbDateTo.Size = New System.Drawing.Size(171, 20)
        Me.tbDateTo.TabIndex = 1
        Me.tbDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbGoodsGroup
        '
        Me.tbGoodsGroup.BrowseButton = True
        Me.tbGoodsGroup.EnableEmpty = True
        Me.tbGoodsGroup.IsOperational = False
        Me.tbGoodsGroup.Location = New System.Drawing.Point(105, 30)
        Me.tbGoodsGroup.Name = "tbGoodsGroup"
        Me.tbGoodsGroup.NumbersOnly = False
        Me.tbGoodsGroup.Size = New System.Drawing.Size(126, 20)
        Me.tbGoodsGroup.TabIndex = 2
        '
        'tbGood
        '
        Me.tbGood.BrowseButton = True
        Me.tbGood.EnableEmpty = True
        Me.tbGood.IsOperational = False
        Me.tbGood.Location = New System.Drawing.Point(237, 30)
        Me.tbGood.Name = "tbGood"
        Me.tbGood.NumbersOnly = False
        Me.tbGood.Size = New System.Drawing.Size(225, 20)
        Me.tbGood.TabIndex = 3
        '
        'tbPartnerGroup
        '
        Me.tbPartnerGroup.BrowseButton = True
        Me.tbPartnerGroup.EnableEmpty = True
        Me.tbPartnerGroup.IsOperational = False
        Me.tbPartnerGroup.Location = New System.Drawing.Point(105, 54)
        Me.tbPartnerGroup.Name = "tbPartnerGroup"
        Me.tbPartnerGroup.NumbersOnly = False
        Me.tbPartnerGroup.Size = New System.Drawing.Size(126, 20)
        Me.tbPartnerGroup.TabIndex = 4
        '
        'tbPartner
        '
        Me.tbPartner.BrowseButton = True
        Me.tbPartner.EnableEmpty = True
        Me.tbPartner.IsOperational = False
        Me.tbPartner.Location = New System.Drawing.Point(237, 54)
        Me.tbPartner.Name = "tbPartner"
        Me.tbPartner.NumbersOnly = False
        Me.tbPartner.Size = New System.Drawing.Size(225, 20)
        Me.tbPartner.TabIndex = 5
        '
        'tbObjectGroup
        '
        Me.tbObjectGroup.BrowseButton = True
        Me.tbObjectGroup.EnableEmpty = True
        Me.tbObjectGroup.IsOperational = False
        Me.tbObjectGroup.Location = New System.Drawing.Point(105, 78)
        Me.tbObjectGroup.Name = "tbObjectGroup"
        Me.tbObjectGroup.NumbersOnly = False
        Me.tbObjectGroup.Size = New System.Drawing.Size(126, 20)
        Me.tbObjectGroup.TabIndex = 6
        '
        'tbUser
        '
        Me.tbUser.BrowseButton = True
        Me.tbUser.EnableEmpty = True
        Me.tbUser.IsOperational = False
        Me.tbUser.Location = New System.Drawing.Point(237, 102)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.NumbersOnly = False
        Me.tbUser.Size = New System.Drawing.Size(225, 20)
        Me.tbUser.TabIndex = 10
        '
        'tbUserGroup
        '
        Me.tbUserGroup.BrowseButton = True
        Me.tbUserGroup.EnableEmpty = True
        Me.tbUserGroup.IsOperational = False
        Me.tbUserGroup.Location = New System.Drawing.Point(105, 102)
        Me.tbUserGroup.Name = "tbUserGroup"
        Me.tbUserGroup.NumbersOnly = False
        Me.tbUserGroup.Size = New System.Drawing.Size(126, 20)
        Me.tbUserGroup.TabIndex = 9
        '
        'tbQtty
        '
        Me.tbQtty.BrowseButton = False
        Me.tbQtty.EnableEmpty = True
        Me.tbQtty.IsOperational = False
        Me.tbQtty.Location = New System.Drawing.Point(237, 126)
        Me.tbQtty.Name = "tbQtty"
        Me.tbQtty.NumbersOnly = True
        Me.tbQtty.Size = New System.Drawing.Size(225, 20)
        Me.tbQtty.TabIndex = 12
        '
        'cbOperationType
        '
        Me.cbOperationType.DataSource = Nothing
        Me.cbOperationType.DisplayMember = ""
        Me.cbOperationType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cbOperationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOperationType.IntegralHeight = True
        Me.cbOperationType.ItemHeight = 15
        Me.cbOperationType.Location = New System.Drawing.Point(105, 150)
        Me.cbOperationType.MaxDropDownItems = 8
        Me.cbOperationType.MaxLength = 0
        Me.cbOperationType.Name = "cbOperationType"
        Me.cbOperationType.SelectedIndex = -1
        Me.cbOperationType.SelectedItem = Nothing
        Me.cbOperationType.SelectedValue = Nothing
        Me.cbOperationType.Size = New System.Drawing.Size(357, 19)
        Me.cbOperationType.TabIndex = 13
        Me.cbOperationType.ValueMember = ""
        '
        'cbQtty
        '
        Me.cbQtty.DataSource = Nothing
        Me.cbQtty.DisplayMember = ""
        Me.cbQtty.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cbQtty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbQtty.IntegralHeight = True
        Me.cbQtty.ItemHeight = 15
        Me.cbQtty.Location = New System.Drawing.Point(105, 126)
        Me.cbQtty.MaxDropDownItems = 8
        Me.cbQtty.MaxLength = 0
        Me.cbQtty.Name = "cbQtty"
        Me.cbQtty.SelectedIndex = -1
        Me.cbQtty.SelectedItem = Nothing
        Me.cbQtty.SelectedValue = Nothing
        Me.cbQtty.Size = New System.Drawing.Size(126, 19)
        Me.cbQtty.TabIndex = 11
        Me.cbQtty.ValueMember = ""
        '
        'cbSort
        '
        Me.cbSort.DataSource = Nothing
        Me.cbSort.DisplayMember = ""
        Me.cbSort.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSort.IntegralHeight = True
        Me.cbSort.ItemHeight = 15
        Me.cbSort.Location = New System.Drawing.Point(105, 174)
        Me.cbSort.MaxDropDownItems = 8
        Me.cbSort.MaxLength = 0
        Me.cbSort.Name = "cbSort"
        Me.cbSort.SelectedIndex = -1
        Me.cbSort.SelectedItem = Nothing
        Me.cbSort.SelectedValue = Nothing
        Me.cbSort.Size = New System.Drawing.Size(357, 19)
        Me.cbSort.TabIndex = 14
        Me.cbSort.ValueMember = ""
        '
        'chbObject
        '
        Me.chbObject.Location = New System.Drawing.Point(447, 78)
        Me.chbObject.Name = "chbObject"
        Me.chbObject.Size = New System.Drawing.Size(15, 18)
        Me.chbObject.TabIndex = 8
        Me.chbObject.UseVisualStyleBackColor = True
        '
        'lblDateSlash
        '
        Me.lblDateSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDateSlash.Location = New System.Drawing.Point(277, 9)
        Me.lblDateSlash.Name = "lblDateSlash"
        Me.lblDateSlash.Size = New System.Drawing.Size(12, 15)
        Me.lblDateSlash.TabIndex = 443
        Me.lblDateSlash.Text = "--"
        '
        'cbObjects
        '
        Me.cbObjects.DataSource = Nothing
        Me.cbObjects.DisplayMember = ""
        Me.cbObjects.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cbObjects.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbObjects.IntegralHeight = True
        Me.cbObjects.ItemHeight = 15
        Me.cbObjects.Location = New System.Drawing.Point(237, 78)
        Me.cbObjects.MaxDropDownItems = 8
        Me.cbObjects.MaxLength = 0
        Me.cbObjects.Name = "cbObjects"
        Me.cbObjects.SelectedIndex = -1
        Me.cbObjects.SelectedItem = Nothing
        Me.cbObjects.SelectedValue = Nothing
        Me.cbObjects.Size = New System.Drawing.Size(206, 19)
        Me.cbObjects.TabIndex = 7
        Me.cbObjects.ValueMember = ""
        '
        'QttyReports_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(553, 201)
        Me.Controls.Add(Me.cbObjects)
        Me.Controls.Add(Me.lblDateSlash)
        Me.Controls.Add(Me.chbObject)
        Me.Controls.Add(Me.cbSort)
        Me.Controls.Add(Me.cbQtty)
        Me.Controls.Add(Me.cbOperationType)
        Me.Controls.Add(Me.tbQtty)
        Me.Controls.Add(Me.tbUserGroup)
        Me.Controls.Add(Me.tbObjectGroup)
        Me.Controls.Add(Me.tbUser)
        Me.Controls.Add(Me.tbPartnerGroup)
        Me.Controls.Add(Me.tbGood)
        Me.Controls.Add(Me.tbPartner)
        Me.Controls.Add(Me.tbGoodsGroup)
        Me.Controls.Add(Me.lblOperation)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblQtty)
        Me.Controls.Add(Me.tbDateTo)
        Me.Controls.Add(Me.tbDateFrom)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.lblPartner)
        Me.Controls.Add(Me.lblGood)
        Me.Name = "QttyReports_Form"
        Me.Controls.SetChildIndex(Me.lblGood, 0)
        Me.Controls.SetChildIndex(Me.lblPartner, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.tbDateFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDateTo, 0)
        Me.Controls.SetChildIndex(Me.lblQtty, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.lblOperation, 0)
        Me.Controls.SetChildIndex(Me.tbGoodsGroup, 0)
        Me.Controls.SetChildIndex(Me.tbPartner, 0)
        Me.Controls.SetChildIndex(Me.tbGood, 0)
        Me.Controls.SetChildIndex(Me.tbPartnerGroup, 0)
        Me.Controls.SetChildIndex(Me.tbUser, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.tbObjectGroup, 0)
        Me.Controls.SetChildIndex(Me.tbUserGroup, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.tbQtty, 0)
        Me.Controls.SetChildIndex(Me.cbOperationType, 0)
        Me.Controls.SetChildIndex(Me.cbQtty, 0)
        Me.Controls.SetChildIndex(Me.cbSort, 0)
        Me.Controls.SetChildIndex(Me.chbObject, 0)
        Me.Controls.SetChildIndex(Me.lblDateSlash, 0)
        Me.Controls.SetChildIndex(Me.cbObjects, 0)
        Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
