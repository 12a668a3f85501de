Namespace BaseClasses
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportsResultForm
    Inherits Telbebex.Controls.MIForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
 Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            RemoveHandler chbReorder.CheckedChanged, AddressOf Reorder_Change
            RemoveHandler chbHideZeroValues.CheckedChanged, AddressOf chbHideZeroValues_Click
            RemoveHandler chbActivateColumns.CheckedChanged, AddressOf chbActivateColumns_Click
            RemoveHandler llRefresh.Click, AddressOf Refresh_Click
            RemoveHandler cmbRefreshRate.SelectionChangeCommitted, AddressOf RefreshRateChanged_SelectionChange
            RemoveHandler llSaveColumnsState.Click, AddressOf SaveColumnsState_Click
            RemoveHandler llLoadColumnsState.Click, AddressOf LoadColumnsState_Click
            RemoveHandler btnSearch.Click, AddressOf ApplyFilter_Click
            RemoveHandler tbSearch.KeyDown, AddressOf KeyPressed_FilterBox
            RemoveHandler llReprintInvoice.Click, AddressOf ReprintInvoice_Click
            RemoveHandler llReprintOperation.Click, AddressOf ReprintOperation_Click
            RemoveHandler llEditOperation.Click, AddressOf EditOperation_Click
            RemoveHandler llCreateOperationFromSelection.Click, AddressOf CreateOperationFromSelection_Click
            RemoveHandler cmbConsignations.SelectedIndexChanged, AddressOf cmbConsignations_SelectedIndexChanged
            RemoveHandler lblConsignation.Click, AddressOf OpenConsignation_Click
            RemoveHandler llCreatePayment.Click, AddressOf CreatePayment_Click
            RemoveHandler btnPreview.Click, AddressOf btnPreview_Click
            RemoveHandler btnSend.Click, AddressOf btnSend_Click
            RemoveHandler tbEmail.TextChanged, AddressOf tbEmail_TextChanged
            RemoveHandler tbEmail.KeyPress, AddressOf tbEmail_KeyPress
            RemoveHandler rbPrintOrientationPortrait.Click, AddressOf OrientationRadioButtons_Click
            RemoveHandler rbPrintOrientationLandscape.Click, AddressOf OrientationRadioButtons_Click
            RemoveHandler chbPrintFilters.CheckStateChanged, AddressOf PrintFilter_CheckStateChanged
            RemoveHandler btnPrint.Click, AddressOf Print_Click
            RemoveHandler cmbOperationsToCreate.SelectedIndexChanged, AddressOf cmbOperType_SelectedIndexChanged

        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Friend WithEvents MailErrorProvider As System.Windows.Forms.ErrorProvider

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportsResultForm))
        Me.MiDataGridViewer1 = New Telbebex.Controls.MIDataGridViewer()
        Me.lblRecordCounter = New Telbebex.Controls.MILabel()
        Me.SuspendLayout()
        '
        'MiDataGridViewer1
        '
        Me.MiDataGridViewer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MiDataGridViewer1.Location = New System.Drawing.Point(3, 3)
        Me.MiDataGridViewer1.Name = "MiDataGridViewer1"
        Me.MiDataGridViewer1.Size = New System.Drawing.Size(678, 462)
        Me.MiDataGridViewer1.TabIndex = 1
        '
        'lblRecordCounter
        '
        Me.lblRecordCounter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecordCounter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblRecordCounter.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblRecordCounter.Location = New System.Drawing.Point(394, 9)
        Me.lblRecordCounter.Name = "lblRecordCounter"
        Me.lblRecordCounter.Size = New System.Drawing.Size(276, 15)
        Me.lblRecordCounter.TabIndex = 2
        Me.lblRecordCounter.Text = "Общ брой намерени:"
        Me.lblRecordCounter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRecordCounter.Visible = False
        '
        'ReportsResultForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(682, 462)
        Me.Controls.Add(Me.lblRecordCounter)
        Me.Controls.Add(Me.MiDataGridViewer1)
        Me.Culture = Telbebex.Resources.MILocalizableForm.SupportedCultures.en
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 300)
        Me.Name = "ReportsResultForm"
        Me.Text = "Справка"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Telbebex.Resources.Dictionary.ApplyResources(Me)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MiDataGridViewer1 As Telbebex.Controls.MIDataGridViewer
    Friend WithEvents lblRecordCounter As Telbebex.Controls.MILabel
End Class
End Namespace
