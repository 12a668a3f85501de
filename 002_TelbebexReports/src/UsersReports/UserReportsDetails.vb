' Holds one user report's caption, description, type, file name, database type, user level and
' result view type as a value structure.
Imports Telbebex.Common.CommonModule

Namespace UsersReports
Public Structure UserReportsDetails

    Public Caption As String
    Public Description As String
    Public Type As String
    Public FileName As String

    Public DBType As DatabaseType

    Public UserLevel As Integer

    Public ViewType As ReportResultViewType

End Structure
End Namespace
