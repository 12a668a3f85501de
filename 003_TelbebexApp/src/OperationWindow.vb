Imports Telbebex.Reports

''' <summary>
''' The host's operation screens (edit, create, payment, consignation) are not part of this program: this
''' plain MDI window lists what a result window's command handed over.
''' </summary>
Public Class OperationWindow
    Inherits Form

    Public Sub New(ByVal parent As Form, ByVal result As ReportsResultStructure)
        MdiParent = parent
        Text = result.CommandID.ToString()
        Size = New Size(700, 400)
        Dim grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .DataSource = result.ResultTable}
        Dim fields As New Label With {.Dock = DockStyle.Top, .Height = 40, .Text = String.Format(
            "Report: {0}   Command: {1}   Operation type: {2}   Document: {3}   Advanced purchase: {4}",
            result.ReportID, result.CommandID, result.OperType, result.DocumentNumber, result.IsAdvancedPurchase)}
        Controls.Add(grid)
        Controls.Add(fields)
    End Sub

End Class
