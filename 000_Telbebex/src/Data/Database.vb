' Telbebex.Data.Database: MariaDB as the program's MySQL type through MySqlConnector; AdaptSql is the one place that makes the T-SQL runnable there.
Imports System.Data
Imports System.Text
Imports MySqlConnector

Namespace Data

    ''' <summary>
    ''' Each public call opens its own connection from the stored string and disposes it before
    ''' returning, except ExecuteReader, whose connection lives as long as the returned reader. SQL
    ''' text goes through CreateCommand, and MariaDB errors go through Translate.
    ''' </summary>
    Public Class Database

        ''' <summary>
        ''' Several names share one value, so Access, MS_Access, DBT_Access and MSAcces compare
        ''' equal, as do MySQL and DBT_MySql.
        ''' </summary>
        Public Enum DatabaseTypes
            Access = 0
            MS_Access = 0
            DBT_Access = 0
            MSAcces = 0
            SqlServer = 1
            MySQL = 2
            DBT_MySql = 2
            dbtCaché = 3
        End Enum

        ''' <summary>
        ''' Seconds, read by CreateCommand as each command is built; shared by every instance, so a
        ''' change affects all later commands.
        ''' </summary>
        Public Shared Property CommandTimeOut As Integer = 60

        Private ReadOnly m_ConnectionString As String

        ''' <summary>
        ''' Built once here. AllowUserVariables lets statements use @ variables without
        ''' MySqlConnector taking them as parameters, and ConvertZeroDateTime returns zero dates as
        ''' DateTime.MinValue. A negative port fails the CUInt conversion with an OverflowException.
        ''' </summary>
        Public Sub New(ByVal server As String, ByVal port As Integer, ByVal database As String, ByVal user As String, ByVal password As String)
            Dim builder As New MySqlConnectionStringBuilder With {
                .Server = server, .Port = CUInt(port), .Database = database, .UserID = user, .Password = password,
                .CharacterSet = "utf8mb4", .AllowUserVariables = True, .ConvertZeroDateTime = True}
            m_ConnectionString = builder.ConnectionString
        End Sub

        Public ReadOnly Property DatabaseType As DatabaseTypes
            Get
                Return DatabaseTypes.MySQL
            End Get
        End Property

        ''' <summary>
        ''' Result sets land in tables named Table, Table1, Table2 and so on.
        ''' </summary>
        Public Function ExecuteDataset(ByVal sql As String, ParamArray parameters As Object()) As DataSet
            Dim result As New DataSet()
            FillDataset(sql, result, Nothing, parameters)
            Return result
        End Function

        ''' <summary>
        ''' All statements share one connection, so session state such as user variables set by one
        ''' statement is visible to the next. Statement n fills table Table followed by n, with
        ''' plain Table for the first, so three statements give Table, Table1 and Table2. No
        ''' statement gets parameters.
        ''' </summary>
        Public Function ExecuteDataset(ByVal statements As String()) As DataSet
            Dim result As New DataSet()
            Try
                Using connection = OpenConnection()
                    For index As Integer = 0 To statements.Length - 1
                        Using command = CreateCommand(connection, statements(index), Nothing), adapter As New MySqlDataAdapter(command)
                            adapter.Fill(result, If(index = 0, "Table", "Table" & index))
                        End Using
                    Next
                End Using
            Catch ex As MySqlException
                ' Translate returns Nothing for errors it does not map, and If then throws the
                ' original exception.
                Throw If(Translate(ex), ex)
            End Try
            Return result
        End Function

        ''' <summary>
        ''' tableNames maps result sets by position: with {"Orders", "Lines"} the first result set
        ''' fills Orders and the second fills Lines. Nothing keeps the default names, and filling a
        ''' DataSet that already holds a table of the same name adds rows to it.
        ''' </summary>
        Public Sub FillDataset(ByVal sql As String, ByVal dataSet As DataSet, ByVal tableNames As String(), ParamArray parameters As Object())
            Try
                Using connection = OpenConnection(), command = CreateCommand(connection, sql, parameters), adapter As New MySqlDataAdapter(command)
                    If tableNames IsNot Nothing Then
                        For index As Integer = 0 To tableNames.Length - 1
                            adapter.TableMappings.Add(If(index = 0, "Table", "Table" & index), tableNames(index))
                        Next
                    End If
                    adapter.Fill(dataSet)
                End Using
            Catch ex As MySqlException
                Throw If(Translate(ex), ex)
            End Try
        End Sub

        ''' <summary>
        ''' CloseConnection ties the connection to the reader, so the caller must close or dispose
        ''' the reader to release it. Here the connection is disposed only when a MySqlException is
        ''' caught.
        ''' </summary>
        Public Function ExecuteReader(ByVal sql As String, ParamArray parameters As Object()) As IDataReader
            Dim connection As MySqlConnection = Nothing
            Try
                connection = OpenConnection()
                Return CreateCommand(connection, sql, parameters).ExecuteReader(CommandBehavior.CloseConnection)
            Catch ex As MySqlException
                If connection IsNot Nothing Then connection.Dispose()
                Throw If(Translate(ex), ex)
            End Try
        End Function

        ''' <summary>
        ''' Returns the first column of the first row, or Nothing when the query yields no rows.
        ''' </summary>
        Public Function ExecuteScalar(ByVal sql As String, ParamArray parameters As Object()) As Object
            Try
                Using connection = OpenConnection(), command = CreateCommand(connection, sql, parameters)
                    Return command.ExecuteScalar()
                End Using
            Catch ex As MySqlException
                Throw If(Translate(ex), ex)
            End Try
        End Function

        Public Function ExecuteNonQuery(ByVal sql As String, ParamArray parameters As Object()) As Integer
            Try
                Using connection = OpenConnection(), command = CreateCommand(connection, sql, parameters)
                    Return command.ExecuteNonQuery()
                End Using
            Catch ex As MySqlException
                Throw If(Translate(ex), ex)
            End Try
        End Function

        ''' <summary>
        ''' Every exception is caught and only traced, so a failed log write never reaches the
        ''' caller; NOW() stamps the row with server time.
        ''' </summary>
        Public Sub ApplicationLog(ByVal message As String, ByVal userID As Integer)
            Try
                ExecuteNonQuery("INSERT INTO applicationlog (Message, UserID, UserRealTime, MessageSource) VALUES (?, ?, NOW(), ?)",
                                message, userID, AppDomain.CurrentDomain.FriendlyName)
            Catch ex As Exception
                Diagnostics.Trace.WriteLine("ApplicationLog: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Escapes text for a single-quoted literal: quotes and backslashes are doubled, so O'Brien
        ''' becomes O''Brien. With isLikePattern, % and _ get a backslash and each backslash becomes
        ''' four, so a_b becomes a\_b. Nothing yields an empty string.
        ''' </summary>
        Public Function ParseInputParameter(ByVal value As String, ByVal isLikePattern As Boolean) As String
            If value Is Nothing Then Return String.Empty
            If isLikePattern Then
                Return value.Replace("\", "\\\\").Replace("%", "\%").Replace("_", "\_").Replace("'", "''")
            End If
            Return value.Replace("\", "\\").Replace("'", "''")
        End Function

        ''' <summary>
        ''' A connection that fails to open is disposed before the exception is rethrown, so callers
        ''' only receive open connections.
        ''' </summary>
        Private Function OpenConnection() As MySqlConnection
            Dim connection As New MySqlConnection(m_ConnectionString)
            Try
                connection.Open()
            Catch
                connection.Dispose()
                Throw
            End Try
            Return connection
        End Function

        ''' <summary>
        ''' A leading DIRECT is stripped and the rest sent unchanged; a leading OUTPUT is stripped
        ''' and the rest adapted like any other text. Both words have six letters, hence
        ''' Substring(6). Only a whole first word matches, so DIRECTORY is not taken as a prefix.
        ''' </summary>
        Private Shared Function CreateCommand(ByVal connection As MySqlConnection, ByVal sql As String, ByVal parameters As Object()) As MySqlCommand
            Dim text As String = If(sql, String.Empty).Trim()
            Dim firstWord As String = text.Split({" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, 2)(0).ToUpperInvariant()
            If firstWord = "DIRECT" Then
                text = text.Substring(6).Trim()
            Else
                If firstWord = "OUTPUT" Then text = text.Substring(6).Trim()
                text = AdaptSql(text)
            End If
            Dim command As New MySqlCommand(text, connection) With {.CommandTimeout = CommandTimeOut}
            ' Placeholders are counted in the final text, after adaptation.
            Dim count As Integer = CountPlaceholders(text)
            ' Passing Nothing as the whole array still binds one NULL when the text has
            ' placeholders.
            If count > 0 AndAlso parameters Is Nothing Then parameters = New Object() {Nothing}
            ' Values bind to the ? marks by position. Values beyond the number of marks are
            ' ignored, and marks beyond the number of values get no parameter.
            For index As Integer = 0 To Math.Min(count, If(parameters Is Nothing, 0, parameters.Length)) - 1
                command.Parameters.Add(New MySqlParameter() With {.Value = If(parameters(index), DBNull.Value)})
            Next
            Return command
        End Function

        ''' <summary>
        ''' Client ErrorCode values are checked first, then the server error Number. Each group maps
        ''' to one exception type, and anything else returns Nothing so the caller rethrows the
        ''' original.
        ''' </summary>
        Private Shared Function Translate(ByVal ex As MySqlException) As Exception
            If ex.ErrorCode = MySqlErrorCode.CommandTimeoutExpired OrElse ex.ErrorCode = MySqlErrorCode.UnableToConnectToHost Then
                Return New DatabaseConnectionException(ex.Message, ex)
            End If
            Select Case ex.Number
                Case 1040, 1042, 1045, 1049, 1053, 1317, 2002, 2003, 2006, 2013
                    Return New DatabaseConnectionException(ex.Message, ex)
                Case 1021, 1114
                    Return New DatabaseNoSpaceException(ex.Message, ex)
                Case 1034, 1194, 1195
                    Return New DatabaseCorruptedException(ex.Message, ex)
                Case 1644
                    Return New DatabaseTriggerMessageException(ex.Message, ex)
                Case 1467
                    Return New ReplicationIdentityRangeException(ex.Message, ex)
            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns the index just past a quoted string, quoted name or comment beginning at start,
        ''' or start when none begins there. In single and double quotes a backslash skips the next
        ''' character, while backticks take no backslash escape. A doubled quote stays inside, so
        ''' 'it''s' at 0 gives 7. An unterminated literal or block comment runs to the end.
        ''' </summary>
        Private Shared Function SkipLiteral(ByVal sql As String, ByVal start As Integer) As Integer
            Dim c As Char = sql(start)
            If c = "'"c OrElse c = """"c OrElse c = "`"c Then
                Dim i As Integer = start + 1
                While i < sql.Length
                    If sql(i) = "\"c AndAlso c <> "`"c Then
                        i += 2
                    ElseIf sql(i) = c Then
                        If i + 1 < sql.Length AndAlso sql(i + 1) = c Then i += 2 Else Return i + 1
                    Else
                        i += 1
                    End If
                End While
                Return sql.Length
            End If
            ' -- opens a comment only when followed by whitespace, so a third character must
            ' exist; the comment runs through the line feed.
            If c = "-"c AndAlso start + 2 <= sql.Length - 1 AndAlso sql(start + 1) = "-"c AndAlso Char.IsWhiteSpace(sql(start + 2)) Then
                Dim e As Integer = sql.IndexOf(ControlChars.Lf, start)
                Return If(e < 0, sql.Length, e + 1)
            End If
            If c = "/"c AndAlso start + 1 < sql.Length AndAlso sql(start + 1) = "*"c Then
                Dim e As Integer = sql.IndexOf("*/", start + 2, StringComparison.Ordinal)
                Return If(e < 0, sql.Length, e + 2)
            End If
            Return start
        End Function

        ''' <summary>
        ''' Reads a bracketed name into name, turning ]] into ], and returns the index past the
        ''' closing bracket, or -1 when it never closes; [a]]b] gives a]b.
        ''' </summary>
        Private Shared Function SkipBracket(ByVal sql As String, ByVal start As Integer, ByVal name As StringBuilder) As Integer
            Dim i As Integer = start + 1
            While i < sql.Length
                If sql(i) = "]"c Then
                    If i + 1 < sql.Length AndAlso sql(i + 1) = "]"c Then
                        name.Append("]"c)
                        i += 2
                        Continue While
                    End If
                    Return i + 1
                End If
                name.Append(sql(i))
                i += 1
            End While
            Return -1
        End Function

        Private Shared Function IsWordChar(ByVal c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "$"c
        End Function

        ''' <summary>
        ''' Counts ? marks outside literals and comments, so SELECT '?', ? has one.
        ''' </summary>
        Private Shared Function CountPlaceholders(ByVal sql As String) As Integer
            Dim count As Integer = 0
            Dim i As Integer = 0
            While i < sql.Length
                Dim e As Integer = SkipLiteral(sql, i)
                If e > i Then
                    i = e
                Else
                    If sql(i) = "?"c Then count += 1
                    i += 1
                End If
            End While
            Return count
        End Function

        Private Shared Function SkipSpaces(ByVal sql As String, ByVal start As Integer) As Integer
            While start < sql.Length AndAlso Char.IsWhiteSpace(sql(start))
                start += 1
            End While
            Return start
        End Function

        Private Shared Function ReadWord(ByVal sql As String, ByVal start As Integer) As String
            Dim e As Integer = start
            While e < sql.Length AndAlso IsWordChar(sql(e))
                e += 1
            End While
            Return sql.Substring(start, e - start)
        End Function

        ''' <summary>
        ''' Collects the arguments of the call whose ( is at open, splitting at commas only at depth
        ''' zero and skipping literals, comments and bracketed names. It returns the index of the
        ''' matching ), or -1. Arguments keep their raw text, so ISNULL(a, f(b, c)) gives "a" and "
        ''' f(b, c)".
        ''' </summary>
        Private Shared Function SplitArguments(ByVal sql As String, ByVal open As Integer, ByVal arguments As List(Of String)) As Integer
            Dim depth As Integer = 0
            Dim argumentStart As Integer = open + 1
            Dim i As Integer = open + 1
            While i < sql.Length
                Dim e As Integer = SkipLiteral(sql, i)
                If e > i Then
                    i = e
                    Continue While
                End If
                Select Case sql(i)
                    Case "["c
                        i = SkipBracket(sql, i, New StringBuilder())
                        If i < 0 Then Return -1
                        Continue While
                    Case "("c
                        depth += 1
                    Case ")"c
                        If depth = 0 Then
                            arguments.Add(sql.Substring(argumentStart, i - argumentStart))
                            Return i
                        End If
                        depth -= 1
                    Case ","c
                        If depth = 0 Then
                            arguments.Add(sql.Substring(argumentStart, i - argumentStart))
                            argumentStart = i + 1
                        End If
                End Select
                i += 1
            End While
            Return -1
        End Function

        ''' <summary>
        ''' Literals and comments pass untouched. [name] becomes `name` with inner backticks
        ''' doubled, recognised ISNULL, CONVERT and FORMAT calls are rewritten by AdaptFunction, and
        ''' AS VARCHAR or AS NVARCHAR right before ) becomes AS CHAR, while AS FLOAT becomes AS
        ''' DOUBLE.
        ''' </summary>
        Private Shared Function AdaptSql(ByVal sql As String) As String
            Dim result As New StringBuilder(sql.Length + 16)
            Dim i As Integer = 0
            While i < sql.Length
                Dim e As Integer = SkipLiteral(sql, i)
                If e > i Then
                    result.Append(sql, i, e - i)
                    i = e
                    Continue While
                End If
                Dim c As Char = sql(i)
                If c = "["c Then
                    Dim name As New StringBuilder()
                    e = SkipBracket(sql, i, name)
                    If e < 0 Then
                        ' An unclosed bracket ends the rewriting, and the rest is copied as it
                        ' stands.
                        result.Append(sql, i, sql.Length - i)
                        Exit While
                    End If
                    result.Append("`"c).Append(name.Replace("`", "``")).Append("`"c)
                    i = e
                ElseIf IsWordChar(c) Then
                    ' Whole words are read, so names that merely contain ISNULL or AS are left
                    ' alone.
                    Dim word As String = ReadWord(sql, i)
                    e = i + word.Length
                    Dim replacement As String = Nothing
                    Select Case word.ToUpperInvariant()
                        Case "ISNULL", "CONVERT", "FORMAT"
                            Dim open As Integer = SkipSpaces(sql, e)
                            If open < sql.Length AndAlso sql(open) = "("c Then
                                Dim arguments As New List(Of String)
                                Dim close As Integer = SplitArguments(sql, open, arguments)
                                If close > 0 Then
                                    replacement = AdaptFunction(word.ToUpperInvariant(), arguments)
                                    ' Without a replacement only the name is copied and scanning
                                    ' resumes at the parenthesis, so calls nested inside are still
                                    ' adapted.
                                    If replacement IsNot Nothing Then e = close + 1
                                End If
                            End If
                        Case "AS"
                            Dim typeStart As Integer = SkipSpaces(sql, e)
                            Dim typeName As String = ReadWord(sql, typeStart)
                            Dim after As Integer = SkipSpaces(sql, typeStart + typeName.Length)
                            ' The type must be followed by ): CAST(x AS NVARCHAR) becomes CAST(x
                            ' AS CHAR), while VARCHAR(20) is left as it is.
                            If typeName.Length > 0 AndAlso after < sql.Length AndAlso sql(after) = ")"c Then
                                Select Case typeName.ToUpperInvariant()
                                    Case "VARCHAR", "NVARCHAR"
                                        replacement = "AS CHAR"
                                    Case "FLOAT"
                                        replacement = "AS DOUBLE"
                                End Select
                                ' The replacement covers AS, the spaces and the type name, so the
                                ' ) is copied next.
                                If replacement IsNot Nothing Then e = typeStart + typeName.Length
                            End If
                    End Select
                    result.Append(If(replacement, word))
                    i = e
                Else
                    result.Append(c)
                    i += 1
                End If
            End While
            Return result.ToString()
        End Function

        ''' <summary>
        ''' Returns the MariaDB form of one call, or Nothing to keep the original. Arguments are
        ''' adapted recursively, since SplitArguments returns raw text.
        ''' </summary>
        Private Shared Function AdaptFunction(ByVal name As String, ByVal arguments As List(Of String)) As String
            ' Access Format(date, 'd.m.yy') (BaseReportViewer): MariaDB's own FORMAT formats numbers.
            If name = "FORMAT" AndAlso arguments.Count = 2 AndAlso RegularExpressions.Regex.IsMatch(arguments(1).Trim(), "^'[dmy./\- :]+'$") Then
                ' The alternation lists longer tokens first, so yyyy is not read as two yy;
                ' 'd.m.yy' becomes '%e.%c.%y'.
                Dim tokens As New Dictionary(Of String, String) From {{"yyyy", "%Y"}, {"yy", "%y"}, {"dd", "%d"}, {"d", "%e"}, {"mm", "%m"}, {"m", "%c"}}
                Dim pattern As String = arguments(1).Trim().Trim("'"c)
                Return "DATE_FORMAT(" & AdaptSql(arguments(0)) & ",'" & RegularExpressions.Regex.Replace(pattern, "yyyy|yy|dd|d|mm|m", Function(m) tokens(m.Value)) & "')"
            End If
            ' ISNULL(a, b) becomes IFNULL(a,b).
            If name = "ISNULL" AndAlso arguments.Count = 2 Then
                Return "IFNULL(" & AdaptSql(arguments(0)) & "," & AdaptSql(arguments(1)) & ")"
            End If
            ' CONVERT to a character type with style 104 gives day.month.four-digit-year, and
            ' style 101 gives month/day/year. Other styles or target types keep the original call.
            If name = "CONVERT" AndAlso arguments.Count = 3 Then
                Dim typeName As String = arguments(0).Trim().ToUpperInvariant()
                If typeName.StartsWith("CHAR") OrElse typeName.StartsWith("VARCHAR") OrElse typeName.StartsWith("NCHAR") OrElse typeName.StartsWith("NVARCHAR") Then
                    Select Case arguments(2).Trim()
                        Case "104"
                            Return "DATE_FORMAT(" & AdaptSql(arguments(1)) & ",'%d.%m.%Y')"
                        Case "101"
                            Return "DATE_FORMAT(" & AdaptSql(arguments(1)) & ",'%m/%d/%Y')"
                    End Select
                End If
            End If
            Return Nothing
        End Function

    End Class

End Namespace
