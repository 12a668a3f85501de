Imports System.IO
Imports System.Net
Imports System.Net.Mail

Namespace Common

    ''' <summary>
    ''' Sends the e-mails of CommonModule.EmailQueue through the SMTP server of the current
    ''' configuration (Setup.Config.Current.EmailSetup). SendMailTask fits a WaitCallback, so the
    ''' documents part runs it on the thread pool.
    ''' </summary>
    Public NotInheritable Class Email

        ''' <summary>
        ''' Serializes whole queue drains, so a thread-pool run of SendMailTask and a call from
        ''' EmailHelper.SendMailTask never send at the same time. It is a separate object from the
        ''' queue itself, so it does not block code that locks the queue.
        ''' </summary>
        Private Shared ReadOnly m_SendLock As New Object

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Sends every queued e-mail. Failures are written to the error log and shown in the status
        ''' bar of the main window.
        ''' </summary>
        Public Shared Sub SendMailTask(Optional ByVal state As Object = Nothing)
            ' Only a non-success result produces a visible status. An empty queue returns Success
            ' and shows nothing.
            Dim result As CommonModule.EmailHelper.EmailSendState = SendQueue()
            If result <> CommonModule.EmailHelper.EmailSendState.Success Then
                ' The status call is wrapped because this method runs as a thread-pool callback,
                ' and in .NET an exception escaping such a callback ends the process. A failure
                ' here is only logged.
                Try
                    CommonModule.SetMDITempStatusWithColor(Resources.Dictionary.GetResource("strEmailSendingError"), Color.Red)
                Catch ex As Exception
                    CommonModule.WriteError(ex, "Email.SendMailTask")
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Sends and dequeues the queued e-mails; stops at the first failure (that e-mail is
        ''' dropped, the rest stay queued).
        ''' </summary>
        Friend Shared Function SendQueue() As CommonModule.EmailHelper.EmailSendState
            SyncLock m_SendLock
                While True
                    Dim fields As EmailFields
                    ' The queue lock is held just around Count and Dequeue, not during the slow
                    ' SMTP send. Other threads that lock the queue are not held up while a mail is
                    ' being sent.
                    SyncLock CommonModule.EmailQueue
                        If CommonModule.EmailQueue.Count = 0 Then Exit While
                        fields = CommonModule.EmailQueue.Dequeue()
                    End SyncLock
                    Dim result As CommonModule.EmailHelper.EmailSendState = Send(fields)
                    ' The failed e-mail was already dequeued and is not put back. Any remaining
                    ' items stay queued for the next call.
                    If result <> CommonModule.EmailHelper.EmailSendState.Success Then Return result
                End While
            End SyncLock
            Return CommonModule.EmailHelper.EmailSendState.Success
        End Function

        ''' <summary>
        ''' Sends one e-mail now.
        ''' </summary>
        Public Shared Function Send(ByVal fields As EmailFields) As CommonModule.EmailHelper.EmailSendState
            ' A missing fields object or an invalid To string is rejected before the configuration
            ' is read and before any network work starts.
            If fields Is Nothing OrElse Not CommonModule.IsValidEmail(fields.To) Then
                Return CommonModule.EmailHelper.EmailSendState.InvalidEmailAddress
            End If
            Dim config As Setup.Configuration = Setup.Config.Current
            ' With no current configuration, default EmailSettings are used. These still have to
            ' pass IsSMTPValid on the next line.
            Dim settings As Setup.EmailSettings = If(config Is Nothing, New Setup.EmailSettings(), config.EmailSetup)
            If Not settings.IsSMTPValid Then Return CommonModule.EmailHelper.EmailSendState.InvalidCredentials
            Try
                Using message As New MailMessage()
                    Dim sender As String = If(settings.IsEmailValid, settings.SenderAddress, "telbebex@localhost")
                    message.From = New MailAddress(sender, settings.SenderName)
                    For Each address As String In fields.To.Split({";"c, ","c}, StringSplitOptions.RemoveEmptyEntries)
                        message.To.Add(address.Trim())
                    Next
                    message.Subject = If(fields.Subject, String.Empty)
                    message.Body = If(fields.Body, String.Empty)
                    ' The caller's stream is rewound when it can seek, then copied into a
                    ' MemoryStream owned by the message. Disposing the MailMessage disposes that
                    ' copy, not the caller's stream. A stream that cannot seek is copied from its
                    ' current position.
                    If fields.AttachmentStream IsNot Nothing Then
                        Dim data As New MemoryStream()
                        If fields.AttachmentStream.CanSeek Then fields.AttachmentStream.Position = 0
                        fields.AttachmentStream.CopyTo(data)
                        data.Position = 0
                        ' Path.GetFileName keeps only the file name, so "C:\tmp\inv.pdf" becomes
                        ' "inv.pdf". An empty name falls back to "Document.pdf".
                        Dim name As String = If(String.IsNullOrEmpty(fields.AttachmentFileName), "Document.pdf", Path.GetFileName(fields.AttachmentFileName))
                        message.Attachments.Add(New Attachment(data, name))
                    End If
                    For Each item As EmailFields.Attachment In fields.Attachments
                        ' Null or zero-length attachments are skipped rather than sent as empty
                        ' files.
                        If item.Stream Is Nothing OrElse item.Stream.Length = 0 Then Continue For
                        ' ToArray copies the whole buffer regardless of the stream's Position, so
                        ' no rewind is needed here.
                        Dim data As New MemoryStream(item.Stream.ToArray())
                        Dim attachment As New Attachment(data, If(item.FileName, "Attachment"))
                        ' Replacing ContentType would otherwise lose the file name, so Name is
                        ' copied over from the attachment.
                        If item.Type IsNot Nothing Then attachment.ContentType = New Mime.ContentType(item.Type.ToString()) With {.Name = attachment.Name}
                        message.Attachments.Add(attachment)
                    Next
                    Using client As New SmtpClient(settings.SmtpServer, settings.SmtpPort)
                        client.EnableSsl = settings.EnableSsl
                        client.DeliveryMethod = SmtpDeliveryMethod.Network
                        ' Credentials are set only when a user name is configured. Otherwise the
                        ' client sends without authentication.
                        If Not String.IsNullOrEmpty(settings.UserName) Then
                            client.Credentials = New NetworkCredential(settings.UserName, settings.Password)
                        End If
                        client.Send(message)
                    End Using
                End Using
                Return CommonModule.EmailHelper.EmailSendState.Success
            Catch ex As FormatException
                CommonModule.WriteError(ex, "Email.Send")
                Return CommonModule.EmailHelper.EmailSendState.InvalidEmailAddress
            Catch ex As SmtpFailedRecipientException
                CommonModule.WriteError(ex, "Email.Send")
                Return CommonModule.EmailHelper.EmailSendState.InvalidEmailAddress
            Catch ex As SmtpException When ex.StatusCode = SmtpStatusCode.ClientNotPermitted OrElse
                                           ex.StatusCode = SmtpStatusCode.MustIssueStartTlsFirst
                CommonModule.WriteError(ex, "Email.Send")
                Return CommonModule.EmailHelper.EmailSendState.InvalidCredentials
            Catch ex As Exception
                CommonModule.WriteError(ex, "Email.Send")
                Return CommonModule.EmailHelper.EmailSendState.Failed
            End Try
        End Function

    End Class

    Partial Public Module CommonModule

        ''' <summary>
        ''' Sending of the queued e-mails from the report window, with a result.
        ''' </summary>
        Public NotInheritable Class EmailHelper

            ''' <summary>
            ''' The numeric values are explicit, so callers that store or compare the raw integer
            ''' keep working if members are reordered.
            ''' </summary>
            Public Enum EmailSendState As Integer
                Success = 0
                InvalidEmailAddress = 1
                InvalidCredentials = 2
                Failed = 3
            End Enum

            Private Sub New()
            End Sub

            ''' <summary>
            ''' Sends the queued e-mails now (see Email.SendQueue) and gives the result.
            ''' </summary>
            Public Shared Function SendMailTask() As EmailSendState
                ' Returns the same result as the thread-pool path, but without the status-bar
                ' message, leaving the caller to report it.
                Return Email.SendQueue()
            End Function

        End Class

    End Module

End Namespace
