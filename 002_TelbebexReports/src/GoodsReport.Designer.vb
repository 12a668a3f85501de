<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GoodsReport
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
        Me.tbPriceOut = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbPriceIn = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbCatalog3 = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbCatalog2 = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbCatalog1 = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbBarcode3 = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbBarcode2 = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDescription = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbRatio = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbNormQtty = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbMinQtty = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGoodGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbBarcode1 = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGoodCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGoodName = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbGoodPrintName = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblSort = New Telbebex.Controls.MILabel
        Me.chbPriceOut = New Telbebex.Controls.MICheckBox
        Me.lblPriceOut = New Telbebex.Controls.MILabel
        Me.chbPriceIn = New Telbebex.Controls.MICheckBox
        Me.lblPriceIn = New Telbebex.Controls.MILabel
        Me.lblCatalog3 = New Telbebex.Controls.MILabel
        Me.lblCatalog2 = New Telbebex.Controls.MILabel
        Me.lblCatalog1 = New Telbebex.Controls.MILabel
        Me.chbCatalog3 = New Telbebex.Controls.MICheckBox
        Me.chbCatalog2 = New Telbebex.Controls.MICheckBox
        Me.lblCatalog = New Telbebex.Controls.MILabel
        Me.lblNumber3 = New Telbebex.Controls.MILabel
        Me.lblNumber2 = New Telbebex.Controls.MILabel
        Me.lblNumber1 = New Telbebex.Controls.MILabel
        Me.chbBarcode3 = New Telbebex.Controls.MICheckBox
        Me.chbBarcode2 = New Telbebex.Controls.MICheckBox
        Me.chbDescription = New Telbebex.Controls.MICheckBox
        Me.lblDescription = New Telbebex.Controls.MILabel
        Me.lblRatioShort = New Telbebex.Controls.MILabel
        Me.chbRatio = New Telbebex.Controls.MICheckBox
        Me.chbIsRecipe = New Telbebex.Controls.MICheckBox
        Me.lblIsRecipe = New Telbebex.Controls.MILabel
        Me.chbNormQtty = New Telbebex.Controls.MICheckBox
        Me.lblNormQtty = New Telbebex.Controls.MILabel
        Me.chbMinQtty = New Telbebex.Controls.MICheckBox
        Me.lblMinQtty = New Telbebex.Controls.MILabel
        Me.chbMeasure2 = New Telbebex.Controls.MICheckBox
        Me.lblMeasure2 = New Telbebex.Controls.MILabel
        Me.chbGroup = New Telbebex.Controls.MICheckBox
        Me.lblType = New Telbebex.Controls.MILabel
        Me.chbType = New Telbebex.Controls.MICheckBox
        Me.lblBarcode = New Telbebex.Controls.MILabel
        Me.lblGroup = New Telbebex.Controls.MILabel
        Me.lblCode = New Telbebex.Controls.MILabel
        Me.chbMeasure1 = New Telbebex.Controls.MICheckBox
        Me.lblMeasure1 = New Telbebex.Controls.MILabel
        Me.lblName = New Telbebex.Controls.MILabel
        Me.lblPrintName = New Telbebex.Controls.MILabel
        Me.cbMeasure1 = New Telbebex.Controls.MIComboBox
        Me.cbMeasure2 = New Telbebex.Controls.MIComboBox
        Me.cbRatio = New Telbebex.Controls.MIComboBox
        Me.cbPriceOutGroup = New Telbebex.Controls.MIComboBox
        Me.cbPriceOut = New Telbebex.Controls.MIComboBox
        Me.cbPriceIn = New Telbebex.Controls.MIComboBox
        Me.cbMinQtty = New Telbebex.Controls.MIComboBox
        Me.cbNormQtty = New Telbebex.Controls.MIComboBox
        Me.cbType = New Telbebex.Controls.MIComboBox
        Me.cbIsRecipe = New Telbebex.Controls.MIComboBox
        Me.cbSort = New Telbebex.Controls.MIComboBox
        Me.chbCatalog1 = New Telbebex.Controls.MICheckBox
        Me.chbBarcode1 = New Telbebex.Controls.MICheckBox
        Me.cmbStatus = New Telbebex.Controls.MIComboBox
        Me.lblState = New Telbebex.Controls.MILabel
        Me.lblVATGroup = New Telbebex.Controls.MILabel
        Me.cbVATGroup = New Telbebex.Controls.MIComboBox
        Me.chbVATGroup = New Telbebex.Controls.MICheckBox
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(378, 66)
        Me.btnClear.Text = "Изчистване"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(378, 36)
        Me.btnCancel.Text = "Отказ"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(378, 6)
        Me.btnOK.Text = "ОК"
        '
        'tbPriceOut
        '
        Me.tbPriceOut.BrowseButton = False
        Me.tbPriceOut.EnableEmpty = True
        Me.tbPriceOut.IsOperational = False
        Me.tbPriceOut.Location = New System.Drawing.Point(294, 150)
        Me.tbPriceOut.Name = "tbPriceOut"
        Me.tbPriceOut.NumbersOnly = True
        Me.tbPriceOut.Size = New System.Drawing.Size(60, 20)
        Me.tbPriceOut.TabIndex = 9
        '
        'tbPriceIn
        '
        Me.tbPriceIn.BrowseButton = False
        Me.tbPriceIn.EnableEmpty = True
        Me.tbPriceIn.IsOperational = False
        Me.tbPriceIn.Location = New System.Drawing.Point(213, 174)
        Me.tbPriceIn.Name = "tbPriceIn"
        Me.tbPriceIn.NumbersOnly = True
        Me.tbPriceIn.Size = New System.Drawing.Size(141, 20)
        Me.tbPriceIn.TabIndex = 11
        '
        'tbCatalog3
        '
        Me.tbCatalog3.BrowseButton = False
        Me.tbCatalog3.EnableEmpty = False
        Me.tbCatalog3.IsOperational = False
        Me.tbCatalog3.Location = New System.Drawing.Point(258, 270)
        Me.tbCatalog3.Name = "tbCatalog3"
        Me.tbCatalog3.NumbersOnly = False
        Me.tbCatalog3.Size = New System.Drawing.Size(96, 20)
        Me.tbCatalog3.TabIndex = 17
        '
        'tbCatalog2
        '
        Me.tbCatalog2.BrowseButton = False
        Me.tbCatalog2.EnableEmpty = False
        Me.tbCatalog2.IsOperational = False
        Me.tbCatalog2.Location = New System.Drawing.Point(117, 270)
        Me.tbCatalog2.Name = "tbCatalog2"
        Me.tbCatalog2.NumbersOnly = False
        Me.tbCatalog2.Size = New System.Drawing.Size(96, 20)
        Me.tbCatalog2.TabIndex = 16
        '
        'tbCatalog1
        '
        Me.tbCatalog1.BrowseButton = False
        Me.tbCatalog1.EnableEmpty = False
        Me.tbCatalog1.IsOperational = False
        Me.tbCatalog1.Location = New System.Drawing.Point(117, 246)
        Me.tbCatalog1.Name = "tbCatalog1"
        Me.tbCatalog1.NumbersOnly = False
        Me.tbCatalog1.Size = New System.Drawing.Size(237, 20)
        Me.tbCatalog1.TabIndex = 15
        '
        'tbBarcode3
        '
        Me.tbBarcode3.BrowseButton = False
        Me.tbBarcode3.EnableEmpty = True
        Me.tbBarcode3.IsOperational = False
        Me.tbBarcode3.Location = New System.Drawing.Point(258, 222)
        Me.tbBarcode3.Name = "tbBarcode3"
        Me.tbBarcode3.NumbersOnly = False
        Me.tbBarcode3.Size = New System.Drawing.Size(96, 20)
        Me.tbBarcode3.TabIndex = 14
        '
        'tbBarcode2
        '
        Me.tbBarcode2.BrowseButton = False
        Me.tbBarcode2.EnableEmpty = True
        Me.tbBarcode2.IsOperational = False
        Me.tbBarcode2.Location = New System.Drawing.Point(117, 222)
        Me.tbBarcode2.Name = "tbBarcode2"
        Me.tbBarcode2.NumbersOnly = False
        Me.tbBarcode2.Size = New System.Drawing.Size(96, 20)
        Me.tbBarcode2.TabIndex = 13
        '
        'tbDescription
        '
        Me.tbDescription.BrowseButton = False
        Me.tbDescription.EnableEmpty = False
        Me.tbDescription.IsOperational = False
        Me.tbDescription.Location = New System.Drawing.Point(117, 415)
        Me.tbDescription.Name = "tbDescription"
        Me.tbDescription.NumbersOnly = False
        Me.tbDescription.Size = New System.Drawing.Size(237, 20)
        Me.tbDescription.TabIndex = 25
        '
        'tbRatio
        '
        Me.tbRatio.BrowseButton = False
        Me.tbRatio.EnableEmpty = True
        Me.tbRatio.IsOperational = False
        Me.tbRatio.Location = New System.Drawing.Point(213, 126)
        Me.tbRatio.Name = "tbRatio"
        Me.tbRatio.NumbersOnly = True
        Me.tbRatio.Size = New System.Drawing.Size(141, 20)
        Me.tbRatio.TabIndex = 6
        '
        'tbNormQtty
        '
        Me.tbNormQtty.BrowseButton = False
        Me.tbNormQtty.EnableEmpty = True
        Me.tbNormQtty.IsOperational = False
        Me.tbNormQtty.Location = New System.Drawing.Point(213, 318)
        Me.tbNormQtty.Name = "tbNormQtty"
        Me.tbNormQtty.NumbersOnly = True
        Me.tbNormQtty.Size = New System.Drawing.Size(141, 20)
        Me.tbNormQtty.TabIndex = 21
        '
        'tbMinQtty
        '
        Me.tbMinQtty.BrowseButton = False
        Me.tbMinQtty.EnableEmpty = True
        Me.tbMinQtty.IsOperational = False
        Me.tbMinQtty.Location = New System.Drawing.Point(213, 294)
        Me.tbMinQtty.Name = "tbMinQtty"
        Me.tbMinQtty.NumbersOnly = True
        Me.tbMinQtty.Size = New System.Drawing.Size(141, 20)
        Me.tbMinQtty.TabIndex = 19
        '
        'tbGoodGroup
        '
        Me.tbGoodGroup.BrowseButton = True
        Me.tbGoodGroup.EnableEmpty = False
        Me.tbGoodGroup.IsOperational = False
        Me.tbGoodGroup.Location = New System.Drawing.Point(117, 439)
        Me.tbGoodGroup.Name = "tbGoodGroup"
        Me.tbGoodGroup.NumbersOnly = False
        Me.tbGoodGroup.Size = New System.Drawing.Size(237, 20)
        Me.tbGoodGroup.TabIndex = 26
        '
        'tbBarcode1
        '
        Me.tbBarcode1.BrowseButton = False
        Me.tbBarcode1.EnableEmpty = True
        Me.tbBarcode1.IsOperational = False
        Me.tbBarcode1.Location = New System.Drawing.Point(117, 198)
        Me.tbBarcode1.Name = "tbBarcode1"
        Me.tbBarcode1.NumbersOnly = False
        Me.tbBarcode1.Size = New System.Drawing.Size(237, 20)
        Me.tbBarcode1.TabIndex = 12
        '
        'tbGoodCode
        '
        Me.tbGoodCode.BrowseButton = True
        Me.tbGoodCode.EnableEmpty = False
        Me.tbGoodCode.IsOperational = False
        Me.tbGoodCode.Location = New System.Drawing.Point(117, 6)
        Me.tbGoodCode.Name = "tbGoodCode"
        Me.tbGoodCode.NumbersOnly = False
        Me.tbGoodCode.Size = New System.Drawing.Size(255, 20)
        Me.tbGoodCode.TabIndex = 0
        '
        'tbGoodName
        '
        Me.tbGoodName.BrowseButton = True
        Me.tbGoodName.EnableEmpty = False
        Me.tbGoodName.IsOperational = False
        Me.tbGoodName.Location = New System.Drawing.Point(117, 30)
        Me.tbGoodName.Name = "tbGoodName"
        Me.tbGoodName.NumbersOnly = False
        Me.tbGoodName.Size = New System.Drawing.Size(255, 20)
        Me.tbGoodName.TabIndex = 1
        '
        'tbGoodPrintName
        '
        Me.tbGoodPrintName.BrowseButton = True
        Me.tbGoodPrintName.EnableEmpty = False
        Me.tbGoodPrintName.IsOperational = False
        Me.tbGoodPrintName.Location = New System.Drawing.Point(117, 54)
        Me.tbGoodPrintName.Name = "tbGoodPrintName"
        Me.tbGoodPrintName.NumbersOnly = False
        Me.tbGoodPrintName.Size = New System.Drawing.Size(255, 20)
        Me.tbGoodPrintName.TabIndex = 2
        '
        'lblSort
        '
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSort.Location = New System.Drawing.Point(6, 489)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(108, 18)
        Me.lblSort.TabIndex = 237
        Me.lblSort.Text = "Сортиране"
        '
        'chbPriceOut
        '
        Me.chbPriceOut.Checked = True
        Me.chbPriceOut.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbPriceOut.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbPriceOut.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbPriceOut.Location = New System.Drawing.Point(357, 150)
        Me.chbPriceOut.Name = "chbPriceOut"
        Me.chbPriceOut.Size = New System.Drawing.Size(15, 20)
        Me.chbPriceOut.TabIndex = 32
        '
        'lblPriceOut
        '
        Me.lblPriceOut.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPriceOut.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPriceOut.Location = New System.Drawing.Point(6, 146)
        Me.lblPriceOut.Name = "lblPriceOut"
        Me.lblPriceOut.Size = New System.Drawing.Size(108, 26)
        Me.lblPriceOut.TabIndex = 240
        Me.lblPriceOut.Text = "Прод. ценова група"
        Me.lblPriceOut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chbPriceIn
        '
        Me.chbPriceIn.Checked = True
        Me.chbPriceIn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbPriceIn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbPriceIn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbPriceIn.Location = New System.Drawing.Point(357, 174)
        Me.chbPriceIn.Name = "chbPriceIn"
        Me.chbPriceIn.Size = New System.Drawing.Size(15, 20)
        Me.chbPriceIn.TabIndex = 33
        '
        'lblPriceIn
        '
        Me.lblPriceIn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPriceIn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPriceIn.Location = New System.Drawing.Point(6, 176)
        Me.lblPriceIn.Name = "lblPriceIn"
        Me.lblPriceIn.Size = New System.Drawing.Size(108, 18)
        Me.lblPriceIn.TabIndex = 235
        Me.lblPriceIn.Text = "Доставна цена"
        '
        'lblCatalog3
        '
        Me.lblCatalog3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCatalog3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCatalog3.Location = New System.Drawing.Point(243, 272)
        Me.lblCatalog3.Name = "lblCatalog3"
        Me.lblCatalog3.Size = New System.Drawing.Size(15, 18)
        Me.lblCatalog3.TabIndex = 234
        Me.lblCatalog3.Text = "3"
        '
        'lblCatalog2
        '
        Me.lblCatalog2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCatalog2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCatalog2.Location = New System.Drawing.Point(102, 272)
        Me.lblCatalog2.Name = "lblCatalog2"
        Me.lblCatalog2.Size = New System.Drawing.Size(15, 18)
        Me.lblCatalog2.TabIndex = 233
        Me.lblCatalog2.Text = "2"
        '
        'lblCatalog1
        '
        Me.lblCatalog1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCatalog1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCatalog1.Location = New System.Drawing.Point(102, 248)
        Me.lblCatalog1.Name = "lblCatalog1"
        Me.lblCatalog1.Size = New System.Drawing.Size(15, 18)
        Me.lblCatalog1.TabIndex = 232
        Me.lblCatalog1.Text = "1"
        '
        'chbCatalog3
        '
        Me.chbCatalog3.Checked = True
        Me.chbCatalog3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbCatalog3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbCatalog3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbCatalog3.Location = New System.Drawing.Point(357, 270)
        Me.chbCatalog3.Name = "chbCatalog3"
        Me.chbCatalog3.Size = New System.Drawing.Size(15, 20)
        Me.chbCatalog3.TabIndex = 37
        '
        'chbCatalog2
        '
        Me.chbCatalog2.Checked = True
        Me.chbCatalog2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbCatalog2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbCatalog2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbCatalog2.Location = New System.Drawing.Point(216, 270)
        Me.chbCatalog2.Name = "chbCatalog2"
        Me.chbCatalog2.Size = New System.Drawing.Size(15, 20)
        Me.chbCatalog2.TabIndex = 25
        '
        'lblCatalog
        '
        Me.lblCatalog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCatalog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCatalog.Location = New System.Drawing.Point(6, 248)
        Me.lblCatalog.Name = "lblCatalog"
        Me.lblCatalog.Size = New System.Drawing.Size(90, 18)
        Me.lblCatalog.TabIndex = 231
        Me.lblCatalog.Text = "Каталог"
        '
        'lblNumber3
        '
        Me.lblNumber3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNumber3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNumber3.Location = New System.Drawing.Point(243, 224)
        Me.lblNumber3.Name = "lblNumber3"
        Me.lblNumber3.Size = New System.Drawing.Size(15, 18)
        Me.lblNumber3.TabIndex = 230
        Me.lblNumber3.Text = "3"
        '
        'lblNumber2
        '
        Me.lblNumber2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNumber2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNumber2.Location = New System.Drawing.Point(102, 224)
        Me.lblNumber2.Name = "lblNumber2"
        Me.lblNumber2.Size = New System.Drawing.Size(15, 18)
        Me.lblNumber2.TabIndex = 229
        Me.lblNumber2.Text = "2"
        '
        'lblNumber1
        '
        Me.lblNumber1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNumber1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNumber1.Location = New System.Drawing.Point(102, 200)
        Me.lblNumber1.Name = "lblNumber1"
        Me.lblNumber1.Size = New System.Drawing.Size(15, 18)
        Me.lblNumber1.TabIndex = 228
        Me.lblNumber1.Text = "1"
        '
        'chbBarcode3
        '
        Me.chbBarcode3.Checked = True
        Me.chbBarcode3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbBarcode3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbBarcode3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbBarcode3.Location = New System.Drawing.Point(357, 222)
        Me.chbBarcode3.Name = "chbBarcode3"
        Me.chbBarcode3.Size = New System.Drawing.Size(15, 20)
        Me.chbBarcode3.TabIndex = 35
        '
        'chbBarcode2
        '
        Me.chbBarcode2.Checked = True
        Me.chbBarcode2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbBarcode2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbBarcode2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbBarcode2.Location = New System.Drawing.Point(216, 222)
        Me.chbBarcode2.Name = "chbBarcode2"
        Me.chbBarcode2.Size = New System.Drawing.Size(15, 20)
        Me.chbBarcode2.TabIndex = 19
        '
        'chbDescription
        '
        Me.chbDescription.Checked = True
        Me.chbDescription.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbDescription.Location = New System.Drawing.Point(357, 415)
        Me.chbDescription.Name = "chbDescription"
        Me.chbDescription.Size = New System.Drawing.Size(15, 20)
        Me.chbDescription.TabIndex = 43
        '
        'lblDescription
        '
        Me.lblDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDescription.Location = New System.Drawing.Point(6, 417)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(108, 18)
        Me.lblDescription.TabIndex = 227
        Me.lblDescription.Text = "Описание"
        '
        'lblRatioShort
        '
        Me.lblRatioShort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRatioShort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblRatioShort.Location = New System.Drawing.Point(6, 128)
        Me.lblRatioShort.Name = "lblRatioShort"
        Me.lblRatioShort.Size = New System.Drawing.Size(108, 18)
        Me.lblRatioShort.TabIndex = 226
        Me.lblRatioShort.Text = "Коефициент"
        '
        'chbRatio
        '
        Me.chbRatio.Checked = True
        Me.chbRatio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbRatio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbRatio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbRatio.Location = New System.Drawing.Point(357, 126)
        Me.chbRatio.Name = "chbRatio"
        Me.chbRatio.Size = New System.Drawing.Size(15, 20)
        Me.chbRatio.TabIndex = 31
        '
        'chbIsRecipe
        '
        Me.chbIsRecipe.Checked = True
        Me.chbIsRecipe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbIsRecipe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbIsRecipe.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbIsRecipe.Location = New System.Drawing.Point(357, 366)
        Me.chbIsRecipe.Name = "chbIsRecipe"
        Me.chbIsRecipe.Size = New System.Drawing.Size(15, 21)
        Me.chbIsRecipe.TabIndex = 41
        '
        'lblIsRecipe
        '
        Me.lblIsRecipe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIsRecipe.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblIsRecipe.Location = New System.Drawing.Point(6, 368)
        Me.lblIsRecipe.Name = "lblIsRecipe"
        Me.lblIsRecipe.Size = New System.Drawing.Size(108, 18)
        Me.lblIsRecipe.TabIndex = 225
        Me.lblIsRecipe.Text = "Рецепта"
        '
        'chbNormQtty
        '
        Me.chbNormQtty.Checked = True
        Me.chbNormQtty.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbNormQtty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbNormQtty.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbNormQtty.Location = New System.Drawing.Point(357, 318)
        Me.chbNormQtty.Name = "chbNormQtty"
        Me.chbNormQtty.Size = New System.Drawing.Size(15, 20)
        Me.chbNormQtty.TabIndex = 39
        '
        'lblNormQtty
        '
        Me.lblNormQtty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNormQtty.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNormQtty.Location = New System.Drawing.Point(6, 314)
        Me.lblNormQtty.Name = "lblNormQtty"
        Me.lblNormQtty.Size = New System.Drawing.Size(108, 28)
        Me.lblNormQtty.TabIndex = 241
        Me.lblNormQtty.Text = "Ном. количество"
        Me.lblNormQtty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chbMinQtty
        '
        Me.chbMinQtty.Checked = True
        Me.chbMinQtty.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbMinQtty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbMinQtty.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbMinQtty.Location = New System.Drawing.Point(357, 294)
        Me.chbMinQtty.Name = "chbMinQtty"
        Me.chbMinQtty.Size = New System.Drawing.Size(15, 20)
        Me.chbMinQtty.TabIndex = 38
        '
        'lblMinQtty
        '
        Me.lblMinQtty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMinQtty.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMinQtty.Location = New System.Drawing.Point(6, 296)
        Me.lblMinQtty.Name = "lblMinQtty"
        Me.lblMinQtty.Size = New System.Drawing.Size(108, 18)
        Me.lblMinQtty.TabIndex = 223
        Me.lblMinQtty.Text = "Мин. количество"
        '
        'chbMeasure2
        '
        Me.chbMeasure2.Checked = True
        Me.chbMeasure2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbMeasure2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbMeasure2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbMeasure2.Location = New System.Drawing.Point(357, 102)
        Me.chbMeasure2.Name = "chbMeasure2"
        Me.chbMeasure2.Size = New System.Drawing.Size(15, 21)
        Me.chbMeasure2.TabIndex = 30
        '
        'lblMeasure2
        '
        Me.lblMeasure2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMeasure2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMeasure2.Location = New System.Drawing.Point(6, 104)
        Me.lblMeasure2.Name = "lblMeasure2"
        Me.lblMeasure2.Size = New System.Drawing.Size(108, 18)
        Me.lblMeasure2.TabIndex = 222
        Me.lblMeasure2.Text = "Доп. мярка"
        '
        'chbGroup
        '
        Me.chbGroup.Checked = True
        Me.chbGroup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbGroup.Location = New System.Drawing.Point(357, 439)
        Me.chbGroup.Name = "chbGroup"
        Me.chbGroup.Size = New System.Drawing.Size(15, 20)
        Me.chbGroup.TabIndex = 44
        '
        'lblType
        '
        Me.lblType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblType.Location = New System.Drawing.Point(6, 344)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(108, 18)
        Me.lblType.TabIndex = 220
        Me.lblType.Text = "Тип"
        '
        'chbType
        '
        Me.chbType.Checked = True
        Me.chbType.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbType.Location = New System.Drawing.Point(357, 342)
        Me.chbType.Name = "chbType"
        Me.chbType.Size = New System.Drawing.Size(15, 21)
        Me.chbType.TabIndex = 40
        '
        'lblBarcode
        '
        Me.lblBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBarcode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBarcode.Location = New System.Drawing.Point(6, 200)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(90, 18)
        Me.lblBarcode.TabIndex = 219
        Me.lblBarcode.Text = "Баркод"
        '
        'lblGroup
        '
        Me.lblGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGroup.Location = New System.Drawing.Point(6, 441)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(108, 18)
        Me.lblGroup.TabIndex = 218
        Me.lblGroup.Text = "Група"
        '
        'lblCode
        '
        Me.lblCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCode.Location = New System.Drawing.Point(6, 8)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(108, 18)
        Me.lblCode.TabIndex = 217
        Me.lblCode.Text = "Код"
        '
        'chbMeasure1
        '
        Me.chbMeasure1.Checked = True
        Me.chbMeasure1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbMeasure1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbMeasure1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbMeasure1.Location = New System.Drawing.Point(357, 78)
        Me.chbMeasure1.Name = "chbMeasure1"
        Me.chbMeasure1.Size = New System.Drawing.Size(15, 21)
        Me.chbMeasure1.TabIndex = 29
        '
        'lblMeasure1
        '
        Me.lblMeasure1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMeasure1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMeasure1.Location = New System.Drawing.Point(6, 80)
        Me.lblMeasure1.Name = "lblMeasure1"
        Me.lblMeasure1.Size = New System.Drawing.Size(108, 18)
        Me.lblMeasure1.TabIndex = 215
        Me.lblMeasure1.Text = "Основна мярка"
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblName.Location = New System.Drawing.Point(6, 32)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(108, 18)
        Me.lblName.TabIndex = 211
        Me.lblName.Text = "Име"
        '
        'lblPrintName
        '
        Me.lblPrintName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrintName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrintName.Location = New System.Drawing.Point(6, 56)
        Me.lblPrintName.Name = "lblPrintName"
        Me.lblPrintName.Size = New System.Drawing.Size(108, 18)
        Me.lblPrintName.TabIndex = 211
        Me.lblPrintName.Text = "Име за печат"
        '
        'cbMeasure1
        '
        Me.cbMeasure1.BackColor = System.Drawing.SystemColors.Window
        Me.cbMeasure1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMeasure1.ItemHeight = 13
        Me.cbMeasure1.Location = New System.Drawing.Point(117, 78)
        Me.cbMeasure1.Name = "cbMeasure1"
        Me.cbMeasure1.Size = New System.Drawing.Size(237, 21)
        Me.cbMeasure1.TabIndex = 3
        '
        'cbMeasure2
        '
        Me.cbMeasure2.BackColor = System.Drawing.SystemColors.Window
        Me.cbMeasure2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMeasure2.ItemHeight = 13
        Me.cbMeasure2.Location = New System.Drawing.Point(117, 102)
        Me.cbMeasure2.Name = "cbMeasure2"
        Me.cbMeasure2.Size = New System.Drawing.Size(237, 21)
        Me.cbMeasure2.TabIndex = 4
        '
        'cbRatio
        '
        Me.cbRatio.BackColor = System.Drawing.SystemColors.Window
        Me.cbRatio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRatio.ItemHeight = 13
        Me.cbRatio.Location = New System.Drawing.Point(117, 126)
        Me.cbRatio.Name = "cbRatio"
        Me.cbRatio.Size = New System.Drawing.Size(96, 21)
        Me.cbRatio.TabIndex = 5
        '
        'cbPriceOutGroup
        '
        Me.cbPriceOutGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cbPriceOutGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPriceOutGroup.ItemHeight = 13
        Me.cbPriceOutGroup.Location = New System.Drawing.Point(117, 150)
        Me.cbPriceOutGroup.Name = "cbPriceOutGroup"
        Me.cbPriceOutGroup.Size = New System.Drawing.Size(84, 21)
        Me.cbPriceOutGroup.TabIndex = 7
        '
        'cbPriceOut
        '
        Me.cbPriceOut.BackColor = System.Drawing.SystemColors.Window
        Me.cbPriceOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPriceOut.ItemHeight = 13
        Me.cbPriceOut.Location = New System.Drawing.Point(201, 150)
        Me.cbPriceOut.Name = "cbPriceOut"
        Me.cbPriceOut.Size = New System.Drawing.Size(93, 21)
        Me.cbPriceOut.TabIndex = 8
        '
        'cbPriceIn
        '
        Me.cbPriceIn.BackColor = System.Drawing.SystemColors.Window
        Me.cbPriceIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPriceIn.ItemHeight = 13
        Me.cbPriceIn.Location = New System.Drawing.Point(117, 174)
        Me.cbPriceIn.Name = "cbPriceIn"
        Me.cbPriceIn.Size = New System.Drawing.Size(96, 21)
        Me.cbPriceIn.TabIndex = 10
        '
        'cbMinQtty
        '
        Me.cbMinQtty.BackColor = System.Drawing.SystemColors.Window
        Me.cbMinQtty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMinQtty.ItemHeight = 13
        Me.cbMinQtty.Location = New System.Drawing.Point(117, 294)
        Me.cbMinQtty.Name = "cbMinQtty"
        Me.cbMinQtty.Size = New System.Drawing.Size(96, 21)
        Me.cbMinQtty.TabIndex = 18
        '
        'cbNormQtty
        '
        Me.cbNormQtty.BackColor = System.Drawing.SystemColors.Window
        Me.cbNormQtty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNormQtty.ItemHeight = 13
        Me.cbNormQtty.Location = New System.Drawing.Point(117, 318)
        Me.cbNormQtty.Name = "cbNormQtty"
        Me.cbNormQtty.Size = New System.Drawing.Size(96, 21)
        Me.cbNormQtty.TabIndex = 20
        '
        'cbType
        '
        Me.cbType.BackColor = System.Drawing.SystemColors.Window
        Me.cbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbType.ItemHeight = 13
        Me.cbType.Location = New System.Drawing.Point(117, 342)
        Me.cbType.Name = "cbType"
        Me.cbType.Size = New System.Drawing.Size(237, 21)
        Me.cbType.TabIndex = 22
        '
        'cbIsRecipe
        '
        Me.cbIsRecipe.BackColor = System.Drawing.SystemColors.Window
        Me.cbIsRecipe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIsRecipe.ItemHeight = 13
        Me.cbIsRecipe.Location = New System.Drawing.Point(117, 366)
        Me.cbIsRecipe.Name = "cbIsRecipe"
        Me.cbIsRecipe.Size = New System.Drawing.Size(237, 21)
        Me.cbIsRecipe.TabIndex = 23
        '
        'cbSort
        '
        Me.cbSort.BackColor = System.Drawing.SystemColors.Window
        Me.cbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSort.ItemHeight = 13
        Me.cbSort.Location = New System.Drawing.Point(117, 487)
        Me.cbSort.Name = "cbSort"
        Me.cbSort.Size = New System.Drawing.Size(255, 21)
        Me.cbSort.TabIndex = 28
        '
        'chbCatalog1
        '
        Me.chbCatalog1.Checked = True
        Me.chbCatalog1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbCatalog1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbCatalog1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbCatalog1.Location = New System.Drawing.Point(357, 248)
        Me.chbCatalog1.Name = "chbCatalog1"
        Me.chbCatalog1.Size = New System.Drawing.Size(15, 20)
        Me.chbCatalog1.TabIndex = 36
        '
        'chbBarcode1
        '
        Me.chbBarcode1.Checked = True
        Me.chbBarcode1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbBarcode1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbBarcode1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbBarcode1.Location = New System.Drawing.Point(357, 200)
        Me.chbBarcode1.Name = "chbBarcode1"
        Me.chbBarcode1.Size = New System.Drawing.Size(15, 20)
        Me.chbBarcode1.TabIndex = 34
        '
        'cmbStatus
        '
        Me.cmbStatus.BackColor = System.Drawing.SystemColors.Window
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.ItemHeight = 13
        Me.cmbStatus.Location = New System.Drawing.Point(117, 463)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(255, 21)
        Me.cmbStatus.TabIndex = 27
        '
        'lblState
        '
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblState.Location = New System.Drawing.Point(6, 465)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(108, 18)
        Me.lblState.TabIndex = 239
        Me.lblState.Text = "Състояние"
        '
        'lblVATGroup
        '
        Me.lblVATGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVATGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblVATGroup.Location = New System.Drawing.Point(6, 393)
        Me.lblVATGroup.Name = "lblVATGroup"
        Me.lblVATGroup.Size = New System.Drawing.Size(108, 18)
        Me.lblVATGroup.TabIndex = 242
        Me.lblVATGroup.Text = "ДДС група"
        '
        'cbVATGroup
        '
        Me.cbVATGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cbVATGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbVATGroup.ItemHeight = 13
        Me.cbVATGroup.Location = New System.Drawing.Point(117, 390)
        Me.cbVATGroup.Name = "cbVATGroup"
        Me.cbVATGroup.Size = New System.Drawing.Size(237, 21)
        Me.cbVATGroup.TabIndex = 24
        '
        'chbVATGroup
        '
        Me.chbVATGroup.Checked = True
        Me.chbVATGroup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbVATGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbVATGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbVATGroup.Location = New System.Drawing.Point(357, 390)
        Me.chbVATGroup.Name = "chbVATGroup"
        Me.chbVATGroup.Size = New System.Drawing.Size(15, 21)
        Me.chbVATGroup.TabIndex = 42
        '
        'GoodsReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(459, 514)
        Me.Controls.Add(Me.chbVATGroup)
        Me.Controls.Add(Me.cbVATGroup)
        Me.Controls.Add(Me.lblVATGroup)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.cmbStatus)
        Me.Controls.Add(Me.chbCatalog1)
        Me.Controls.Add(Me.chbBarcode1)
        Me.Controls.Add(Me.cbSort)
        Me.Controls.Add(Me.cbIsRecipe)
        Me.Controls.Add(Me.cbType)
        Me.Controls.Add(Me.cbNormQtty)
        Me.Controls.Add(Me.cbMinQtty)
        Me.Controls.Add(Me.cbPriceIn)
        Me.Controls.Add(Me.cbPriceOut)
        Me.Controls.Add(Me.cbPriceOutGroup)
        Me.Controls.Add(Me.cbRatio)
        Me.Controls.Add(Me.cbMeasure2)
        Me.Controls.Add(Me.cbMeasure1)
        Me.Controls.Add(Me.tbPriceOut)
        Me.Controls.Add(Me.tbPriceIn)
        Me.Controls.Add(Me.tbCatalog3)
        Me.Controls.Add(Me.tbCatalog2)
        Me.Controls.Add(Me.tbCatalog1)
        Me.Controls.Add(Me.tbBarcode3)
        Me.Controls.Add(Me.tbBarcode2)
        Me.Controls.Add(Me.tbDescription)
        Me.Controls.Add(Me.tbRatio)
        Me.Controls.Add(Me.tbNormQtty)
        Me.Controls.Add(Me.tbMinQtty)
        Me.Controls.Add(Me.tbGoodGroup)
        Me.Controls.Add(Me.tbBarcode1)
        Me.Controls.Add(Me.tbGoodCode)
        Me.Controls.Add(Me.tbGoodName)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.chbPriceOut)
        Me.Controls.Add(Me.lblPriceOut)
        Me.Controls.Add(Me.chbPriceIn)
        Me.Controls.Add(Me.lblPriceIn)
        Me.Controls.Add(Me.lblCatalog3)
        Me.Controls.Add(Me.lblCatalog2)
        Me.Controls.Add(Me.lblCatalog1)
        Me.Controls.Add(Me.chbCatalog3)
        Me.Controls.Add(Me.chbCatalog2)
        Me.Controls.Add(Me.lblCatalog)
        Me.Controls.Add(Me.lblNumber3)
        Me.Controls.Add(Me.lblNumber2)
        Me.Controls.Add(Me.lblNumber1)
        Me.Controls.Add(Me.chbBarcode3)
        Me.Controls.Add(Me.chbBarcode2)
        Me.Controls.Add(Me.chbDescription)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lblRatioShort)
        Me.Controls.Add(Me.chbRatio)
        Me.Controls.Add(Me.chbIsRecipe)
        Me.Controls.Add(Me.lblIsRecipe)
        Me.Controls.Add(Me.chbNormQtty)
        Me.Controls.Add(Me.lblNormQtty)
        Me.Controls.Add(Me.chbMinQtty)
        Me.Controls.Add(Me.lblMinQtty)
        Me.Controls.Add(Me.chbMeasure2)
        Me.Controls.Add(Me.lblMeasure2)
        Me.Controls.Add(Me.chbGroup)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.chbType)
        Me.Controls.Add(Me.lblBarcode)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.chbMeasure1)
        Me.Controls.Add(Me.lblMeasure1)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.tbGoodPrintName)
        Me.Controls.Add(Me.lblPrintName)
        Me.Name = "GoodsReport"
        Me.Controls.SetChildIndex(Me.lblPrintName, 0)
        Me.Controls.SetChildIndex(Me.tbGoodPrintName, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.lblName, 0)
        Me.Controls.SetChildIndex(Me.lblMeasure1, 0)
        Me.Controls.SetChildIndex(Me.chbMeasure1, 0)
        Me.Controls.SetChildIndex(Me.lblCode, 0)
        Me.Controls.SetChildIndex(Me.lblGroup, 0)
        Me.Controls.SetChildIndex(Me.lblBarcode, 0)
        Me.Controls.SetChildIndex(Me.chbType, 0)
        Me.Controls.SetChildIndex(Me.lblType, 0)
        Me.Controls.SetChildIndex(Me.chbGroup, 0)
        Me.Controls.SetChildIndex(Me.lblMeasure2, 0)
        Me.Controls.SetChildIndex(Me.chbMeasure2, 0)
        Me.Controls.SetChildIndex(Me.lblMinQtty, 0)
        Me.Controls.SetChildIndex(Me.chbMinQtty, 0)
        Me.Controls.SetChildIndex(Me.lblNormQtty, 0)
        Me.Controls.SetChildIndex(Me.chbNormQtty, 0)
        Me.Controls.SetChildIndex(Me.lblIsRecipe, 0)
        Me.Controls.SetChildIndex(Me.chbIsRecipe, 0)
        Me.Controls.SetChildIndex(Me.chbRatio, 0)
        Me.Controls.SetChildIndex(Me.lblRatioShort, 0)
        Me.Controls.SetChildIndex(Me.lblDescription, 0)
        Me.Controls.SetChildIndex(Me.chbDescription, 0)
        Me.Controls.SetChildIndex(Me.chbBarcode2, 0)
        Me.Controls.SetChildIndex(Me.chbBarcode3, 0)
        Me.Controls.SetChildIndex(Me.lblNumber1, 0)
        Me.Controls.SetChildIndex(Me.lblNumber2, 0)
        Me.Controls.SetChildIndex(Me.lblNumber3, 0)
        Me.Controls.SetChildIndex(Me.lblCatalog, 0)
        Me.Controls.SetChildIndex(Me.chbCatalog2, 0)
        Me.Controls.SetChildIndex(Me.chbCatalog3, 0)
        Me.Controls.SetChildIndex(Me.lblCatalog1, 0)
        Me.Controls.SetChildIndex(Me.lblCatalog2, 0)
        Me.Controls.SetChildIndex(Me.lblCatalog3, 0)
        Me.Controls.SetChildIndex(Me.lblPriceIn, 0)
        Me.Controls.SetChildIndex(Me.chbPriceIn, 0)
        Me.Controls.SetChildIndex(Me.lblPriceOut, 0)
        Me.Controls.SetChildIndex(Me.chbPriceOut, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.tbGoodName, 0)
        Me.Controls.SetChildIndex(Me.tbGoodCode, 0)
        Me.Controls.SetChildIndex(Me.tbBarcode1, 0)
        Me.Controls.SetChildIndex(Me.tbGoodGroup, 0)
        Me.Controls.SetChildIndex(Me.tbMinQtty, 0)
        Me.Controls.SetChildIndex(Me.tbNormQtty, 0)
        Me.Controls.SetChildIndex(Me.tbRatio, 0)
        Me.Controls.SetChildIndex(Me.tbDescription, 0)
        Me.Controls.SetChildIndex(Me.tbBarcode2, 0)
        Me.Controls.SetChildIndex(Me.tbBarcode3, 0)
        Me.Controls.SetChildIndex(Me.tbCatalog1, 0)
        Me.Controls.SetChildIndex(Me.tbCatalog2, 0)
        Me.Controls.SetChildIndex(Me.tbCatalog3, 0)
        Me.Controls.SetChildIndex(Me.tbPriceIn, 0)
        Me.Controls.SetChildIndex(Me.tbPriceOut, 0)
        Me.Controls.SetChildIndex(Me.cbMeasure1, 0)
        Me.Controls.SetChildIndex(Me.cbMeasure2, 0)
        Me.Controls.SetChildIndex(Me.cbRatio, 0)
        Me.Controls.SetChildIndex(Me.cbPriceOutGroup, 0)
        Me.Controls.SetChildIndex(Me.cbPriceOut, 0)
        Me.Controls.SetChildIndex(Me.cbPriceIn, 0)
        Me.Controls.SetChildIndex(Me.cbMinQtty, 0)
        Me.Controls.SetChildIndex(Me.cbNormQtty, 0)
        Me.Controls.SetChildIndex(Me.cbType, 0)
        Me.Controls.SetChildIndex(Me.cbIsRecipe, 0)
        Me.Controls.SetChildIndex(Me.cbSort, 0)
        Me.Controls.SetChildIndex(Me.chbBarcode1, 0)
        Me.Controls.SetChildIndex(Me.chbCatalog1, 0)
        Me.Controls.SetChildIndex(Me.cmbStatus, 0)
        Me.Controls.SetChildIndex(Me.lblState, 0)
        Me.Controls.SetChildIndex(Me.lblVATGroup, 0)
        Me.Controls.SetChildIndex(Me.cbVATGroup, 0)
        Me.Controls.SetChildIndex(Me.chbVATGroup, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbPriceOut As Telbebex.Controls.MITextBox
    Friend WithEvents tbPriceIn As Telbebex.Controls.MITextBox
    Friend WithEvents tbCatalog3 As Telbebex.Controls.MITextBox
    Friend WithEvents tbCatalog2 As Telbebex.Controls.MITextBox
    Friend WithEvents tbCatalog1 As Telbebex.Controls.MITextBox
    Friend WithEvents tbBarcode3 As Telbebex.Controls.MITextBox
    Friend WithEvents tbBarcode2 As Telbebex.Controls.MITextBox
    Friend WithEvents tbDescription As Telbebex.Controls.MITextBox
    Friend WithEvents tbRatio As Telbebex.Controls.MITextBox
    Friend WithEvents tbNormQtty As Telbebex.Controls.MITextBox
    Friend WithEvents tbMinQtty As Telbebex.Controls.MITextBox
    Friend WithEvents tbGoodGroup As Telbebex.Controls.MITextBox
    Friend WithEvents tbBarcode1 As Telbebex.Controls.MITextBox
    Friend WithEvents tbGoodCode As Telbebex.Controls.MITextBox
    Friend WithEvents tbGoodName As Telbebex.Controls.MITextBox
    Friend WithEvents tbGoodPrintName As Telbebex.Controls.MITextBox
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents chbPriceOut As Telbebex.Controls.MICheckBox
    Friend WithEvents lblPriceOut As Telbebex.Controls.MILabel
    Friend WithEvents chbPriceIn As Telbebex.Controls.MICheckBox
    Friend WithEvents lblPriceIn As Telbebex.Controls.MILabel
    Friend WithEvents lblCatalog3 As Telbebex.Controls.MILabel
    Friend WithEvents lblCatalog2 As Telbebex.Controls.MILabel
    Friend WithEvents lblCatalog1 As Telbebex.Controls.MILabel
    Friend WithEvents chbCatalog3 As Telbebex.Controls.MICheckBox
    Friend WithEvents chbCatalog2 As Telbebex.Controls.MICheckBox
    Friend WithEvents lblCatalog As Telbebex.Controls.MILabel
    Friend WithEvents lblNumber3 As Telbebex.Controls.MILabel
    Friend WithEvents lblNumber2 As Telbebex.Controls.MILabel
    Friend WithEvents lblNumber1 As Telbebex.Controls.MILabel
    Friend WithEvents chbBarcode3 As Telbebex.Controls.MICheckBox
    Friend WithEvents chbBarcode2 As Telbebex.Controls.MICheckBox
    Friend WithEvents chbDescription As Telbebex.Controls.MICheckBox
    Friend WithEvents lblDescription As Telbebex.Controls.MILabel
    Friend WithEvents lblRatioShort As Telbebex.Controls.MILabel
    Friend WithEvents chbRatio As Telbebex.Controls.MICheckBox
    Friend WithEvents chbIsRecipe As Telbebex.Controls.MICheckBox
    Friend WithEvents lblIsRecipe As Telbebex.Controls.MILabel
    Friend WithEvents chbNormQtty As Telbebex.Controls.MICheckBox
    Friend WithEvents lblNormQtty As Telbebex.Controls.MILabel
    Friend WithEvents chbMinQtty As Telbebex.Controls.MICheckBox
    Friend WithEvents lblMinQtty As Telbebex.Controls.MILabel
    Friend WithEvents chbMeasure2 As Telbebex.Controls.MICheckBox
    Friend WithEvents lblMeasure2 As Telbebex.Controls.MILabel
    Friend WithEvents chbGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents lblType As Telbebex.Controls.MILabel
    Friend WithEvents chbType As Telbebex.Controls.MICheckBox
    Friend WithEvents lblBarcode As Telbebex.Controls.MILabel
    Friend WithEvents lblGroup As Telbebex.Controls.MILabel
    Friend WithEvents lblCode As Telbebex.Controls.MILabel
    Friend WithEvents chbMeasure1 As Telbebex.Controls.MICheckBox
    Friend WithEvents lblMeasure1 As Telbebex.Controls.MILabel
    Friend WithEvents lblName As Telbebex.Controls.MILabel
    Friend WithEvents lblPrintName As Telbebex.Controls.MILabel
    Friend WithEvents cbMeasure1 As Telbebex.Controls.MIComboBox
    Friend WithEvents cbMeasure2 As Telbebex.Controls.MIComboBox
    Friend WithEvents cbRatio As Telbebex.Controls.MIComboBox
    Friend WithEvents cbPriceOutGroup As Telbebex.Controls.MIComboBox
    Friend WithEvents cbPriceOut As Telbebex.Controls.MIComboBox
    Friend WithEvents cbPriceIn As Telbebex.Controls.MIComboBox
    Friend WithEvents cbMinQtty As Telbebex.Controls.MIComboBox
    Friend WithEvents cbNormQtty As Telbebex.Controls.MIComboBox
    Friend WithEvents cbType As Telbebex.Controls.MIComboBox
    Friend WithEvents cbIsRecipe As Telbebex.Controls.MIComboBox
    Friend WithEvents cbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents chbCatalog1 As Telbebex.Controls.MICheckBox
    Friend WithEvents chbBarcode1 As Telbebex.Controls.MICheckBox
    Friend WithEvents cmbStatus As Telbebex.Controls.MIComboBox
    Friend WithEvents lblState As Telbebex.Controls.MILabel
    Friend WithEvents lblVATGroup As Telbebex.Controls.MILabel
    Friend WithEvents cbVATGroup As Telbebex.Controls.MIComboBox
    Friend WithEvents chbVATGroup As Telbebex.Controls.MICheckBox

End Class
