<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductionNestedReport_Form
    Inherits BaseClasses.StandartReportsFilterForm


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblGroup = New Telbebex.Controls.MILabel()
        Me.tbGoodGroup = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblRecipeProduct = New Telbebex.Controls.MILabel()
        Me.tbProductName = New Telbebex.Controls.MITextBox(Me.components)
        Me.lblObject = New Telbebex.Controls.MILabel()
        Me.cmbObject = New Telbebex.Controls.MIComboBox()
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.Text = "C"
        '
        'btnCancel
        '
        Me.btnCancel.Text = "Отказ"
        '
        'btnOK
        '
        Me.btnOK.Text = "ОК"
        '
        'lblGroup
        '
        Me.lblGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGroup.Location = New System.Drawing.Point(3, 3)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(98, 26)
        Me.lblGroup.TabIndex = 106
        Me.lblGroup.Text = "Група"
        Me.lblGroup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbGoodGroup
        '
        Me.tbGoodGroup.BrowseButton = True
        Me.tbGoodGroup.EnableEmpty = False
        Me.tbGoodGroup.IsOperational = False
        Me.tbGoodGroup.Location = New System.Drawing.Point(105, 6)
        Me.tbGoodGroup.Name = "tbGoodGroup"
        Me.tbGoodGroup.NumbersOnly = False
        Me.tbGoodGroup.Size = New System.Drawing.Size(219, 20)
        Me.tbGoodGroup.TabIndex = 0
        '
        'lblRecipeProduct
        '
        Me.lblRecipeProduct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRecipeProduct.Location = New System.Drawing.Point(3, 34)
        Me.lblRecipeProduct.Name = "lblRecipeProduct"
        Me.lblRecipeProduct.Size = New System.Drawing.Size(98, 26)
        Me.lblRecipeProduct.TabIndex = 107
        Me.lblRecipeProduct.Text = "Стока по рецепта (продукт)"
        Me.lblRecipeProduct.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbProductName
        '
        Me.tbProductName.BrowseButton = True
        Me.tbProductName.EnableEmpty = False
        Me.tbProductName.IsOperational = False
        Me.tbProductName.Location = New System.Drawing.Point(105, 36)
        Me.tbProductName.Name = "tbProductName"
        Me.tbProductName.NumbersOnly = False
        Me.tbProductName.Size = New System.Drawing.Size(219, 20)
        Me.tbProductName.TabIndex = 1
        '
        'lblObject
        '
        Me.lblObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObject.Location = New System.Drawing.Point(3, 64)
        Me.lblObject.Name = "lblObject"
        Me.lblObject.Size = New System.Drawing.Size(96, 28)
        Me.lblObject.TabIndex = 108
        Me.lblObject.Text = "Обект"
        Me.lblObject.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbObject
        '
        Me.cmbObject.BackColor = System.Drawing.SystemColors.Window
        Me.cmbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObject.ItemHeight = 13
        Me.cmbObject.Location = New System.Drawing.Point(105, 66)
        Me.cmbObject.Name = "cmbObject"
        Me.cmbObject.Size = New System.Drawing.Size(219, 21)
        Me.cmbObject.TabIndex = 2
        '
        'ProductionNestedReport_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 275)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.tbGoodGroup)
        Me.Controls.Add(Me.lblRecipeProduct)
        Me.Controls.Add(Me.tbProductName)
        Me.Controls.Add(Me.lblObject)
        Me.Controls.Add(Me.cmbObject)
        Me.Name = "ProductionNestedReport_Form"
        Me.Controls.SetChildIndex(Me.cmbObject, 0)
        Me.Controls.SetChildIndex(Me.lblObject, 0)
        Me.Controls.SetChildIndex(Me.tbProductName, 0)
        Me.Controls.SetChildIndex(Me.lblRecipeProduct, 0)
        Me.Controls.SetChildIndex(Me.tbGoodGroup, 0)
        Me.Controls.SetChildIndex(Me.lblGroup, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblGroup As Telbebex.Controls.MILabel
    Friend WithEvents tbGoodGroup As Telbebex.Controls.MITextBox
    Friend WithEvents lblRecipeProduct As Telbebex.Controls.MILabel
    Friend WithEvents tbProductName As Telbebex.Controls.MITextBox
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents cmbObject As Telbebex.Controls.MIComboBox
End Class
