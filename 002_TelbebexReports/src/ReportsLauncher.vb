' Shows report filter dialogs, runs reports and keeps a bounded history of run report definitions
' that can be rerun by position. Each grid-report overload fills a ReportElement with ID, name,
' SQL, extra columns, task-pane commands and an optional post-processor. It then either reads back
' what a filter form executed, or runs the report at once through DirectExecution, which builds a
' ReportExecutionClass and a ReportsResultForm. History entries go into a Queue capped at
' MaxElements, dropping the oldest entry when full. Two overloads instead render a Crystal Reports
' document from the application's Documents folder. Every overload reports exceptions through
' ErrorReport.ShowError rather than rethrowing.
Imports Telbebex.Common.CommonModule
Imports System.ComponentModel
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Reports.UsersReports


Imports Telbebex.Data
Imports System.Windows.Forms
Imports Telbebex.Common
Imports Telbebex.Controls
Imports System.IO

Public Class ReportsLauncher

    ''' <summary>
    ''' Maximum number of entries kept in the report history.
    ''' </summary>
    Const MaxElements As Integer = 10


    ''' <summary>
    ''' The constructor argument is only an initial capacity and does not limit the size; the cap
    ''' comes from the Dequeue check placed before every Enqueue.
    ''' </summary>
    Private m_reportQueue As New Queue(MaxElements)
    Private m_dbApplication As Database
    Private m_dbReplication As Database
    Private m_config As Setup.Configuration

#Region "Public Properties"

    ''' <summary>
    ''' The cap is checked only when adding, and each add removes at most one entry, so a longer
    ''' queue assigned here keeps its length.
    ''' </summary>
    Public Property ReportQueue() As Queue
        Get
            Return m_reportQueue
        End Get
        Set(ByVal Value As Queue)
            m_reportQueue = Value
        End Set
    End Property

#End Region

#Region "Class methods"


#End Region


#Region " Launch Report "


    ''' <summary>
    ''' These connections and this configuration are handed to every filter form, executor and
    ''' Crystal document created later.
    ''' </summary>
    Public Sub New(ByVal dbApplication As Database, ByVal dbReplication As Database, ByVal config As Setup.Configuration)
        m_dbApplication = dbApplication
        m_dbReplication = dbReplication
        m_config = config
    End Sub


    ''' <summary>
    ''' The launcher runs nothing itself here; after the modal dialog closes it only reads back the
    ''' form's ExecutedSQL and DBLayer.ExtraColumns to record the report.
    ''' </summary>
    Public Sub LaunchReport(ByVal frmReport As StandartReportsFilterForm, ByVal reportID As ReportType, ByVal TaskPaneResultCommands() As ReportResultsCommands, Optional ByVal PostProcessor As IDataTablePostProcessor = Nothing)

        Try
            frmReport.ReportID = reportID
            frmReport.TaskPaneResultCommands = TaskPaneResultCommands
            frmReport.ShowDialog()
            Dim repX As ReportElement
            repX = New ReportElement
            repX.ID = frmReport.ReportID
            repX.Name = frmReport.Text
            repX.SQL = frmReport.ExecutedSQL
            repX.Description = String.Empty
            repX.colExpresion = frmReport.DBLayer.ExtraColumns
            repX.TaskPaneResultCommands = TaskPaneResultCommands
            repX.PostProcessor = PostProcessor
            ' An empty ExecutedSQL means nothing is added to the history.
            If repX.SQL <> String.Empty Then
                ' Example: with 10 entries queued, the oldest is removed first, so the count is
                ' still 10 after the new entry is added.
                If m_reportQueue.Count >= MaxElements Then m_reportQueue.Dequeue()
                m_reportQueue.Enqueue(repX)
            End If
        Catch ex As Exception
            ErrorReport.ShowError(ex, "Reports.ReportsLauncher.LaunchReport(ByVal frmReport As StandartReportsFilterForm, ByVal dbLayer As BaseDBLayer, ByVal reportID As ReportType)", "")
        End Try

    End Sub


    ''' <summary>
    ''' Metadata-driven report; the file name doubles as the report ID. With noFilters the dialog is
    ''' skipped and the controls are loaded before the report is executed directly.
    ''' </summary>
    Public Sub LaunchReport(ByVal xmlDocument As MetaDocument, ByVal fileName As String, Optional ByVal noFilters As Boolean = False)

        Try
            Dim filterForm As New UsersReportsFilterForm(m_dbApplication, m_dbReplication, m_config)
            With filterForm
                .ReportID = fileName
                .MetaDocument = xmlDocument
                .TaskPaneResultCommands = xmlDocument.DinamicCommands
                .DinamicColumns = xmlDocument.Columns
                If noFilters Then
                    filterForm.LoadControls()
                    filterForm.DirectReportExecution()
                Else
                    .ShowDialog()
                End If
            End With

            Dim repX As New ReportElement
            repX.ID = fileName
            repX.Name = xmlDocument.Caption
            repX.SQL = filterForm.ExecutedSQL
            repX.Description = xmlDocument.Description
            ' No expression columns or PostProcessor are recorded, so a rerun of this entry uses
            ' only the saved SQL and commands.
            repX.colExpresion = Nothing
            repX.TaskPaneResultCommands = xmlDocument.DinamicCommands
            If repX.SQL <> String.Empty Then
                If m_reportQueue.Count >= MaxElements Then m_reportQueue.Dequeue()
                m_reportQueue.Enqueue(repX)
            End If
            filterForm.Dispose()
        Catch ex As Exception
            ErrorReport.ShowError(ex, "Reports.ReportsLauncher.LaunchReport(ByVal xmlDocument As MetaDocument)", "")
        End Try
    End Sub


    ''' <summary>
    ''' menuIndex is a position in the history, with 0 as the oldest entry. Example: for the queue
    ''' A,B,C, index 1 runs B and the queue becomes A,B,C,B, because the original entry is not
    ''' removed. An index at or past Count does nothing, and a negative index throws inside GetValue
    ''' and ends in ErrorReport.
    ''' </summary>
    Public Sub LaunchReport(ByVal menuIndex As Integer)

        Try
            If menuIndex < m_reportQueue.Count Then
                ' ToArray returns a snapshot in dequeue order, oldest first.
                Dim repX As ReportElement = m_reportQueue.ToArray.GetValue(menuIndex)
                DirectExecution(repX)
                If m_reportQueue.Count >= MaxElements Then m_reportQueue.Dequeue()
                m_reportQueue.Enqueue(repX)
            End If

        Catch ex As Exception
            ErrorReport.ShowError(ex, "Reports.ReportsLauncher.LaunchReport(ByVal reportName As String)", "")
        End Try
    End Sub


    ''' <summary>
    ''' No dialog is shown. GetSQL must run before DBLayer.SQL is read, and unlike the dialog
    ''' overloads the entry is queued even if its SQL is empty.
    ''' </summary>
    Public Sub LaunchReport(ByVal reportId As ReportType, _
                            ByVal reportName As String, _
                            ByVal DBLayer As BaseDBLayer, _
                            ByVal TaskPaneResultCommands() As ReportResultsCommands, _
                            Optional ByVal PostProcessor As IDataTablePostProcessor = Nothing)

        Try
            Dim repX As New ReportElement
            DBLayer.GetSQL()
            repX.ID = reportId
            repX.Name = reportName
            repX.SQL = DBLayer.SQL
            repX.TaskPaneResultCommands = TaskPaneResultCommands
            repX.colExpresion = DBLayer.ExtraColumns
            repX.Description = String.Empty
            repX.PostProcessor = PostProcessor

            DirectExecution(repX)
            If m_reportQueue.Count >= MaxElements Then m_reportQueue.Dequeue()
            m_reportQueue.Enqueue(repX)
        Catch ex As Exception
            ErrorReport.ShowError(ex, "LaunchReport(ByVal reportId As ReportType, ByVal DBLayer As BaseDBLayer)", "")
        End Try
    End Sub

    Public Sub LaunchReport(ByVal filterForm As StandartReportsFilterForm, ByVal documentFilePath As String)
        Try
            ' Result view is set before the dialog opens, and the data is fetched only if the user
            ' confirms with OK.
            filterForm.ResultView = ReportResultViewType.MetaFile
            If filterForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                CommonModule.Busy(True)

                Dim dsX As DataSet
                ' When the form collected several queries they all go into one DataSet; otherwise
                ' its single ExecutedSQL is used.
                If filterForm.QueriesList.Count > 0 Then dsX = m_dbApplication.ExecuteDataset(filterForm.QueriesList.ToArray) _
                Else dsX = m_dbApplication.ExecuteDataset(filterForm.ExecutedSQL)

                ' documentFilePath is relative: for example, X.rpt resolves to
                ' StartupPath\Documents\X.rpt.
                Dim documentPath As String = Path.Combine(Path.Combine(Application.StartupPath, "Documents"), documentFilePath)
                Dim docX As New CrystalReportsDocument(documentPath, dsX, m_config)
                Dim frmX As New CrystalReportsForm(docX, filterForm.Text)

                frmX.ShowDialog()
                frmX.Dispose()
                docX.Dispose()
            End If
        Catch ex As Exception
            ErrorReport.ShowError(ex, "Reports.ReportsLauncher.LaunchReport(" + filterForm.Name + ", " + documentFilePath + ")", "")
        End Try
    End Sub

    ''' <summary>
    ''' Same rendering as the previous overload, but the caller supplies the DataSet and caption,
    ''' and nothing is added to the history.
    ''' </summary>
    Public Sub LaunchReport(ByVal caption As String, ByVal dsX As DataSet, ByVal documentFilePath As String)
        Try
            CommonModule.Busy(True)

            Dim documentPath As String = Path.Combine(Path.Combine(Application.StartupPath, "Documents"), documentFilePath)
            Dim docX As New CrystalReportsDocument(documentPath, dsX, m_config)
            Dim frmX As New CrystalReportsForm(docX, caption)

            frmX.ShowDialog()
            frmX.Dispose()
            docX.Dispose()
        Catch ex As Exception
            ErrorReport.ShowError(ex, "Reports.ReportsLauncher.LaunchReport(" + ", " + documentFilePath + ")", "")
        End Try
    End Sub

    Private Sub DirectExecution(ByVal repX As ReportElement)

        Try
            Dim execObj As New ReportExecutionClass(m_dbApplication, m_dbReplication)
            execObj.SQL = repX.SQL
            execObj.ExpressionColumns = repX.colExpresion
            execObj.PostProcessor = repX.PostProcessor
            Dim frmX As New ReportsResultForm(repX.ID, repX.Name, execObj, m_config)
            frmX.ExtraTaskPaneCommands = repX.TaskPaneResultCommands
            frmX.ShowDialog()
            ' A result form flagged as an MDI child after its modal session is shown again without
            ' a modal loop and left alive; any other form is disposed.
            If frmX.MakeMDIChild Then
                frmX.Show()
            Else
                frmX.Dispose()
            End If

        Catch ex As Exception
            ErrorReport.ShowError(ex, "Reports.ReportsLauncher.DirectExecution", "")
        End Try
    End Sub

#End Region

End Class
