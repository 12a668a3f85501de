Imports System.Data
Imports System.Text
Imports Telbebex.Common
Imports Telbebex.Data

Namespace Nomenclatures

    ''' <summary>
    ''' The groups of one nomenclature (goodsgroups, partnersgroups, objectsgroups or usersgroups).
    ''' The hierarchy is in Code: a group holds the groups whose code starts with its own, so the
    ''' path of a group is the names of the groups whose codes are prefixes of its code.
    ''' </summary>
    Public Class NomenclatureGroups

        ''' <summary>
        ''' The text between the names of a group's path.
        ''' </summary>
        Public Const PathSeparator As String = "/"

        Private ReadOnly m_db As Database
        Private ReadOnly m_groupType As enNomencGroups
        Private m_items As List(Of GroupInfo)

        Public Sub New(ByVal db As Database, ByVal groupType As enNomencGroups)
            m_db = db
            m_groupType = groupType
        End Sub

        Public ReadOnly Property GroupType() As enNomencGroups
            Get
                Return m_groupType
            End Get
        End Property

        ''' <summary>
        ''' The table of this kind of group.
        ''' </summary>
        Public ReadOnly Property TableName() As String
            Get
                Return GroupsTable(m_groupType)
            End Get
        End Property

        Public Shared Function GroupsTable(ByVal groupType As enNomencGroups) As String
            Select Case groupType
                Case enNomencGroups.Partners
                    Return "partnersgroups"
                Case enNomencGroups.Objects
                    Return "objectsgroups"
                Case enNomencGroups.Users
                    Return "usersgroups"
                Case Else
                    Return "goodsgroups"
            End Select
        End Function

        ''' <summary>
        ''' All groups, sorted by code (so a group comes right before its subgroups), each with its
        ''' full path. Read from the database the first time.
        ''' </summary>
        Public ReadOnly Property Items() As List(Of GroupInfo)
            Get
                If m_items Is Nothing Then Load()
                Return m_items
            End Get
        End Property

        ''' <summary>
        ''' Reads the groups from the database again.
        ''' </summary>
        Public Sub Load()
            Dim table As DataTable = m_db.ExecuteDataset("SELECT ID, Code, Name FROM " & TableName & " ORDER BY Code, Name").Tables(0)
            Dim items As New List(Of GroupInfo)
            For Each row As DataRow In table.Rows
                items.Add(New GroupInfo(m_groupType, Convert.ToInt32(row("ID")), Nomenclature.AsText(row("Code")), Nomenclature.AsText(row("Name")), String.Empty))
            Next
            For Each item As GroupInfo In items
                Dim path As New StringBuilder()
                For Each parent As GroupInfo In items
                    If parent.Code.Length > 0 AndAlso parent.Code.Length < item.Code.Length AndAlso item.Code.StartsWith(parent.Code, StringComparison.Ordinal) Then
                        path.Append(parent.Name).Append(PathSeparator)
                    End If
                Next
                item.FullPath = path.Append(item.Name).ToString()
            Next
            m_items = items
        End Sub

        ''' <summary>
        ''' The group with this ID (the absolute value of a GroupID), or Nothing.
        ''' </summary>
        Public Function Find(ByVal id As Integer) As GroupInfo
            id = Math.Abs(id)
            For Each item As GroupInfo In Items
                If item.ID = id Then Return item
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The group with this code, or Nothing.
        ''' </summary>
        Public Function FindByCode(ByVal code As String) As GroupInfo
            For Each item As GroupInfo In Items
                If String.Equals(item.Code, code, StringComparison.Ordinal) Then Return item
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The SQL condition that selects the given groups with their subgroups, on the group
        ''' table's Code: "(goodsgroups.Code LIKE '01%' OR goodsgroups.Code LIKE '02%')". Empty
        ''' for no groups. The filter forms put it between parentheses or after AND.
        ''' </summary>
        Public Shared Function Condition(ByVal groupType As enNomencGroups, ByVal codes As IEnumerable(Of String)) As String
            Dim parts As New List(Of String)
            For Each code As String In codes
                parts.Add(GroupsTable(groupType) & ".Code LIKE '" & code.Replace("\", "\\\\").Replace("%", "\%").Replace("_", "\_").Replace("'", "''") & "%'")
            Next
            If parts.Count = 0 Then Return String.Empty
            Return "(" & String.Join(" OR ", parts) & ")"
        End Function

    End Class

    ''' <summary>
    ''' A group, or (from GroupsForm with several groups chosen) a set of groups.
    ''' </summary>
    Public Class GroupInfo

        Private ReadOnly m_groupType As enNomencGroups

        Public Sub New(ByVal groupType As enNomencGroups, ByVal id As Integer, ByVal code As String, ByVal name As String, ByVal fullPath As String)
            m_groupType = groupType
            Me.ID = id
            Me.Code = code
            Me.Name = name
            Me.FullPath = fullPath
        End Sub

        ''' <summary>
        ''' The group's ID (0 for a set or for none).
        ''' </summary>
        Public Property ID() As Integer

        ''' <summary>
        ''' The group's code; for a set of groups (GroupsForm with multiSelect), the SQL condition
        ''' that selects them (see NomenclatureGroups.Condition). Empty: no group, no restriction.
        ''' </summary>
        Public Property Code() As String

        Public Property Name() As String

        ''' <summary>
        ''' The names from the top group down to this one, joined by "/"; for a set, the paths
        ''' joined by "; ".
        ''' </summary>
        Public Property FullPath() As String

        ''' <summary>
        ''' The SQL condition for this group and its subgroups: "(goodsgroups.Code LIKE 'code%')";
        ''' for a set, the same as Code. Empty for no group.
        ''' </summary>
        Public ReadOnly Property Condition() As String
            Get
                If ID = 0 Then Return Code
                Return NomenclatureGroups.Condition(m_groupType, New String() {Code})
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return FullPath
        End Function

    End Class

End Namespace
