<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ObjectsReport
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
        Me.lblState = New Telbebex.Controls.MILabel()
        Me.tbObjectGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbObjectCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbObjectName = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbObjectPrintName = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblGroup = New Telbebex.Controls.MILabel()
        Me.chbGroup = New Telbebex.Controls.MICheckBox()
        Me.lblCode = New Telbebex.Controls.MILabel()
        Me.lblObject = New Telbebex.Controls.MILabel()
        Me.lblPrintName = New Telbebex.Controls.MILabel()
        Me.cbSort = New Telbebex.Controls.MIComboBox()
        Me.cbIsVeryUsed = New Telbebex.Controls.MIComboBox()
        Me.cbPriceGroup = New Telbebex.Controls.MIComboBox()
        Me.chbPriceGroup = New Telbebex.Controls.MICheckBox()
        Me.lblPriceGroup = New Telbebex.Controls.MILabel()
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
        Me.lblSort.Location = New System.Drawing.Point(6, 151)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(96, 18)
        Me.lblSort.TabIndex = 106
        Me.lblSort.Text = "Сортиране"
        '
        'chbIsVeryUsed
        '
        Me.chbIsVeryUsed.Checked = True
        Me.chbIsVeryUsed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbIsVeryUsed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbIsVeryUsed.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbIsVeryUsed.Location = New System.Drawing.Point(336, 125)
        Me.chbIsVeryUsed.Name = "chbIsVeryUsed"
        Me.chbIsVeryUsed.Size = New System.Drawing.Size(15, 21)
        Me.chbIsVeryUsed.TabIndex = 9
        '
        'lblState
        '
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblState.Location = New System.Drawing.Point(6, 127)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(96, 18)
        Me.lblState.TabIndex = 107
        Me.lblState.Text = "Състояние"
        '
        'tbObjectGroup
        '
        Me.tbObjectGroup.BrowseButton = True
        Me.tbObjectGroup.EnableEmpty = False
        Me.tbObjectGroup.IsOperational = False
        Me.tbObjectGroup.Location = New System.Drawing.Point(105, 78)
        Me.tbObjectGroup.Name = "tbObjectGroup"
        Me.tbObjectGroup.NumbersOnly = False
        Me.tbObjectGroup.Size = New System.Drawing.Size(228, 20)
        Me.tbObjectGroup.TabIndex = 3
        '
        'tbObjectCode
        '
        Me.tbObjectCode.BrowseButton = True
        Me.tbObjectCode.EnableEmpty = False
        Me.tbObjectCode.IsOperational = False
        Me.tbObjectCode.Location = New System.Drawing.Point(105, 54)
        Me.tbObjectCode.Name = "tbObjectCode"
        Me.tbObjectCode.NumbersOnly = False
        Me.tbObjectCode.Size = New System.Drawing.Size(246, 20)
        Me.tbObjectCode.TabIndex = 2
        '
        'tbObjectName
        '
        Me.tbObjectName.BrowseButton = True
        Me.tbObjectName.EnableEmpty = False
        Me.tbObjectName.IsOperational = False
        Me.tbObjectName.Location = New System.Drawing.Point(105, 6)
        Me.tbObjectName.Name = "tbObjectName"
        Me.tbObjectName.NumbersOnly = False
        Me.tbObjectName.Size = New System.Drawing.Size(246, 20)
        Me.tbObjectName.TabIndex = 0
        '
        'tbObjectPrintName
        '
        Me.tbObjectPrintName.BrowseButton = True
        Me.tbObjectPrintName.EnableEmpty = False
        Me.tbObjectPrintName.IsOperational = False
        Me.tbObjectPrintName.Location = New System.Drawing.Point(105, 30)
        Me.tbObjectPrintName.Name = "tbObjectPrintName"
        Me.tbObjectPrintName.NumbersOnly = False
        Me.tbObjectPrintName.Size = New System.Drawing.Size(246, 20)
        Me.tbObjectPrintName.TabIndex = 1
        '
        'lblGroup
        '
        Me.lblGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGroup.Location = New System.Drawing.Point(6, 80)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(96, 18)
        Me.lblGroup.TabIndex = 162
        Me.lblGroup.Text = "Група"
        '
        'chbGroup
        '
        Me.chbGroup.Checked = True
        Me.chbGroup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbGroup.Location = New System.Drawing.Point(336, 78)
        Me.chbGroup.Name = "chbGroup"
        Me.chbGroup.Size = New System.Drawing.Size(15, 20)
        Me.chbGroup.TabIndex = 7
        '
        'lblCode
        '
        Me.lblCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCode.Location = New System.Drawing.Point(6, 56)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(96, 18)
        Me.lblCode.TabIndex = 161
        Me.lblCode.Text = "Код"
        '
        'lblObject
        '
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObject.Location = New System.Drawing.Point(6, 8)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(96, 18)
        Me.lblObject.TabIndex = 160
        Me.lblObject.Text = "Обект"
        '
        'lblPrintName
        '
        Me.lblPrintName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrintName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrintName.Location = New System.Drawing.Point(6, 32)
        Me.lblPrintName.Name = "lblPrintName"
        Me.lblPrintName.Size = New System.Drawing.Size(96, 18)
        Me.lblPrintName.TabIndex = 163
        Me.lblPrintName.Text = "Име за печат"
        '
        'cbSort
        '
        Me.cbSort.BackColor = System.Drawing.SystemColors.Window
        Me.cbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSort.ItemHeight = 13
        Me.cbSort.Location = New System.Drawing.Point(105, 149)
        Me.cbSort.Name = "cbSort"
        Me.cbSort.Size = New System.Drawing.Size(246, 21)
        Me.cbSort.TabIndex = 6
        '
        'cbIsVeryUsed
        '
        Me.cbIsVeryUsed.BackColor = System.Drawing.SystemColors.Window
        Me.cbIsVeryUsed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIsVeryUsed.ItemHeight = 13
        Me.cbIsVeryUsed.Location = New System.Drawing.Point(105, 125)
        Me.cbIsVeryUsed.Name = "cbIsVeryUsed"
        Me.cbIsVeryUsed.Size = New System.Drawing.Size(228, 21)
        Me.cbIsVeryUsed.TabIndex = 5
        '
        'cbPriceGroup
        '
        Me.cbPriceGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cbPriceGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPriceGroup.ItemHeight = 13
        Me.cbPriceGroup.Location = New System.Drawing.Point(105, 101)
        Me.cbPriceGroup.Name = "cbPriceGroup"
        Me.cbPriceGroup.Size = New System.Drawing.Size(228, 21)
        Me.cbPriceGroup.TabIndex = 4
        '
        'chbPriceGroup
        '
        Me.chbPriceGroup.Checked = True
        Me.chbPriceGroup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbPriceGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbPriceGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbPriceGroup.Location = New System.Drawing.Point(336, 101)
        Me.chbPriceGroup.Name = "chbPriceGroup"
        Me.chbPriceGroup.Size = New System.Drawing.Size(15, 21)
        Me.chbPriceGroup.TabIndex = 8
        '
        'lblPriceGroup
        '
        Me.lblPriceGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPriceGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPriceGroup.Location = New System.Drawing.Point(6, 103)
        Me.lblPriceGroup.Name = "lblPriceGroup"
        Me.lblPriceGroup.Size = New System.Drawing.Size(96, 18)
        Me.lblPriceGroup.TabIndex = 166
        Me.lblPriceGroup.Text = "Ценова група"
        '
        'ObjectsReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(438, 181)
        Me.Controls.Add(Me.cbPriceGroup)
        Me.Controls.Add(Me.chbPriceGroup)
        Me.Controls.Add(Me.lblPriceGroup)
        Me.Controls.Add(Me.cbIsVeryUsed)
        Me.Controls.Add(Me.cbSort)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.chbIsVeryUsed)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.tbObjectGroup)
        Me.Controls.Add(Me.tbObjectCode)
        Me.Controls.Add(Me.tbObjectName)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.chbGroup)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.tbObjectPrintName)
        Me.Controls.Add(Me.lblPrintName)
        Me.Name = "ObjectsReport"
        Me.Controls.SetChildIndex(Me.lblPrintName, 0)
        Me.Controls.SetChildIndex(Me.tbObjectPrintName, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.lblCode, 0)
        Me.Controls.SetChildIndex(Me.chbGroup, 0)
        Me.Controls.SetChildIndex(Me.lblGroup, 0)
        Me.Controls.SetChildIndex(Me.tbObjectName, 0)
        Me.Controls.SetChildIndex(Me.tbObjectCode, 0)
        Me.Controls.SetChildIndex(Me.tbObjectGroup, 0)
        Me.Controls.SetChildIndex(Me.lblState, 0)
        Me.Controls.SetChildIndex(Me.chbIsVeryUsed, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.cbSort, 0)
        Me.Controls.SetChildIndex(Me.cbIsVeryUsed, 0)
        Me.Controls.SetChildIndex(Me.lblPriceGroup, 0)
        Me.Controls.SetChildIndex(Me.chbPriceGroup, 0)
        Me.Controls.SetChildIndex(Me.cbPriceGroup, 0)

        Telbebex.Resources.Dictionary.ApplyResources(CType(Me, System.Windows.Forms.Form))
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents chbIsVeryUsed As Telbebex.Controls.MICheckBox
    Friend WithEvents lblState As Telbebex.Controls.MILabel
    Friend WithEvents tbObjectGroup As Telbebex.Controls.MITextBox
    Friend WithEvents tbObjectCode As Telbebex.Controls.MITextBox
    Friend WithEvents tbObjectName As Telbebex.Controls.MITextBox
    Friend WithEvents tbObjectPrintName As Telbebex.Controls.MITextBox
    Friend WithEvents lblGroup As Telbebex.Controls.MILabel
    Friend WithEvents chbGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents lblCode As Telbebex.Controls.MILabel
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents lblPrintName As Telbebex.Controls.MILabel
    Friend WithEvents cbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents cbIsVeryUsed As Telbebex.Controls.MIComboBox
    Friend WithEvents cbPriceGroup As Telbebex.Controls.MIComboBox
    Friend WithEvents chbPriceGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents lblPriceGroup As Telbebex.Controls.MILabel
End Class
