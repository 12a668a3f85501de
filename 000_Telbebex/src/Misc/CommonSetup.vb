Namespace CommonSetup

    ''' <summary>The current configuration under its CommonSetup name (see Setup.Config).</summary>
    Public NotInheritable Class Config

        Private Sub New()
        End Sub

        Public Shared Function CultureAbbreviation(Optional ByVal culture As Boolean = False) As String
            Return Setup.Config.CultureAbbreviation(culture)
        End Function

    End Class

End Namespace
