<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QuantityReport_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuantityReport_Form))
        Me.lblSort = New Telbebex.Controls.MILabel()
        Me.lblObject = New Telbebex.Controls.MILabel()
        Me.chbObject = New Telbebex.Controls.MICheckBox()
        Me.chbCatalog = New Telbebex.Controls.MICheckBox()
        Me.tbCatalog = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblCatalog = New Telbebex.Controls.MILabel()
        Me.chbBarcode = New Telbebex.Controls.MICheckBox()
        Me.tbBarCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblBarcode = New Telbebex.Controls.MILabel()
        Me.tbGood = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblGoodName = New Telbebex.Controls.MILabel()
        Me.tbGoodCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblGoodCode = New Telbebex.Controls.MILabel()
        Me.tbGoodsGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblGoodsGroup = New Telbebex.Controls.MILabel()
        Me.chbGoodsGroup = New Telbebex.Controls.MICheckBox()
        Me.tbQtty = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblQtty = New Telbebex.Controls.MILabel()
        Me.cmbQtty = New Telbebex.Controls.MIComboBox()
        Me.cmbObject = New Telbebex.Controls.MIComboBox()
        Me.cmbSort = New Telbebex.Controls.MIComboBox()
        Me.lblState = New Telbebex.Controls.MILabel()
        Me.cmbStatus = New Telbebex.Controls.MIComboBox()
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
        'lblSort
        '
        Me.lblSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSort.Location = New System.Drawing.Point(3, 201)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(91, 13)
        Me.lblSort.TabIndex = 173
        Me.lblSort.Text = "Сортиране"
        '
        'lblObject
        '
        Me.lblObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObject.Location = New System.Drawing.Point(3, 153)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(91, 13)
        Me.lblObject.TabIndex = 171
        Me.lblObject.Text = "Обект"
        '
        'chbObject
        '
        Me.chbObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbObject.Location = New System.Drawing.Point(327, 150)
        Me.chbObject.Name = "chbObject"
        Me.chbObject.Size = New System.Drawing.Size(15, 18)
        Me.chbObject.TabIndex = 11
        Me.chbObject.UseVisualStyleBackColor = True
        '
        'chbCatalog
        '
        Me.chbCatalog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbCatalog.Location = New System.Drawing.Point(327, 78)
        Me.chbCatalog.Name = "chbCatalog"
        Me.chbCatalog.Size = New System.Drawing.Size(15, 18)
        Me.chbCatalog.TabIndex = 5
        Me.chbCatalog.UseVisualStyleBackColor = True
        '
        'tbCatalog
        '
        Me.tbCatalog.BrowseButton = False
        Me.tbCatalog.EnableEmpty = True
        Me.tbCatalog.IsOperational = False
        Me.tbCatalog.Location = New System.Drawing.Point(105, 78)
        Me.tbCatalog.Name = "tbCatalog"
        Me.tbCatalog.NumbersOnly = False
        Me.tbCatalog.Size = New System.Drawing.Size(219, 20)
        Me.tbCatalog.TabIndex = 4
        '
        'lblCatalog
        '
        Me.lblCatalog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCatalog.Location = New System.Drawing.Point(3, 81)
        Me.lblCatalog.Name = "lblCatalog"
        Me.lblCatalog.Size = New System.Drawing.Size(91, 13)
        Me.lblCatalog.TabIndex = 168
        Me.lblCatalog.Text = "Каталог"
        '
        'chbBarcode
        '
        Me.chbBarcode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbBarcode.Location = New System.Drawing.Point(327, 57)
        Me.chbBarcode.Name = "chbBarcode"
        Me.chbBarcode.Size = New System.Drawing.Size(15, 18)
        Me.chbBarcode.TabIndex = 3
        Me.chbBarcode.UseVisualStyleBackColor = True
        '
        'tbBarCode
        '
        Me.tbBarCode.BrowseButton = False
        Me.tbBarCode.EnableEmpty = True
        Me.tbBarCode.IsOperational = False
        Me.tbBarCode.Location = New System.Drawing.Point(105, 55)
        Me.tbBarCode.Name = "tbBarCode"
        Me.tbBarCode.NumbersOnly = False
        Me.tbBarCode.Size = New System.Drawing.Size(219, 20)
        Me.tbBarCode.TabIndex = 2
        '
        'lblBarcode
        '
        Me.lblBarcode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBarcode.Location = New System.Drawing.Point(3, 57)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(91, 13)
        Me.lblBarcode.TabIndex = 167
        Me.lblBarcode.Text = "Баркод"
        '
        'tbGood
        '
        Me.tbGood.BrowseButton = True
        Me.tbGood.EnableEmpty = True
        Me.tbGood.IsOperational = False
        Me.tbGood.Location = New System.Drawing.Point(105, 30)
        Me.tbGood.Name = "tbGood"
        Me.tbGood.NumbersOnly = False
        Me.tbGood.Size = New System.Drawing.Size(237, 20)
        Me.tbGood.TabIndex = 1
        '
        'lblGoodName
        '
        Me.lblGoodName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodName.Location = New System.Drawing.Point(3, 28)
        Me.lblGoodName.Name = "lblGoodName"
        Me.lblGoodName.Size = New System.Drawing.Size(94, 28)
        Me.lblGoodName.TabIndex = 179
        Me.lblGoodName.Text = "Име на стока"
        Me.lblGoodName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbGoodCode
        '
        Me.tbGoodCode.BrowseButton = True
        Me.tbGoodCode.EnableEmpty = True
        Me.tbGoodCode.IsOperational = False
        Me.tbGoodCode.Location = New System.Drawing.Point(105, 6)
        Me.tbGoodCode.Name = "tbGoodCode"
        Me.tbGoodCode.NumbersOnly = True
        Me.tbGoodCode.Size = New System.Drawing.Size(237, 20)
        Me.tbGoodCode.TabIndex = 0
        '
        'lblGoodCode
        '
        Me.lblGoodCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodCode.Location = New System.Drawing.Point(3, 4)
        Me.lblGoodCode.Name = "lblGoodCode"
        Me.lblGoodCode.Size = New System.Drawing.Size(94, 28)
        Me.lblGoodCode.TabIndex = 180
        Me.lblGoodCode.Text = "Код на стока"
        Me.lblGoodCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbGoodsGroup
        '
        Me.tbGoodsGroup.BrowseButton = True
        Me.tbGoodsGroup.EnableEmpty = True
        Me.tbGoodsGroup.IsOperational = False
        Me.tbGoodsGroup.Location = New System.Drawing.Point(105, 102)
        Me.tbGoodsGroup.Name = "tbGoodsGroup"
        Me.tbGoodsGroup.NumbersOnly = True
        Me.tbGoodsGroup.Size = New System.Drawing.Size(219, 20)
        Me.tbGoodsGroup.TabIndex = 6
        '
        'lblGoodsGroup
        '
        Me.lblGoodsGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGoodsGroup.Location = New System.Drawing.Point(3, 105)
        Me.lblGoodsGroup.Name = "lblGoodsGroup"
        Me.lblGoodsGroup.Size = New System.Drawing.Size(91, 13)
        Me.lblGoodsGroup.TabIndex = 175
        Me.lblGoodsGroup.Text = "Група"
        '
        'chbGoodsGroup
        '
        Me.chbGoodsGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbGoodsGroup.Location = New System.Drawing.Point(327, 102)
        Me.chbGoodsGroup.Name = "chbGoodsGroup"
        Me.chbGoodsGroup.Size = New System.Drawing.Size(15, 18)
        Me.chbGoodsGroup.TabIndex = 7
        Me.chbGoodsGroup.UseVisualStyleBackColor = True
        '
        'tbQtty
        '
        Me.tbQtty.BrowseButton = False
        Me.tbQtty.EnableEmpty = True
        Me.tbQtty.IsOperational = False
        Me.tbQtty.Location = New System.Drawing.Point(201, 126)
        Me.tbQtty.Name = "tbQtty"
        Me.tbQtty.NumbersOnly = True
        Me.tbQtty.Size = New System.Drawing.Size(141, 20)
        Me.tbQtty.TabIndex = 9
        '
        'lblQtty
        '
        Me.lblQtty.Location = New System.Drawing.Point(3, 129)
        Me.lblQtty.Name = "lblQtty"
        Me.lblQtty.Size = New System.Drawing.Size(91, 13)
        Me.lblQtty.TabIndex = 178
        Me.lblQtty.Text = "Количество"
        '
        'cmbQtty
        '
        Me.cmbQtty.BackColor = System.Drawing.SystemColors.Window
        Me.cmbQtty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQtty.ItemHeight = 13
        Me.cmbQtty.Location = New System.Drawing.Point(105, 126)
        Me.cmbQtty.Name = "cmbQtty"
        Me.cmbQtty.Size = New System.Drawing.Size(94, 21)
        Me.cmbQtty.TabIndex = 8
        '
        'cmbObject
        '
        Me.cmbObject.BackColor = System.Drawing.SystemColors.Window
        Me.cmbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObject.ItemHeight = 13
        Me.cmbObject.Location = New System.Drawing.Point(105, 150)
        Me.cmbObject.Name = "cmbObject"
        Me.cmbObject.Size = New System.Drawing.Size(219, 21)
        Me.cmbObject.TabIndex = 10
        '
        'cmbSort
        '
        Me.cmbSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbSort.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.ItemHeight = 13
        Me.cmbSort.Location = New System.Drawing.Point(105, 198)
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.Size = New System.Drawing.Size(237, 21)
        Me.cmbSort.TabIndex = 13
        '
        'lblState
        '
        Me.lblState.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblState.Location = New System.Drawing.Point(3, 177)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(91, 18)
        Me.lblState.TabIndex = 449
        Me.lblState.Text = "Състояние"
        '
        'cmbStatus
        '
        Me.cmbStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbStatus.BackColor = System.Drawing.SystemColors.Window
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.ItemHeight = 13
        Me.cmbStatus.Location = New System.Drawing.Point(105, 174)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(237, 21)
        Me.cmbStatus.TabIndex = 12
        '
        'QuantityReport_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 227)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.cmbStatus)
        Me.Controls.Add(Me.cmbSort)
        Me.Controls.Add(Me.cmbObject)
        Me.Controls.Add(Me.cmbQtty)
        Me.Controls.Add(Me.tbQtty)
        Me.Controls.Add(Me.lblQtty)
        Me.Controls.Add(Me.chbGoodsGroup)
        Me.Controls.Add(Me.tbGoodsGroup)
        Me.Controls.Add(Me.lblGoodsGroup)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.chbObject)
        Me.Controls.Add(Me.chbCatalog)
        Me.Controls.Add(Me.tbCatalog)
        Me.Controls.Add(Me.lblCatalog)
        Me.Controls.Add(Me.chbBarcode)
        Me.Controls.Add(Me.tbBarCode)
        Me.Controls.Add(Me.lblBarcode)
        Me.Controls.Add(Me.tbGood)
        Me.Controls.Add(Me.lblGoodName)
        Me.Controls.Add(Me.tbGoodCode)
        Me.Controls.Add(Me.lblGoodCode)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "QuantityReport_Form"
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.lblGoodCode, 0)
        Me.Controls.SetChildIndex(Me.tbGoodCode, 0)
        Me.Controls.SetChildIndex(Me.lblGoodName, 0)
        Me.Controls.SetChildIndex(Me.tbGood, 0)
        Me.Controls.SetChildIndex(Me.lblBarcode, 0)
        Me.Controls.SetChildIndex(Me.tbBarCode, 0)
        Me.Controls.SetChildIndex(Me.chbBarcode, 0)
        Me.Controls.SetChildIndex(Me.lblCatalog, 0)
        Me.Controls.SetChildIndex(Me.tbCatalog, 0)
        Me.Controls.SetChildIndex(Me.chbCatalog, 0)
        Me.Controls.SetChildIndex(Me.chbObject, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.lblGoodsGroup, 0)
        Me.Controls.SetChildIndex(Me.tbGoodsGroup, 0)
        Me.Controls.SetChildIndex(Me.chbGoodsGroup, 0)
        Me.Controls.SetChildIndex(Me.lblQtty, 0)
        Me.Controls.SetChildIndex(Me.tbQtty, 0)
        Me.Controls.SetChildIndex(Me.cmbQtty, 0)
        Me.Controls.SetChildIndex(Me.cmbObject, 0)
        Me.Controls.SetChildIndex(Me.cmbSort, 0)
        Me.Controls.SetChildIndex(Me.cmbStatus, 0)
        Me.Controls.SetChildIndex(Me.lblState, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents chbObject As Telbebex.Controls.MICheckBox
    Friend WithEvents chbCatalog As Telbebex.Controls.MICheckBox
    Friend WithEvents tbCatalog As Telbebex.Controls.MITextBox
    Friend WithEvents lblCatalog As Telbebex.Controls.MILabel
    Friend WithEvents chbBarcode As Telbebex.Controls.MICheckBox
    Friend WithEvents tbBarCode As Telbebex.Controls.MITextBox
    Friend WithEvents lblBarcode As Telbebex.Controls.MILabel
    Friend WithEvents tbGood As Telbebex.Controls.MITextBox
    Friend WithEvents lblGoodName As Telbebex.Controls.MILabel
    Friend WithEvents tbGoodCode As Telbebex.Controls.MITextBox
    Friend WithEvents lblGoodCode As Telbebex.Controls.MILabel
    Friend WithEvents tbGoodsGroup As Telbebex.Controls.MITextBox
    Friend WithEvents lblGoodsGroup As Telbebex.Controls.MILabel
    Friend WithEvents chbGoodsGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents tbQtty As Telbebex.Controls.MITextBox
    Friend WithEvents lblQtty As Telbebex.Controls.MILabel
    Friend WithEvents cmbQtty As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbObject As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents lblState As Telbebex.Controls.MILabel
    Friend WithEvents cmbStatus As Telbebex.Controls.MIComboBox

End Class
