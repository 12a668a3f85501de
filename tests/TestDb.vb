' Shared test helper: a Telbebex.Data.Database on the test database, loaded fresh from db/ once per test run.
Imports System.Diagnostics
Imports System.IO
Imports Xunit

''' <summary>
''' Every class tagged with this collection runs serially, and not alongside other collections, so
''' the one shared database is never used by two tests at once.
''' </summary>
<CollectionDefinition(TestDb.Collection, DisableParallelization:=True)>
Public Class TestDbCollection
End Class

Public NotInheritable Class TestDb
    Public Const Collection As String = "Database"

    ''' <summary>
    ''' The lock and flag make Load run once per process, even when Open is called from several
    ''' threads.
    ''' </summary>
    Private Shared ReadOnly s_lock As New Object()
    Private Shared s_loaded As Boolean

    ''' <summary>
    ''' Each setting is read once, when the type is first used. An empty or unset variable gives the
    ''' default shown.
    ''' </summary>
    Public Shared ReadOnly Property Host As String = Setting("TELBEBEX_DB_HOST", "127.0.0.1")
    Public Shared ReadOnly Property Port As Integer = CInt(Setting("TELBEBEX_DB_PORT", "3306"))
    Public Shared ReadOnly Property User As String = Setting("TELBEBEX_DB_USER", "telbebex")
    Public Shared ReadOnly Property Password As String = Setting("TELBEBEX_DB_PASSWORD", "telbebex")
    Public Shared ReadOnly Property Name As String = Setting("TELBEBEX_TEST_DB", "telbebex_test")

    Public Shared Function Open() As Telbebex.Data.Database
        SyncLock s_lock
            If Not s_loaded Then
                Load()
                ' The flag is set only after Load returns, so a failed load throws and the next
                ' Open tries again.
                s_loaded = True
            End If
        End SyncLock
        ' Every call returns a new Database object on the same settings.
        Return New Telbebex.Data.Database(Host, Port, Name, User, Password)
    End Function

    Public Shared Function Execute(sql As String, ParamArray values As Object()) As Integer
        Return Open().ExecuteNonQuery(sql, values)
    End Function

    Public Shared ReadOnly Property RepositoryRoot As String
        Get
            Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
            ' Walks up from the assembly's folder to the first folder holding db/load.sh. TrimEnd
            ' is needed because GetDirectoryName of a path ending in a separator returns that same
            ' folder.
            While folder IsNot Nothing AndAlso Not File.Exists(Path.Combine(folder, "db", "load.sh"))
                folder = Path.GetDirectoryName(folder.TrimEnd(Path.DirectorySeparatorChar))
            End While
            ' At the root, GetDirectoryName gives Nothing, which ends the loop and lands here.
            If folder Is Nothing Then Throw New InvalidOperationException("db/load.sh not found above " & AppDomain.CurrentDomain.BaseDirectory)
            Return folder
        End Get
    End Property

    Private Shared Sub Load()
        Dim info As New ProcessStartInfo("bash", """" & Path.Combine(RepositoryRoot, "db", "load.sh") & """ " & Name) With {
            .UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True}
        Using process As Process = Process.Start(info)
            ' Both outputs are read to the end before WaitForExit, and are added to the error if
            ' the script exits non-zero.
            Dim output As String = process.StandardOutput.ReadToEnd() & process.StandardError.ReadToEnd()
            process.WaitForExit()
            If process.ExitCode <> 0 Then Throw New InvalidOperationException("db/load.sh " & Name & " failed: " & output)
        End Using
    End Sub

    ''' <summary>Runs the statements of a script (separated by ";" at a line end) on the database.</summary>
    Public Shared Sub ExecuteScript(database As Telbebex.Data.Database, script As String)
        ' Statements are split on ";" directly followed by a line feed, so a semicolon within a
        ' line stays in its statement.
        For Each statement As String In script.Split({";" & vbLf}, StringSplitOptions.RemoveEmptyEntries)
            ' Blank pieces, such as the whitespace after the last separator, are skipped.
            If statement.Trim().Length > 0 Then database.ExecuteNonQuery(statement)
        Next
    End Sub

    Private Shared Function Setting(variable As String, defaultValue As String) As String
        Dim value As String = Environment.GetEnvironmentVariable(variable)
        Return If(String.IsNullOrEmpty(value), defaultValue, value)
    End Function
End Class
