Namespace WarehousePro.Entities.Groups

    ''' <summary>
    ''' The groups of one nomenclature ("goods", "partners", "objects", "users": table
    ''' &lt;entity&gt;groups). Codes are hierarchical: a group's code starts with the code of its parent.
    ''' </summary>
    Public Class GroupsService
        Implements IDisposable

        Private ReadOnly m_Database As Data.Database
        Private ReadOnly m_Table As String
        Private m_Groups As List(Of KeyValuePair(Of String, String))

        ''' <summary>The text between the names of a path.</summary>
        Public Property PathSeparator As String = "/"

        Public Sub New(ByVal db As Data.Database, ByVal entity As String)
            If String.IsNullOrEmpty(entity) OrElse Not entity.All(Function(c) Char.IsLetter(c)) Then
                Throw New ArgumentException("Unknown nomenclature: " & entity, NameOf(entity))
            End If
            m_Database = db
            m_Table = entity.ToLowerInvariant() & "groups"
        End Sub

        ''' <summary>
        ''' The names of the group and its parents from the top, e.g. "Food/Drinks/Juices"; the code
        ''' itself when no group has it.
        ''' </summary>
        Public Function GetGroupPathByCode(ByVal code As String) As String
            If String.IsNullOrEmpty(code) Then Return String.Empty
            Dim names As New List(Of String)
            For Each group As KeyValuePair(Of String, String) In Groups()
                If code.StartsWith(group.Key, StringComparison.Ordinal) Then names.Add(group.Value)
            Next
            If names.Count = 0 Then Return code
            Return String.Join(PathSeparator, names)
        End Function

        ''' <summary>(code, name) of every group, shortest code first.</summary>
        Private Function Groups() As List(Of KeyValuePair(Of String, String))
            If m_Groups Is Nothing Then
                m_Groups = New List(Of KeyValuePair(Of String, String))
                Dim table As DataTable = m_Database.ExecuteDataset("SELECT Code, Name FROM " & m_Table & " WHERE Code IS NOT NULL AND Code <> ''").Tables(0)
                For Each row As DataRow In table.Rows
                    m_Groups.Add(New KeyValuePair(Of String, String)(CStr(row("Code")), If(IsDBNull(row("Name")), String.Empty, CStr(row("Name")))))
                Next
                m_Groups.Sort(Function(a, b) a.Key.Length.CompareTo(b.Key.Length))
            End If
            Return m_Groups
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            m_Groups = Nothing
        End Sub

    End Class

End Namespace
