' Only while 002's MetaDocument and UsersReportsFilterForm are not in the build: UserReportsDocument.vb stays out
' (TelbebexDocuments.vbproj) and this takes its place with the same members, each reporting that user report
' documents can't run yet. Goes away when UserReportsDocument.vb comes in.
Imports Telbebex.Setup
Imports Telbebex.Data
Imports Telbebex.Common.CommonModule

Public Class UserReportsDocument
    Implements IDisposable

    Public Sub New(ByVal filePath As String, ByVal config As Configuration, Optional ByVal dbApp As Database = Nothing)
        Throw New NotSupportedException("User report documents are not in this build yet: " & filePath)
    End Sub

    Public Sub Print(ByVal printerName As String, ByVal copies As Integer, Optional ByVal exportPDFFilePath As String = "", Optional ByRef printAndSendEmail As PrintAndSendEmail = 0)
    End Sub

    Public Sub Preview(Optional ByVal printTable As DataTable = Nothing, Optional ByRef printAndSendEmail As PrintAndSendEmail = 0)
    End Sub

    Public Function GetUserDocumentsDetails() As UserDocumentDetails
        Return New UserDocumentDetails
    End Function

    Structure UserDocumentDetails
        Public Caption As String
        Public Description As String
        Public Type As String
        Public FilePath As String
        Public Country As String
        Public VisualStyle As TDocStyles
        Public DatabaseType As DatabaseType
        Public UserLevel As Integer
        Public ViewType As ReportResultViewType
    End Structure

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
