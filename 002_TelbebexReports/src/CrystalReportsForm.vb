' Shows a report document in a viewer control on this form and prints it, either once to the
' machine's default printer or once per row of a print-settings table. The viewer stays hidden
' until Load gives it the report and a caption, taken from the constructor or from the report's
' details. Printing starts from the viewer's print event or from Ctrl+P, and both routes run the
' same DocumentPrint logic. The Load and Activated handlers clear the application busy state.
Imports System.Drawing.Printing
Imports Telbebex.Controls
Imports Telbebex.Resources
Imports Telbebex.Common

Public Class CrystalReportsForm
    Private m_Report As CrystalReportsDocument
    Private m_printSettingsTable As DataTable
    Private m_isLoaded As Boolean = False
    Private m_caption As String

    ''' <summary>
    ''' With no settings table, DocumentPrint prints one copy to the default printer. An empty
    ''' caption makes Load use the report's own caption.
    ''' </summary>
    Public Sub New(ByVal report As CrystalReportsDocument, Optional caption As String = "")
        InitializeComponent()
        m_Report = report
        m_caption = caption
        m_printSettingsTable = Nothing
        m_isLoaded = False
        ' Load makes the viewer visible only after it has been given its report source.
        MiCrystalViewer1.Visible = False
    End Sub

    ''' <summary>
    ''' Each table row must supply "Path" and "Copies" values, which DocumentPrint reads.
    ''' </summary>
    Public Sub New(ByVal report As CrystalReportsDocument, printSettingsTable As DataTable)
        InitializeComponent()
        m_Report = report
        m_printSettingsTable = printSettingsTable
        m_caption = String.Empty
        m_isLoaded = False
        MiCrystalViewer1.Visible = False
    End Sub

    Private Sub MICrystalViewer1_m_Close() Handles MiCrystalViewer1.m_Close
        Me.Close()
    End Sub

    Private Sub Print_Document() Handles MiCrystalViewer1.Print_Document
        DocumentPrint()
    End Sub

    Private Sub MiCrystalViewer1_SourceError(Sender As Object, e As System.EventArgs) Handles MiCrystalViewer1.SourceError
        MIMessageBox.Show(Dictionary.GetResource("strErrorPrintingDocument"), Dictionary.GetResource("strAttention"), MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Exclamation)
        Me.Close()
    End Sub

    Private Sub DocumentPrint()
        Try
            Dim strPrinterName As String = String.Empty
            Dim numberOfCopys As Integer = 1
            If m_printSettingsTable Is Nothing Then
                Dim printer As PrinterSettings = New PrinterSettings()
                strPrinterName = printer.PrinterName
                m_Report.PrintDocument(strPrinterName, numberOfCopys)
            Else
                ' The availability check runs before each row, and Return ends the loop. If it
                ' fails on the second of three rows, the first copy set has already printed and
                ' the rest are skipped.
                For Each row As DataRow In m_printSettingsTable.Rows
                    strPrinterName = row("Path")
                    If Not IsPrinterAvailable() Then
                        MIMessageBox.Show(Dictionary.GetResource("strNoPrinter"), Dictionary.GetResource("strWarning"), MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Warning)
                        Return
                    End If
                    ' A printer that is not active falls back to the default printer, so the row
                    ' still prints instead of failing.
                    If Not CrystalReportsDocument.IsPrinterActive(strPrinterName) Then
                        strPrinterName = CrystalReportsDocument.GetDefaultPrinter()
                    End If
                    ' The cell is converted to Integer, so a missing or non-numeric value throws
                    ' here and is reported by the Catch below.
                    numberOfCopys = row("Copies")
                    m_Report.PrintDocument(strPrinterName, numberOfCopys)
                Next
            End If

        Catch ex As Exception
            ' Errors are shown to the user, and the form stays open.
            ErrorReport.ShowError(ex, "CrystalReportsForm.DocumentPrint", "")
        End Try
    End Sub

    Private Sub CrystalreportsManager_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        System.GC.Collect()
    End Sub

    Private Sub CrystalreportsManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If m_caption <> String.Empty Then
                Me.Text = m_caption
            Else
                Me.Text = m_Report.GetCrystalDocumentDetails().Caption
            End If
            Me.MiCrystalViewer1.ReportSource = m_Report.ReportDocument
            CommonModule.SetHelpKeyword(Me, Dictionary.GetResource("strHelpCrystalReport"))
            Me.MiCrystalViewer1.Visible = True
            Me.MiCrystalViewer1.Dock = DockStyle.Fill
        Catch excpt As Exception
            ErrorReport.ShowError(excpt, "CrystalreportsManager.Load", "")
        End Try
        ' This is set outside the Try, so a failed load still lets Activated clear the busy state
        ' later.
        m_isLoaded = True
        CommonModule.Busy(False)
    End Sub

    ''' <summary>
    ''' Activation before Load has finished leaves the busy state alone.
    ''' </summary>
    Private Sub CrystalreportsManager_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If m_isLoaded Then
            CommonModule.Busy(False)
        End If
    End Sub

    Private Sub CrystalreportsManager_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
            Case Keys.P
                If e.Control Then DocumentPrint()
            Case Keys.F8
                ' Ctrl+Shift+F8 shows the report's file name, and any error while reading it is
                ' ignored.
                If e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.F8 Then
                    Try
                        MsgBox(m_Report.ReportDocument.FileName)
                    Catch
                    End Try
                End If
        End Select
    End Sub
End Class
