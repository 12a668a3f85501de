Imports System.IO
Imports System.Net.Mime

Namespace Common

    ''' <summary>
    ''' One e-mail: address(es), subject, body and attachments. The single attachment of the
    ''' documents part is AttachmentStream with AttachmentFileName; the report window uses the
    ''' Attachments list.
    ''' </summary>
    Public Class EmailFields

        ''' <summary>
        ''' An attachment of the Attachments list.
        ''' </summary>
        Public Class Attachment
            Public Property FileName As String = "Attachment"
            Public Property Stream As MemoryStream = New MemoryStream()
            Public Property Type As ContentType = New ContentType(MediaTypeNames.Application.Octet)

            Public Function Clone() As Attachment
                Dim copy As New Attachment With {.FileName = FileName, .Type = Type}
                If Stream IsNot Nothing Then copy.Stream = New MemoryStream(Stream.ToArray())
                Return copy
            End Function
        End Class

        ''' <summary>Addresses separated by ';' or ','.</summary>
        Public Property [To] As String
        Public Property Subject As String = String.Empty
        Public Property Body As String = String.Empty
        Public Property AttachmentFileName As String = String.Empty
        Public Property AttachmentStream As Stream
        Public Property Attachments As New List(Of Attachment)
        ''' <summary>The sender reports the result in a message box.</summary>
        Public Property IsMessageBox As Boolean

        ''' <summary>
        ''' A copy with its own copies of the attachment data, for the send queue.
        ''' </summary>
        Public Function Clone() As EmailFields
            Dim copy As New EmailFields With {.To = [To], .Subject = Subject, .Body = Body,
                                              .AttachmentFileName = AttachmentFileName, .IsMessageBox = IsMessageBox}
            If AttachmentStream IsNot Nothing Then
                Dim buffer As New MemoryStream()
                If AttachmentStream.CanSeek Then AttachmentStream.Position = 0
                AttachmentStream.CopyTo(buffer)
                If AttachmentStream.CanSeek Then AttachmentStream.Position = 0
                buffer.Position = 0
                copy.AttachmentStream = buffer
            End If
            For Each item As Attachment In Attachments
                copy.Attachments.Add(item.Clone())
            Next
            Return copy
        End Function

    End Class

End Namespace
