<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PartnersReport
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
        Me.lblSort = New Telbebex.Controls.MILabel()
        Me.chbIsVeryUsed = New Telbebex.Controls.MICheckBox()
        Me.chbCity = New Telbebex.Controls.MICheckBox()
        Me.tbCity = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDiscount = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbPartnerGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbBulstat = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbPartnerCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbPartnerMOL = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbPartnerCompany = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbPartnerPrintCompany = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbDiscount = New Telbebex.Controls.MICheckBox()
        Me.chbPriceGroup = New Telbebex.Controls.MICheckBox()
        Me.chbType = New Telbebex.Controls.MICheckBox()
        Me.chbPartnerGroup = New Telbebex.Controls.MICheckBox()
        Me.chbBulstat = New Telbebex.Controls.MICheckBox()
        Me.lblState = New Telbebex.Controls.MILabel()
        Me.lblGroup = New Telbebex.Controls.MILabel()
        Me.lblType = New Telbebex.Controls.MILabel()
        Me.lblDiscount = New Telbebex.Controls.MILabel()
        Me.lblPriceGroup = New Telbebex.Controls.MILabel()
        Me.lblBulstat = New Telbebex.Controls.MILabel()
        Me.lblCity = New Telbebex.Controls.MILabel()
        Me.lblCode = New Telbebex.Controls.MILabel()
        Me.lblMOL = New Telbebex.Controls.MILabel()
        Me.lblCompany = New Telbebex.Controls.MILabel()
        Me.lblPrintName = New Telbebex.Controls.MILabel()
        Me.cbType = New Telbebex.Controls.MIComboBox()
        Me.cbPriceGroup = New Telbebex.Controls.MIComboBox()
        Me.cbIsVeryUsed = New Telbebex.Controls.MIComboBox()
        Me.cbSort = New Telbebex.Controls.MIComboBox()
        Me.cbDiscount = New Telbebex.Controls.MIComboBox()
        Me.chbAddress = New Telbebex.Controls.MICheckBox()
        Me.tbAddress = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblAddress = New Telbebex.Controls.MILabel()
        Me.chbPhone = New Telbebex.Controls.MICheckBox()
        Me.tbPhone = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblPhone = New Telbebex.Controls.MILabel()
        Me.chbFax = New Telbebex.Controls.MICheckBox()
        Me.tbFax = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblFax = New Telbebex.Controls.MILabel()
        Me.chbEmail = New Telbebex.Controls.MICheckBox()
        Me.tbEmail = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblEmail = New Telbebex.Controls.MILabel()
        Me.chbBank = New Telbebex.Controls.MICheckBox()
        Me.tbBank = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblBank = New Telbebex.Controls.MILabel()
        Me.chbBIC = New Telbebex.Controls.MICheckBox()
        Me.tbBIC = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblBankCode = New Telbebex.Controls.MILabel()
        Me.chbIBAN = New Telbebex.Controls.MICheckBox()
        Me.tbIBAN = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblBankAcct = New Telbebex.Controls.MILabel()
        Me.chbVATAccount = New Telbebex.Controls.MICheckBox()
        Me.tbVATAccount = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblVATAccount = New Telbebex.Controls.MILabel()
        Me.lblCardNo = New Telbebex.Controls.MILabel()
        Me.tbCardNo = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbCardNo = New Telbebex.Controls.MICheckBox()
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(357, 66)
        Me.btnClear.Text = "Изчистване"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(357, 36)
        Me.btnCancel.Text = "Отказ"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(357, 6)
        Me.btnOK.Text = "ОК"
        '
        'lblSort
        '
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSort.Location = New System.Drawing.Point(6, 490)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(96, 18)
        Me.lblSort.TabIndex = 181
        Me.lblSort.Text = "Сортиране"
        '
        'chbIsVeryUsed
        '
        Me.chbIsVeryUsed.Checked = True
        Me.chbIsVeryUsed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbIsVeryUsed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbIsVeryUsed.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbIsVeryUsed.Location = New System.Drawing.Point(336, 462)
        Me.chbIsVeryUsed.Name = "chbIsVeryUsed"
        Me.chbIsVeryUsed.Size = New System.Drawing.Size(15, 21)
        Me.chbIsVeryUsed.TabIndex = 33
        '
        'chbCity
        '
        Me.chbCity.Checked = True
        Me.chbCity.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbCity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbCity.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbCity.Location = New System.Drawing.Point(336, 102)
        Me.chbCity.Name = "chbCity"
        Me.chbCity.Size = New System.Drawing.Size(15, 20)
        Me.chbCity.TabIndex = 4
        '
        'tbCity
        '
        Me.tbCity.BrowseButton = False
        Me.tbCity.EnableEmpty = False
        Me.tbCity.IsOperational = False
        Me.tbCity.Location = New System.Drawing.Point(108, 102)
        Me.tbCity.Name = "tbCity"
        Me.tbCity.NumbersOnly = False
        Me.tbCity.Size = New System.Drawing.Size(225, 20)
        Me.tbCity.TabIndex = 3
        '
        'tbDiscount
        '
        Me.tbDiscount.BrowseButton = False
        Me.tbDiscount.EnableEmpty = True
        Me.tbDiscount.IsOperational = False
        Me.tbDiscount.Location = New System.Drawing.Point(210, 438)
        Me.tbDiscount.Name = "tbDiscount"
        Me.tbDiscount.NumbersOnly = True
        Me.tbDiscount.Size = New System.Drawing.Size(123, 20)
        Me.tbDiscount.TabIndex = 30
        '
        'tbPartnerGroup
        '
        Me.tbPartnerGroup.BrowseButton = True
        Me.tbPartnerGroup.EnableEmpty = False
        Me.tbPartnerGroup.IsOperational = False
        Me.tbPartnerGroup.Location = New System.Drawing.Point(108, 342)
        Me.tbPartnerGroup.Name = "tbPartnerGroup"
        Me.tbPartnerGroup.NumbersOnly = False
        Me.tbPartnerGroup.Size = New System.Drawing.Size(225, 20)
        Me.tbPartnerGroup.TabIndex = 23
        '
        'tbBulstat
        '
        Me.tbBulstat.BrowseButton = False
        Me.tbBulstat.EnableEmpty = False
        Me.tbBulstat.IsOperational = False
        Me.tbBulstat.Location = New System.Drawing.Point(108, 198)
        Me.tbBulstat.Name = "tbBulstat"
        Me.tbBulstat.NumbersOnly = False
        Me.tbBulstat.Size = New System.Drawing.Size(225, 20)
        Me.tbBulstat.TabIndex = 11
        '
        'tbPartnerCode
        '
        Me.tbPartnerCode.BrowseButton = True
        Me.tbPartnerCode.EnableEmpty = False
        Me.tbPartnerCode.IsOperational = False
        Me.tbPartnerCode.Location = New System.Drawing.Point(108, 6)
        Me.tbPartnerCode.Name = "tbPartnerCode"
        Me.tbPartnerCode.NumbersOnly = False
        Me.tbPartnerCode.Size = New System.Drawing.Size(243, 20)
        Me.tbPartnerCode.TabIndex = 0
        '
        'tbPartnerMOL
        '
        Me.tbPartnerMOL.BrowseButton = True
        Me.tbPartnerMOL.EnableEmpty = False
        Me.tbPartnerMOL.IsOperational = False
        Me.tbPartnerMOL.Location = New System.Drawing.Point(108, 78)
        Me.tbPartnerMOL.Name = "tbPartnerMOL"
        Me.tbPartnerMOL.NumbersOnly = False
        Me.tbPartnerMOL.Size = New System.Drawing.Size(243, 20)
        Me.tbPartnerMOL.TabIndex = 2
        '
        'tbPartnerCompany
        '
        Me.tbPartnerCompany.BrowseButton = True
        Me.tbPartnerCompany.EnableEmpty = False
        Me.tbPartnerCompany.IsOperational = False
        Me.tbPartnerCompany.Location = New System.Drawing.Point(108, 30)
        Me.tbPartnerCompany.Name = "tbPartnerCompany"
        Me.tbPartnerCompany.NumbersOnly = False
        Me.tbPartnerCompany.Size = New System.Drawing.Size(243, 20)
        Me.tbPartnerCompany.TabIndex = 1
        '
        'tbPartnerPrintCompany
        '
        Me.tbPartnerPrintCompany.BrowseButton = True
        Me.tbPartnerPrintCompany.EnableEmpty = False
        Me.tbPartnerPrintCompany.IsOperational = False
        Me.tbPartnerPrintCompany.Location = New System.Drawing.Point(108, 54)
        Me.tbPartnerPrintCompany.Name = "tbPartnerPrintCompany"
        Me.tbPartnerPrintCompany.NumbersOnly = False
        Me.tbPartnerPrintCompany.Size = New System.Drawing.Size(243, 20)
        Me.tbPartnerPrintCompany.TabIndex = 1
        '
        'chbDiscount
        '
        Me.chbDiscount.Checked = True
        Me.chbDiscount.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbDiscount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbDiscount.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbDiscount.Location = New System.Drawing.Point(336, 438)
        Me.chbDiscount.Name = "chbDiscount"
        Me.chbDiscount.Size = New System.Drawing.Size(15, 20)
        Me.chbDiscount.TabIndex = 31
        '
        'chbPriceGroup
        '
        Me.chbPriceGroup.Checked = True
        Me.chbPriceGroup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbPriceGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbPriceGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbPriceGroup.Location = New System.Drawing.Point(336, 414)
        Me.chbPriceGroup.Name = "chbPriceGroup"
        Me.chbPriceGroup.Size = New System.Drawing.Size(15, 21)
        Me.chbPriceGroup.TabIndex = 28
        '
        'chbType
        '
        Me.chbType.Checked = True
        Me.chbType.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbType.Location = New System.Drawing.Point(336, 390)
        Me.chbType.Name = "chbType"
        Me.chbType.Size = New System.Drawing.Size(15, 21)
        Me.chbType.TabIndex = 26
        '
        'chbPartnerGroup
        '
        Me.chbPartnerGroup.Checked = True
        Me.chbPartnerGroup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbPartnerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbPartnerGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbPartnerGroup.Location = New System.Drawing.Point(336, 342)
        Me.chbPartnerGroup.Name = "chbPartnerGroup"
        Me.chbPartnerGroup.Size = New System.Drawing.Size(15, 20)
        Me.chbPartnerGroup.TabIndex = 24
        '
        'chbBulstat
        '
        Me.chbBulstat.Checked = True
        Me.chbBulstat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbBulstat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbBulstat.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbBulstat.Location = New System.Drawing.Point(336, 198)
        Me.chbBulstat.Name = "chbBulstat"
        Me.chbBulstat.Size = New System.Drawing.Size(15, 20)
        Me.chbBulstat.TabIndex = 12
        '
        'lblState
        '
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblState.Location = New System.Drawing.Point(6, 465)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(96, 18)
        Me.lblState.TabIndex = 180
        Me.lblState.Text = "Състояние"
        '
        'lblGroup
        '
        Me.lblGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGroup.Location = New System.Drawing.Point(6, 345)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(96, 18)
        Me.lblGroup.TabIndex = 179
        Me.lblGroup.Text = "Група"
        '
        'lblType
        '
        Me.lblType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblType.Location = New System.Drawing.Point(6, 394)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(96, 18)
        Me.lblType.TabIndex = 204
        Me.lblType.Text = "Тип"
        '
        'lblDiscount
        '
        Me.lblDiscount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDiscount.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDiscount.Location = New System.Drawing.Point(6, 442)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(96, 18)
        Me.lblDiscount.TabIndex = 177
        Me.lblDiscount.Text = "Отстъпка"
        '
        'lblPriceGroup
        '
        Me.lblPriceGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPriceGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPriceGroup.Location = New System.Drawing.Point(6, 418)
        Me.lblPriceGroup.Name = "lblPriceGroup"
        Me.lblPriceGroup.Size = New System.Drawing.Size(96, 18)
        Me.lblPriceGroup.TabIndex = 175
        Me.lblPriceGroup.Text = "Ценова група"
        '
        'lblBulstat
        '
        Me.lblBulstat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBulstat.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBulstat.Location = New System.Drawing.Point(6, 201)
        Me.lblBulstat.Name = "lblBulstat"
        Me.lblBulstat.Size = New System.Drawing.Size(104, 18)
        Me.lblBulstat.TabIndex = 171
        Me.lblBulstat.Text = "Идент. №"
        '
        'lblCity
        '
        Me.lblCity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCity.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCity.Location = New System.Drawing.Point(6, 105)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(96, 18)
        Me.lblCity.TabIndex = 167
        Me.lblCity.Text = "Град"
        '
        'lblCode
        '
        Me.lblCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCode.Location = New System.Drawing.Point(6, 9)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(96, 18)
        Me.lblCode.TabIndex = 164
        Me.lblCode.Text = "Код"
        '
        'lblMOL
        '
        Me.lblMOL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMOL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMOL.Location = New System.Drawing.Point(6, 72)
        Me.lblMOL.Name = "lblMOL"
        Me.lblMOL.Size = New System.Drawing.Size(96, 34)
        Me.lblMOL.TabIndex = 204
        Me.lblMOL.Text = "МОЛ"
        Me.lblMOL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCompany
        '
        Me.lblCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCompany.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCompany.Location = New System.Drawing.Point(6, 33)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(96, 18)
        Me.lblCompany.TabIndex = 158
        Me.lblCompany.Text = "Фирма"
        '
        'lblPrintName
        '
        Me.lblPrintName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrintName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrintName.Location = New System.Drawing.Point(6, 57)
        Me.lblPrintName.Name = "lblPrintName"
        Me.lblPrintName.Size = New System.Drawing.Size(96, 18)
        Me.lblPrintName.TabIndex = 158
        Me.lblPrintName.Text = "Име за печат"
        '
        'cbType
        '
        Me.cbType.BackColor = System.Drawing.SystemColors.Window
        Me.cbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbType.ItemHeight = 13
        Me.cbType.Location = New System.Drawing.Point(108, 390)
        Me.cbType.Name = "cbType"
        Me.cbType.Size = New System.Drawing.Size(225, 21)
        Me.cbType.TabIndex = 25
        '
        'cbPriceGroup
        '
        Me.cbPriceGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cbPriceGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPriceGroup.ItemHeight = 13
        Me.cbPriceGroup.Location = New System.Drawing.Point(108, 414)
        Me.cbPriceGroup.Name = "cbPriceGroup"
        Me.cbPriceGroup.Size = New System.Drawing.Size(225, 21)
        Me.cbPriceGroup.TabIndex = 27
        '
        'cbIsVeryUsed
        '
        Me.cbIsVeryUsed.BackColor = System.Drawing.SystemColors.Window
        Me.cbIsVeryUsed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIsVeryUsed.ItemHeight = 13
        Me.cbIsVeryUsed.Location = New System.Drawing.Point(108, 462)
        Me.cbIsVeryUsed.Name = "cbIsVeryUsed"
        Me.cbIsVeryUsed.Size = New System.Drawing.Size(225, 21)
        Me.cbIsVeryUsed.TabIndex = 32
        '
        'cbSort
        '
        Me.cbSort.BackColor = System.Drawing.SystemColors.Window
        Me.cbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSort.ItemHeight = 13
        Me.cbSort.Location = New System.Drawing.Point(108, 486)
        Me.cbSort.Name = "cbSort"
        Me.cbSort.Size = New System.Drawing.Size(243, 21)
        Me.cbSort.TabIndex = 34
        '
        'cbDiscount
        '
        Me.cbDiscount.BackColor = System.Drawing.SystemColors.Window
        Me.cbDiscount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDiscount.ItemHeight = 13
        Me.cbDiscount.Location = New System.Drawing.Point(108, 438)
        Me.cbDiscount.Name = "cbDiscount"
        Me.cbDiscount.Size = New System.Drawing.Size(102, 21)
        Me.cbDiscount.TabIndex = 29
        '
        'chbAddress
        '
        Me.chbAddress.Checked = True
        Me.chbAddress.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbAddress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbAddress.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbAddress.Location = New System.Drawing.Point(336, 126)
        Me.chbAddress.Name = "chbAddress"
        Me.chbAddress.Size = New System.Drawing.Size(15, 20)
        Me.chbAddress.TabIndex = 6
        '
        'tbAddress
        '
        Me.tbAddress.BrowseButton = False
        Me.tbAddress.EnableEmpty = False
        Me.tbAddress.IsOperational = False
        Me.tbAddress.Location = New System.Drawing.Point(108, 126)
        Me.tbAddress.Name = "tbAddress"
        Me.tbAddress.NumbersOnly = False
        Me.tbAddress.Size = New System.Drawing.Size(225, 20)
        Me.tbAddress.TabIndex = 5
        '
        'lblAddress
        '
        Me.lblAddress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAddress.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAddress.Location = New System.Drawing.Point(6, 129)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(96, 18)
        Me.lblAddress.TabIndex = 184
        Me.lblAddress.Text = "Адрес"
        '
        'chbPhone
        '
        Me.chbPhone.Checked = True
        Me.chbPhone.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbPhone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbPhone.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbPhone.Location = New System.Drawing.Point(336, 150)
        Me.chbPhone.Name = "chbPhone"
        Me.chbPhone.Size = New System.Drawing.Size(15, 20)
        Me.chbPhone.TabIndex = 8
        '
        'tbPhone
        '
        Me.tbPhone.BrowseButton = False
        Me.tbPhone.EnableEmpty = False
        Me.tbPhone.IsOperational = False
        Me.tbPhone.Location = New System.Drawing.Point(108, 150)
        Me.tbPhone.Name = "tbPhone"
        Me.tbPhone.NumbersOnly = False
        Me.tbPhone.Size = New System.Drawing.Size(225, 20)
        Me.tbPhone.TabIndex = 7
        '
        'lblPhone
        '
        Me.lblPhone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPhone.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPhone.Location = New System.Drawing.Point(6, 153)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(96, 18)
        Me.lblPhone.TabIndex = 187
        Me.lblPhone.Text = "Телефон"
        '
        'chbFax
        '
        Me.chbFax.Checked = True
        Me.chbFax.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbFax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbFax.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbFax.Location = New System.Drawing.Point(336, 174)
        Me.chbFax.Name = "chbFax"
        Me.chbFax.Size = New System.Drawing.Size(15, 20)
        Me.chbFax.TabIndex = 10
        '
        'tbFax
        '
        Me.tbFax.BrowseButton = False
        Me.tbFax.EnableEmpty = False
        Me.tbFax.IsOperational = False
        Me.tbFax.Location = New System.Drawing.Point(108, 174)
        Me.tbFax.Name = "tbFax"
        Me.tbFax.NumbersOnly = False
        Me.tbFax.Size = New System.Drawing.Size(225, 20)
        Me.tbFax.TabIndex = 9
        '
        'lblFax
        '
        Me.lblFax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFax.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFax.Location = New System.Drawing.Point(6, 177)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(96, 18)
        Me.lblFax.TabIndex = 190
        Me.lblFax.Text = "Факс"
        '
        'chbEmail
        '
        Me.chbEmail.Checked = True
        Me.chbEmail.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbEmail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbEmail.Location = New System.Drawing.Point(336, 222)
        Me.chbEmail.Name = "chbEmail"
        Me.chbEmail.Size = New System.Drawing.Size(15, 20)
        Me.chbEmail.TabIndex = 14
        '
        'tbEmail
        '
        Me.tbEmail.BrowseButton = False
        Me.tbEmail.EnableEmpty = False
        Me.tbEmail.IsOperational = False
        Me.tbEmail.Location = New System.Drawing.Point(108, 222)
        Me.tbEmail.Name = "tbEmail"
        Me.tbEmail.NumbersOnly = False
        Me.tbEmail.Size = New System.Drawing.Size(225, 20)
        Me.tbEmail.TabIndex = 13
        '
        'lblEmail
        '
        Me.lblEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEmail.Location = New System.Drawing.Point(6, 214)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(96, 36)
        Me.lblEmail.TabIndex = 203
        Me.lblEmail.Text = "Ел. поща (e-mail)"
        Me.lblEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chbBank
        '
        Me.chbBank.Checked = True
        Me.chbBank.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbBank.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbBank.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbBank.Location = New System.Drawing.Point(336, 246)
        Me.chbBank.Name = "chbBank"
        Me.chbBank.Size = New System.Drawing.Size(15, 20)
        Me.chbBank.TabIndex = 16
        '
        'tbBank
        '
        Me.tbBank.BrowseButton = False
        Me.tbBank.EnableEmpty = False
        Me.tbBank.IsOperational = False
        Me.tbBank.Location = New System.Drawing.Point(108, 246)
        Me.tbBank.Name = "tbBank"
        Me.tbBank.NumbersOnly = False
        Me.tbBank.Size = New System.Drawing.Size(225, 20)
        Me.tbBank.TabIndex = 15
        '
        'lblBank
        '
        Me.lblBank.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBank.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBank.Location = New System.Drawing.Point(6, 249)
        Me.lblBank.Name = "lblBank"
        Me.lblBank.Size = New System.Drawing.Size(96, 18)
        Me.lblBank.TabIndex = 196
        Me.lblBank.Text = "Банка"
        '
        'chbBIC
        '
        Me.chbBIC.Checked = True
        Me.chbBIC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbBIC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbBIC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbBIC.Location = New System.Drawing.Point(336, 270)
        Me.chbBIC.Name = "chbBIC"
        Me.chbBIC.Size = New System.Drawing.Size(15, 20)
        Me.chbBIC.TabIndex = 18
        '
        'tbBIC
        '
        Me.tbBIC.BrowseButton = False
        Me.tbBIC.EnableEmpty = False
        Me.tbBIC.IsOperational = False
        Me.tbBIC.Location = New System.Drawing.Point(108, 270)
        Me.tbBIC.Name = "tbBIC"
        Me.tbBIC.NumbersOnly = False
        Me.tbBIC.Size = New System.Drawing.Size(225, 20)
        Me.tbBIC.TabIndex = 17
        '
        'lblBankCode
        '
        Me.lblBankCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBankCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBankCode.Location = New System.Drawing.Point(6, 273)
        Me.lblBankCode.Name = "lblBankCode"
        Me.lblBankCode.Size = New System.Drawing.Size(96, 18)
        Me.lblBankCode.TabIndex = 199
        Me.lblBankCode.Text = "BIC"
        '
        'chbIBAN
        '
        Me.chbIBAN.Checked = True
        Me.chbIBAN.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbIBAN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbIBAN.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbIBAN.Location = New System.Drawing.Point(336, 294)
        Me.chbIBAN.Name = "chbIBAN"
        Me.chbIBAN.Size = New System.Drawing.Size(15, 20)
        Me.chbIBAN.TabIndex = 20
        '
        'tbIBAN
        '
        Me.tbIBAN.BrowseButton = False
        Me.tbIBAN.EnableEmpty = False
        Me.tbIBAN.IsOperational = False
        Me.tbIBAN.Location = New System.Drawing.Point(108, 294)
        Me.tbIBAN.Name = "tbIBAN"
        Me.tbIBAN.NumbersOnly = False
        Me.tbIBAN.Size = New System.Drawing.Size(225, 20)
        Me.tbIBAN.TabIndex = 19
        '
        'lblBankAcct
        '
        Me.lblBankAcct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBankAcct.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBankAcct.Location = New System.Drawing.Point(6, 297)
        Me.lblBankAcct.Name = "lblBankAcct"
        Me.lblBankAcct.Size = New System.Drawing.Size(96, 18)
        Me.lblBankAcct.TabIndex = 202
        Me.lblBankAcct.Text = "IBAN"
        '
        'chbVATAccount
        '
        Me.chbVATAccount.Checked = True
        Me.chbVATAccount.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbVATAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbVATAccount.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbVATAccount.Location = New System.Drawing.Point(336, 318)
        Me.chbVATAccount.Name = "chbVATAccount"
        Me.chbVATAccount.Size = New System.Drawing.Size(15, 20)
        Me.chbVATAccount.TabIndex = 22
        '
        'tbVATAccount
        '
        Me.tbVATAccount.BrowseButton = False
        Me.tbVATAccount.EnableEmpty = False
        Me.tbVATAccount.IsOperational = False
        Me.tbVATAccount.Location = New System.Drawing.Point(108, 318)
        Me.tbVATAccount.Name = "tbVATAccount"
        Me.tbVATAccount.NumbersOnly = False
        Me.tbVATAccount.Size = New System.Drawing.Size(225, 20)
        Me.tbVATAccount.TabIndex = 21
        '
        'lblVATAccount
        '
        Me.lblVATAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVATAccount.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblVATAccount.Location = New System.Drawing.Point(6, 316)
        Me.lblVATAccount.Name = "lblVATAccount"
        Me.lblVATAccount.Size = New System.Drawing.Size(104, 28)
        Me.lblVATAccount.TabIndex = 106
        Me.lblVATAccount.Text = "ДДС сметка"
        Me.lblVATAccount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCardNo
        '
        Me.lblCardNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCardNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCardNo.Location = New System.Drawing.Point(6, 364)
        Me.lblCardNo.Name = "lblCardNo"
        Me.lblCardNo.Size = New System.Drawing.Size(100, 28)
        Me.lblCardNo.TabIndex = 205
        Me.lblCardNo.Text = "Карта №"
        Me.lblCardNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbCardNo
        '
        Me.tbCardNo.BrowseButton = False
        Me.tbCardNo.EnableEmpty = False
        Me.tbCardNo.IsOperational = False
        Me.tbCardNo.Location = New System.Drawing.Point(108, 366)
        Me.tbCardNo.Name = "tbCardNo"
        Me.tbCardNo.NumbersOnly = False
        Me.tbCardNo.Size = New System.Drawing.Size(225, 20)
        Me.tbCardNo.TabIndex = 24
        '
        'chbCardNo
        '
        Me.chbCardNo.Checked = True
        Me.chbCardNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbCardNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbCardNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbCardNo.Location = New System.Drawing.Point(336, 366)
        Me.chbCardNo.Name = "chbCardNo"
        Me.chbCardNo.Size = New System.Drawing.Size(15, 20)
        Me.chbCardNo.TabIndex = 16
        '
        'PartnersReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(441, 516)
        Me.Controls.Add(Me.chbVATAccount)
        Me.Controls.Add(Me.tbVATAccount)
        Me.Controls.Add(Me.lblVATAccount)
        Me.Controls.Add(Me.chbIBAN)
        Me.Controls.Add(Me.tbIBAN)
        Me.Controls.Add(Me.lblBankAcct)
        Me.Controls.Add(Me.chbBIC)
        Me.Controls.Add(Me.tbBIC)
        Me.Controls.Add(Me.lblBankCode)
        Me.Controls.Add(Me.chbBank)
        Me.Controls.Add(Me.tbBank)
        Me.Controls.Add(Me.lblBank)
        Me.Controls.Add(Me.chbEmail)
        Me.Controls.Add(Me.tbEmail)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.chbFax)
        Me.Controls.Add(Me.tbFax)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.chbPhone)
        Me.Controls.Add(Me.tbPhone)
        Me.Controls.Add(Me.lblPhone)
        Me.Controls.Add(Me.chbAddress)
        Me.Controls.Add(Me.tbAddress)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.cbDiscount)
        Me.Controls.Add(Me.cbSort)
        Me.Controls.Add(Me.cbIsVeryUsed)
        Me.Controls.Add(Me.cbPriceGroup)
        Me.Controls.Add(Me.cbType)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.chbIsVeryUsed)
        Me.Controls.Add(Me.chbCity)
        Me.Controls.Add(Me.tbCity)
        Me.Controls.Add(Me.tbDiscount)
        Me.Controls.Add(Me.tbPartnerGroup)
        Me.Controls.Add(Me.tbBulstat)
        Me.Controls.Add(Me.tbPartnerCode)
        Me.Controls.Add(Me.tbPartnerMOL)
        Me.Controls.Add(Me.tbPartnerCompany)
        Me.Controls.Add(Me.chbDiscount)
        Me.Controls.Add(Me.chbPriceGroup)
        Me.Controls.Add(Me.chbType)
        Me.Controls.Add(Me.chbPartnerGroup)
        Me.Controls.Add(Me.chbBulstat)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblDiscount)
        Me.Controls.Add(Me.lblPriceGroup)
        Me.Controls.Add(Me.lblBulstat)
        Me.Controls.Add(Me.lblCity)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.lblMOL)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.tbPartnerPrintCompany)
        Me.Controls.Add(Me.lblPrintName)
        Me.Controls.Add(Me.lblCardNo)
        Me.Controls.Add(Me.tbCardNo)
        Me.Controls.Add(Me.chbCardNo)
        Me.Name = "PartnersReport"
        Me.Controls.SetChildIndex(Me.chbCardNo, 0)
        Me.Controls.SetChildIndex(Me.tbCardNo, 0)
        Me.Controls.SetChildIndex(Me.lblCardNo, 0)
        Me.Controls.SetChildIndex(Me.lblPrintName, 0)
        Me.Controls.SetChildIndex(Me.tbPartnerPrintCompany, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.lblCompany, 0)
        Me.Controls.SetChildIndex(Me.lblMOL, 0)
        Me.Controls.SetChildIndex(Me.lblCode, 0)
        Me.Controls.SetChildIndex(Me.lblCity, 0)
        Me.Controls.SetChildIndex(Me.lblBulstat, 0)
        Me.Controls.SetChildIndex(Me.lblPriceGroup, 0)
        Me.Controls.SetChildIndex(Me.lblDiscount, 0)
        Me.Controls.SetChildIndex(Me.lblType, 0)
        Me.Controls.SetChildIndex(Me.lblGroup, 0)
        Me.Controls.SetChildIndex(Me.lblState, 0)
        Me.Controls.SetChildIndex(Me.chbBulstat, 0)
        Me.Controls.SetChildIndex(Me.chbPartnerGroup, 0)
        Me.Controls.SetChildIndex(Me.chbType, 0)
        Me.Controls.SetChildIndex(Me.chbPriceGroup, 0)
        Me.Controls.SetChildIndex(Me.chbDiscount, 0)
        Me.Controls.SetChildIndex(Me.tbPartnerCompany, 0)
        Me.Controls.SetChildIndex(Me.tbPartnerMOL, 0)
        Me.Controls.SetChildIndex(Me.tbPartnerCode, 0)
        Me.Controls.SetChildIndex(Me.tbBulstat, 0)
        Me.Controls.SetChildIndex(Me.tbPartnerGroup, 0)
        Me.Controls.SetChildIndex(Me.tbDiscount, 0)
        Me.Controls.SetChildIndex(Me.tbCity, 0)
        Me.Controls.SetChildIndex(Me.chbCity, 0)
        Me.Controls.SetChildIndex(Me.chbIsVeryUsed, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.cbType, 0)
        Me.Controls.SetChildIndex(Me.cbPriceGroup, 0)
        Me.Controls.SetChildIndex(Me.cbIsVeryUsed, 0)
        Me.Controls.SetChildIndex(Me.cbSort, 0)
        Me.Controls.SetChildIndex(Me.cbDiscount, 0)
        Me.Controls.SetChildIndex(Me.lblAddress, 0)
        Me.Controls.SetChildIndex(Me.tbAddress, 0)
        Me.Controls.SetChildIndex(Me.chbAddress, 0)
        Me.Controls.SetChildIndex(Me.lblPhone, 0)
        Me.Controls.SetChildIndex(Me.tbPhone, 0)
        Me.Controls.SetChildIndex(Me.chbPhone, 0)
        Me.Controls.SetChildIndex(Me.lblFax, 0)
        Me.Controls.SetChildIndex(Me.tbFax, 0)
        Me.Controls.SetChildIndex(Me.chbFax, 0)
        Me.Controls.SetChildIndex(Me.lblEmail, 0)
        Me.Controls.SetChildIndex(Me.tbEmail, 0)
        Me.Controls.SetChildIndex(Me.chbEmail, 0)
        Me.Controls.SetChildIndex(Me.lblBank, 0)
        Me.Controls.SetChildIndex(Me.tbBank, 0)
        Me.Controls.SetChildIndex(Me.chbBank, 0)
        Me.Controls.SetChildIndex(Me.lblBankCode, 0)
        Me.Controls.SetChildIndex(Me.tbBIC, 0)
        Me.Controls.SetChildIndex(Me.chbBIC, 0)
        Me.Controls.SetChildIndex(Me.lblBankAcct, 0)
        Me.Controls.SetChildIndex(Me.tbIBAN, 0)
        Me.Controls.SetChildIndex(Me.chbIBAN, 0)
        Me.Controls.SetChildIndex(Me.lblVATAccount, 0)
        Me.Controls.SetChildIndex(Me.tbVATAccount, 0)
        Me.Controls.SetChildIndex(Me.chbVATAccount, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents chbIsVeryUsed As Telbebex.Controls.MICheckBox
    Friend WithEvents chbCity As Telbebex.Controls.MICheckBox
    Friend WithEvents tbCity As Telbebex.Controls.MITextBox
    Friend WithEvents tbDiscount As Telbebex.Controls.MITextBox
    Friend WithEvents tbPartnerGroup As Telbebex.Controls.MITextBox
    Friend WithEvents tbBulstat As Telbebex.Controls.MITextBox
    Friend WithEvents tbPartnerCode As Telbebex.Controls.MITextBox
    Friend WithEvents tbPartnerMOL As Telbebex.Controls.MITextBox
    Friend WithEvents tbPartnerCompany As Telbebex.Controls.MITextBox
    Friend WithEvents tbPartnerPrintCompany As Telbebex.Controls.MITextBox
    Friend WithEvents chbDiscount As Telbebex.Controls.MICheckBox
    Friend WithEvents chbPriceGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents chbType As Telbebex.Controls.MICheckBox
    Friend WithEvents chbPartnerGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents chbBulstat As Telbebex.Controls.MICheckBox
    Friend WithEvents lblState As Telbebex.Controls.MILabel
    Friend WithEvents lblGroup As Telbebex.Controls.MILabel
    Friend WithEvents lblType As Telbebex.Controls.MILabel
    Friend WithEvents lblDiscount As Telbebex.Controls.MILabel
    Friend WithEvents lblPriceGroup As Telbebex.Controls.MILabel
    Friend WithEvents lblBulstat As Telbebex.Controls.MILabel
    Friend WithEvents lblCity As Telbebex.Controls.MILabel
    Friend WithEvents lblCode As Telbebex.Controls.MILabel
    Friend WithEvents lblMOL As Telbebex.Controls.MILabel
    Friend WithEvents lblCompany As Telbebex.Controls.MILabel
    Friend WithEvents lblPrintName As Telbebex.Controls.MILabel
    Friend WithEvents cbType As Telbebex.Controls.MIComboBox
    Friend WithEvents cbPriceGroup As Telbebex.Controls.MIComboBox
    Friend WithEvents cbIsVeryUsed As Telbebex.Controls.MIComboBox
    Friend WithEvents cbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents cbDiscount As Telbebex.Controls.MIComboBox
    Friend WithEvents chbAddress As Telbebex.Controls.MICheckBox
    Friend WithEvents tbAddress As Telbebex.Controls.MITextBox
    Friend WithEvents lblAddress As Telbebex.Controls.MILabel
    Friend WithEvents chbPhone As Telbebex.Controls.MICheckBox
    Friend WithEvents tbPhone As Telbebex.Controls.MITextBox
    Friend WithEvents lblPhone As Telbebex.Controls.MILabel
    Friend WithEvents chbFax As Telbebex.Controls.MICheckBox
    Friend WithEvents tbFax As Telbebex.Controls.MITextBox
    Friend WithEvents lblFax As Telbebex.Controls.MILabel
    Friend WithEvents chbEmail As Telbebex.Controls.MICheckBox
    Friend WithEvents tbEmail As Telbebex.Controls.MITextBox
    Friend WithEvents lblEmail As Telbebex.Controls.MILabel
    Friend WithEvents chbBank As Telbebex.Controls.MICheckBox
    Friend WithEvents tbBank As Telbebex.Controls.MITextBox
    Friend WithEvents lblBank As Telbebex.Controls.MILabel
    Friend WithEvents chbBIC As Telbebex.Controls.MICheckBox
    Friend WithEvents tbBIC As Telbebex.Controls.MITextBox
    Friend WithEvents lblBankCode As Telbebex.Controls.MILabel
    Friend WithEvents chbIBAN As Telbebex.Controls.MICheckBox
    Friend WithEvents tbIBAN As Telbebex.Controls.MITextBox
    Friend WithEvents lblBankAcct As Telbebex.Controls.MILabel
    Friend WithEvents chbVATAccount As Telbebex.Controls.MICheckBox
    Friend WithEvents tbVATAccount As Telbebex.Controls.MITextBox
    Friend WithEvents lblVATAccount As Telbebex.Controls.MILabel
    Friend WithEvents lblCardNo As Telbebex.Controls.MILabel
    Friend WithEvents tbCardNo As Telbebex.Controls.MITextBox
    Friend WithEvents chbCardNo As Telbebex.Controls.MICheckBox
End Class
