' Runs user-defined reports made of a definition file ending in xml or mur and a Crystal Reports
' layout with the same base name ending in rpt. The constructor works out both paths and checks
' them. Print and Preview each read the definition into a MetaDocument and let the user filter in
' UsersReportsFilterForm. They then run the resulting SQL, bind the result to a
' CrystalReportsDocument, and print it, show it, or export it to PDF and queue an e-mail,
' depending on the PrintAndSendEmail mode. GetUserDocumentsDetails merges descriptive fields from
' both files without running a query.
#Region " Imports "

Imports System
Imports System.IO
Imports System.ComponentModel
Imports System.Threading
Imports Telbebex.Setup
Imports Telbebex.Data
Imports Telbebex.Common
Imports Telbebex.Common.CommonModule
Imports Telbebex.Controls
Imports Telbebex.Reports
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Reports.UsersReports
Imports Dictionary = Telbebex.Resources.Dictionary
#End Region
''' <summary>
''' Holds only the two file paths and the database and configuration references; each Print or
''' Preview call builds and disposes its own report objects.
''' </summary>
Public Class UserReportsDocument
    Implements IDisposable

#Region "Methods"

#Region "Constructors"
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="filePath">User Report file path</param>
    ''' <param name="config">Configuration Object</param>
    ''' <param name="dbApp">Database Object</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal filePath As String, ByVal config As Configuration, Optional ByVal dbApp As Database = Nothing)
        m_config = config
        m_database = dbApp
        reportFilePath = filePath

        ' The endings are tested case-insensitively and without a dot, and the last three
        ' characters are replaced, so C:\R\Sales.MUR becomes C:\R\Sales.rpt.
        If reportFilePath.ToLower.EndsWith("xml") Or _
            reportFilePath.ToLower.EndsWith("mur") Then
            documentFilePath = reportFilePath.Substring(0, reportFilePath.Length - 3) & "rpt"
        End If

        ' The definition file is checked first, so its message wins when both files are missing.
        ' For any other ending documentFilePath stays Nothing, File.Exists returns False for it,
        ' and the constructor throws.
        If Not File.Exists(reportFilePath) Then
            Throw New Exception("File " & reportFilePath & " not found.")
        ElseIf Not File.Exists(documentFilePath) Then
            Throw New Exception("File " & documentFilePath & " not found.")
        End If
    End Sub
#End Region

