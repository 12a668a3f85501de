<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsignmentDueReport
    Inherits Telbebex.Reports.BaseClasses.StandartReportsFilterForm

    'Формата Overrides Dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Необходима е от Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'БЕЛЕЖКА: Следващата процедура е необходима за Windows Form Designer
    'Може да се променя като се използва Windows Form Designer.  
    'Не я променяйте с редактора на кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsignmentDueReport))
        Me.chbObjects = New Telbebex.Controls.MICheckBox()
        Me.chbUsers = New Telbebex.Controls.MICheckBox()
        Me.lblObject = New Telbebex.Controls.MILabel()
        Me.tbDue = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbPartner = New Telbebex.Controls.MITextBox(Me.components)
        Me.tbUserName = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblDue = New Telbebex.Controls.MILabel()
        Me.lblSort = New Telbebex.Controls.MILabel()
        Me.lblPartner = New Telbebex.Controls.MILabel()
        Me.lblUser = New Telbebex.Controls.MILabel()
        Me.cbSort = New Telbebex.Controls.MIComboBox()
        Me.cbQtty = New Telbebex.Controls.MIComboBox()
        Me.cbObjects = New Telbebex.Controls.MIComboBox()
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
        'chbObjects
        '
        Me.chbObjects.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbObjects.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbObjects.Location = New System.Drawing.Point(327, 54)
        Me.chbObjects.Name = "chbObjects"
        Me.chbObjects.Size = New System.Drawing.Size(15, 18)
        Me.chbObjects.TabIndex = 4
        Me.chbObjects.Text = "NOT TRANSLATED"
        '
        'chbUsers
        '
        Me.chbUsers.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbUsers.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbUsers.Location = New System.Drawing.Point(327, 78)
        Me.chbUsers.Name = "chbUsers"
        Me.chbUsers.Size = New System.Drawing.Size(15, 18)
        Me.chbUsers.TabIndex = 6
        Me.chbUsers.Text = "NOT TRANSLATED"
        '
        'lblObject
        '
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObject.Location = New System.Drawing.Point(3, 57)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(96, 18)
        Me.lblObject.TabIndex = 402
        Me.lblObject.Text = "Обект"
        '
        'tbDue
        '
        Me.tbDue.BrowseButton = False
        Me.tbDue.EnableEmpty = True
        Me.tbDue.IsOperational = False
        Me.tbDue.Location = New System.Drawing.Point(201, 30)
        Me.tbDue.Name = "tbDue"
        Me.tbDue.NumbersOnly = True
        Me.tbDue.Size = New System.Drawing.Size(141, 20)
        Me.tbDue.TabIndex = 2
        '
        'tbPartner
        '
        Me.tbPartner.BrowseButton = True
        Me.tbPartner.EnableEmpty = False
        Me.tbPartner.IsOperational = False
        Me.tbPartner.Location = New System.Drawing.Point(105, 6)
        Me.tbPartner.Name = "tbPartner"
        Me.tbPartner.NumbersOnly = False
        Me.tbPartner.Size = New System.Drawing.Size(237, 20)
        Me.tbPartner.TabIndex = 0
        '
        'tbUserName
        '
        Me.tbUserName.BrowseButton = True
        Me.tbUserName.EnableEmpty = False
        Me.tbUserName.IsOperational = False
        Me.tbUserName.Location = New System.Drawing.Point(105, 78)
        Me.tbUserName.Name = "tbUserName"
        Me.tbUserName.NumbersOnly = False
        Me.tbUserName.Size = New System.Drawing.Size(220, 20)
        Me.tbUserName.TabIndex = 5
        '
        'lblDue
        '
        Me.lblDue.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDue.Location = New System.Drawing.Point(3, 33)
        Me.lblDue.Name = "lblDue"
        Me.lblDue.Size = New System.Drawing.Size(96, 18)
        Me.lblDue.TabIndex = 401
        Me.lblDue.Text = "Задължение"
        '
        'lblSort
        '
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSort.Location = New System.Drawing.Point(3, 105)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(96, 18)
        Me.lblSort.TabIndex = 400
        Me.lblSort.Text = "Сортиране"
        '
        'lblPartner
        '
        Me.lblPartner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPartner.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPartner.Location = New System.Drawing.Point(3, 9)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(96, 18)
        Me.lblPartner.TabIndex = 399
        Me.lblPartner.Text = "Партньор"
        '
        'lblUser
        '
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUser.Location = New System.Drawing.Point(3, 81)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(96, 18)
        Me.lblUser.TabIndex = 398
        Me.lblUser.Text = "Потребител"
        '
        'cbSort
        '
        Me.cbSort.DataSource = Nothing
        Me.cbSort.DisplayMember = ""
        Me.cbSort.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSort.IntegralHeight = True
        Me.cbSort.ItemHeight = 15
        Me.cbSort.Location = New System.Drawing.Point(105, 102)
        Me.cbSort.MaxDropDownItems = 8
        Me.cbSort.MaxLength = 0
        Me.cbSort.Name = "cbSort"
        Me.cbSort.SelectedIndex = -1
        Me.cbSort.SelectedItem = Nothing
        Me.cbSort.SelectedValue = Nothing
        Me.cbSort.Size = New System.Drawing.Size(237, 19)
        Me.cbSort.TabIndex = 7
        Me.cbSort.ValueMember = ""
        '
        'cbQtty
        '
        Me.cbQtty.DataSource = Nothing
        Me.cbQtty.DisplayMember = ""
        Me.cbQtty.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cbQtty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbQtty.IntegralHeight = True
        Me.cbQtty.ItemHeight = 15
        Me.cbQtty.Location = New System.Drawing.Point(105, 30)
        Me.cbQtty.MaxDropDownItems = 8
        Me.cbQtty.MaxLength = 0
        Me.cbQtty.Name = "cbQtty"
        Me.cbQtty.SelectedIndex = -1
        Me.cbQtty.SelectedItem = Nothing
        Me.cbQtty.SelectedValue = Nothing
        Me.cbQtty.Size = New System.Drawing.Size(90, 19)
        Me.cbQtty.TabIndex = 1
        Me.cbQtty.ValueMember = ""
        '
        'cbObjects
        '
        Me.cbObjects.DataSource = Nothing
        Me.cbObjects.DisplayMember = ""
        Me.cbObjects.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cbObjects.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbObjects.IntegralHeight = True
        Me.cbObjects.ItemHeight = 15
        Me.cbObjects.Location = New System.Drawing.Point(105, 54)
        Me.cbObjects.MaxDropDownItems = 8
        Me.cbObjects.MaxLength = 0
        Me.cbObjects.Name = "cbObjects"
        Me.cbObjects.SelectedIndex = -1
        Me.cbObjects.SelectedItem = Nothing
        Me.cbObjects.SelectedValue = Nothing
        Me.cbObjects.Size = New System.Drawing.Size(220, 19)
        Me.cbObjects.TabIndex = 403
        Me.cbObjects.ValueMember = ""
        '
        'ConsignmentDueReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 131)
        Me.Controls.Add(Me.cbObjects)
        Me.Controls.Add(Me.cbQtty)
        Me.Controls.Add(Me.cbSort)
        Me.Controls.Add(Me.chbObjects)
        Me.Controls.Add(Me.chbUsers)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.tbDue)
        Me.Controls.Add(Me.tbPartner)
        Me.Controls.Add(Me.tbUserName)
        Me.Controls.Add(Me.lblDue)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.lblPartner)
        Me.Controls.Add(Me.lblUser)
        Me.Name = "ConsignmentDueReport"
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.lblPartner, 0)
        Me.Controls.SetChildIndex(Me.lblSort, 0)
        Me.Controls.SetChildIndex(Me.lblDue, 0)
        Me.Controls.SetChildIndex(Me.tbUserName, 0)
        Me.Controls.SetChildIndex(Me.tbPartner, 0)
        Me.Controls.SetChildIndex(Me.tbDue, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.chbUsers, 0)
        Me.Controls.SetChildIndex(Me.chbObjects, 0)
        Me.Controls.SetChildIndex(Me.cbSort, 0)
        Me.Controls.SetChildIndex(Me.cbQtty, 0)
        Me.Controls.SetChildIndex(Me.cbObjects, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chbObjects As Telbebex.Controls.MICheckBox
    Friend WithEvents chbUsers As Telbebex.Controls.MICheckBox
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents tbDue As Telbebex.Controls.MITextBox
    Friend WithEvents tbPartner As Telbebex.Controls.MITextBox
    Friend WithEvents tbUserName As Telbebex.Controls.MITextBox
    Friend WithEvents lblDue As Telbebex.Controls.MILabel
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents lblPartner As Telbebex.Controls.MILabel
    Friend WithEvents lblUser As Telbebex.Controls.MILabel
    Friend WithEvents cbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents cbQtty As Telbebex.Controls.MIComboBox
    Friend WithEvents cbObjects As Telbebex.Controls.MIComboBox
End Class
