Imports Telbebex.Common.CommonModule

''' <summary>
''' What a command of the result window hands to the host (Delegates.CreateOperationFromReportResult):
''' the command, the report, the operation type and document to open, or the rows of a new
''' operation (ImportOperationTable).
''' </summary>
Public Structure ReportsResultStructure
    Public ReportID As String
    Public CommandID As ReportResultsCommands
    Public OperType As TOperType
    Public DocumentNumber As Integer
    Public ResultTable As ImportOperationTable
    ''' <summary>True when the delivery to create is an advanced purchase.</summary>
    Public IsAdvancedPurchase As Boolean
End Structure
