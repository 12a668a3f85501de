<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ApplicationLogReport_Form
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
        Me.tbDateTo = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbDateFrom = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDate = New Telbebex.Controls.MILabel()
        Me.chbUser = New Telbebex.Controls.MICheckBox()
        Me.lblUser = New Telbebex.Controls.MILabel()
        Me.lblSort = New Telbebex.Controls.MILabel()
        Me.cmbSort = New Telbebex.Controls.MIComboBox()
        Me.tbMessage = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblMessage = New Telbebex.Controls.MILabel()
        Me.lblSource = New Telbebex.Controls.MILabel()
        Me.chbSource = New Telbebex.Controls.MICheckBox()
        Me.cmbSource = New Telbebex.Controls.MIComboBox()
        Me.tbUser = New Telbebex.Controls.MITextBox(Me.components)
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
        Me.tbDateTo.Location = New System.Drawing.Point(231, 3)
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
        Me.tbDateFrom.Location = New System.Drawing.Point(106, 3)
        Me.tbDateFrom.Name = "tbDateFrom"
        Me.tbDateFrom.NumbersOnly = False
        Me.tbDateFrom.Size = New System.Drawing.Size(112, 20)
        Me.tbDateFrom.TabIndex = 0
        Me.tbDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(3, 6)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(91, 13)
        Me.lblDate.TabIndex = 126
        Me.lblDate.Text = "Дата"
        '
        'chbUser
        '
        Me.chbUser.Location = New System.Drawing.Point(328, 52)
        Me.chbUser.Name = "chbUser"
        Me.chbUser.Size = New System.Drawing.Size(15, 16)
        Me.chbUser.TabIndex = 128
        '
        'lblUser
        '
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.Location = New System.Drawing.Point(3, 54)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(95, 13)
        Me.lblUser.TabIndex = 129
        Me.lblUser.Text = "Потребител"
        '
        'lblSort
        '
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.Location = New System.Drawing.Point(3, 102)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(91, 13)
        Me.lblSort.TabIndex = 131
        Me.lblSort.Text = "Сортиране"
        '
        'cmbSort
        '
        Me.cmbSort.Location = New System.Drawing.Point(106, 98)
        Me.cmbSort.MaxLength = 0
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.Size = New System.Drawing.Size(237, 20)
        Me.cmbSort.TabIndex = 5
        '
        'tbMessage
        '
        Me.tbMessage.BrowseButton = False
        Me.tbMessage.EnableEmpty = True
        Me.tbMessage.IsOperational = False
        Me.tbMessage.Location = New System.Drawing.Point(106, 27)
        Me.tbMessage.Name = "tbMessage"
        Me.tbMessage.NumbersOnly = False
        Me.tbMessage.Size = New System.Drawing.Size(237, 20)
        Me.tbMessage.TabIndex = 2
        '
        'lblMessage
        '
        Me.lblMessage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMessage.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMessage.Location = New System.Drawing.Point(3, 30)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(95, 13)
        Me.lblMessage.TabIndex = 133
        Me.lblMessage.Text = "Съобщение"
        '
        'lblSource
        '
        Me.lblSource.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSource.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSource.Location = New System.Drawing.Point(3, 78)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(95, 17)
        Me.lblSource.TabIndex = 135
        Me.lblSource.Text = "Източник"
        '
        'chbSource
        '
        Me.chbSource.Location = New System.Drawing.Point(328, 76)
        Me.chbSource.Name = "chbSource"
        Me.chbSource.Size = New System.Drawing.Size(15, 18)
        Me.chbSource.TabIndex = 137
        '
        'cmbSource
        '
        Me.cmbSource.Location = New System.Drawing.Point(106, 75)
        Me.cmbSource.MaxLength = 0
        Me.cmbSource.Name = "cmbSource"
        Me.cmbSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSource.Size = New System.Drawing.Size(219, 20)
        Me.cmbSource.TabIndex = 4
        '
        'tbUser
        '
        Me.tbUser.BrowseButton = True
        Me.tbUser.EnableEmpty = True
        Me.tbUser.IsOperational = False
        Me.tbUser.Location = New System.Drawing.Point(106, 51)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.NumbersOnly = False
        Me.tbUser.Size = New System.Drawing.Size(219, 20)
        Me.tbUser.TabIndex = 3
        '
        'ApplicationLogReport_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 127)
        Me.Controls.Add(Me.tbUser)
        Me.Controls.Add(Me.chbSource)
        Me.Controls.Add(Me.cmbSource)
        Me.Controls.Add(Me.lblSource)
        Me.Controls.Add(Me.tbMessage)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.cmbSort)
        Me.Controls.Add(Me.chbUser)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.tbDateTo)
        Me.Controls.Add(Me.tbDateFrom)
        Me.Controls.Add(Me.lblDate)
        Me.Name = "ApplicationLogReport_Form"
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.tbDateFrom, 0)
        Me.Controls.SetChildIndex(Me.tbDateTo, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.chbUser, 0)
        Me.Controls.SetChildIndex(Me.cmbSort, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.lblMessage, 0)
        Me.Controls.SetChildIndex(Me.tbMessage, 0)
        Me.Controls.SetChildIndex(Me.lblSource, 0)
        Me.Controls.SetChildIndex(Me.cmbSource, 0)
        Me.Controls.SetChildIndex(Me.chbSource, 0)
        Me.Controls.SetChildIndex(Me.tbUser, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblDate As Telbebex.Controls.MILabel
    Friend WithEvents chbUser As Telbebex.Controls.MICheckBox
    Friend WithEvents lblUser As Telbebex.Controls.MILabel
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents cmbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents tbMessage As Telbebex.Controls.MITextBox
    Friend WithEvents lblMessage As Telbebex.Controls.MILabel
    Friend WithEvents lblSource As Telbebex.Controls.MILabel
    Friend WithEvents chbSource As Telbebex.Controls.MICheckBox
    Friend WithEvents cmbSource As Telbebex.Controls.MIComboBox
    Friend WithEvents tbUser As Telbebex.Controls.MITextBox
End Class
