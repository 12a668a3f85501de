<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdvancePaymentReport
    Inherits Telbebex.Reports.BaseClasses.StandartReportsFilterForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdvancePaymentReport))
        Me.lblDateRangeGlyph = New Telbebex.Controls.MILabel()
        Me.chbDate = New Telbebex.Controls.MICheckBox()
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDate = New Telbebex.Controls.MILabel()
        Me.tbPartner = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblPartner = New Telbebex.Controls.MILabel()
        Me.lblSort = New Telbebex.Controls.MILabel()
        Me.tbSum = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblSum = New Telbebex.Controls.MILabel()
        Me.cmbSort = New Telbebex.Controls.MIComboBox()
        Me.cmbSum = New Telbebex.Controls.MIComboBox()
        Me.lblDocRangeGlyph = New Telbebex.Controls.MILabel()
        Me.tbDocTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDocFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDocNumber = New Telbebex.Controls.MILabel()
        Me.chbAcct = New Telbebex.Controls.MICheckBox()
        Me.lblReportType = New Telbebex.Controls.MILabel()
        Me.cmbType = New Telbebex.Controls.MIComboBox()
        Me.lblObject = New Telbebex.Controls.MILabel()
        Me.cmbObject = New Telbebex.Controls.MIComboBox()
        Me.chbObject = New Telbebex.Controls.MICheckBox()
        Me.lblUser = New Telbebex.Controls.MILabel()
        Me.tbUser = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbUser = New Telbebex.Controls.MICheckBox()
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
        Me.lblDateRangeGlyph.Location = New System.Drawing.Point(208, 35)
        Me.lblDateRangeGlyph.Name = "lblDateRangeGlyph"
        Me.lblDateRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDateRangeGlyph.TabIndex = 436
        Me.lblDateRangeGlyph.Text = "--"
        '
        'chbDate
        '
        Me.chbDate.Checked = True
        Me.chbDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbDate.Location = New System.Drawing.Point(327, 33)
        Me.chbDate.Name = "chbDate"
        Me.chbDate.Size = New System.Drawing.Size(15, 18)
        Me.chbDate.TabIndex = 11
        Me.chbDate.UseVisualStyleBackColor = True
        '
        'tbDateTo
        '
        Me.tbDateTo.BrowseButton = True
        Me.tbDateTo.EnableEmpty = False
        Me.tbDateTo.IsOperational = False
        Me.tbDateTo.Location = New System.Drawing.Point(220, 32)
        Me.tbDateTo.Name = "tbDateTo"
        Me.tbDateTo.NumbersOnly = False
        Me.tbDateTo.Size = New System.Drawing.Size(101, 20)
        Me.tbDateTo.TabIndex = 4
        Me.tbDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDateFrom
        '
        Me.tbDateFrom.BrowseButton = True
        Me.tbDateFrom.EnableEmpty = False
        Me.tbDateFrom.IsOperational = False
        Me.tbDateFrom.Location = New System.Drawing.Point(105, 32)
        Me.tbDateFrom.Name = "tbDateFrom"
        Me.tbDateFrom.NumbersOnly = False
        Me.tbDateFrom.Size = New System.Drawing.Size(101, 20)
        Me.tbDateFrom.TabIndex = 3
        Me.tbDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDate.Location = New System.Drawing.Point(3, 35)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(89, 13)
        Me.lblDate.TabIndex = 435
        Me.lblDate.Text = "Дата"
        '
        'tbPartner
        '
        Me.tbPartner.BrowseButton = True
        Me.tbPartner.EnableEmpty = True
        Me.tbPartner.IsOperational = False
        Me.tbPartner.Location = New System.Drawing.Point(105, 58)
        Me.tbPartner.Name = "tbPartner"
        Me.tbPartner.NumbersOnly = False
        Me.tbPartner.Size = New System.Drawing.Size(237, 20)
        Me.tbPartner.TabIndex = 5
        '
        'lblPartner
        '
        Me.lblPartner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPartner.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPartner.Location = New System.Drawing.Point(3, 61)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(89, 13)
        Me.lblPartner.TabIndex = 439
        Me.lblPartner.Text = "Партньор"
        '
        'lblSort
        '
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSort.Location = New System.Drawing.Point(4, 185)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(89, 13)
        Me.lblSort.TabIndex = 441
        Me.lblSort.Text = "Сортиране"
        '
        'tbSum
        '
        Me.tbSum.BrowseButton = False
        Me.tbSum.EnableEmpty = True
        Me.tbSum.IsOperational = False
        Me.tbSum.Location = New System.Drawing.Point(196, 131)
        Me.tbSum.Name = "tbSum"
        Me.tbSum.NumbersOnly = True
        Me.tbSum.Size = New System.Drawing.Size(146, 20)
        Me.tbSum.TabIndex = 9
        '
        'lblSum
        '
        Me.lblSum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSum.Location = New System.Drawing.Point(4, 134)
        Me.lblSum.Name = "lblSum"
        Me.lblSum.Size = New System.Drawing.Size(91, 13)
        Me.lblSum.TabIndex = 444
        Me.lblSum.Text = "Сума"
        '
        'cmbSort
        '
        Me.cmbSort.DataSource = Nothing
        Me.cmbSort.DisplayMember = ""
        Me.cmbSort.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.IntegralHeight = True
        Me.cmbSort.ItemHeight = 15
        Me.cmbSort.Location = New System.Drawing.Point(105, 182)
        Me.cmbSort.MaxDropDownItems = 8
        Me.cmbSort.MaxLength = 0
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.SelectedIndex = -1
        Me.cmbSort.SelectedItem = Nothing
        Me.cmbSort.SelectedValue = Nothing
        Me.cmbSort.Size = New System.Drawing.Size(237, 19)
        Me.cmbSort.TabIndex = 11
        Me.cmbSort.ValueMember = ""
        '
        'cmbSum
        '
        Me.cmbSum.DataSource = Nothing
        Me.cmbSum.DisplayMember = ""
        Me.cmbSum.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbSum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSum.IntegralHeight = True
        Me.cmbSum.ItemHeight = 15
        Me.cmbSum.Location = New System.Drawing.Point(105, 131)
        Me.cmbSum.MaxDropDownItems = 8
        Me.cmbSum.MaxLength = 0
        Me.cmbSum.Name = "cmbSum"
        Me.cmbSum.SelectedIndex = -1
        Me.cmbSum.SelectedItem = Nothing
        Me.cmbSum.SelectedValue = Nothing
        Me.cmbSum.Size = New System.Drawing.Size(88, 19)
        Me.cmbSum.TabIndex = 8
        Me.cmbSum.ValueMember = ""
        '
        'lblDocRangeGlyph
        '
        Me.lblDocRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDocRangeGlyph.Location = New System.Drawing.Point(208, 9)
        Me.lblDocRangeGlyph.Name = "lblDocRangeGlyph"
        Me.lblDocRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDocRangeGlyph.TabIndex = 451
        Me.lblDocRangeGlyph.Text = "--"
        '
        'tbDocTo
        '
        Me.tbDocTo.BrowseButton = False
        Me.tbDocTo.EnableEmpty = True
        Me.tbDocTo.IsOperational = False
        Me.tbDocTo.Location = New System.Drawing.Point(220, 6)
        Me.tbDocTo.Name = "tbDocTo"
        Me.tbDocTo.NumbersOnly = True
        Me.tbDocTo.Size = New System.Drawing.Size(101, 20)
        Me.tbDocTo.TabIndex = 2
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
        Me.tbDocFrom.Size = New System.Drawing.Size(101, 20)
        Me.tbDocFrom.TabIndex = 1
        Me.tbDocFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDocNumber
        '
        Me.lblDocNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDocNumber.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDocNumber.Location = New System.Drawing.Point(3, 9)
        Me.lblDocNumber.Name = "lblDocNumber"
        Me.lblDocNumber.Size = New System.Drawing.Size(89, 13)
        Me.lblDocNumber.TabIndex = 450
        Me.lblDocNumber.Text = "Документ №"
        '
        'chbAcct
        '
        Me.chbAcct.Checked = True
        Me.chbAcct.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbAcct.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbAcct.Location = New System.Drawing.Point(327, 9)
        Me.chbAcct.Name = "chbAcct"
        Me.chbAcct.Size = New System.Drawing.Size(15, 18)
        Me.chbAcct.TabIndex = 12
        Me.chbAcct.Text = "NOT TRANSLATED"
        Me.chbAcct.UseVisualStyleBackColor = True
        '
        'lblReportType
        '
        Me.lblReportType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReportType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblReportType.Location = New System.Drawing.Point(4, 159)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(96, 13)
        Me.lblReportType.TabIndex = 453
        Me.lblReportType.Text = "Тип справка"
        '
        'cmbType
        '
        Me.cmbType.DataSource = Nothing
        Me.cmbType.DisplayMember = ""
        Me.cmbType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.IntegralHeight = True
        Me.cmbType.ItemHeight = 15
        Me.cmbType.Location = New System.Drawing.Point(105, 156)
        Me.cmbType.MaxDropDownItems = 8
        Me.cmbType.MaxLength = 0
        Me.cmbType.Name = "cmbType"
        Me.cmbType.SelectedIndex = -1
        Me.cmbType.SelectedItem = Nothing
        Me.cmbType.SelectedValue = Nothing
        Me.cmbType.Size = New System.Drawing.Size(237, 19)
        Me.cmbType.TabIndex = 10
        Me.cmbType.ValueMember = ""
        '
        'lblObject
        '
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObject.Location = New System.Drawing.Point(3, 87)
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
        Me.cmbObject.Location = New System.Drawing.Point(105, 84)
        Me.cmbObject.MaxDropDownItems = 8
        Me.cmbObject.MaxLength = 0
        Me.cmbObject.Name = "cmbObject"
        Me.cmbObject.SelectedIndex = -1
        Me.cmbObject.SelectedItem = Nothing
        Me.cmbObject.SelectedValue = Nothing
        Me.cmbObject.Size = New System.Drawing.Size(219, 19)
        Me.cmbObject.TabIndex = 6
        Me.cmbObject.ValueMember = ""
        '
        'chbObject
        '
        Me.chbObject.Location = New System.Drawing.Point(327, 84)
        Me.chbObject.Name = "chbObject"
        Me.chbObject.Size = New System.Drawing.Size(15, 18)
        Me.chbObject.TabIndex = 13
        '
        'lblUser
        '
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUser.Location = New System.Drawing.Point(3, 110)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(89, 13)
        Me.lblUser.TabIndex = 435
        Me.lblUser.Text = "Потребител"
        '
        'tbUser
        '
        Me.tbUser.BrowseButton = True
        Me.tbUser.EnableEmpty = True
        Me.tbUser.IsOperational = False
        Me.tbUser.Location = New System.Drawing.Point(105, 107)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.NumbersOnly = False
        Me.tbUser.Size = New System.Drawing.Size(219, 20)
        Me.tbUser.TabIndex = 7
        '
        'chbUser
        '
        Me.chbUser.Location = New System.Drawing.Point(327, 107)
        Me.chbUser.Name = "chbUser"
        Me.chbUser.Size = New System.Drawing.Size(15, 18)
        Me.chbUser.TabIndex = 14
        '
        'AdvancePaymentReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(430, 214)
        Me.Controls.Add(Me.cmbType)
        Me.Controls.Add(Me.lblReportType)
        Me.Controls.Add(Me.chbAcct)
        Me.Controls.Add(Me.lblDocRangeGlyph)
        Me.Controls.Add(Me.tbDocTo)
        Me.Controls.Add(Me.tbDocFrom)
        Me.Controls.Add(Me.lblDocNumber)
        Me.Controls.Add(Me.cmbSum)
        Me.Controls.Add(Me.cmbSort)
        Me.Controls.Add(Me.tbSum)
        Me.Controls.Add(Me.lblSum)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.tbPartner)
        Me.Controls.Add(Me.lblPartner)
        Me.Controls.Add(Me.lblDateRangeGlyph)
        Me.Controls.Add(Me.chbDate)
        Me.Controls.Add(Me.tbDateTo)
        Me.Controls.Add(Me.tbDateFrom)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.cmbObject)
        Me.Controls.Add(Me.chbObject)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.tbUser)
        Me.Controls.Add(Me.chbUser)
        Me.Name = "AdvancePaymentReport"
        Me.Controls.SetChildIndex(Me.chbUser, 0)
        Me.Controls.SetChildIndex(Me.tbUser, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.chbObject, 0)
        Me.Controls.SetChildIndex(Me.cmbObject, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.tbDateFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDateTo, 0)
        Me.Controls.SetChildIndex(Me.chbDate, 0)
        Me.Controls.SetChildIndex(Me.lblDateRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.lblPartner, 0)
        Me.Controls.SetChildIndex(Me.tbPartner, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.lblSum, 0)
        Me.Controls.SetChildIndex(Me.tbSum, 0)
        Me.Controls.SetChildIndex(Me.cmbSort, 0)
        Me.Controls.SetChildIndex(Me.cmbSum, 0)
        Me.Controls.SetChildIndex(Me.lblDocNumber, 0)
        Me.Controls.SetChildIndex(Me.tbDocFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDocTo, 0)
        Me.Controls.SetChildIndex(Me.lblDocRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.chbAcct, 0)
        Me.Controls.SetChildIndex(Me.lblReportType, 0)
        Me.Controls.SetChildIndex(Me.cmbType, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDateRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents chbDate As Telbebex.Controls.MICheckBox
    Friend WithEvents tbDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblDate As Telbebex.Controls.MILabel
    Friend WithEvents tbPartner As Telbebex.Controls.MITextBox
    Friend WithEvents lblPartner As Telbebex.Controls.MILabel
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents tbSum As Telbebex.Controls.MITextBox
    Friend WithEvents lblSum As Telbebex.Controls.MILabel
    Friend WithEvents cmbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbSum As Telbebex.Controls.MIComboBox
    Friend WithEvents lblDocRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents tbDocTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDocFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblDocNumber As Telbebex.Controls.MILabel
    Friend WithEvents chbAcct As Telbebex.Controls.MICheckBox
    Friend WithEvents lblReportType As Telbebex.Controls.MILabel
    Friend WithEvents cmbType As Telbebex.Controls.MIComboBox
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents cmbObject As Telbebex.Controls.MIComboBox
    Friend WithEvents chbObject As Telbebex.Controls.MICheckBox
    Friend WithEvents lblUser As Telbebex.Controls.MILabel
    Friend WithEvents tbUser As Telbebex.Controls.MITextBox
    Friend WithEvents chbUser As Telbebex.Controls.MICheckBox
End Class