#Region "Methods Dispose"

    '''<summary>
    '''Dispose method overload
    '''</summary>
    '''<remarks></remarks>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' Only the flag is set; the database and configuration given to the constructor are left
        ' to whoever created them.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Dispose method
    ''' </summary>
    ''' <remarks></remarks>
    Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Print method
    ''' </summary>
    ''' <param name="printerName">Printer Name</param>
    ''' <param name="copies">Copies count</param>
    ''' <param name="exportPDFFilePath">PDF document Path</param>
    ''' <remarks></remarks>
    Public Sub Print(ByVal printerName As String, ByVal copies As Integer, Optional ByVal exportPDFFilePath As String = "", Optional ByRef printAndSendEmail As PrintAndSendEmail = CommonModule.PrintAndSendEmail.None)
        Dim myCrystalReportsDocument As CrystalReportsDocument
        myCrystalReportsDocument = Nothing

        ' Every failure, including the IOException below, a query with no result table or an
        ' export error, ends in the Catch and is shown to the user rather than rethrown.
        Try
            ' A printAndSendEmail of None_Exit returns before any dialog, query or output.
            If printAndSendEmail = PrintAndSendEmail.None_Exit Then Exit Sub

            Busy(True)

            Dim metadocument As New MetaDocument(reportFilePath, m_config)
            ' An empty caption is treated as a failed read of the definition, so nothing is
            ' queried or printed.
            If metadocument Is Nothing Or String.IsNullOrEmpty(metadocument.Caption) Then
                Throw New IOException( _
                "I/O error occurred while attempting to read " & reportFilePath & ".")
            End If


            ' The form gets the report path, the parsed definition and its dynamic commands and
            ' columns; after the dialog closes it exposes the SQL to run as ExecutedSQL.
            Dim filterForm As UsersReportsFilterForm = _
                    New UsersReportsFilterForm(m_database, m_database, m_config)
            With filterForm
                .ReportID = reportFilePath
                .MetaDocument = metadocument
                ' dynamicly calic labels
                .TaskPaneResultCommands = metadocument.DinamicCommands
                .DinamicColumns = metadocument.Columns
                ' As in Preview, the query runs only after OK with SQL to run; otherwise nothing
                ' is printed.
                If .ShowDialog() <> DialogResult.OK OrElse .ExecutedSQL = String.Empty Then Exit Sub
            End With

            ' Busy is raised again once the modal dialog has closed, before the query runs.
            Busy(True)
            '!- Se formeaza raportul-rezultat

            ' Table result
            Dim resultDataset As DataSet = m_database.ExecuteDataset(filterForm.ExecutedSQL)

            ' A query that returns no result set fails on Tables(0) and goes to the Catch. The
            ' rename happens before the Crystal document is built from this data set.
            resultDataset.Tables(0).TableName = "SourceTable"

            myCrystalReportsDocument = New CrystalReportsDocument(documentFilePath, resultDataset, m_config)

            ' None and PrintAndSend print. Send and PrintAndSend e-mail below, so PrintAndSend
            ' does both.
            If printAndSendEmail = PrintAndSendEmail.PrintAndSend OrElse printAndSendEmail = PrintAndSendEmail.None Then myCrystalReportsDocument.PrintDocument(printerName, copies)

            If printAndSendEmail = PrintAndSendEmail.PrintAndSend OrElse printAndSendEmail = PrintAndSendEmail.Send Then
                ' When the layout has parameter fields, the viewer is shown modally so they can be
                ' answered before the PDF export.
                If myCrystalReportsDocument.ReportDocument.ParameterFields.Count > 0 Then
                    Using reportResultForm As CrystalReportsForm = New CrystalReportsForm(myCrystalReportsDocument, "")
                        reportResultForm.ShowDialog()
                    End Using
                End If
                ' The export is stored as a stream on the shared EmailProperties, which already
                ' carry the other message fields.
                EmailProperties.AttachmentStream = ExportCrystalReport(myCrystalReportsDocument.ReportDocument, CrystalDecisions.Shared.ExportFormatType.PortableDocFormat)

                ' The queue receives the Clone result, and EmailProperties is then replaced with a
                ' fresh EmailFields, so the next print job starts from empty fields.
                EmailQueue.Enqueue(EmailProperties.Clone)
                EmailProperties = New EmailFields

                ' Sending runs on a thread-pool thread, so Print returns without waiting for
                ' delivery, and PrintCenter is told after queueing rather than after the mail goes
                ' out.
                ThreadPool.QueueUserWorkItem(AddressOf Email.SendMailTask)
                PrintCenter.EmailHasBeenSent(printAndSendEmail)
            End If
        Catch ex As Exception
            ' For the e-mail modes tested here, a red status message naming the attachment file
            ' appears before the general error dialog.
            If printAndSendEmail = PrintAndSendEmail.PrintAndSendEmail OrElse printAndSendEmail = PrintAndSendEmail.Send Then
                SetMDITempStatusWithColor.Invoke(String.Format(Dictionary.GetResource("strErrorEmailSend"), EmailProperties.AttachmentFileName), Drawing.Color.Red)
            End If
            ErrorReport.ShowError(ex, "Documents.UserReportsDocument.Print()", "")
        Finally
            ' Runs on every exit, including the early Exit Sub paths, where the document is still
            ' Nothing.
            If myCrystalReportsDocument IsNot Nothing Then myCrystalReportsDocument.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Preview report-result document
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Preview(Optional ByVal printTable As DataTable = Nothing, Optional ByRef printAndSendEmail As PrintAndSendEmail = CommonModule.PrintAndSendEmail.None)
        Dim filterForm As UsersReportsFilterForm = Nothing
        Dim myCrystalReportsForm As CrystalReportsForm = Nothing
        Dim myCrystalReportsDocument As CrystalReportsDocument = Nothing

        ' Preview follows the same path as Print but shows the report in a CrystalReportsForm
        ' viewer instead of printing it, and also reports errors instead of rethrowing them.
        Try
            If printAndSendEmail = PrintAndSendEmail.None_Exit Then Exit Sub

            Busy(True)

            Dim metadocument As New UsersReports.MetaDocument(reportFilePath, m_config)
            If metadocument Is Nothing Or String.IsNullOrEmpty(metadocument.Caption) Then
                Throw New IOException( _
                "I/O error occurred while attempting to read " & reportFilePath & ".")
            End If

            Dim result As DialogResult = Windows.Forms.DialogResult.Cancel
            filterForm = New UsersReportsFilterForm(m_database, m_database, m_config)
            With filterForm
                .ReportID = reportFilePath
                .MetaDocument = metadocument
                ' dynamicly calic labels
                .TaskPaneResultCommands = metadocument.DinamicCommands
                .DinamicColumns = metadocument.Columns
                result = .ShowDialog()
            End With

            Busy(True)

            ' Cancel or empty SQL skips everything below; the Finally still disposes the filter
            ' form.
            If result = DialogResult.OK AndAlso _
                filterForm.ExecutedSQL <> String.Empty Then

                '!- Se formeaza raportul-rezultat

                ' Result
                Dim resultDataset As DataSet = m_database.ExecuteDataset(filterForm.ExecutedSQL)

                resultDataset.Tables(0).TableName = "SourceTable"

                myCrystalReportsDocument = New CrystalReportsDocument(documentFilePath, resultDataset, m_config)

                ' Without printTable the viewer is titled with the definition's caption; otherwise
                ' it is built with the given table.
                If printTable Is Nothing Then
                    myCrystalReportsForm = New CrystalReportsForm(myCrystalReportsDocument, metadocument.Caption)
                Else
                    myCrystalReportsForm = New CrystalReportsForm(myCrystalReportsDocument, printTable)
                End If

                ' None and PrintAndSend show the viewer.
                If printAndSendEmail = PrintAndSendEmail.None OrElse printAndSendEmail = PrintAndSendEmail.PrintAndSend Then myCrystalReportsForm.ShowDialog()

                If printAndSendEmail = PrintAndSendEmail.PrintAndSend OrElse printAndSendEmail = PrintAndSendEmail.Send Then
                    ' PrintAndSend already showed the viewer above. Send shows it only when there
                    ' are parameter fields to fill before the export.
                    If printAndSendEmail = PrintAndSendEmail.Send AndAlso myCrystalReportsDocument.ReportDocument.ParameterFields.Count > 0 Then
                        myCrystalReportsForm.ShowDialog()
                    End If
                    EmailProperties.AttachmentStream = ExportCrystalReport(myCrystalReportsDocument.ReportDocument, CrystalDecisions.Shared.ExportFormatType.PortableDocFormat)
                    EmailQueue.Enqueue(EmailProperties.Clone)
                    EmailProperties = New EmailFields

                    ThreadPool.QueueUserWorkItem(AddressOf Email.SendMailTask)
                    PrintCenter.EmailHasBeenSent(printAndSendEmail)
                End If
            End If

        Catch ex As Exception
            If printAndSendEmail = PrintAndSendEmail.PrintAndSendEmail OrElse printAndSendEmail = PrintAndSendEmail.Send Then
                SetMDITempStatusWithColor.Invoke(String.Format(Dictionary.GetResource("strErrorEmailSend"), EmailProperties.AttachmentFileName), Drawing.Color.Red)
            End If
            ErrorReport.ShowError(ex, "Documents.UserReportsDocument.Preview(printTable)", "")
        Finally
            ' The viewer is disposed before the document it shows, then the filter form.
            If myCrystalReportsForm IsNot Nothing Then myCrystalReportsForm.Dispose()
            If myCrystalReportsDocument IsNot Nothing Then myCrystalReportsDocument.Dispose()
            If filterForm IsNot Nothing Then filterForm.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Get User Report Details
    ''' </summary>
    ''' <returns>UserDocumentDetails structure</returns>
    ''' <remarks></remarks>
    Public Function GetUserDocumentsDetails() As UserDocumentDetails
        Dim myUserDocumentDetails As UserDocumentDetails
        Dim myUserReport As UserReport
        Dim userReportDetails As UserReport.UserReportDetails

        ' Both files are read here: the user report file for descriptive fields and the Crystal
        ' layout for country and visual style.
        myUserReport = New UserReport(reportFilePath)
        userReportDetails = myUserReport.GetUserReportDetails
        Dim myCrystalReportsDocument As New CrystalReportsDocument(documentFilePath)
        Dim ReportDetails As CrystalReportsDocument.CrystalDocumentsDetails = myCrystalReportsDocument.GetCrystalDocumentDetails

        ' The layout's country wins when it is non-empty; for example, an empty layout country and
        ' a report country of RO give RO.
        Dim country As String = ReportDetails.Country
        If country = String.Empty Then
            country = userReportDetails.Country
        End If

        ' Only the file name is kept, so C:\R\Sales.mur is stored as Sales.mur.
        myUserDocumentDetails.FilePath = Path.GetFileName(reportFilePath)
        ' The view type is fixed for user reports rather than read from either file.
        myUserDocumentDetails.ViewType = ReportResultViewType.MetaFile
        myUserDocumentDetails.Caption = userReportDetails.Caption
        myUserDocumentDetails.Type = userReportDetails.Type
        myUserDocumentDetails.Description = userReportDetails.Description
        myUserDocumentDetails.UserLevel = userReportDetails.UserLevel
        myUserDocumentDetails.DatabaseType = userReportDetails.DatabaseType
        myUserDocumentDetails.Country = country
        myUserDocumentDetails.VisualStyle = ReportDetails.VisualStyle

        myCrystalReportsDocument.Dispose()

        Return myUserDocumentDetails
    End Function
