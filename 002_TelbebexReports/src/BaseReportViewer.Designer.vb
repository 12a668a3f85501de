<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseReportViewer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim ReportDataSource1 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaseReportViewer))
        Me.BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlBody = New System.Windows.Forms.Panel()
        Me.pnlReport = New System.Windows.Forms.Panel()
        Me.repViewer = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.pnlToolBar = New System.Windows.Forms.Panel()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnZoom = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.pnlBody.SuspendLayout()
        Me.pnlReport.SuspendLayout()
        Me.pnlToolBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'BindingSource
        '
        Me.BindingSource.DataSource = GetType(Telbebex.Reports.BaseReportObject_Single)
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Controls.Add(Me.pnlBody)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(540, 421)
        Me.pnlMain.TabIndex = 0
        '
        'pnlBody
        '
        Me.pnlBody.BackColor = System.Drawing.Color.White
        Me.pnlBody.Controls.Add(Me.pnlReport)
        Me.pnlBody.Controls.Add(Me.pnlToolBar)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.Location = New System.Drawing.Point(0, 0)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Size = New System.Drawing.Size(538, 419)
        Me.pnlBody.TabIndex = 1
        '
        'pnlReport
        '
        Me.pnlReport.Controls.Add(Me.repViewer)
        Me.pnlReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlReport.Location = New System.Drawing.Point(0, 25)
        Me.pnlReport.Name = "pnlReport"
        Me.pnlReport.Size = New System.Drawing.Size(538, 394)
        Me.pnlReport.TabIndex = 8
        '
        'repViewer
        '
        Me.repViewer.AutoSize = True
        Me.repViewer.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.repViewer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.repViewer.Dock = System.Windows.Forms.DockStyle.Fill
        ReportDataSource1.Name = "BaseReportWizard_Grouped"
        ReportDataSource1.Value = Me.BindingSource
        Me.repViewer.LocalReport.DataSources.Add(ReportDataSource1)
        Me.repViewer.Location = New System.Drawing.Point(0, 0)
        Me.repViewer.Name = "repViewer"
        Me.repViewer.ShowToolBar = False
        Me.repViewer.Size = New System.Drawing.Size(538, 394)
        Me.repViewer.TabIndex = 6
        Me.repViewer.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.Percent
        '
        'pnlToolBar
        '
        Me.pnlToolBar.BackColor = System.Drawing.Color.Transparent
        Me.pnlToolBar.Controls.Add(Me.btnExport)
        Me.pnlToolBar.Controls.Add(Me.btnZoom)
        Me.pnlToolBar.Controls.Add(Me.btnPrint)
        Me.pnlToolBar.Controls.Add(Me.btnClose)
        Me.pnlToolBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlToolBar.ForeColor = System.Drawing.Color.Transparent
        Me.pnlToolBar.Location = New System.Drawing.Point(0, 0)
        Me.pnlToolBar.Name = "pnlToolBar"
        Me.pnlToolBar.Size = New System.Drawing.Size(538, 25)
        Me.pnlToolBar.TabIndex = 7
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.SystemColors.Control
        Me.btnExport.BackgroundImage = CType(resources.GetObject("btnExport.BackgroundImage"), System.Drawing.Image)
        Me.btnExport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExport.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnExport.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ControlDark
        Me.btnExport.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.ForeColor = System.Drawing.Color.Transparent
        Me.btnExport.Location = New System.Drawing.Point(28, 0)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(24, 24)
        Me.btnExport.TabIndex = 9
        Me.btnExport.UseVisualStyleBackColor = False
        Me.btnExport.Visible = False
        '
        'btnZoom
        '
        Me.btnZoom.BackColor = System.Drawing.SystemColors.Control
        Me.btnZoom.BackgroundImage = CType(resources.GetObject("btnZoom.BackgroundImage"), System.Drawing.Image)
        Me.btnZoom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnZoom.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnZoom.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ControlDark
        Me.btnZoom.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.btnZoom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnZoom.ForeColor = System.Drawing.Color.Transparent
        Me.btnZoom.Location = New System.Drawing.Point(54, 0)
        Me.btnZoom.Name = "btnZoom"
        Me.btnZoom.Size = New System.Drawing.Size(24, 24)
        Me.btnZoom.TabIndex = 8
        Me.btnZoom.UseVisualStyleBackColor = False
        Me.btnZoom.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint.BackgroundImage = CType(resources.GetObject("btnPrint.BackgroundImage"), System.Drawing.Image)
        Me.btnPrint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPrint.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnPrint.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ControlDark
        Me.btnPrint.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint.ForeColor = System.Drawing.Color.Transparent
        Me.btnPrint.Location = New System.Drawing.Point(3, 0)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(24, 24)
        Me.btnPrint.TabIndex = 7
        Me.btnPrint.UseVisualStyleBackColor = False
        Me.btnPrint.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.AutoSize = True
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = Global.Telbebex.Reports.My.Resources.Resources.Telbebex_Controls_CloseButton_Red
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.ForeColor = System.Drawing.Color.Transparent
        Me.btnClose.Location = New System.Drawing.Point(513, 1)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(24, 24)
        Me.btnClose.TabIndex = 6
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'BaseReportViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "BaseReportViewer"
        Me.Size = New System.Drawing.Size(540, 421)
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlBody.ResumeLayout(False)
        Me.pnlReport.ResumeLayout(False)
        Me.pnlReport.PerformLayout()
        Me.pnlToolBar.ResumeLayout(False)
        Me.pnlToolBar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlBody As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pnlReport As System.Windows.Forms.Panel
    Friend WithEvents repViewer As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents pnlToolBar As System.Windows.Forms.Panel
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnZoom As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button

End Class
