<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CrystalReportsForm
    Inherits Telbebex.Controls.MIForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MiCrystalViewer1.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents MiCrystalViewer1 As Telbebex.Controls.MICrystalViewer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CrystalReportsForm))
        Me.MiCrystalViewer1 = New Telbebex.Controls.MICrystalViewer()
        Me.SuspendLayout()
        '
        'MiCrystalViewer1
        '
        resources.ApplyResources(Me.MiCrystalViewer1, "MiCrystalViewer1")
        Me.MiCrystalViewer1.Name = "MiCrystalViewer1"
        Me.MiCrystalViewer1.ReportSource = Nothing
        Me.MiCrystalViewer1.TabStop = False
        '
        'CrystalReportsForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MiCrystalViewer1)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "CrystalReportsForm"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

End Class
