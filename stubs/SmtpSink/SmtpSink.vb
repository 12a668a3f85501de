' Stand-in for an SMTP server (none here): a local sink for trying the program's e-mail. It accepts every message
' on 127.0.0.1 (port 2525 by default, the SmtpPort of 003's App.config) and saves each as a .eml file (the message as
' received: headers, body and MIME attachments) in a folder; it sends nothing on. No TLS, no authentication.
'   mono stubs/SmtpSink/bin/Debug/SmtpSink.exe [--port 2525] [--dir mail]
' Runs until stopped (Ctrl+C).
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Namespace StandIns

    Public NotInheritable Class SmtpSink

        ' Byte-for-byte: every byte is one character.
        Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
        Private Shared s_Count As Integer

        Public Shared Sub Main(ByVal args() As String)
            Dim host As String = "127.0.0.1", port As Integer = 2525, folder As String = "mail"
            For i As Integer = 0 To args.Length - 2
                Select Case args(i)
                    Case "--port" : port = CInt(args(i + 1))
                    Case "--dir" : folder = args(i + 1)
                End Select
            Next
            folder = Path.GetFullPath(folder)
            Directory.CreateDirectory(folder)
            Dim listener As New TcpListener(IPAddress.Parse(host), port)
            listener.Start()
            Console.WriteLine("SmtpSink listening on {0}:{1}, saving messages to {2}", host, port, folder)
            Do
                Dim client As TcpClient = listener.AcceptTcpClient()
                Dim worker As New Thread(Sub() Serve(client, folder)) With {.IsBackground = True}
                worker.Start()
            Loop
        End Sub

        Private Shared Sub Serve(ByVal client As TcpClient, ByVal folder As String)
            Try
                Using stream As NetworkStream = client.GetStream(),
                      reader As New StreamReader(stream, Latin1), writer As New StreamWriter(stream, Latin1)
                    writer.NewLine = vbCrLf
                    writer.AutoFlush = True
                    writer.WriteLine("220 localhost SmtpSink ready")
                    Dim from As String = "", recipients As New List(Of String)
                    Do
                        Dim line As String = reader.ReadLine()
                        If line Is Nothing Then Exit Do
                        Dim verb As String = line.Split(" "c)(0).ToUpperInvariant()
                        Select Case verb
                            Case "EHLO"
                                writer.WriteLine("250-localhost")
                                writer.WriteLine("250 8BITMIME")
                            Case "HELO", "NOOP", "RSET"
                                If verb = "RSET" Then from = "" : recipients.Clear()
                                writer.WriteLine("250 OK")
                            Case "MAIL"
                                from = line.Substring(line.IndexOf(":"c) + 1).Trim()
                                recipients.Clear()
                                writer.WriteLine("250 OK")
                            Case "RCPT"
                                recipients.Add(line.Substring(line.IndexOf(":"c) + 1).Trim())
                                writer.WriteLine("250 OK")
                            ' A real SMTP server answers 503 to DATA sent before MAIL and RCPT;
                            ' this sink accepts the commands in any order, even with no sender or
                            ' recipients, and saves the message anyway.
                            Case "DATA"
                                writer.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                                Dim message As New StringBuilder()
                                Do
                                    Dim dataLine As String = reader.ReadLine()
                                    If dataLine Is Nothing OrElse dataLine = "." Then Exit Do
                                    ' A leading dot was doubled by the sender.
                                    If dataLine.StartsWith(".") Then dataLine = dataLine.Substring(1)
                                    message.Append(dataLine).Append(vbCrLf)
                                Loop
                                Dim file As String = Path.Combine(folder, String.Format("{0:yyyyMMdd-HHmmss-fff}-{1}.eml", Date.Now, Interlocked.Increment(s_Count)))
                                ' An SMTP server that delivers or relays a message prepends a
                                ' Received trace header; this sink adds none, so the file holds
                                ' only the sender's lines with the doubled dots undone.
                                IO.File.WriteAllText(file, message.ToString(), Latin1)
                                Console.WriteLine("{0} from {1} to {2}: {3} bytes", Path.GetFileName(file), from, String.Join(", ", recipients), message.Length)
                                writer.WriteLine("250 OK saved")
                            Case "QUIT"
                                writer.WriteLine("221 Bye")
                                Exit Do
                            Case Else
                                writer.WriteLine("502 Command not implemented")
                        End Select
                    Loop
                End Using
            Catch ex As Exception
                Console.WriteLine("connection ended: " & ex.Message)
            Finally
                client.Close()
            End Try
        End Sub

    End Class

End Namespace
