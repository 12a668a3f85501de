<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VisualReport
    Inherits Telbebex.Controls.MIForm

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
        Me.pnlMenu = New Telbebex.Controls.MIPanel()
        Me.tpChoice = New Telbebex.Controls.TaskPane.MITaskPane(Me.components)
        Me.pnlReport = New Telbebex.Controls.MIPanel()
        Me.SuspendLayout()
        '
        'pnlMenu
        '
        Me.pnlMenu.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMenu.Location = New System.Drawing.Point(0, 0)
        Me.pnlMenu.Name = "pnlMenu"
        Me.pnlMenu.Size = New System.Drawing.Size(734, 40)
        Me.pnlMenu.TabIndex = 0
        '
        'tpChoice
        '
        Me.tpChoice.AutoScroll = True
        Me.tpChoice.Dock = System.Windows.Forms.DockStyle.Right
        Me.tpChoice.Location = New System.Drawing.Point(540, 40)
        Me.tpChoice.Name = "tpChoice"
        Me.tpChoice.Size = New System.Drawing.Size(194, 421)
        Me.tpChoice.TabIndex = 1
        '
        'pnlReport
        '
        Me.pnlReport.BackColor = System.Drawing.SystemColors.Control
        Me.pnlReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlReport.Location = New System.Drawing.Point(0, 40)
        Me.pnlReport.Name = "pnlReport"
        Me.pnlReport.Size = New System.Drawing.Size(540, 421)
        Me.pnlReport.TabIndex = 2
        '
        'VisualReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(734, 461)
        Me.Controls.Add(Me.pnlReport)
        Me.Controls.Add(Me.tpChoice)
        Me.Controls.Add(Me.pnlMenu)
        Me.MinimumSize = New System.Drawing.Size(500, 300)
        Me.Name = "VisualReport"
        Me.Text = "VisualSaleReport"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMenu As Controls.MIPanel
    Friend WithEvents tpChoice As Controls.TaskPane.MITaskPane
    Friend WithEvents pnlReport As Controls.MIPanel

End Class
