<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaymentsDates_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PaymentsDates_Form))
        Me.lblDateRangeGlyph = New Telbebex.Controls.MILabel()
        Me.lblDocRangeGlyph = New Telbebex.Controls.MILabel()
        Me.chbDate = New Telbebex.Controls.MICheckBox()
        Me.lblSort = New Telbebex.Controls.MILabel()
        Me.lblReportType = New Telbebex.Controls.MILabel()
        Me.chbOperation = New Telbebex.Controls.MICheckBox()
        Me.lblOperation = New Telbebex.Controls.MILabel()
        Me.chbPartner = New Telbebex.Controls.MICheckBox()
        Me.tbPartner = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblPartner = New Telbebex.Controls.MILabel()
        Me.tbDocTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDocFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDocNumber = New Telbebex.Controls.MILabel()
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDate = New Telbebex.Controls.MILabel()
        Me.lblDueDateRangeGlyph = New Telbebex.Controls.MILabel()
        Me.tbPayDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbPayDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblPayDate = New Telbebex.Controls.MILabel()
        Me.lblObject = New Telbebex.Controls.MILabel()
        Me.cmbObject = New Telbebex.Controls.MIComboBox()
        Me.chbObject = New Telbebex.Controls.MICheckBox()
        Me.cmbOperation = New Telbebex.Controls.MIComboBox()
        Me.cmbReportType = New Telbebex.Controls.MIComboBox()
        Me.cmbSort = New Telbebex.Controls.MIComboBox()
        Me.chbPartnerGroup = New Telbebex.Controls.MICheckBox()
        Me.tbPartnerGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblPartnerGroup = New Telbebex.Controls.MILabel()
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
        'lblDateRangeGlyph
        '
        Me.lblDateRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDateRangeGlyph.Location = New System.Drawing.Point(213, 33)
        Me.lblDateRangeGlyph.Name = "lblDateRangeGlyph"
        Me.lblDateRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDateRangeGlyph.TabIndex = 431
        Me.lblDateRangeGlyph.Text = "--"
        '
        'lblDocRangeGlyph
        '
        Me.lblDocRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDocRangeGlyph.Location = New System.Drawing.Point(212, 9)
        Me.lblDocRangeGlyph.Name = "lblDocRangeGlyph"
        Me.lblDocRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDocRangeGlyph.TabIndex = 430
        Me.lblDocRangeGlyph.Text = "--"
        '
        'chbDate
        '
        Me.chbDate.Checked = True
        Me.chbDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbDate.Location = New System.Drawing.Point(327, 31)
        Me.chbDate.Name = "chbDate"
        Me.chbDate.Size = New System.Drawing.Size(15, 18)
        Me.chbDate.TabIndex = 4
        Me.chbDate.UseVisualStyleBackColor = True
        '
        'lblSort
        '
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSort.Location = New System.Drawing.Point(3, 201)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(89, 13)
        Me.lblSort.TabIndex = 429
        Me.lblSort.Text = "Сортиране"
        '
        'lblReportType
        '
        Me.lblReportType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReportType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblReportType.Location = New System.Drawing.Point(3, 177)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(96, 13)
        Me.lblReportType.TabIndex = 427
        Me.lblReportType.Text = "Тип справка"
        '
        'chbOperation
        '
        Me.chbOperation.Checked = True
        Me.chbOperation.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbOperation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbOperation.Location = New System.Drawing.Point(327, 150)
        Me.chbOperation.Name = "chbOperation"
        Me.chbOperation.Size = New System.Drawing.Size(15, 18)
        Me.chbOperation.TabIndex = 10
        Me.chbOperation.UseVisualStyleBackColor = True
        '
        'lblOperation
        '
        Me.lblOperation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOperation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblOperation.Location = New System.Drawing.Point(3, 153)
        Me.lblOperation.Name = "lblOperation"
        Me.lblOperation.Size = New System.Drawing.Size(89, 13)
        Me.lblOperation.TabIndex = 426
        Me.lblOperation.Text = "Операция"
        '
        'chbPartner
        '
        Me.chbPartner.Checked = True
        Me.chbPartner.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbPartner.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbPartner.Location = New System.Drawing.Point(327, 78)
        Me.chbPartner.Name = "chbPartner"
        Me.chbPartner.Size = New System.Drawing.Size(15, 18)
        Me.chbPartner.TabIndex = 18
        Me.chbPartner.UseVisualStyleBackColor = True
        '
        'tbPartner
        '
        Me.tbPartner.BrowseButton = True
        Me.tbPartner.EnableEmpty = True
        Me.tbPartner.IsOperational = False
        Me.tbPartner.Location = New System.Drawing.Point(105, 78)
        Me.tbPartner.Name = "tbPartner"
        Me.tbPartner.NumbersOnly = False
        Me.tbPartner.Size = New System.Drawing.Size(219, 20)
        Me.tbPartner.TabIndex = 7
        '
        'lblPartner
        '
        Me.lblPartner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPartner.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPartner.Location = New System.Drawing.Point(3, 81)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(89, 13)
        Me.lblPartner.TabIndex = 425
        Me.lblPartner.Text = "Партньор"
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
        Me.lblDocNumber.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDocNumber.Location = New System.Drawing.Point(3, 9)
        Me.lblDocNumber.Name = "lblDocNumber"
        Me.lblDocNumber.Size = New System.Drawing.Size(89, 13)
        Me.lblDocNumber.TabIndex = 424
        Me.lblDocNumber.Text = "Документ №"
        '
        'tbDateTo
        '
        Me.tbDateTo.BrowseButton = True
        Me.tbDateTo.EnableEmpty = False
        Me.tbDateTo.IsOperational = False
        Me.tbDateTo.Location = New System.Drawing.Point(227, 30)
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
        Me.lblDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDate.Location = New System.Drawing.Point(3, 33)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(89, 13)
        Me.lblDate.TabIndex = 423
        Me.lblDate.Text = "Дата"
        '
        'lblDueDateRangeGlyph
        '
        Me.lblDueDateRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDueDateRangeGlyph.Location = New System.Drawing.Point(213, 57)
        Me.lblDueDateRangeGlyph.Name = "lblDueDateRangeGlyph"
        Me.lblDueDateRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDueDateRangeGlyph.TabIndex = 434
        Me.lblDueDateRangeGlyph.Text = "--"
        '
        'tbPayDateTo
        '
        Me.tbPayDateTo.BrowseButton = True
        Me.tbPayDateTo.EnableEmpty = False
        Me.tbPayDateTo.IsOperational = False
        Me.tbPayDateTo.Location = New System.Drawing.Point(227, 54)
        Me.tbPayDateTo.Name = "tbPayDateTo"
        Me.tbPayDateTo.NumbersOnly = False
        Me.tbPayDateTo.Size = New System.Drawing.Size(115, 20)
        Me.tbPayDateTo.TabIndex = 6
        Me.tbPayDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbPayDateFrom
        '
        Me.tbPayDateFrom.BrowseButton = True
        Me.tbPayDateFrom.EnableEmpty = False
        Me.tbPayDateFrom.IsOperational = False
        Me.tbPayDateFrom.Location = New System.Drawing.Point(105, 54)
        Me.tbPayDateFrom.Name = "tbPayDateFrom"
        Me.tbPayDateFrom.NumbersOnly = False
        Me.tbPayDateFrom.Size = New System.Drawing.Size(106, 20)
        Me.tbPayDateFrom.TabIndex = 5
        Me.tbPayDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPayDate
        '
        Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPayDate.Location = New System.Drawing.Point(3, 57)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(89, 13)
        Me.lblPayDate.TabIndex = 435
        Me.lblPayDate.Text = "Дата на падеж"
        '
        'lblObject
        '
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObject.Location = New System.Drawing.Point(3, 130)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(89, 13)
        Me.lblObject.TabIndex = 435
        Me.lblObject.Text = "Обект"
        '
        'cmbObject
        '
        Me.cmbObject.DataSource = Nothing
        Me.cmbObject.DisplayMember = ""
        Me.cmbObject.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObject.IntegralHeight = True
        Me.cmbObject.ItemHeight = 15
        Me.cmbObject.Location = New System.Drawing.Point(105, 127)
        Me.cmbObject.MaxDropDownItems = 8
        Me.cmbObject.MaxLength = 0
        Me.cmbObject.Name = "cmbObject"
        Me.cmbObject.Size = New System.Drawing.Size(219, 19)
        Me.cmbObject.TabIndex = 8
        '
        'chbObject
        '
        Me.chbObject.Checked = True
        Me.chbObject.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbObject.Location = New System.Drawing.Point(327, 127)
        Me.chbObject.Name = "chbObject"
        Me.chbObject.Size = New System.Drawing.Size(15, 18)
        Me.chbObject.TabIndex = 436
        '
        'cmbOperation
        '
        Me.cmbOperation.DataSource = Nothing
        Me.cmbOperation.DisplayMember = ""
        Me.cmbOperation.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbOperation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOperation.IntegralHeight = True
        Me.cmbOperation.ItemHeight = 15
        Me.cmbOperation.Location = New System.Drawing.Point(105, 150)
        Me.cmbOperation.MaxDropDownItems = 8
        Me.cmbOperation.MaxLength = 0
        Me.cmbOperation.Name = "cmbOperation"
        Me.cmbOperation.SelectedIndex = -1
        Me.cmbOperation.SelectedItem = Nothing
        Me.cmbOperation.SelectedValue = Nothing
        Me.cmbOperation.Size = New System.Drawing.Size(219, 19)
        Me.cmbOperation.TabIndex = 9
        Me.cmbOperation.ValueMember = ""
        '
        'cmbReportType
        '
        Me.cmbReportType.DataSource = Nothing
        Me.cmbReportType.DisplayMember = ""
        Me.cmbReportType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportType.IntegralHeight = True
        Me.cmbReportType.ItemHeight = 15
        Me.cmbReportType.Location = New System.Drawing.Point(105, 174)
        Me.cmbReportType.MaxDropDownItems = 8
        Me.cmbReportType.MaxLength = 0
        Me.cmbReportType.Name = "cmbReportType"
        Me.cmbReportType.SelectedIndex = -1
        Me.cmbReportType.SelectedItem = Nothing
        Me.cmbReportType.SelectedValue = Nothing
        Me.cmbReportType.Size = New System.Drawing.Size(237, 19)
        Me.cmbReportType.TabIndex = 11
        Me.cmbReportType.ValueMember = ""
        '
        'cmbSort
        '
        Me.cmbSort.DataSource = Nothing
        Me.cmbSort.DisplayMember = ""
        Me.cmbSort.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.IntegralHeight = True
        Me.cmbSort.ItemHeight = 15
        Me.cmbSort.Location = New System.Drawing.Point(105, 198)
        Me.cmbSort.MaxDropDownItems = 8
        Me.cmbSort.MaxLength = 0
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.SelectedIndex = -1
        Me.cmbSort.SelectedItem = Nothing
        Me.cmbSort.SelectedValue = Nothing
        Me.cmbSort.Size = New System.Drawing.Size(237, 19)
        Me.cmbSort.TabIndex = 12
        Me.cmbSort.ValueMember = ""
        '
        'chbPartnerGroup
        '
        Me.chbPartnerGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbPartnerGroup.Location = New System.Drawing.Point(327, 103)
        Me.chbPartnerGroup.Name = "chbPartnerGroup"
        Me.chbPartnerGroup.Size = New System.Drawing.Size(15, 18)
        Me.chbPartnerGroup.TabIndex = 438
        '
        'tbPartnerGroup
        '
        Me.tbPartnerGroup.BrowseButton = True
        Me.tbPartnerGroup.EnableEmpty = True
        Me.tbPartnerGroup.IsOperational = False
        Me.tbPartnerGroup.Location = New System.Drawing.Point(105, 102)
        Me.tbPartnerGroup.Name = "tbPartnerGroup"
        Me.tbPartnerGroup.NumbersOnly = False
        Me.tbPartnerGroup.Size = New System.Drawing.Size(219, 20)
        Me.tbPartnerGroup.TabIndex = 437
        '
        'lblPartnerGroup
        '
        Me.lblPartnerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPartnerGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPartnerGroup.Location = New System.Drawing.Point(3, 106)
        Me.lblPartnerGroup.Name = "lblPartnerGroup"
        Me.lblPartnerGroup.Size = New System.Drawing.Size(89, 13)
        Me.lblPartnerGroup.TabIndex = 439
        Me.lblPartnerGroup.Text = "Група"
        '
        'PaymentsDates_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 226)
        Me.Controls.Add(Me.chbPartnerGroup)
        Me.Controls.Add(Me.tbPartnerGroup)
        Me.Controls.Add(Me.lblPartnerGroup)
        Me.Controls.Add(Me.cmbSort)
        Me.Controls.Add(Me.cmbReportType)
        Me.Controls.Add(Me.cmbOperation)
        Me.Controls.Add(Me.lblPayDate)
        Me.Controls.Add(Me.lblDueDateRangeGlyph)
        Me.Controls.Add(Me.tbPayDateTo)
        Me.Controls.Add(Me.tbPayDateFrom)
        Me.Controls.Add(Me.lblDateRangeGlyph)
        Me.Controls.Add(Me.lblDocRangeGlyph)
        Me.Controls.Add(Me.chbDate)
        Me.Controls.Add(Me.lblSort)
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
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.cmbObject)
        Me.Controls.Add(Me.chbObject)
        Me.Name = "PaymentsDates_Form"
        Me.Controls.SetChildIndex(Me.chbObject, 0)
        Me.Controls.SetChildIndex(Me.cmbObject, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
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
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.chbDate, 0)
        Me.Controls.SetChildIndex(Me.lblDocRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.lblDateRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.tbPayDateFrom, 0)
        Me.Controls.SetChildIndex(Me.tbPayDateTo, 0)
        Me.Controls.SetChildIndex(Me.lblDueDateRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.lblPayDate, 0)
        Me.Controls.SetChildIndex(Me.cmbOperation, 0)
        Me.Controls.SetChildIndex(Me.cmbReportType, 0)
        Me.Controls.SetChildIndex(Me.cmbSort, 0)
        Me.Controls.SetChildIndex(Me.lblPartnerGroup, 0)
        Me.Controls.SetChildIndex(Me.tbPartnerGroup, 0)
        Me.Controls.SetChildIndex(Me.chbPartnerGroup, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDateRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents lblDocRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents chbDate As Telbebex.Controls.MICheckBox
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents lblReportType As Telbebex.Controls.MILabel
    Friend WithEvents chbOperation As Telbebex.Controls.MICheckBox
    Friend WithEvents lblOperation As Telbebex.Controls.MILabel
    Friend WithEvents chbPartner As Telbebex.Controls.MICheckBox
    Friend WithEvents tbPartner As Telbebex.Controls.MITextBox
    Friend WithEvents lblPartner As Telbebex.Controls.MILabel
    Friend WithEvents tbDocTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDocFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblDocNumber As Telbebex.Controls.MILabel
    Friend WithEvents tbDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblDate As Telbebex.Controls.MILabel
    Friend WithEvents lblDueDateRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents tbPayDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbPayDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblPayDate As Telbebex.Controls.MILabel
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents cmbObject As Telbebex.Controls.MIComboBox
    Friend WithEvents chbObject As Telbebex.Controls.MICheckBox
    Friend WithEvents cmbOperation As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbReportType As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents chbPartnerGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents tbPartnerGroup As Telbebex.Controls.MITextBox
    Friend WithEvents lblPartnerGroup As Telbebex.Controls.MILabel
End Class