#End Region

#Region "Properties"

#Region "Structures"
    ''' <summary>
    ''' User Document Details structure
    ''' </summary>
    ''' <remarks></remarks>
    Structure UserDocumentDetails
        ''' <summary>
        ''' Report Caption
        ''' </summary>
        ''' <remarks></remarks>
        Public Caption As String
        ''' <summary>
        ''' Report Description
        ''' </summary>
        ''' <remarks></remarks>
        Public Description As String
        ''' <summary>
        ''' Report Type
        ''' </summary>
        ''' <remarks></remarks>
        Public Type As String
        ''' <summary>
        ''' Report file Path
        ''' </summary>
        ''' <remarks></remarks>
        Public FilePath As String
        ''' <summary>
        ''' Report Country
        ''' </summary>
        ''' <remarks></remarks>
        Public Country As String
        ''' <summary>
        ''' Report Visual Style
        ''' </summary>
        ''' <remarks></remarks>
        Public VisualStyle As TDocStyles
        ''' <summary>
        ''' Report Database Type
        ''' </summary>
        ''' <remarks></remarks>
        Public DatabaseType As DatabaseType
        ''' <summary>
        ''' Report User Level
        ''' </summary>
        ''' <remarks></remarks>
        Public UserLevel As Integer
        ''' <summary>
        ''' Report View Type
        ''' </summary>
        ''' <remarks></remarks>
        Public ViewType As ReportResultViewType
    End Structure
#End Region

#End Region

#Region " Class Members "

#Region "Members"

    ''' <summary>
    ''' Path of the definition file as given to the constructor.
    ''' </summary>
    Private reportFilePath As String
    ''' <summary>
    ''' Path of the Crystal layout, derived from reportFilePath by swapping its last three
    ''' characters for rpt.
    ''' </summary>
    Private documentFilePath As String

    ' Stores a reference to the database object.
    Private m_database As Database
    ''' <summary>
    ''' Passed to MetaDocument, the filter form and the Crystal document.
    ''' </summary>
    Private m_config As Configuration
    ''' <summary>
    ''' Set by Dispose and read only there.
    ''' </summary>
    Private disposedValue As Boolean = False

#End Region

#End Region

End Class
