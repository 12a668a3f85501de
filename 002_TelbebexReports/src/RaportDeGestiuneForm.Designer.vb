<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RaportDeGestiuneForm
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
        Me.mtp_Properties = New Telbebex.Controls.TaskPane.MITaskPane(Me.components)
        Me.m_filterFrame = New Telbebex.Controls.TaskPane.TaskFrame(Me.components)
        Me.mbtn_createReport = New Telbebex.Controls.MIButton()
        Me.mcb_Objects = New Telbebex.Controls.MIComboBox()
        Me.mlbl_Object = New Telbebex.Controls.MILabel()
        Me.dtp_date = New System.Windows.Forms.DateTimePicker()
        Me.mlbl_date = New Telbebex.Controls.MILabel()
        Me.m_reportVersionFrame = New Telbebex.Controls.TaskPane.TaskFrame(Me.components)
        Me.mrbtn_modificariIesiri = New Telbebex.Controls.MIRadioButton()
        Me.mrbtn_modificariStoc = New Telbebex.Controls.MIRadioButton()
        Me.mrbtn_raportDeGestiume = New Telbebex.Controls.MIRadioButton()
        Me.m_reportPanel = New Telbebex.Controls.MIPanel()
        Me.m_report = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.mtp_Properties.SuspendLayout()
        Me.m_filterFrame.SuspendLayout()
        Me.m_reportVersionFrame.SuspendLayout()
        Me.m_reportPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'mtp_Properties
        '
        Me.mtp_Properties.AutoScroll = True
        Me.mtp_Properties.Controls.Add(Me.m_filterFrame)
        Me.mtp_Properties.Controls.Add(Me.m_reportVersionFrame)
        Me.mtp_Properties.Dock = System.Windows.Forms.DockStyle.Right
        Me.mtp_Properties.Location = New System.Drawing.Point(574, 0)
        Me.mtp_Properties.Name = "mtp_Properties"
        Me.mtp_Properties.Size = New System.Drawing.Size(226, 450)
        Me.mtp_Properties.TabIndex = 0
        '
        'm_filterFrame
        '
        Me.m_filterFrame.Controls.Add(Me.mbtn_createReport)
        Me.m_filterFrame.Controls.Add(Me.mcb_Objects)
        Me.m_filterFrame.Controls.Add(Me.mlbl_Object)
        Me.m_filterFrame.Controls.Add(Me.dtp_date)
        Me.m_filterFrame.Controls.Add(Me.mlbl_date)
        Me.m_filterFrame.Location = New System.Drawing.Point(8, 29)
        Me.m_filterFrame.Name = "m_filterFrame"
        Me.m_filterFrame.OriginalHeight = 140
        Me.m_filterFrame.Padding = New System.Windows.Forms.Padding(3)
        Me.m_filterFrame.Size = New System.Drawing.Size(210, 140)
        Me.m_filterFrame.TabIndex = 1
        Me.m_filterFrame.Text = "Filtru"
        Me.m_filterFrame.Visible = False
        '
        'mbtn_createReport
        '
        Me.mbtn_createReport.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.mbtn_createReport.IsComboButton = False
        Me.mbtn_createReport.Location = New System.Drawing.Point(3, 114)
        Me.mbtn_createReport.Name = "mbtn_createReport"
        Me.mbtn_createReport.Size = New System.Drawing.Size(204, 23)
        Me.mbtn_createReport.TabIndex = 5
        Me.mbtn_createReport.Text = "Creați raport"
        Me.mbtn_createReport.UseVisualStyleBackColor = True
        '
        'mcb_Objects
        '
        Me.mcb_Objects.BackColor = System.Drawing.Color.White
        Me.mcb_Objects.DisplayMember = "Name"
        Me.mcb_Objects.Dock = System.Windows.Forms.DockStyle.Top
        Me.mcb_Objects.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mcb_Objects.ForeColor = System.Drawing.Color.Black
        Me.mcb_Objects.FormattingEnabled = True
        Me.mcb_Objects.ItemHeight = 13
        Me.mcb_Objects.Location = New System.Drawing.Point(3, 49)
        Me.mcb_Objects.Name = "mcb_Objects"
        Me.mcb_Objects.Size = New System.Drawing.Size(204, 21)
        Me.mcb_Objects.TabIndex = 4
        '
        'mlbl_Object
        '
        Me.mlbl_Object.AutoSize = True
        Me.mlbl_Object.Dock = System.Windows.Forms.DockStyle.Top
        Me.mlbl_Object.Location = New System.Drawing.Point(3, 36)
        Me.mlbl_Object.Name = "mlbl_Object"
        Me.mlbl_Object.Size = New System.Drawing.Size(42, 13)
        Me.mlbl_Object.TabIndex = 3
        Me.mlbl_Object.Text = "Locaţie"
        '
        'dtp_date
        '
        Me.dtp_date.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtp_date.Location = New System.Drawing.Point(3, 16)
        Me.dtp_date.Name = "dtp_date"
        Me.dtp_date.Size = New System.Drawing.Size(204, 20)
        Me.dtp_date.TabIndex = 2
        '
        'mlbl_date
        '
        Me.mlbl_date.AutoSize = True
        Me.mlbl_date.Dock = System.Windows.Forms.DockStyle.Top
        Me.mlbl_date.Location = New System.Drawing.Point(3, 3)
        Me.mlbl_date.Margin = New System.Windows.Forms.Padding(3)
        Me.mlbl_date.Name = "mlbl_date"
        Me.mlbl_date.Size = New System.Drawing.Size(30, 13)
        Me.mlbl_date.TabIndex = 1
        Me.mlbl_date.Text = "Data"
        '
        'm_reportVersionFrame
        '
        Me.m_reportVersionFrame.Controls.Add(Me.mrbtn_modificariIesiri)
        Me.m_reportVersionFrame.Controls.Add(Me.mrbtn_modificariStoc)
        Me.m_reportVersionFrame.Controls.Add(Me.mrbtn_raportDeGestiume)
        Me.m_reportVersionFrame.Location = New System.Drawing.Point(8, 198)
        Me.m_reportVersionFrame.Name = "m_reportVersionFrame"
        Me.m_reportVersionFrame.OriginalHeight = 56
        Me.m_reportVersionFrame.Size = New System.Drawing.Size(210, 56)
        Me.m_reportVersionFrame.TabIndex = 3
        Me.m_reportVersionFrame.Text = "Rapoarte"
        Me.m_reportVersionFrame.Visible = False
        '
        'mrbtn_modificariIesiri
        '
        Me.mrbtn_modificariIesiri.AutoSize = True
        Me.mrbtn_modificariIesiri.Dock = System.Windows.Forms.DockStyle.Top
        Me.mrbtn_modificariIesiri.Enabled = False
        Me.mrbtn_modificariIesiri.Location = New System.Drawing.Point(0, 34)
        Me.mrbtn_modificariIesiri.Name = "mrbtn_modificariIesiri"
        Me.mrbtn_modificariIesiri.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.mrbtn_modificariIesiri.Size = New System.Drawing.Size(210, 17)
        Me.mrbtn_modificariIesiri.TabIndex = 2
        Me.mrbtn_modificariIesiri.Text = "Modificari Pret Iesiri"
        Me.mrbtn_modificariIesiri.UseVisualStyleBackColor = True
        '
        'mrbtn_modificariStoc
        '
        Me.mrbtn_modificariStoc.AutoSize = True
        Me.mrbtn_modificariStoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.mrbtn_modificariStoc.Enabled = False
        Me.mrbtn_modificariStoc.Location = New System.Drawing.Point(0, 17)
        Me.mrbtn_modificariStoc.Name = "mrbtn_modificariStoc"
        Me.mrbtn_modificariStoc.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.mrbtn_modificariStoc.Size = New System.Drawing.Size(210, 17)
        Me.mrbtn_modificariStoc.TabIndex = 1
        Me.mrbtn_modificariStoc.Text = "Modificari Pret Stoc Initial"
        Me.mrbtn_modificariStoc.UseVisualStyleBackColor = True
        '
        'mrbtn_raportDeGestiume
        '
        Me.mrbtn_raportDeGestiume.AutoSize = True
        Me.mrbtn_raportDeGestiume.Checked = True
        Me.mrbtn_raportDeGestiume.Dock = System.Windows.Forms.DockStyle.Top
        Me.mrbtn_raportDeGestiume.Enabled = False
        Me.mrbtn_raportDeGestiume.Location = New System.Drawing.Point(0, 0)
        Me.mrbtn_raportDeGestiume.Name = "mrbtn_raportDeGestiume"
        Me.mrbtn_raportDeGestiume.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.mrbtn_raportDeGestiume.Size = New System.Drawing.Size(210, 17)
        Me.mrbtn_raportDeGestiume.TabIndex = 0
        Me.mrbtn_raportDeGestiume.TabStop = True
        Me.mrbtn_raportDeGestiume.Text = "Raport de Gestiune"
        Me.mrbtn_raportDeGestiume.UseVisualStyleBackColor = True
        '
        'm_reportPanel
        '
        Me.m_reportPanel.BackColor = System.Drawing.SystemColors.Control
        Me.m_reportPanel.Controls.Add(Me.m_report)
        Me.m_reportPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.m_reportPanel.Location = New System.Drawing.Point(0, 0)
        Me.m_reportPanel.Name = "m_reportPanel"
        Me.m_reportPanel.Size = New System.Drawing.Size(574, 450)
        Me.m_reportPanel.TabIndex = 1
        '
        'm_report
        '
        Me.m_report.BackColor = System.Drawing.SystemColors.Control
        Me.m_report.Dock = System.Windows.Forms.DockStyle.Fill
        Me.m_report.Location = New System.Drawing.Point(0, 0)
        Me.m_report.Name = "m_report"
        Me.m_report.Size = New System.Drawing.Size(574, 450)
        Me.m_report.TabIndex = 2
        Me.m_report.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.PageWidth
        '
        'RaportDeGestiuneForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.m_reportPanel)
        Me.Controls.Add(Me.mtp_Properties)
        Me.Culture = Telbebex.Resources.MILocalizableForm.SupportedCultures.English
        Me.Name = "RaportDeGestiuneForm"
        Me.Text = "Raport de Gestiune"
        Me.mtp_Properties.ResumeLayout(False)
        Me.m_filterFrame.ResumeLayout(False)
        Me.m_filterFrame.PerformLayout()
        Me.m_reportVersionFrame.ResumeLayout(False)
        Me.m_reportVersionFrame.PerformLayout()
        Me.m_reportPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mtp_Properties As Telbebex.Controls.TaskPane.MITaskPane
    Friend WithEvents m_reportPanel As Telbebex.Controls.MIPanel
    Friend WithEvents m_report As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents m_filterFrame As Telbebex.Controls.TaskPane.TaskFrame
    Friend WithEvents m_reportVersionFrame As Telbebex.Controls.TaskPane.TaskFrame
    Friend WithEvents mrbtn_modificariIesiri As Telbebex.Controls.MIRadioButton
    Friend WithEvents mrbtn_modificariStoc As Telbebex.Controls.MIRadioButton
    Friend WithEvents mrbtn_raportDeGestiume As Telbebex.Controls.MIRadioButton
    Friend WithEvents mlbl_date As Telbebex.Controls.MILabel
    Friend WithEvents mlbl_Object As Telbebex.Controls.MILabel
    Friend WithEvents dtp_date As System.Windows.Forms.DateTimePicker
    Friend WithEvents mbtn_createReport As Telbebex.Controls.MIButton
    Friend WithEvents mcb_Objects As Telbebex.Controls.MIComboBox
End Class
