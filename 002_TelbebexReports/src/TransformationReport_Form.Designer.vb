<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class TransformationReport_Form
    Inherits BaseClasses.StandartReportsFilterForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TransformationReport_Form))
        Me.tbDocRootFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDocRootTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDocRoot = New Telbebex.Controls.MILabel()
        Me.lblDocRangeGlyph = New Telbebex.Controls.MILabel()
        Me.cmbOperationRoot = New Telbebex.Controls.MIComboBox()
        Me.lblOperationRoot = New Telbebex.Controls.MILabel()
        Me.tbDocFromFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDateRangeGlyph = New Telbebex.Controls.MILabel()
        Me.tbDocFromTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDocFrom = New Telbebex.Controls.MILabel()
        Me.cmbOperationFrom = New Telbebex.Controls.MIComboBox()
        Me.lblOperationFrom = New Telbebex.Controls.MILabel()
        Me.lblDocTo = New Telbebex.Controls.MILabel()
        Me.tbDocToTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDocToFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblInvoiceRangeGlyph = New Telbebex.Controls.MILabel()
        Me.cmbOperationTo = New Telbebex.Controls.MIComboBox()
        Me.lblOperationTo = New Telbebex.Controls.MILabel()
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnClear.Text = "Izchistvane"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnCancel.Text = "Otkaz"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'tbDocRootFrom
        '
        Me.tbDocRootFrom.BrowseButton = False
        Me.tbDocRootFrom.EnableEmpty = True
        Me.tbDocRootFrom.IsOperational = False
        Me.tbDocRootFrom.Location = New System.Drawing.Point(105, 6)
        Me.tbDocRootFrom.Name = "tbDocRootFrom"
        Me.tbDocRootFrom.NumbersOnly = True
        Me.tbDocRootFrom.Size = New System.Drawing.Size(112, 20)
        Me.tbDocRootFrom.TabIndex = 0
        Me.tbDocRootFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDocRootTo
        '
        Me.tbDocRootTo.BrowseButton = False
        Me.tbDocRootTo.EnableEmpty = True
        Me.tbDocRootTo.IsOperational = False
        Me.tbDocRootTo.Location = New System.Drawing.Point(230, 6)
        Me.tbDocRootTo.Name = "tbDocRootTo"
        Me.tbDocRootTo.NumbersOnly = True
        Me.tbDocRootTo.Size = New System.Drawing.Size(112, 20)
        Me.tbDocRootTo.TabIndex = 1
        Me.tbDocRootTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDocRoot
        '
        Me.lblDocRoot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDocRoot.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.lblDocRoot.Location = New System.Drawing.Point(3, 6)
        Me.lblDocRoot.Name = "lblDocRoot"
        Me.lblDocRoot.Size = New System.Drawing.Size(100, 26)
        Me.lblDocRoot.TabIndex = 108
        Me.lblDocRoot.Text = "Док. източник"
        '
        'lblDocRangeGlyph
        '
        Me.lblDocRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.lblDocRangeGlyph.Location = New System.Drawing.Point(218, 9)
        Me.lblDocRangeGlyph.Name = "lblDocRangeGlyph"
        Me.lblDocRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDocRangeGlyph.TabIndex = 411
        Me.lblDocRangeGlyph.Text = "--"
        '
        'cmbOperationRoot
        '
        Me.cmbOperationRoot.DataSource = Nothing
        Me.cmbOperationRoot.DisplayMember = ""
        Me.cmbOperationRoot.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbOperationRoot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOperationRoot.IntegralHeight = True
        Me.cmbOperationRoot.ItemHeight = 15
        Me.cmbOperationRoot.Location = New System.Drawing.Point(105, 30)
        Me.cmbOperationRoot.MaxDropDownItems = 8
        Me.cmbOperationRoot.MaxLength = 0
        Me.cmbOperationRoot.Name = "cmbOperationRoot"
        Me.cmbOperationRoot.SelectedIndex = -1
        Me.cmbOperationRoot.SelectedItem = Nothing
        Me.cmbOperationRoot.SelectedValue = Nothing
        Me.cmbOperationRoot.Size = New System.Drawing.Size(237, 19)
        Me.cmbOperationRoot.TabIndex = 2
        Me.cmbOperationRoot.ValueMember = ""
        '
        'lblOperationRoot
        '
        Me.lblOperationRoot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOperationRoot.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.lblOperationRoot.Location = New System.Drawing.Point(3, 33)
        Me.lblOperationRoot.Name = "lblOperationRoot"
        Me.lblOperationRoot.Size = New System.Drawing.Size(100, 13)
        Me.lblOperationRoot.TabIndex = 413
        Me.lblOperationRoot.Text = "Oper. iztochnik"
        '
        'tbDocFromFrom
        '
        Me.tbDocFromFrom.BrowseButton = False
        Me.tbDocFromFrom.EnableEmpty = True
        Me.tbDocFromFrom.IsOperational = False
        Me.tbDocFromFrom.Location = New System.Drawing.Point(105, 53)
        Me.tbDocFromFrom.Name = "tbDocFromFrom"
        Me.tbDocFromFrom.NumbersOnly = True
        Me.tbDocFromFrom.Size = New System.Drawing.Size(112, 20)
        Me.tbDocFromFrom.TabIndex = 3
        Me.tbDocFromFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDateRangeGlyph
        '
        Me.lblDateRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.lblDateRangeGlyph.Location = New System.Drawing.Point(218, 56)
        Me.lblDateRangeGlyph.Name = "lblDateRangeGlyph"
        Me.lblDateRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblDateRangeGlyph.TabIndex = 415
        Me.lblDateRangeGlyph.Text = "--"
        '
        'tbDocFromTo
        '
        Me.tbDocFromTo.BrowseButton = False
        Me.tbDocFromTo.EnableEmpty = True
        Me.tbDocFromTo.IsOperational = False
        Me.tbDocFromTo.Location = New System.Drawing.Point(230, 53)
        Me.tbDocFromTo.Name = "tbDocFromTo"
        Me.tbDocFromTo.NumbersOnly = True
        Me.tbDocFromTo.Size = New System.Drawing.Size(112, 20)
        Me.tbDocFromTo.TabIndex = 4
        Me.tbDocFromTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDocFrom
        '
        Me.lblDocFrom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDocFrom.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.lblDocFrom.Location = New System.Drawing.Point(3, 52)
        Me.lblDocFrom.Name = "lblDocFrom"
        Me.lblDocFrom.Size = New System.Drawing.Size(100, 26)
        Me.lblDocFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDocFrom.Text = "От документ №"
        '
        'cmbOperationFrom
        '
        Me.cmbOperationFrom.DataSource = Nothing
        Me.cmbOperationFrom.DisplayMember = ""
        Me.cmbOperationFrom.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbOperationFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOperationFrom.IntegralHeight = True
        Me.cmbOperationFrom.ItemHeight = 15
        Me.cmbOperationFrom.Location = New System.Drawing.Point(105, 77)
        Me.cmbOperationFrom.MaxDropDownItems = 8
        Me.cmbOperationFrom.MaxLength = 0
        Me.cmbOperationFrom.Name = "cmbOperationFrom"
        Me.cmbOperationFrom.SelectedIndex = -1
        Me.cmbOperationFrom.SelectedItem = Nothing
        Me.cmbOperationFrom.SelectedValue = Nothing
        Me.cmbOperationFrom.Size = New System.Drawing.Size(237, 19)
        Me.cmbOperationFrom.TabIndex = 5
        Me.cmbOperationFrom.ValueMember = ""
        '
        'lblOperationFrom
        '
        Me.lblOperationFrom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOperationFrom.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.lblOperationFrom.Location = New System.Drawing.Point(3, 82)
        Me.lblOperationFrom.Name = "lblOperationFrom"
        Me.lblOperationFrom.Size = New System.Drawing.Size(100, 13)
        Me.lblOperationFrom.TabIndex = 419
        Me.lblOperationFrom.Text = "Ot operatsiya"
        '
        'lblDocTo
        '
        Me.lblDocTo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDocTo.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.lblDocTo.Location = New System.Drawing.Point(3, 107)
        Me.lblDocTo.Name = "lblDocTo"
        Me.lblDocTo.Size = New System.Drawing.Size(100, 13)
        Me.lblDocTo.TabIndex = 422
        Me.lblDocTo.Text = "Kam dokument №"
        '
        'tbDocToTo
        '
        Me.tbDocToTo.BrowseButton = False
        Me.tbDocToTo.EnableEmpty = True
        Me.tbDocToTo.IsOperational = False
        Me.tbDocToTo.Location = New System.Drawing.Point(230, 100)
        Me.tbDocToTo.Name = "tbDocToTo"
        Me.tbDocToTo.NumbersOnly = True
        Me.tbDocToTo.Size = New System.Drawing.Size(112, 20)
        Me.tbDocToTo.TabIndex = 7
        Me.tbDocToTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbDocToFrom
        '
        Me.tbDocToFrom.BrowseButton = False
        Me.tbDocToFrom.EnableEmpty = True
        Me.tbDocToFrom.IsOperational = False
        Me.tbDocToFrom.Location = New System.Drawing.Point(105, 100)
        Me.tbDocToFrom.Name = "tbDocToFrom"
        Me.tbDocToFrom.NumbersOnly = True
        Me.tbDocToFrom.Size = New System.Drawing.Size(112, 20)
        Me.tbDocToFrom.TabIndex = 6
        Me.tbDocToFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblInvoiceRangeGlyph
        '
        Me.lblInvoiceRangeGlyph.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.lblInvoiceRangeGlyph.Location = New System.Drawing.Point(218, 103)
        Me.lblInvoiceRangeGlyph.Name = "lblInvoiceRangeGlyph"
        Me.lblInvoiceRangeGlyph.Size = New System.Drawing.Size(12, 15)
        Me.lblInvoiceRangeGlyph.TabIndex = 423
        Me.lblInvoiceRangeGlyph.Text = "--"
        '
        'cmbOperationTo
        '
        Me.cmbOperationTo.DataSource = Nothing
        Me.cmbOperationTo.DisplayMember = ""
        Me.cmbOperationTo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbOperationTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOperationTo.IntegralHeight = True
        Me.cmbOperationTo.ItemHeight = 15
        Me.cmbOperationTo.Location = New System.Drawing.Point(105, 126)
        Me.cmbOperationTo.MaxDropDownItems = 8
        Me.cmbOperationTo.MaxLength = 0
        Me.cmbOperationTo.Name = "cmbOperationTo"
        Me.cmbOperationTo.SelectedIndex = -1
        Me.cmbOperationTo.SelectedItem = Nothing
        Me.cmbOperationTo.SelectedValue = Nothing
        Me.cmbOperationTo.Size = New System.Drawing.Size(237, 21)
        Me.cmbOperationTo.TabIndex = 8
        Me.cmbOperationTo.ValueMember = ""
        '
        'lblOperationTo
        '
        Me.lblOperationTo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOperationTo.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.lblOperationTo.Location = New System.Drawing.Point(3, 130)
        Me.lblOperationTo.Name = "lblOperationTo"
        Me.lblOperationTo.Size = New System.Drawing.Size(100, 13)
        Me.lblOperationTo.TabIndex = 425
        Me.lblOperationTo.Text = "Kam operatsiya"
        '
        'TransformationReport_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 155)
        Me.Controls.Add(Me.lblOperationTo)
        Me.Controls.Add(Me.cmbOperationTo)
        Me.Controls.Add(Me.lblInvoiceRangeGlyph)
        Me.Controls.Add(Me.lblDocTo)
        Me.Controls.Add(Me.tbDocToTo)
        Me.Controls.Add(Me.tbDocToFrom)
        Me.Controls.Add(Me.lblOperationFrom)
        Me.Controls.Add(Me.cmbOperationFrom)
        Me.Controls.Add(Me.lblDocFrom)
        Me.Controls.Add(Me.tbDocFromTo)
        Me.Controls.Add(Me.lblDateRangeGlyph)
        Me.Controls.Add(Me.tbDocFromFrom)
        Me.Controls.Add(Me.lblOperationRoot)
        Me.Controls.Add(Me.cmbOperationRoot)
        Me.Controls.Add(Me.lblDocRangeGlyph)
        Me.Controls.Add(Me.lblDocRoot)
        Me.Controls.Add(Me.tbDocRootTo)
        Me.Controls.Add(Me.tbDocRootFrom)
        Me.Name = "TransformationReport_Form"
        Me.Text = "no caption"
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.tbDocRootFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDocRootTo, 0)
        Me.Controls.SetChildIndex(Me.lblDocRoot, 0)
        Me.Controls.SetChildIndex(Me.lblDocRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.cmbOperationRoot, 0)
        Me.Controls.SetChildIndex(Me.lblOperationRoot, 0)
        Me.Controls.SetChildIndex(Me.tbDocFromFrom, 0)
        Me.Controls.SetChildIndex(Me.lblDateRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.tbDocFromTo, 0)
        Me.Controls.SetChildIndex(Me.lblDocFrom, 0)
        Me.Controls.SetChildIndex(Me.cmbOperationFrom, 0)
        Me.Controls.SetChildIndex(Me.lblOperationFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDocToFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDocToTo, 0)
        Me.Controls.SetChildIndex(Me.lblDocTo, 0)
        Me.Controls.SetChildIndex(Me.lblInvoiceRangeGlyph, 0)
        Me.Controls.SetChildIndex(Me.cmbOperationTo, 0)
        Me.Controls.SetChildIndex(Me.lblOperationTo, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbDocRootFrom As Telbebex.Controls.MITextBox
    Friend WithEvents tbDocRootTo As Telbebex.Controls.MITextBox
    Friend WithEvents lblDocRoot As Telbebex.Controls.MILabel
    Friend WithEvents lblDocRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents cmbOperationRoot As Telbebex.Controls.MIComboBox
    Friend WithEvents lblOperationRoot As Telbebex.Controls.MILabel
    Friend WithEvents tbDocFromFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblDateRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents tbDocFromTo As Telbebex.Controls.MITextBox
    Friend WithEvents lblDocFrom As Telbebex.Controls.MILabel
    Friend WithEvents cmbOperationFrom As Telbebex.Controls.MIComboBox
    Friend WithEvents lblOperationFrom As Telbebex.Controls.MILabel
    Friend WithEvents lblDocTo As Telbebex.Controls.MILabel
    Friend WithEvents tbDocToTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDocToFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblInvoiceRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents cmbOperationTo As New Telbebex.Controls.MIComboBox()
    Friend WithEvents lblOperationTo As Telbebex.Controls.MILabel
End Class
