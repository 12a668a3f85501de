Imports Telbebex.Common.CommonModule

Namespace Security.UserSecurity

    ''' <summary>
    ''' Rights of the users. Every right is granted unless the configuration table says otherwise:
    ''' a row with `Key` 'right:&lt;control name&gt;' for the user (or for UserID 0, everybody) whose
    ''' Value is a PermisionType number or name (0 Disabled, 1 Enabled, 2 Hidden). A user is an
    ''' auditor (may look, not change) when the row 'Auditor' is -1, 1 or True.
    ''' </summary>
    Public NotInheritable Class Security

        Private Sub New()
        End Sub

        ''' <summary>The active user (Setup.Config.Current.ActiveUserID; 0 without a configuration).</summary>
        Public Shared ReadOnly Property ActiveUserID As Integer
            Get
                Dim config As Setup.Configuration = Setup.Config.Current
                Return If(config Is Nothing, 0, config.ActiveUserID)
            End Get
        End Property

        Public Shared Function GetControlSetting(ByVal controlName As String) As PermisionType
            Return GetControlSetting(ActiveUserID, controlName)
        End Function

        Public Shared Function GetControlSetting(ByVal userID As Integer, ByVal controlName As String) As PermisionType
            Dim value As String = ReadSetting("right:" & controlName, userID)
            If String.IsNullOrWhiteSpace(value) Then Return PermisionType.Enabled
            Dim number As Integer
            If Integer.TryParse(value.Trim(), number) Then Return CType(number, PermisionType)
            Try
                Return CType([Enum].Parse(GetType(PermisionType), value.Trim(), True), PermisionType)
            Catch
                Return PermisionType.Enabled
            End Try
        End Function

        Public Shared Function IsAuditor() As Boolean
            Return IsAuditor(ActiveUserID)
        End Function

        Public Shared Function IsAuditor(ByVal userID As Integer) As Boolean
            Dim value As String = ReadSetting("Auditor", userID)
            If String.IsNullOrWhiteSpace(value) Then Return False
            Dim number As Integer
            If Integer.TryParse(value.Trim(), number) Then Return number <> 0
            Dim flag As Boolean
            Return Boolean.TryParse(value.Trim(), flag) AndAlso flag
        End Function

        ''' <summary>The user's own row, else the row of UserID 0, else Nothing.</summary>
        Private Shared Function ReadSetting(ByVal key As String, ByVal userID As Integer) As String
            Dim config As Setup.Configuration = Setup.Config.Current
            If config Is Nothing OrElse config.Database Is Nothing Then Return Nothing
            Try
                Dim table As DataTable = config.Database.ExecuteDataset(
                    "SELECT Value, UserID FROM configuration WHERE [Key] = ? AND (UserID = ? OR UserID = 0) ORDER BY UserID DESC", key, userID).Tables(0)
                If table.Rows.Count = 0 OrElse IsDBNull(table.Rows(0)("Value")) Then Return Nothing
                Return CStr(table.Rows(0)("Value"))
            Catch ex As Exception
                WriteError(ex, "Security.ReadSetting")
                Return Nothing
            End Try
        End Function

    End Class

End Namespace
