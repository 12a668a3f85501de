''' <summary>
''' Reworks a report's result table after the query has run and before the expression columns
''' and the totals row are added (ReportExecutionClass.ExecuteReport).
''' </summary>
Public Interface IDataTablePostProcessor

    Sub Process(ByRef sourceTable As DataTable)

End Interface
