Namespace Setup

    ''' <summary>
    ''' The e-mail settings of the configuration (Configuration.EmailSetup): the SMTP server the
    ''' e-mails go to and the sender.
    ''' </summary>
    Public Class EmailSettings

        Public Property SmtpServer As String = String.Empty
        Public Property SmtpPort As Integer = 25
        Public Property EnableSsl As Boolean
        ''' <summary>SMTP user name; empty: no authentication.</summary>
        Public Property UserName As String = String.Empty
        Public Property Password As String = String.Empty
        Public Property SenderAddress As String = String.Empty
        Public Property SenderName As String = String.Empty

        ''' <summary>True when the sender address is a valid e-mail address.</summary>
        Public ReadOnly Property IsEmailValid As Boolean
            Get
                Return Common.CommonModule.IsValidEmail(SenderAddress) AndAlso Not SenderAddress.Contains(";") AndAlso Not SenderAddress.Contains(",")
            End Get
        End Property

        ''' <summary>True when a server and a port are set.</summary>
        Public ReadOnly Property IsSMTPValid As Boolean
            Get
                Return Not String.IsNullOrWhiteSpace(SmtpServer) AndAlso SmtpPort > 0 AndAlso SmtpPort <= 65535
            End Get
        End Property

    End Class

End Namespace
