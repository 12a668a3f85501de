<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaymentsReport_Form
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
        Me.tbDocTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDocFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDocNumber = New Telbebex.Controls.MILabel
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDate = New Telbebex.Controls.MILabel
        Me.chbPartner = New Telbebex.Controls.MICheckBox
        Me.tbPartner = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblPartner = New Telbebex.Controls.MILabel
        Me.chbOperation = New Telbebex.Controls.MICheckBox
        Me.lblOperation = New Telbebex.Controls.MILabel
        Me.lblReportType = New Telbebex.Controls.MILabel
        Me.lblPaymentType = New Telbebex.Controls.MILabel
        Me.lblSort = New Telbebex.Controls.MILabel
        Me.cmbOperation = New Telbebex.Controls.MIComboBox
        Me.chbDate = New Telbebex.Controls.MICheckBox
        Me.chbPaymentType = New Telbebex.Controls.MICheckBox
        Me.cmbPaymentType = New Telbebex.Controls.MIComboBox
        Me.cmbReportType = New Telbebex.Controls.MIComboBox
        Me.cmbSort = New Telbebex.Controls.MIComboBox
        Me.lblDocRangeGlyph = New Telbebex.Controls.MILabel
        Me.lblDateRangeGlyph = New Telbebex.Controls.MILabel
        Me.chbPartnerGroup = New Telbebex.Controls.MICheckBox
        Me.tbPartnerGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblPartnerGroup = New Telbebex.Controls.MILabel
        Me.chbObject = New Telbebex.Controls.MICheckBox
        Me.cmbObject = New Telbebex.Controls.MIComboBox
        Me.lblObject = New Telbebex.Controls.MILabel
        Me.chbUser = New Telbebex.Controls.MICheckBox
        Me.tbUser = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblUser = New Telbebex.Controls.MILabel
        Me.tbTransactionNo = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblTransactionNo = New Telbebex.Controls.MILabel
        Me.chbTransactionNo = New Telbebex.Controls.MICheckBox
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
        'tbDocTo
        '
        Me.tbDocTo.BrowseButton = False
        Me.tbDocTo.EnableEmpty = True
        Me.tbDocTo.IsOperational = False
        Me.tbDocTo.Location = New System.Drawing.Point(227, 6)
        Me.tbDocTo.Name = "tbDocTo"
        Me.tbDocTo.NumbersOnly = True
        Me.tbDocTo.Size = New System.Drawing.Size(115, 20)
        Me.tbDocTo.TabIndex = 1
        Me.tbDocTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDocFrom
        '
        Me.tbDocFrom.BrowseButton = False
        Me.tbDocFrom.EnableEmpty = True
        Me.tbDocFrom.IsOperational = False
        Me.tbDocFrom.Location = New System.Drawing.Point(105, 6)
        Me.tbDocFrom.Name = "tbDocFrom"
        Me.tbDocFrom.NumbersOnly = True
        Me.tbDocFrom.Size = New System.Drawing.Size(106, 20)
        Me.tbDocFrom.TabIndex = 0
        Me.tbDocFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDocNumber
        '
        Me.lblDocNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDocNumber.Location = New System.Drawing.Point(3, 9)
        Me.lblDocNumber.Name = "lblDocNumber"
        Me.lblDocNumber.Size = New System.Drawing.Size(89, 13)
        Me.lblDocNumber.TabIndex = 113
        Me.lblDocNumber.Text = "Документ №"
        '
        'tbDateTo
        '
        Me.tbDateTo.BrowseButton = True
        Me.tbDateTo.EnableEmpty = False
        Me.tbDateTo.IsOperational = False
        Me.tbDateTo.Location = New System.Drawing.Point(227, 29)
        Me.tbDateTo.Name = "tbDateTo"
        Me.tbDateTo.NumbersOnly = False
        Me.tbDateTo.Size = New System.Drawing.Size(97, 20)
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
        Me.tbDateFrom.Size = New System.Drawing.Size(106, 20)
        Me.tbDateFrom.TabIndex = 2
        Me.tbDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(3, 33)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(89, 13)
        Me.lblDate.TabIndex = 114
        Me.lblDate.Text = "Дата"
        '
        'chbPartner
        '
        Me.chbPartner.Location = New System.Drawing.Point(327, 55)
        Me.chbPartner.Name = "chbPartner"
        Me.chbPartner.Size = New System.Drawing.Size(15, 18)
        Me.chbPartner.TabIndex = 14
        Me.chbPartner.UseVisualStyleBackColor = True
        '
        'tbPartner
        '
        Me.tbPartner.BrowseButton = True
        Me.tbPartner.EnableEmpty = True
        Me.tbPartner.IsOperational = False
        Me.tbPartner.Location = New System.Drawing.Point(105, 54)
        Me.tbPartner.Name = "tbPartner"
        Me.tbPartner.NumbersOnly = False
        Me.tbPartner.Size = New System.Drawing.Size(219, 20)
        Me.tbPartner.TabIndex = 4
        '
        'lblPartner
        '
        Me.lblPartner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPartner.Location = New System.Drawing.Point(3, 57)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(89, 13)
        Me.lblPartner.TabIndex = 115
        Me.lblPartner.Text = "Партньор"
        '
        'chbOperation
        '
        Me.chbOperation.Location = New System.Drawing.Point(327, 175)
        Me.chbOperation.Name = "chbOperation"
        Me.chbOperation.Size = New System.Drawing.Size(15, 18)
        Me.chbOperation.TabIndex = 19
        '
        'lblOperation
        '
        Me.lblOperation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOperation.Location = New System.Drawing.Point(3, 178)
        Me.lblOperation.Name = "lblOperation"
        Me.lblOperation.Size = New System.Drawing.Size(89, 13)
        Me.lblOperation.TabIndex = 120
        Me.lblOperation.Text = "Операция"
        '
        'lblReportType
        '
        Me.lblReportType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReportType.Location = New System.Drawing.Point(3, 226)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(98, 13)
        Me.lblReportType.TabIndex = 122
        Me.lblReportType.Text = "Тип справка"
        '
        'lblPaymentType
        '
        Me.lblPaymentType.AutoSize = True
        Me.lblPaymentType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaymentType.Location = New System.Drawing.Point(3, 202)
        Me.lblPaymentType.Name = "lblPaymentType"
        Me.lblPaymentType.Size = New System.Drawing.Size(89, 13)
        Me.lblPaymentType.TabIndex = 121
        Me.lblPaymentType.Text = "Тип на плащане"
        '
        'lblSort
        '
        Me.lblSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.Location = New System.Drawing.Point(3, 250)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(89, 13)
        Me.lblSort.TabIndex = 123
        Me.lblSort.Text = "Сортиране"
        '
        'cmbOperation
        '
        Me.cmbOperation.BackColor = System.Drawing.SystemColors.Window
        Me.cmbOperation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOperation.ItemHeight = 13
        Me.cmbOperation.Location = New System.Drawing.Point(105, 175)
        Me.cmbOperation.Name = "cmbOperation"
        Me.cmbOperation.Size = New System.Drawing.Size(219, 21)
        Me.cmbOperation.TabIndex = 9
        '
        'chbDate
        '
        Me.chbDate.Location = New System.Drawing.Point(327, 31)
        Me.chbDate.Name = "chbDate"
        Me.chbDate.Size = New System.Drawing.Size(15, 18)
        Me.chbDate.TabIndex = 13
        Me.chbDate.UseVisualStyleBackColor = True
        '
        'chbPaymentType
        '
        Me.chbPaymentType.Location = New System.Drawing.Point(327, 199)
        Me.chbPaymentType.Name = "chbPaymentType"
        Me.chbPaymentType.Size = New System.Drawing.Size(15, 18)
        Me.chbPaymentType.TabIndex = 20
        '
        'cmbPaymentType
        '
        Me.cmbPaymentType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPaymentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaymentType.ItemHeight = 13
        Me.cmbPaymentType.Location = New System.Drawing.Point(105, 199)
        Me.cmbPaymentType.Name = "cmbPaymentType"
        Me.cmbPaymentType.Size = New System.Drawing.Size(219, 21)
        Me.cmbPaymentType.TabIndex = 10
        '
        'cmbReportType
        '
        Me.cmbReportType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportType.ItemHeight = 13
        Me.cmbReportType.Location = New System.Drawing.Point(105, 223)
        Me.cmbReportType.Name = "cmbReportType"
        Me.cmbReportType.Size = New System.Drawing.Size(237, 21)
        Me.cmbReportType.TabIndex = 11
        '
        'cmbSort
        '
        Me.cmbSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbSort.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.ItemHeight = 13
        Me.cmbSort.Location = New System.Drawing.Point(105, 247)
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.Size = New System.Drawing.Size(237, 21)
        Me.cmbSort.TabIndex = 12
        '
        'lblDocRangeGlyph
        '
        Me.lblDocRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDocRangeGlyph.Location = New System.Drawing.Point(212, 9)
        Me.lblDocRangeGlyph.Name = "lblDocRangeGlyph"
        Me.lblDocRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDocRangeGlyph.TabIndex = 412
        Me.lblDocRangeGlyph.Text = "--"
        '
        'lblDateRangeGlyph
        '
        Me.lblDateRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDateRangeGlyph.Location = New System.Drawing.Point(213, 33)
        Me.lblDateRangeGlyph.Name = "lblDateRangeGlyph"
        Me.lblDateRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDateRangeGlyph.TabIndex = 413
        Me.lblDateRangeGlyph.Text = "--"
        '
        'chbPartnerGroup
        '
        Me.chbPartnerGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbPartnerGroup.Location = New System.Drawing.Point(327, 79)
        Me.chbPartnerGroup.Name = "chbPartnerGroup"
        Me.chbPartnerGroup.Size = New System.Drawing.Size(15, 18)
        Me.chbPartnerGroup.TabIndex = 15
        '
        'tbPartnerGroup
        '
        Me.tbPartnerGroup.BrowseButton = True
        Me.tbPartnerGroup.EnableEmpty = True
        Me.tbPartnerGroup.IsOperational = False
        Me.tbPartnerGroup.Location = New System.Drawing.Point(105, 78)
        Me.tbPartnerGroup.Name = "tbPartnerGroup"
        Me.tbPartnerGroup.NumbersOnly = False
        Me.tbPartnerGroup.Size = New System.Drawing.Size(219, 20)
        Me.tbPartnerGroup.TabIndex = 5
        '
        'lblPartnerGroup
        '
        Me.lblPartnerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPartnerGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPartnerGroup.Location = New System.Drawing.Point(3, 82)
        Me.lblPartnerGroup.Name = "lblPartnerGroup"
        Me.lblPartnerGroup.Size = New System.Drawing.Size(89, 13)
        Me.lblPartnerGroup.TabIndex = 116
        Me.lblPartnerGroup.Text = "Група"
        '
        'chbObject
        '
        Me.chbObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbObject.Location = New System.Drawing.Point(327, 102)
        Me.chbObject.Name = "chbObject"
        Me.chbObject.Size = New System.Drawing.Size(15, 18)
        Me.chbObject.TabIndex = 16
        Me.chbObject.UseVisualStyleBackColor = True
        '
        'cmbObject
        '
        Me.cmbObject.BackColor = System.Drawing.SystemColors.Window
        Me.cmbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObject.ItemHeight = 13
        Me.cmbObject.Location = New System.Drawing.Point(105, 102)
        Me.cmbObject.Name = "cmbObject"
        Me.cmbObject.Size = New System.Drawing.Size(219, 21)
        Me.cmbObject.TabIndex = 6
        '
        'lblObject
        '
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObject.Location = New System.Drawing.Point(3, 105)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(89, 13)
        Me.lblObject.TabIndex = 117
        Me.lblObject.Text = "Обект"
        '
        'chbUser
        '
        Me.chbUser.Location = New System.Drawing.Point(327, 128)
        Me.chbUser.Name = "chbUser"
        Me.chbUser.Size = New System.Drawing.Size(15, 18)
        Me.chbUser.TabIndex = 17
        '
        'tbUser
        '
        Me.tbUser.BrowseButton = True
        Me.tbUser.EnableEmpty = True
        Me.tbUser.IsOperational = False
        Me.tbUser.Location = New System.Drawing.Point(105, 128)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.NumbersOnly = False
        Me.tbUser.Size = New System.Drawing.Size(219, 20)
        Me.tbUser.TabIndex = 7
        '
        'lblUser
        '
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.Location = New System.Drawing.Point(4, 131)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(91, 13)
        Me.lblUser.TabIndex = 118
        Me.lblUser.Text = "Потребител"
        '
        'tbTransactionNo
        '
        Me.tbTransactionNo.BrowseButton = False
        Me.tbTransactionNo.EnableEmpty = True
        Me.tbTransactionNo.IsOperational = False
        Me.tbTransactionNo.Location = New System.Drawing.Point(105, 152)
        Me.tbTransactionNo.Name = "tbTransactionNo"
        Me.tbTransactionNo.NumbersOnly = False
        Me.tbTransactionNo.Size = New System.Drawing.Size(219, 20)
        Me.tbTransactionNo.TabIndex = 8
        '
        'lblTransactionNo
        '
        Me.lblTransactionNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTransactionNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTransactionNo.Location = New System.Drawing.Point(3, 155)
        Me.lblTransactionNo.Name = "lblTransactionNo"
        Me.lblTransactionNo.Size = New System.Drawing.Size(89, 13)
        Me.lblTransactionNo.TabIndex = 119
        Me.lblTransactionNo.Text = "Транзакция №"
        '
        'chbTransactionNo
        '
        Me.chbTransactionNo.Location = New System.Drawing.Point(327, 152)
        Me.chbTransactionNo.Name = "chbTransactionNo"
        Me.chbTransactionNo.Size = New System.Drawing.Size(15, 18)
        Me.chbTransactionNo.TabIndex = 18
        '
        'PaymentsReport_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(432, 276)
        Me.Controls.Add(Me.chbTransactionNo)
        Me.Controls.Add(Me.lblTransactionNo)
        Me.Controls.Add(Me.tbTransactionNo)
        Me.Controls.Add(Me.chbObject)
        Me.Controls.Add(Me.cmbObject)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.chbPartnerGroup)
        Me.Controls.Add(Me.tbPartnerGroup)
        Me.Controls.Add(Me.lblPartnerGroup)
        Me.Controls.Add(Me.lblDateRangeGlyph)
        Me.Controls.Add(Me.lblDocRangeGlyph)
        Me.Controls.Add(Me.cmbSort)
        Me.Controls.Add(Me.cmbReportType)
        Me.Controls.Add(Me.cmbPaymentType)
        Me.Controls.Add(Me.chbPaymentType)
        Me.Controls.Add(Me.chbDate)
        Me.Controls.Add(Me.cmbOperation)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.lblPaymentType)
        Me.Controls.Add(Me.lblReportType)
        Me.Controls.Add(Me.chbOperation)
        Me.Controls.Add(Me.lblOperation)
        Me.Controls.Add(Me.chbPartner)
        Me.Controls.Add(Me.tbPartner)
        Me.Controls.Add(Me.lblPartner)
        Me.Controls.Add(Me.tbDocTo)
        Me.Controls.Add(Me.tbDocFrom)
        Me.Controls.Add(Me.lblDocNumber)
        Me.Controls.Add(Me.tbDateTo)
        Me.Controls.Add(Me.tbDateFrom)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.chbUser)
        Me.Controls.Add(Me.tbUser)
        Me.Controls.Add(Me.lblUser)
        Me.Name = "PaymentsReport_Form"
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.tbUser, 0)
        Me.Controls.SetChildIndex(Me.chbUser, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.tbDateFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDateTo, 0)
        Me.Controls.SetChildIndex(Me.lblDocNumber, 0)
        Me.Controls.SetChildIndex(Me.tbDocFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDocTo, 0)
        Me.Controls.SetChildIndex(Me.lblPartner, 0)
        Me.Controls.SetChildIndex(Me.tbPartner, 0)
        Me.Controls.SetChildIndex(Me.chbPartner, 0)
        Me.Controls.SetChildIndex(Me.lblOperation, 0)
        Me.Controls.SetChildIndex(Me.chbOperation, 0)
        Me.Controls.SetChildIndex(Me.lblReportType, 0)
        Me.Controls.SetChildIndex(Me.lblPaymentType, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.cmbOperation, 0)
        Me.Controls.SetChildIndex(Me.chbDate, 0)
        Me.Controls.SetChildIndex(Me.chbPaymentType, 0)
        Me.Controls.SetChildIndex(Me.cmbPaymentType, 0)
        Me.Controls.SetChildIndex(Me.cmbReportType, 0)
        Me.Controls.SetChildIndex(Me.cmbSort, 0)
        Me.Controls.SetChildIndex(Me.lblDocRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.lblDateRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.lblPartnerGroup, 0)
        Me.Controls.SetChildIndex(Me.tbPartnerGroup, 0)
        Me.Controls.SetChildIndex(Me.chbPartnerGroup, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.cmbObject, 0)
        Me.Controls.SetChildIndex(Me.chbObject, 0)
        Me.Controls.SetChildIndex(Me.tbTransactionNo, 0)
        Me.Controls.SetChildIndex(Me.lblTransactionNo, 0)
        Me.Controls.SetChildIndex(Me.chbTransactionNo, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbDocTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDocFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblDocNumber As Telbebex.Controls.MILabel
    Friend WithEvents tbDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblDate As Telbebex.Controls.MILabel
    Friend WithEvents chbPartner As Telbebex.Controls.MICheckBox
    Friend WithEvents tbPartner As Telbebex.Controls.MITextBox
    Friend WithEvents lblPartner As Telbebex.Controls.MILabel
    Friend WithEvents chbOperation As Telbebex.Controls.MICheckBox
    Friend WithEvents lblOperation As Telbebex.Controls.MILabel
    Friend WithEvents lblReportType As Telbebex.Controls.MILabel
    Friend WithEvents lblPaymentType As Telbebex.Controls.MILabel
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents cmbOperation As Telbebex.Controls.MIComboBox
    Friend WithEvents chbDate As Telbebex.Controls.MICheckBox
    Friend WithEvents chbPaymentType As Telbebex.Controls.MICheckBox
    Friend WithEvents cmbPaymentType As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbReportType As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents lblDocRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents lblDateRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents chbPartnerGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents tbPartnerGroup As Telbebex.Controls.MITextBox
    Friend WithEvents lblPartnerGroup As Telbebex.Controls.MILabel
    Friend WithEvents chbObject As Telbebex.Controls.MICheckBox
    Friend WithEvents cmbObject As Telbebex.Controls.MIComboBox
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents chbUser As Telbebex.Controls.MICheckBox
    Friend WithEvents tbUser As Telbebex.Controls.MITextBox
    Friend WithEvents lblUser As Telbebex.Controls.MILabel
    Friend WithEvents tbTransactionNo As Telbebex.Controls.MITextBox
    Friend WithEvents lblTransactionNo As Telbebex.Controls.MILabel
    Friend WithEvents chbTransactionNo As Telbebex.Controls.MICheckBox
End Class
