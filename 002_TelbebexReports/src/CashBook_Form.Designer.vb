Imports Telbebex.Common
Imports Telbebex.Controls
Imports Telbebex.Resources

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CashBook_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CashBook_Form))
        Me.lblDateSlash = New Telbebex.Controls.MILabel
        Me.lblSort = New Telbebex.Controls.MILabel
        Me.lblType = New Telbebex.Controls.MILabel
        Me.lblOperation = New Telbebex.Controls.MILabel
        Me.lblExpense = New Telbebex.Controls.MILabel
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDate = New Telbebex.Controls.MILabel
        Me.cmbReportType = New Telbebex.Controls.MIComboBox
        Me.cmbSort = New Telbebex.Controls.MIComboBox
        Me.tbObjectGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblGroup = New Telbebex.Controls.MILabel
        Me.tbDescription = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDescription = New Telbebex.Controls.MILabel
        Me.cbProfit = New Telbebex.Controls.MIComboBox
        Me.cbExpense = New Telbebex.Controls.MIComboBox
        Me.cbObject = New Telbebex.Controls.MIComboBox
        Me.tbProfit = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbExpense = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblProfit = New Telbebex.Controls.MILabel
        Me.lblObject = New Telbebex.Controls.MILabel
        Me.chbProfit = New Telbebex.Controls.MICheckBox
        Me.chbExpense = New Telbebex.Controls.MICheckBox
        Me.chbObject = New Telbebex.Controls.MICheckBox
        Me.chbGroup = New Telbebex.Controls.MICheckBox
        Me.chbType = New Telbebex.Controls.MICheckBox
        Me.lblUser = New Telbebex.Controls.MILabel
        Me.chbUser = New Telbebex.Controls.MICheckBox
        Me.tbUser = New Telbebex.Controls.MITextBox(Me.components)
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
        'lblDateSlash
        '
        Me.lblDateSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDateSlash.Location = New System.Drawing.Point(218, 9)
        Me.lblDateSlash.Name = "lblDateSlash"
        Me.lblDateSlash.Size = New System.Drawing.Size(12, 15)
        Me.lblDateSlash.TabIndex = 431
        Me.lblDateSlash.Text = "--"
        '
        'lblSort
        '
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSort.Location = New System.Drawing.Point(3, 200)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(89, 13)
        Me.lblSort.TabIndex = 429
        Me.lblSort.Text = "Сортиране"
        '
        'lblType
        '
        Me.lblType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblType.Location = New System.Drawing.Point(3, 176)
        Me.lblType.Name = "lType"
        Me.lblType.Size = New System.Drawing.Size(89, 13)
        Me.lblType.TabIndex = 427
        Me.lblType.Text = "Тип"
        '
        'lblOperation
        '
        Me.lblOperation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOperation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblOperation.Location = New System.Drawing.Point(3, 128)
        Me.lblOperation.Name = "lblOperation"
        Me.lblOperation.Size = New System.Drawing.Size(89, 13)
        Me.lblOperation.TabIndex = 426
        Me.lblOperation.Text = "Операция"
        '
        'lblExpense
        '
        Me.lblExpense.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblExpense.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblExpense.Location = New System.Drawing.Point(3, 81)
        Me.lblExpense.Name = "lblExpense"
        Me.lblExpense.Size = New System.Drawing.Size(89, 13)
        Me.lblExpense.TabIndex = 425
        Me.lblExpense.Text = "Разход"
        '
        'tbDateTo
        '
        Me.tbDateTo.BrowseButton = True
        Me.tbDateTo.EnableEmpty = False
        Me.tbDateTo.IsOperational = False
        Me.tbDateTo.Location = New System.Drawing.Point(230, 6)
        Me.tbDateTo.Name = "tbDateTo"
        Me.tbDateTo.NumbersOnly = False
        Me.tbDateTo.Size = New System.Drawing.Size(112, 20)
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
        Me.tbDateFrom.Size = New System.Drawing.Size(112, 20)
        Me.tbDateFrom.TabIndex = 0
        Me.tbDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDate.Location = New System.Drawing.Point(3, 9)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(89, 13)
        Me.lblDate.TabIndex = 423
        Me.lblDate.Text = "Дата"
        '
        'cmbReportType
        '
        Me.cmbReportType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportType.ItemHeight = 15
        Me.cmbReportType.Location = New System.Drawing.Point(105, 174)
        Me.cmbReportType.Name = "cmbReportType"
        Me.cmbReportType.Size = New System.Drawing.Size(219, 19)
        Me.cmbReportType.TabIndex = 11
        '
        'cmbSort
        '
        Me.cmbSort.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.Location = New System.Drawing.Point(105, 198)
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.Size = New System.Drawing.Size(237, 19)
        Me.cmbSort.TabIndex = 12
        '
        'tbObjectGroup
        '
        Me.tbObjectGroup.BrowseButton = True
        Me.tbObjectGroup.EnableEmpty = True
        Me.tbObjectGroup.IsOperational = False
        Me.tbObjectGroup.Location = New System.Drawing.Point(105, 126)
        Me.tbObjectGroup.Name = "tbObjectGroup"
        Me.tbObjectGroup.NumbersOnly = False
        Me.tbObjectGroup.Size = New System.Drawing.Size(219, 20)
        Me.tbObjectGroup.TabIndex = 9
        '
        'lblGroup
        '
        Me.lblGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGroup.Location = New System.Drawing.Point(3, 128)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(91, 13)
        Me.lblGroup.TabIndex = 433
        Me.lblGroup.Text = "Група"
        '
        'tbDescription
        '
        Me.tbDescription.BrowseButton = False
        Me.tbDescription.EnableEmpty = True
        Me.tbDescription.IsOperational = False
        Me.tbDescription.Location = New System.Drawing.Point(105, 30)
        Me.tbDescription.Name = "tbDescription"
        Me.tbDescription.NumbersOnly = False
        Me.tbDescription.Size = New System.Drawing.Size(237, 20)
        Me.tbDescription.TabIndex = 2
        '
        'lblDescription
        '
        Me.lblDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDescription.Location = New System.Drawing.Point(4, 33)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(91, 13)
        Me.lblDescription.TabIndex = 435
        Me.lblDescription.Text = "Описание"
        '
        'cbProfit
        '
        Me.cbProfit.Location = New System.Drawing.Point(105, 54)
        Me.cbProfit.MaxLength = 0
        Me.cbProfit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProfit.Name = "cbProfit"
        Me.cbProfit.Size = New System.Drawing.Size(112, 19)
        Me.cbProfit.TabIndex = 3
        '
        'cbExpense
        '
        Me.cbExpense.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cbExpense.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExpense.IntegralHeight = True
        Me.cbExpense.ItemHeight = 15
        Me.cbExpense.Location = New System.Drawing.Point(105, 78)
        Me.cbExpense.MaxDropDownItems = 8
        Me.cbExpense.MaxLength = 0
        Me.cbExpense.Name = "cbExpense"
        Me.cbExpense.Size = New System.Drawing.Size(112, 19)
        Me.cbExpense.TabIndex = 6
        '
        'cbObject
        '
        Me.cbObject.Location = New System.Drawing.Point(105, 102)
        Me.cbObject.MaxLength = 0
        Me.cbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbObject.Name = "cbObject"
        Me.cbObject.Size = New System.Drawing.Size(219, 19)
        Me.cbObject.TabIndex = 8
        '
        'tbProfit
        '
        Me.tbProfit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbProfit.BrowseButton = False
        Me.tbProfit.EnableEmpty = True
        Me.tbProfit.IsOperational = False
        Me.tbProfit.Location = New System.Drawing.Point(218, 54)
        Me.tbProfit.Name = "tbProfit"
        Me.tbProfit.NumbersOnly = True
        Me.tbProfit.Size = New System.Drawing.Size(106, 20)
        Me.tbProfit.TabIndex = 4
        '
        'tbExpense
        '
        Me.tbExpense.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbExpense.BrowseButton = False
        Me.tbExpense.EnableEmpty = True
        Me.tbExpense.IsOperational = False
        Me.tbExpense.Location = New System.Drawing.Point(218, 78)
        Me.tbExpense.Name = "tbExpense"
        Me.tbExpense.NumbersOnly = True
        Me.tbExpense.Size = New System.Drawing.Size(106, 20)
        Me.tbExpense.TabIndex = 7
        '
        'lblProfit
        '
        Me.lblProfit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProfit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProfit.Location = New System.Drawing.Point(3, 57)
        Me.lblProfit.Name = "lblProfit"
        Me.lblProfit.Size = New System.Drawing.Size(91, 13)
        Me.lblProfit.TabIndex = 441
        Me.lblProfit.Text = "Приход"
        '
        'lblObject
        '
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObject.Location = New System.Drawing.Point(3, 105)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(91, 13)
        Me.lblObject.TabIndex = 442
        Me.lblObject.Text = "Обект"
        '
        'chbProfit
        '
        Me.chbProfit.Checked = True
        Me.chbProfit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbProfit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbProfit.Location = New System.Drawing.Point(327, 54)
        Me.chbProfit.Name = "chbProfit"
        Me.chbProfit.Size = New System.Drawing.Size(15, 18)
        Me.chbProfit.TabIndex = 13
        Me.chbProfit.UseVisualStyleBackColor = True
        '
        'chbExpense
        '
        Me.chbExpense.Checked = True
        Me.chbExpense.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbExpense.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbExpense.Location = New System.Drawing.Point(327, 78)
        Me.chbExpense.Name = "chbExpense"
        Me.chbExpense.Size = New System.Drawing.Size(15, 18)
        Me.chbExpense.TabIndex = 14
        Me.chbExpense.UseVisualStyleBackColor = True
        '
        'chbObject
        '
        Me.chbObject.Checked = True
        Me.chbObject.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbObject.Location = New System.Drawing.Point(327, 102)
        Me.chbObject.Name = "chbObject"
        Me.chbObject.Size = New System.Drawing.Size(15, 18)
        Me.chbObject.TabIndex = 15
        Me.chbObject.UseVisualStyleBackColor = True
        '
        'chbGroup
        '
        Me.chbGroup.Checked = True
        Me.chbGroup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbGroup.Location = New System.Drawing.Point(327, 126)
        Me.chbGroup.Name = "chbGroup"
        Me.chbGroup.Size = New System.Drawing.Size(15, 18)
        Me.chbGroup.TabIndex = 16
        '
        'chbType
        '
        Me.chbType.Checked = True
        Me.chbType.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbType.Location = New System.Drawing.Point(327, 174)
        Me.chbType.Name = "chbType"
        Me.chbType.Size = New System.Drawing.Size(15, 18)
        Me.chbType.TabIndex = 18
        Me.chbType.UseVisualStyleBackColor = True
        '
        'lblUser
        '
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUser.Location = New System.Drawing.Point(3, 152)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(89, 13)
        Me.lblUser.TabIndex = 443
        Me.lblUser.Text = "Потребител"
        '
        'chbUser
        '
        Me.chbUser.Checked = True
        Me.chbUser.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbUser.Location = New System.Drawing.Point(327, 149)
        Me.chbUser.Name = "chbUser"
        Me.chbUser.Size = New System.Drawing.Size(15, 18)
        Me.chbUser.TabIndex = 17
        Me.chbUser.UseVisualStyleBackColor = True
        '
        'tbUser
        '
        Me.tbUser.Location = New System.Drawing.Point(105, 149)
        Me.tbUser.BrowseButton = True
        Me.tbUser.Name = "tbUser"
        Me.tbUser.NumbersOnly = False
        Me.tbUser.Size = New System.Drawing.Size(219, 20)
        Me.tbUser.TabIndex = 10
        '
        'CashBook_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 226)
        Me.Controls.Add(Me.chbUser)
        Me.Controls.Add(Me.tbUser)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.chbType)
        Me.Controls.Add(Me.chbGroup)
        Me.Controls.Add(Me.chbObject)
        Me.Controls.Add(Me.chbExpense)
        Me.Controls.Add(Me.chbProfit)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.lblProfit)
        Me.Controls.Add(Me.tbExpense)
        Me.Controls.Add(Me.tbProfit)
        Me.Controls.Add(Me.cbObject)
        Me.Controls.Add(Me.cbExpense)
        Me.Controls.Add(Me.cbProfit)
        Me.Controls.Add(Me.tbDescription)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.tbObjectGroup)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.cmbSort)
        Me.Controls.Add(Me.cmbReportType)
        Me.Controls.Add(Me.lblDateSlash)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblOperation)
        Me.Controls.Add(Me.lblExpense)
        Me.Controls.Add(Me.tbDateTo)
        Me.Controls.Add(Me.tbDateFrom)
        Me.Controls.Add(Me.lblDate)
        Me.Name = "CashBook_Form"
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.tbDateFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDateTo, 0)
        Me.Controls.SetChildIndex(Me.lblExpense, 0)
        Me.Controls.SetChildIndex(Me.lblOperation, 0)
        Me.Controls.SetChildIndex(Me.lblType, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.lblDateSlash, 0)
        Me.Controls.SetChildIndex(Me.cmbReportType, 0)
        Me.Controls.SetChildIndex(Me.cmbSort, 0)
        Me.Controls.SetChildIndex(Me.lblGroup, 0)
        Me.Controls.SetChildIndex(Me.tbObjectGroup, 0)
        Me.Controls.SetChildIndex(Me.lblDescription, 0)
        Me.Controls.SetChildIndex(Me.tbDescription, 0)
        Me.Controls.SetChildIndex(Me.cbProfit, 0)
        Me.Controls.SetChildIndex(Me.cbExpense, 0)
        Me.Controls.SetChildIndex(Me.cbObject, 0)
        Me.Controls.SetChildIndex(Me.tbProfit, 0)
        Me.Controls.SetChildIndex(Me.tbExpense, 0)
        Me.Controls.SetChildIndex(Me.lblProfit, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.chbProfit, 0)
        Me.Controls.SetChildIndex(Me.chbExpense, 0)
        Me.Controls.SetChildIndex(Me.chbObject, 0)
        Me.Controls.SetChildIndex(Me.chbGroup, 0)
        Me.Controls.SetChildIndex(Me.chbType, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.tbUser, 0)
        Me.Controls.SetChildIndex(Me.chbUser, 0)
        Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDateSlash As Telbebex.Controls.MILabel
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents lblType As Telbebex.Controls.MILabel
    Friend WithEvents lblOperation As Telbebex.Controls.MILabel
    Friend WithEvents lblExpense As Telbebex.Controls.MILabel
    Friend WithEvents tbDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblDate As Telbebex.Controls.MILabel
    Friend WithEvents cmbReportType As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents tbObjectGroup As Telbebex.Controls.MITextBox
    Friend WithEvents lblGroup As Telbebex.Controls.MILabel
    Friend WithEvents tbDescription As Telbebex.Controls.MITextBox
    Friend WithEvents lblDescription As Telbebex.Controls.MILabel
    Friend WithEvents cbProfit As Telbebex.Controls.MIComboBox
    Friend WithEvents cbExpense As Telbebex.Controls.MIComboBox
    Friend WithEvents cbObject As Telbebex.Controls.MIComboBox
    Friend WithEvents tbProfit As Telbebex.Controls.MITextBox
    Friend WithEvents tbExpense As Telbebex.Controls.MITextBox
    Friend WithEvents lblProfit As Telbebex.Controls.MILabel
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents chbProfit As Telbebex.Controls.MICheckBox
    Friend WithEvents chbExpense As Telbebex.Controls.MICheckBox
    Friend WithEvents chbObject As Telbebex.Controls.MICheckBox
    Friend WithEvents chbGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents chbType As Telbebex.Controls.MICheckBox
    Friend WithEvents lblUser As Telbebex.Controls.MILabel
    Friend WithEvents chbUser As Telbebex.Controls.MICheckBox
    Friend WithEvents tbUser As Telbebex.Controls.MITextBox
End Class
