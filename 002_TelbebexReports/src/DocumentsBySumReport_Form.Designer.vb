<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentsBySumReport_Form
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
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDate = New Telbebex.Controls.MILabel()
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
        Me.lblObject = New Telbebex.Controls.MILabel()
        Me.chbUser = New Telbebex.Controls.MICheckBox()
        Me.tbUser = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblUser = New Telbebex.Controls.MILabel()
        Me.tbPartner = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblPartner = New Telbebex.Controls.MILabel()
        Me.lblSort = New Telbebex.Controls.MILabel()
        Me.cmbObject = New Telbebex.Controls.MIComboBox()
        Me.cmbSort = New Telbebex.Controls.MIComboBox()
        Me.chbObject = New Telbebex.Controls.MICheckBox()
        Me.chbGood = New Telbebex.Controls.MICheckBox()
        Me.lblDateSlash = New Telbebex.Controls.MILabel()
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
        Me.lblDate.AutoSize = True
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(3, 9)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(33, 13)
        Me.lblDate.TabIndex = 107
        Me.lblDate.Text = "Дата"
        '
        'chbCatalog
        '
        Me.chbCatalog.AutoSize = True
        Me.chbCatalog.Location = New System.Drawing.Point(327, 105)
        Me.chbCatalog.Name = "chbCatalog"
        Me.chbCatalog.Size = New System.Drawing.Size(15, 14)
        Me.chbCatalog.TabIndex = 9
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
        Me.tbCatalog.Size = New System.Drawing.Size(220, 20)
        Me.tbCatalog.TabIndex = 8
        '
        'lblCatalog
        '
        Me.lblCatalog.AutoSize = True
        Me.lblCatalog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCatalog.Location = New System.Drawing.Point(3, 105)
        Me.lblCatalog.Name = "lblCatalog"
        Me.lblCatalog.Size = New System.Drawing.Size(48, 13)
        Me.lblCatalog.TabIndex = 129
        Me.lblCatalog.Text = "Каталог"
        '
        'chbBarcode
        '
        Me.chbBarcode.AutoSize = True
        Me.chbBarcode.Location = New System.Drawing.Point(327, 81)
        Me.chbBarcode.Name = "chbBarcode"
        Me.chbBarcode.Size = New System.Drawing.Size(15, 14)
        Me.chbBarcode.TabIndex = 7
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
        Me.tbBarCode.Size = New System.Drawing.Size(220, 20)
        Me.tbBarCode.TabIndex = 6
        '
        'lblBarcode
        '
        Me.lblBarcode.AutoSize = True
        Me.lblBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBarcode.Location = New System.Drawing.Point(3, 81)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(44, 13)
        Me.lblBarcode.TabIndex = 128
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
        Me.tbGood.Size = New System.Drawing.Size(220, 20)
        Me.tbGood.TabIndex = 4
        '
        'lblGoodName
        '
        Me.lblGoodName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodName.Location = New System.Drawing.Point(3, 46)
        Me.lblGoodName.Name = "lblGoodName"
        Me.lblGoodName.Size = New System.Drawing.Size(92, 32)
        Me.lblGoodName.TabIndex = 408
        Me.lblGoodName.Text = "Име на стока"
        Me.lblGoodName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chbGoodCode
        '
        Me.chbGoodCode.AutoSize = True
        Me.chbGoodCode.Location = New System.Drawing.Point(327, 33)
        Me.chbGoodCode.Name = "chbGoodCode"
        Me.chbGoodCode.Size = New System.Drawing.Size(15, 14)
        Me.chbGoodCode.TabIndex = 3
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
        Me.tbGoodCode.Size = New System.Drawing.Size(220, 20)
        Me.tbGoodCode.TabIndex = 2
        '
        'lblGoodCode
        '
        Me.lblGoodCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGoodCode.Location = New System.Drawing.Point(3, 22)
        Me.lblGoodCode.Name = "lblGoodCode"
        Me.lblGoodCode.Size = New System.Drawing.Size(92, 32)
        Me.lblGoodCode.TabIndex = 409
        Me.lblGoodCode.Text = "Код на стока"
        Me.lblGoodCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblObject
        '
        Me.lblObject.AutoSize = True
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.Location = New System.Drawing.Point(3, 153)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(38, 13)
        Me.lblObject.TabIndex = 132
        Me.lblObject.Text = "Обект"
        '
        'chbUser
        '
        Me.chbUser.AutoSize = True
        Me.chbUser.Location = New System.Drawing.Point(327, 177)
        Me.chbUser.Name = "chbUser"
        Me.chbUser.Size = New System.Drawing.Size(15, 14)
        Me.chbUser.TabIndex = 13
        Me.chbUser.UseVisualStyleBackColor = True
        '
        'tbUser
        '
        Me.tbUser.BrowseButton = True
        Me.tbUser.EnableEmpty = True
        Me.tbUser.IsOperational = False
        Me.tbUser.Location = New System.Drawing.Point(105, 174)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.NumbersOnly = False
        Me.tbUser.Size = New System.Drawing.Size(220, 20)
        Me.tbUser.TabIndex = 12
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.Location = New System.Drawing.Point(3, 177)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(67, 13)
        Me.lblUser.TabIndex = 140
        Me.lblUser.Text = "Потребител"
        '
        'tbPartner
        '
        Me.tbPartner.BrowseButton = True
        Me.tbPartner.EnableEmpty = True
        Me.tbPartner.IsOperational = False
        Me.tbPartner.Location = New System.Drawing.Point(105, 126)
        Me.tbPartner.Name = "tbPartner"
        Me.tbPartner.NumbersOnly = False
        Me.tbPartner.Size = New System.Drawing.Size(237, 20)
        Me.tbPartner.TabIndex = 10
        '
        'lblPartner
        '
        Me.lblPartner.AutoSize = True
        Me.lblPartner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPartner.Location = New System.Drawing.Point(3, 129)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(56, 13)
        Me.lblPartner.TabIndex = 139
        Me.lblPartner.Text = "Партньор"
        '
        'lblSort
        '
        Me.lblSort.AutoSize = True
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.Location = New System.Drawing.Point(3, 201)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(61, 13)
        Me.lblSort.TabIndex = 146
        Me.lblSort.Text = "Сортиране"
        '
        'cmbObject
        '
        Me.cmbObject.BackColor = System.Drawing.SystemColors.Window
        Me.cmbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObject.ItemHeight = 13
        Me.cmbObject.Location = New System.Drawing.Point(105, 150)
        Me.cmbObject.Name = "cmbObject"
        Me.cmbObject.Size = New System.Drawing.Size(220, 21)
        Me.cmbObject.TabIndex = 11
        '
        'cmbSort
        '
        Me.cmbSort.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.ItemHeight = 13
        Me.cmbSort.Location = New System.Drawing.Point(105, 198)
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.Size = New System.Drawing.Size(237, 21)
        Me.cmbSort.TabIndex = 16
        '
        'chbObject
        '
        Me.chbObject.AutoSize = True
        Me.chbObject.Location = New System.Drawing.Point(327, 153)
        Me.chbObject.Name = "chbObject"
        Me.chbObject.Size = New System.Drawing.Size(15, 14)
        Me.chbObject.TabIndex = 11
        Me.chbObject.UseVisualStyleBackColor = True
        '
        'chbGood
        '
        Me.chbGood.AutoSize = True
        Me.chbGood.Location = New System.Drawing.Point(327, 57)
        Me.chbGood.Name = "chbGood"
        Me.chbGood.Size = New System.Drawing.Size(15, 14)
        Me.chbGood.TabIndex = 5
        Me.chbGood.UseVisualStyleBackColor = True
        '
        'lblDateSlash
        '
        Me.lblDateSlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDateSlash.Location = New System.Drawing.Point(218, 8)
        Me.lblDateSlash.Name = "lblDateSlash"
        Me.lblDateSlash.Size = New System.Drawing.Size(12, 15)
        Me.lblDateSlash.TabIndex = 407
        Me.lblDateSlash.Text = "--"
        '
        'DocumentsBySumReport_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 230)
        Me.Controls.Add(Me.lblDateSlash)
        Me.Controls.Add(Me.chbGood)
        Me.Controls.Add(Me.chbObject)
        Me.Controls.Add(Me.cmbSort)
        Me.Controls.Add(Me.cmbObject)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.chbUser)
        Me.Controls.Add(Me.tbUser)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.tbPartner)
        Me.Controls.Add(Me.lblPartner)
        Me.Controls.Add(Me.lblObject)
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
        Me.Name = "DocumentsBySumReport_Form"
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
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
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.lblPartner, 0)
        Me.Controls.SetChildIndex(Me.tbPartner, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.tbUser, 0)
        Me.Controls.SetChildIndex(Me.chbUser, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.cmbObject, 0)
        Me.Controls.SetChildIndex(Me.cmbSort, 0)
        Me.Controls.SetChildIndex(Me.chbObject, 0)
        Me.Controls.SetChildIndex(Me.chbGood, 0)
        Me.Controls.SetChildIndex(Me.lblDateSlash, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblDate As Telbebex.Controls.MILabel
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
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents chbUser As Telbebex.Controls.MICheckBox
    Friend WithEvents tbUser As Telbebex.Controls.MITextBox
    Friend WithEvents lblUser As Telbebex.Controls.MILabel
    Friend WithEvents tbPartner As Telbebex.Controls.MITextBox
    Friend WithEvents lblPartner As Telbebex.Controls.MILabel
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents cmbObject As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents chbObject As Telbebex.Controls.MICheckBox
    Friend WithEvents chbGood As Telbebex.Controls.MICheckBox
    Friend WithEvents lblDateSlash As Telbebex.Controls.MILabel
End Class
