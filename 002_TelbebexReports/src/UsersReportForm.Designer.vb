<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UsersReport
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
        Me.tbUserGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbUserCode = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbUserName = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbUserPrintName = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblGroup = New Telbebex.Controls.MILabel()
        Me.lblUserLevel = New Telbebex.Controls.MILabel()
        Me.chbLevel = New Telbebex.Controls.MICheckBox()
        Me.chbGroup = New Telbebex.Controls.MICheckBox()
        Me.lblCode = New Telbebex.Controls.MILabel()
        Me.lblUser = New Telbebex.Controls.MILabel()
        Me.lblPrintName = New Telbebex.Controls.MILabel()
        Me.cbIsVeryUsed = New Telbebex.Controls.MIComboBox()
        Me.cbLevel = New Telbebex.Controls.MIComboBox()
        Me.cbSort = New Telbebex.Controls.MIComboBox()
        Me.lblCardNo = New Telbebex.Controls.MILabel()
        Me.tbCardNo = New Telbebex.Controls.MITextBox(Me.components)
        Me.chbCardNo = New Telbebex.Controls.MICheckBox()
        Me.cbObject = New Telbebex.Controls.MIComboBox()
        Me.lblObject = New Telbebex.Controls.MILabel()
        Me.chbObject = New Telbebex.Controls.MICheckBox()
        Me.cbCompany = New Telbebex.Controls.MIComboBox()
        Me.lblRegObject = New Telbebex.Controls.MILabel()
        Me.chbCompany = New Telbebex.Controls.MICheckBox()
        Me.lblCompany = New Telbebex.Controls.MILabel()
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(354, 66)
        Me.btnClear.Text = "Изчистване"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(354, 36)
        Me.btnCancel.Text = "Отказ"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(354, 6)
        Me.btnOK.Text = "ОК"
        '
        'lblSort
        '
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSort.Location = New System.Drawing.Point(3, 222)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(96, 16)
        Me.lblSort.TabIndex = 170
        Me.lblSort.Text = "Сортиране"
        '
        'chbIsVeryUsed
        '
        Me.chbIsVeryUsed.Checked = True
        Me.chbIsVeryUsed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbIsVeryUsed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbIsVeryUsed.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbIsVeryUsed.Location = New System.Drawing.Point(333, 126)
        Me.chbIsVeryUsed.Name = "chbIsVeryUsed"
        Me.chbIsVeryUsed.Size = New System.Drawing.Size(15, 21)
        Me.chbIsVeryUsed.TabIndex = 13
        '
        'lblState
        '
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblState.Location = New System.Drawing.Point(3, 126)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(96, 16)
        Me.lblState.TabIndex = 169
        Me.lblState.Text = "Състояние"
        '
        'tbUserGroup
        '
        Me.tbUserGroup.BrowseButton = True
        Me.tbUserGroup.EnableEmpty = False
        Me.tbUserGroup.IsOperational = False
        Me.tbUserGroup.Location = New System.Drawing.Point(105, 78)
        Me.tbUserGroup.Name = "tbUserGroup"
        Me.tbUserGroup.NumbersOnly = False
        Me.tbUserGroup.Size = New System.Drawing.Size(225, 20)
        Me.tbUserGroup.TabIndex = 3
        '
        'tbUserCode
        '
        Me.tbUserCode.BrowseButton = True
        Me.tbUserCode.EnableEmpty = False
        Me.tbUserCode.IsOperational = False
        Me.tbUserCode.Location = New System.Drawing.Point(105, 54)
        Me.tbUserCode.Name = "tbUserCode"
        Me.tbUserCode.NumbersOnly = False
        Me.tbUserCode.Size = New System.Drawing.Size(243, 20)
        Me.tbUserCode.TabIndex = 2
        '
        'tbUserName
        '
        Me.tbUserName.BrowseButton = True
        Me.tbUserName.EnableEmpty = False
        Me.tbUserName.IsOperational = False
        Me.tbUserName.Location = New System.Drawing.Point(105, 6)
        Me.tbUserName.Name = "tbUserName"
        Me.tbUserName.NumbersOnly = False
        Me.tbUserName.Size = New System.Drawing.Size(243, 20)
        Me.tbUserName.TabIndex = 0
        '
        'tbUserPrintName
        '
        Me.tbUserPrintName.BrowseButton = True
        Me.tbUserPrintName.EnableEmpty = False
        Me.tbUserPrintName.IsOperational = False
        Me.tbUserPrintName.Location = New System.Drawing.Point(105, 30)
        Me.tbUserPrintName.Name = "tbUserPrintName"
        Me.tbUserPrintName.NumbersOnly = False
        Me.tbUserPrintName.Size = New System.Drawing.Size(243, 20)
        Me.tbUserPrintName.TabIndex = 1
        '
        'lblGroup
        '
        Me.lblGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGroup.Location = New System.Drawing.Point(3, 78)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(96, 16)
        Me.lblGroup.TabIndex = 168
        Me.lblGroup.Text = "Група"
        '
        'lblUserLevel
        '
        Me.lblUserLevel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUserLevel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUserLevel.Location = New System.Drawing.Point(3, 142)
        Me.lblUserLevel.Name = "lblUserLevel"
        Me.lblUserLevel.Size = New System.Drawing.Size(96, 28)
        Me.lblUserLevel.TabIndex = 171
        Me.lblUserLevel.Text = "Ниво на достъп"
        Me.lblUserLevel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chbLevel
        '
        Me.chbLevel.Checked = True
        Me.chbLevel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbLevel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbLevel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbLevel.Location = New System.Drawing.Point(333, 150)
        Me.chbLevel.Name = "chbLevel"
        Me.chbLevel.Size = New System.Drawing.Size(15, 21)
        Me.chbLevel.TabIndex = 12
        '
        'chbGroup
        '
        Me.chbGroup.Checked = True
        Me.chbGroup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbGroup.Location = New System.Drawing.Point(333, 78)
        Me.chbGroup.Name = "chbGroup"
        Me.chbGroup.Size = New System.Drawing.Size(15, 20)
        Me.chbGroup.TabIndex = 10
        '
        'lblCode
        '
        Me.lblCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCode.Location = New System.Drawing.Point(3, 54)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(96, 16)
        Me.lblCode.TabIndex = 166
        Me.lblCode.Text = "Код"
        '
        'lblUser
        '
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUser.Location = New System.Drawing.Point(3, 6)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(96, 16)
        Me.lblUser.TabIndex = 165
        Me.lblUser.Text = "Потребител"
        '
        'lblPrintName
        '
        Me.lblPrintName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrintName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrintName.Location = New System.Drawing.Point(3, 30)
        Me.lblPrintName.Name = "lblPrintName"
        Me.lblPrintName.Size = New System.Drawing.Size(100, 23)
        Me.lblPrintName.TabIndex = 172
        Me.lblPrintName.Text = "Име за печат"
        '
        'cbIsVeryUsed
        '
        Me.cbIsVeryUsed.BackColor = System.Drawing.SystemColors.Window
        Me.cbIsVeryUsed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIsVeryUsed.ItemHeight = 13
        Me.cbIsVeryUsed.Location = New System.Drawing.Point(105, 126)
        Me.cbIsVeryUsed.Name = "cbIsVeryUsed"
        Me.cbIsVeryUsed.Size = New System.Drawing.Size(225, 21)
        Me.cbIsVeryUsed.TabIndex = 5
        '
        'cbLevel
        '
        Me.cbLevel.BackColor = System.Drawing.SystemColors.Window
        Me.cbLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLevel.ItemHeight = 13
        Me.cbLevel.Location = New System.Drawing.Point(105, 150)
        Me.cbLevel.Name = "cbLevel"
        Me.cbLevel.Size = New System.Drawing.Size(225, 21)
        Me.cbLevel.TabIndex = 6
        '
        'cbSort
        '
        Me.cbSort.BackColor = System.Drawing.SystemColors.Window
        Me.cbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSort.ItemHeight = 13
        Me.cbSort.Location = New System.Drawing.Point(105, 222)
        Me.cbSort.Name = "cbSort"
        Me.cbSort.Size = New System.Drawing.Size(243, 21)
        Me.cbSort.TabIndex = 9
        '
        'lblCardNo
        '
        Me.lblCardNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCardNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCardNo.Location = New System.Drawing.Point(3, 102)
        Me.lblCardNo.Name = "lblCardNo"
        Me.lblCardNo.Size = New System.Drawing.Size(98, 14)
        Me.lblCardNo.TabIndex = 171
        Me.lblCardNo.Text = "Карта №"
        Me.lblCardNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbCardNo
        '
        Me.tbCardNo.BrowseButton = False
        Me.tbCardNo.EnableEmpty = False
        Me.tbCardNo.IsOperational = False
        Me.tbCardNo.Location = New System.Drawing.Point(105, 102)
        Me.tbCardNo.Name = "tbCardNo"
        Me.tbCardNo.NumbersOnly = False
        Me.tbCardNo.Size = New System.Drawing.Size(225, 20)
        Me.tbCardNo.TabIndex = 4
        '
        'chbCardNo
        '
        Me.chbCardNo.Checked = True
        Me.chbCardNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbCardNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbCardNo.Location = New System.Drawing.Point(333, 102)
        Me.chbCardNo.Name = "chbCardNo"
        Me.chbCardNo.Size = New System.Drawing.Size(15, 21)
        Me.chbCardNo.TabIndex = 11
        '
        'cbObject
        '
        Me.cbObject.BackColor = System.Drawing.SystemColors.Window
        Me.cbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbObject.ItemHeight = 13
        Me.cbObject.Location = New System.Drawing.Point(105, 174)
        Me.cbObject.Name = "cbObject"
        Me.cbObject.Size = New System.Drawing.Size(225, 21)
        Me.cbObject.TabIndex = 7
        '
        'lblObject
        '
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObject.Location = New System.Drawing.Point(3, 174)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(96, 16)
        Me.lblObject.TabIndex = 175
        Me.lblObject.Text = "Обект"
        '
        'chbObject
        '
        Me.chbObject.Checked = True
        Me.chbObject.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbObject.Location = New System.Drawing.Point(333, 174)
        Me.chbObject.Name = "chbObject"
        Me.chbObject.Size = New System.Drawing.Size(15, 21)
        Me.chbObject.TabIndex = 14
        '
        'cbCompany
        '
        Me.cbCompany.BackColor = System.Drawing.SystemColors.Window
        Me.cbCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCompany.ItemHeight = 13
        Me.cbCompany.Location = New System.Drawing.Point(105, 198)
        Me.cbCompany.Name = "cbCompany"
        Me.cbCompany.Size = New System.Drawing.Size(225, 21)
        Me.cbCompany.TabIndex = 8
        '
        'lblRegObject
        '
        Me.lblRegObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRegObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblRegObject.Location = New System.Drawing.Point(3, 197)
        Me.lblRegObject.Name = "lblRegObject"
        Me.lblRegObject.Size = New System.Drawing.Size(96, 27)
        Me.lblRegObject.TabIndex = 178
        Me.lblRegObject.Text = "Обект за регистрация"
        '
        'chbCompany
        '
        Me.chbCompany.Checked = True
        Me.chbCompany.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbCompany.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbCompany.Location = New System.Drawing.Point(333, 198)
        Me.chbCompany.Name = "chbCompany"
        Me.chbCompany.Size = New System.Drawing.Size(15, 21)
        Me.chbCompany.TabIndex = 15
        '
        'lblCompany
        '
        Me.lblCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCompany.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCompany.Location = New System.Drawing.Point(3, 198)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(96, 16)
        Me.lblCompany.TabIndex = 178
        Me.lblCompany.Text = "Фирма"
        '
        'UsersReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(435, 262)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.cbCompany)
        Me.Controls.Add(Me.lblRegObject)
        Me.Controls.Add(Me.chbCompany)
        Me.Controls.Add(Me.cbObject)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.chbObject)
        Me.Controls.Add(Me.cbSort)
        Me.Controls.Add(Me.cbLevel)
        Me.Controls.Add(Me.cbIsVeryUsed)
        Me.Controls.Add(Me.chbIsVeryUsed)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.tbUserGroup)
        Me.Controls.Add(Me.tbUserCode)
        Me.Controls.Add(Me.tbUserName)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.lblUserLevel)
        Me.Controls.Add(Me.chbLevel)
        Me.Controls.Add(Me.chbGroup)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.tbUserPrintName)
        Me.Controls.Add(Me.lblPrintName)
        Me.Controls.Add(Me.lblCardNo)
        Me.Controls.Add(Me.tbCardNo)
        Me.Controls.Add(Me.chbCardNo)
        Me.Name = "UsersReport"
        Me.Controls.SetChildIndex(Me.chbCardNo, 0)
        Me.Controls.SetChildIndex(Me.tbCardNo, 0)
        Me.Controls.SetChildIndex(Me.lblCardNo, 0)
        Me.Controls.SetChildIndex(Me.lblPrintName, 0)
        Me.Controls.SetChildIndex(Me.tbUserPrintName, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.lblCode, 0)
        Me.Controls.SetChildIndex(Me.chbGroup, 0)
        Me.Controls.SetChildIndex(Me.chbLevel, 0)
        Me.Controls.SetChildIndex(Me.lblUserLevel, 0)
        Me.Controls.SetChildIndex(Me.lblGroup, 0)
        Me.Controls.SetChildIndex(Me.tbUserName, 0)
        Me.Controls.SetChildIndex(Me.tbUserCode, 0)
        Me.Controls.SetChildIndex(Me.tbUserGroup, 0)
        Me.Controls.SetChildIndex(Me.lblState, 0)
        Me.Controls.SetChildIndex(Me.chbIsVeryUsed, 0)
        Me.Controls.SetChildIndex(Me.cbIsVeryUsed, 0)
        Me.Controls.SetChildIndex(Me.cbLevel, 0)
        Me.Controls.SetChildIndex(Me.cbSort, 0)
        Me.Controls.SetChildIndex(Me.chbObject, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.cbObject, 0)
        Me.Controls.SetChildIndex(Me.chbCompany, 0)
        Me.Controls.SetChildIndex(Me.lblRegObject, 0)
        Me.Controls.SetChildIndex(Me.cbCompany, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents chbIsVeryUsed As Telbebex.Controls.MICheckBox
    Friend WithEvents lblState As Telbebex.Controls.MILabel
    Friend WithEvents tbUserGroup As Telbebex.Controls.MITextBox
    Friend WithEvents tbUserCode As Telbebex.Controls.MITextBox
    Friend WithEvents tbUserName As Telbebex.Controls.MITextBox
    Friend WithEvents tbUserPrintName As Telbebex.Controls.MITextBox
    Friend WithEvents lblGroup As Telbebex.Controls.MILabel
    Friend WithEvents lblUserLevel As Telbebex.Controls.MILabel
    Friend WithEvents chbLevel As Telbebex.Controls.MICheckBox
    Friend WithEvents chbGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents lblCode As Telbebex.Controls.MILabel
    Friend WithEvents lblUser As Telbebex.Controls.MILabel
    Friend WithEvents lblPrintName As Telbebex.Controls.MILabel
    Friend WithEvents cbIsVeryUsed As Telbebex.Controls.MIComboBox
    Friend WithEvents cbLevel As Telbebex.Controls.MIComboBox
    Friend WithEvents cbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents lblCardNo As Telbebex.Controls.MILabel
    Friend WithEvents tbCardNo As Telbebex.Controls.MITextBox
    Friend WithEvents chbCardNo As Telbebex.Controls.MICheckBox
    Friend WithEvents cbObject As Telbebex.Controls.MIComboBox
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents chbObject As Telbebex.Controls.MICheckBox
    Friend WithEvents cbCompany As Telbebex.Controls.MIComboBox
    Friend WithEvents lblRegObject As Telbebex.Controls.MILabel
    Friend WithEvents chbCompany As Telbebex.Controls.MICheckBox
    Friend WithEvents lblCompany As Telbebex.Controls.MILabel

End Class
