Imports Telbebex.Controls

Namespace BaseClasses
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UsersReportsFilterForm
    Inherits BaseReportsFilterForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If Not (componentsLayoutPanel Is Nothing) Then
                For Each ctrl As Control In componentsLayoutPanel.Controls
                    If ctrl.GetType() = GetType(MIPanel) Then
                        For Each childCtrl As Control In ctrl.Controls
                            Select Case childCtrl.Name
                                Case "tbDate", "tbDateFrom", "tbDateTo", "tbGoodCode", "tbGoodName", "tbGoodGroup", _
                                     "tbPartnerCode", "tbPartnerCompany", "tbPartnerMOL", "tbPartnerGroup", _
                                     "tbUserCode", "tbUserName", "tbUserGroup", _
                                     "tbObjectCode", "tbObjectName", "tbObjectGroup"
                                    RemoveHandler childCtrl.DoubleClick, AddressOf DoubleClick_Component
                                    RemoveHandler childCtrl.KeyPress, AddressOf KeyPress_Component
                                    RemoveHandler childCtrl.KeyDown, AddressOf KeyDown_Control
                                Case "tbHourFrom", "tbHourTo"
                                    RemoveHandler childCtrl.LostFocus, AddressOf Me.TimeBox_LostFocus
                                    RemoveHandler childCtrl.LostFocus, AddressOf Me.TimeBox_LostFocus
                            End Select
                        Next
                    End If
                Next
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
        Me.componentsLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnClear.Location = New System.Drawing.Point(243, 66)
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnCancel.Location = New System.Drawing.Point(243, 36)
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnOK.Location = New System.Drawing.Point(243, 6)
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'componentsLayoutPanel
        '
        Me.componentsLayoutPanel.AutoSize = True
        Me.componentsLayoutPanel.BackColor = System.Drawing.Color.Transparent
        Me.componentsLayoutPanel.ColumnCount = 2
        Me.componentsLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.componentsLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 237.0!))
        Me.componentsLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.componentsLayoutPanel.Name = "componentsLayoutPanel"
        Me.componentsLayoutPanel.RowCount = 1
        Me.componentsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.componentsLayoutPanel.Size = New System.Drawing.Size(237, 23)
        Me.componentsLayoutPanel.TabIndex = 106
        '
        'UsersReportsFilterForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(326, 95)
        Me.Controls.Add(Me.componentsLayoutPanel)
        Me.Name = "UsersReportsFilterForm"
        Me.Controls.SetChildIndex(Me.componentsLayoutPanel, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents componentsLayoutPanel As System.Windows.Forms.TableLayoutPanel
End Class
End Namespace
