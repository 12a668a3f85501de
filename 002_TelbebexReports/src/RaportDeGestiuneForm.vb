' Shows stock-management reports for one object in an MDI child form's report viewer. The
' constructor fills the object list, locks it to the active user's object when one matches,
' prepares initial data and shows the main report. Generating copies the chosen object and date
' into the shared RaportDeGestiune instance and rebuilds its data. It then re-runs the report-type
' handler, which resets the viewer and binds an embedded report definition to tables taken from
' that same instance.
Imports Telbebex.Common

Partial Public Class RaportDeGestiuneForm
    Inherits Telbebex.Controls.MIForm

    ''' <summary>
    ''' Values are stored in the radio buttons' Tag properties and parsed back in the handler to
    ''' choose the report definition.
    ''' </summary>
    Private Enum ReportType As Integer
        DeGestiune = 0
        StocInitial = 1
        Iesiri = 2
    End Enum

    ''' <summary>
    ''' Created once in the constructor and shared by both handlers: it holds the filter values and
    ''' every table bound to the viewer.
    ''' </summary>
    Private ReadOnly raportDeGestiune As RaportDeGestiune

    Public Sub New(parent As System.Windows.Forms.Form, dbApplication As Telbebex.Data.Database, ByRef config As Telbebex.Setup.Configuration)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = parent

        m_report.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)

        dtp_date.Value = Date.Now

        mrbtn_raportDeGestiume.Tag = ReportType.DeGestiune
        mrbtn_modificariStoc.Tag = ReportType.StocInitial
        mrbtn_modificariIesiri.Tag = ReportType.Iesiri

        ' When a listed object matches this ID, it is preselected and the combo is disabled, so
        ' the user can report only on that object.
        Dim objectID As Integer = config.GetObjectID(config.ActiveUserID)

        Using ds As DataSet = dbApplication.ExecuteDataset("SELECT * FROM Objects WHERE Deleted = 0")
            If ds.Tables.Count > 0 Then
                For Each row As DataRow In ds.Tables(0).Rows
                    Dim cItem As New ComboItem(row.Field(Of Integer)("ID"), row.Field(Of String)("Name"), "")
                    mcb_Objects.Items.Add(cItem)

                    ' If no row matches, nothing is selected and the combo stays enabled; Generate
                    ' then warns until an object is picked.
                    If objectID = cItem.Value Then
                        mcb_Objects.SelectedItem = cItem
                        mcb_Objects.Enabled = False
                    End If
                Next
            End If
        End Using

        m_filterFrame.Visible = True
        m_reportVersionFrame.Visible = True

        raportDeGestiune = New RaportDeGestiune(dbApplication)
        ' Called with True before any object or date is assigned, so the tables exist when the
        ' viewer binds them on first display; Generate later calls it with False.
        raportDeGestiune.PrepareReportData(True)

        ' The handler returns unless the button is checked, so this shows the main report only
        ' when that button starts out checked.
        RadioButton_ReportTypeChanged(mrbtn_raportDeGestiume, New EventArgs)
    End Sub


    Private Sub RadioButton_ReportTypeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mrbtn_raportDeGestiume.CheckedChanged, _
       mrbtn_modificariStoc.CheckedChanged, _
       mrbtn_modificariIesiri.CheckedChanged

        Dim rb As Telbebex.Controls.MIRadioButton = CType(sender, Telbebex.Controls.MIRadioButton)
        ' Unchecking a button also raises CheckedChanged, so only the newly checked one rebuilds
        ' the report.
        If (rb Is Nothing) OrElse (Not rb.Checked) OrElse (rb.Tag Is Nothing) Then Return

        ' Tag holds the enum value, so ToString gives its name, e.g. "Iesiri", which Enum.Parse
        ' maps back to 2.
        Dim selectedType As ReportType = CType(CInt([Enum].Parse(GetType(ReportType), rb.Tag.ToString)), ReportType)

        ' Clears the previous definition and data sources; without it, each switch would add
        ' duplicate data source names.
        m_report.Reset()

        Select Case selectedType

            Case ReportType.DeGestiune
                m_report.LocalReport.ReportEmbeddedResource = "RaportDeGestiune.rdlc"


                m_report.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("RaportDeGestiune", _
                                                                                                       raportDeGestiune.BaseReportData))

                m_report.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("Sales", _
                                                                                                       raportDeGestiune.SalesData))

                m_report.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("Purchases", _
                                                                                                       raportDeGestiune.PurchasesData))


            ' StocInitial and Iesiri use the same definition and the same "AmountChanges" source
            ' name, differing only in the table bound: revaluations here, discounts below.
            Case ReportType.StocInitial
                m_report.LocalReport.ReportEmbeddedResource = "ProcesVerbalDeModificarePret.rdlc"
                m_report.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("RaportDeGestiune", _
                                                                                                       raportDeGestiune.BaseReportData))
                m_report.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("AmountChanges", _
                                                                                                       raportDeGestiune.RevaluationsData))
            Case ReportType.Iesiri

                m_report.LocalReport.ReportEmbeddedResource = "ProcesVerbalDeModificarePret.rdlc"

                m_report.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("RaportDeGestiune", _
                                                                                                       raportDeGestiune.BaseReportData))
                m_report.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("AmountChanges", _
                                                                                                       raportDeGestiune.DiscountsData))


        End Select

        m_report.RefreshReport()

    End Sub

    Private Sub Button_GenerateReport(ByVal sender As System.Object, ByVal e As EventArgs) Handles mbtn_createReport.Click
        If mcb_Objects.SelectedIndex = -1 Then
            Telbebex.Controls.MIMessageBox.Show("You need to select object!", Telbebex.Resources.Dictionary.GetResource("strAttention"), Telbebex.Controls.MIMessageBox.MIMessageBoxButtons.Exclamation)
            Return
        End If

        CommonModule.Busy(True)

        Dim selectedObject As ComboItem = CType(mcb_Objects.SelectedItem, ComboItem)
        raportDeGestiune.ObjectID = selectedObject.Value
        raportDeGestiune.ObjectName = selectedObject.Name
        raportDeGestiune.ReportDate = dtp_date.Value

        ' Must run after ObjectID, ObjectName and ReportDate are set, because it rebuilds the
        ' tables the handler binds.
        raportDeGestiune.PrepareReportData(False)

        ' All three buttons are enabled together, judged by the first one.
        If Not mrbtn_raportDeGestiume.Enabled Then
            mrbtn_raportDeGestiume.Enabled = True
            mrbtn_modificariStoc.Enabled = True
            mrbtn_modificariIesiri.Enabled = True
        End If

        ' Setting Checked raises CheckedChanged, which rebinds the fresh data; if it is already
        ' checked no event fires, so the handler is called directly.
        If Not mrbtn_raportDeGestiume.Checked Then
            mrbtn_raportDeGestiume.Checked = True
        Else
            RadioButton_ReportTypeChanged(mrbtn_raportDeGestiume, New System.EventArgs)
        End If

        CommonModule.Busy(False)
    End Sub
    ''' <summary>
    ''' Disposes the form and its child controls, including the viewer, once it has closed.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        MyBase.OnClosed(e)
        Dispose()
    End Sub
End Class
