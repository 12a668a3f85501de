' Telbebex.Data exceptions: what Database raises for the MariaDB errors the reports handle apart.
Namespace Data

    ''' <summary>
    ''' Translate returns this for connection and timeout failures. Each class here keeps the
    ''' MariaDB exception as InnerException.
    ''' </summary>
    Public Class DatabaseConnectionException
        Inherits Exception
        ''' <summary>
        ''' inner defaults to Nothing when there is no underlying error.
        ''' </summary>
        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class DatabaseCorruptedException
        Inherits Exception
        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class DatabaseNoSpaceException
        Inherits Exception
        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    ''' <summary>
    ''' Returned for error number 1644, carrying the server's message as Message.
    ''' </summary>
    Public Class DatabaseTriggerMessageException
        Inherits Exception
        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class ReplicationIdentityRangeException
        Inherits Exception
        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

End Namespace
