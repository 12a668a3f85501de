Imports System.IO

Namespace Controls

    ''' <summary>
    ''' Reports an exception: writes it (with where it happened) to the error log and the trace,
    ''' then tells the user in a message box, unless the program runs non-interactively
    ''' (MIMessageBox.Interactive = False).
    ''' </summary>
    Public NotInheritable Class ErrorReport

        Private Shared s_LogFile As String
        Private Shared ReadOnly s_Lock As New Object()

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The error log. Until it is set: Telbebex\errors.log under the user's application data.
        ''' </summary>
        Public Shared Property LogFile() As String
            Get
                If String.IsNullOrEmpty(s_LogFile) Then
                    Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Telbebex", "errors.log")
                End If
                Return s_LogFile
            End Get
            Set(ByVal value As String)
                s_LogFile = value
            End Set
        End Property

        ''' <summary>The last exception reported (for tests and diagnostics).</summary>
        Public Shared Property LastError() As Exception

        ''' <summary>Where the last exception was reported from.</summary>
        Public Shared Property LastSource() As String

        ''' <summary>
        ''' Writes the error and shows it. source names the place ("Class.Method"); message, when
        ''' given, is the text shown to the user instead of the exception's own message.
        ''' </summary>
        Public Shared Sub ShowError(ByVal ex As Exception, Optional ByVal source As String = "", Optional ByVal message As String = "")
            LastError = ex
            LastSource = source
            WriteError(ex, source)

            Dim text As String = message
            If String.IsNullOrEmpty(text) Then
                text = If(ex Is Nothing, "Unknown error", ex.Message)
                If Not String.IsNullOrEmpty(source) Then text &= Environment.NewLine & Environment.NewLine & source
            End If
            Dim caption As String = Telbebex.Resources.MILocalizableForm.TextOf("strErrorCaption", "Error")
            Try
                MIMessageBox.Show(text, caption, MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Error)
            Catch
                ' no user interface to show it on
            End Try
        End Sub

        ''' <summary>Writes the error to the error log and the trace, without showing anything.</summary>
        Public Shared Sub WriteError(ByVal ex As Exception, Optional ByVal source As String = "")
            Dim entry As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & source & Environment.NewLine &
                                  If(ex Is Nothing, "(no exception)", ex.ToString()) & Environment.NewLine
            System.Diagnostics.Trace.WriteLine(entry)
            If Not MIMessageBox.Interactive Then Console.Error.WriteLine("[error] " & entry)
            Try
                SyncLock s_Lock
                    Dim file As String = LogFile
                    Dim dir As String = Path.GetDirectoryName(file)
                    If Not String.IsNullOrEmpty(dir) Then Directory.CreateDirectory(dir)
                    IO.File.AppendAllText(file, entry & Environment.NewLine)
                End SyncLock
            Catch
                ' a log that can't be written is not an error to report
            End Try
        End Sub

    End Class

End Namespace
