Imports Telbebex.Common.CommonModule

''' <summary>
''' One entry of the ReportsLauncher history (ReportQueue): what is needed to run a report again
''' without its filter dialog.
''' </summary>
Public Class ReportElement

    Private m_id As String = String.Empty
    Private m_name As String = String.Empty
    Private m_description As String = String.Empty
    Private m_sql As String = String.Empty
    Private m_colExpresion() As DataColumn
    Private m_postProcessor As IDataTablePostProcessor
    Private m_taskPaneResultCommands() As ReportResultsCommands

    ''' <summary>
    ''' The report ID: a ReportType number or a user report's file name.
    ''' </summary>
    Public Property ID() As String
        Get
            Return m_id
        End Get
        Set(ByVal value As String)
            m_id = value
        End Set
    End Property

    ''' <summary>
    ''' The caption shown in the history menu and on the result window.
    ''' </summary>
    Public Property Name() As String
        Get
            Return m_name
        End Get
        Set(ByVal value As String)
            m_name = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return m_description
        End Get
        Set(ByVal value As String)
            m_description = value
        End Set
    End Property

    Public Property SQL() As String
        Get
            Return m_sql
        End Get
        Set(ByVal value As String)
            m_sql = value
        End Set
    End Property

    ''' <summary>
    ''' The data layer's expression columns (BaseDBLayer.ExtraColumns).
    ''' </summary>
    Public Property colExpresion() As DataColumn()
        Get
            Return m_colExpresion
        End Get
        Set(ByVal value As DataColumn())
            m_colExpresion = value
        End Set
    End Property

    Public Property PostProcessor() As IDataTablePostProcessor
        Get
            Return m_postProcessor
        End Get
        Set(ByVal value As IDataTablePostProcessor)
            m_postProcessor = value
        End Set
    End Property

    ''' <summary>
    ''' The result window's task-pane commands.
    ''' </summary>
    Public Property TaskPaneResultCommands() As ReportResultsCommands()
        Get
            Return m_taskPaneResultCommands
        End Get
        Set(ByVal value As ReportResultsCommands())
            m_taskPaneResultCommands = value
        End Set
    End Property

End Class
