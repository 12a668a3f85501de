Namespace Controls

    ''' <summary>
    ''' The program's message box. Its nested enums shadow the WinForms names (DialogResult,
    ''' MIMessageBoxButtons, MIMessageBoxIcon) with the same values as the WinForms enums.
    ''' When the program runs non-interactively (Interactive = False, e.g. under tests or with the
    ''' environment variable TELBEBEX_NONINTERACTIVE set), nothing is shown: the message is written
    ''' to the trace and the standard error, and the safe answer is returned (OK for a plain
    ''' message, otherwise Cancel or No).
    ''' </summary>
    Public NotInheritable Class MIMessageBox

        Public Enum DialogResult
            None = 0
            OK = 1
            Cancel = 2
            Abort = 3
            Retry = 4
            Ignore = 5
            Yes = 6
            No = 7
        End Enum

        Public Enum MIMessageBoxButtons
            OK = 0
            OKCancel = 1
            AbortRetryIgnore = 2
            YesNoCancel = 3
            YesNo = 4
            RetryCancel = 5
            ''' <summary>An icon name used as a button set: an OK box with the exclamation icon.</summary>
            Exclamation = 48
        End Enum

        Public Enum MIMessageBoxIcon
            None = 0
            [Error] = 16
            Hand = 16
            [Stop] = 16
            Question = 32
            Exclamation = 48
            Warning = 48
            Asterisk = 64
            Information = 64
        End Enum

        Private Shared s_Interactive As Boolean? = Nothing
        Private Shared s_IsTopMost As Boolean

        Private Sub New()
        End Sub

        ''' <summary>
        ''' False: messages are not shown (see the class summary). By default True, unless the
        ''' environment variable TELBEBEX_NONINTERACTIVE is set.
        ''' </summary>
        Public Shared Property Interactive() As Boolean
            Get
                If Not s_Interactive.HasValue Then
                    ' (Environment.UserInteractive is always False under Mono, so it is not asked.)
                    s_Interactive = String.IsNullOrEmpty(Environment.GetEnvironmentVariable("TELBEBEX_NONINTERACTIVE"))
                End If
                Return s_Interactive.Value
            End Get
            Set(ByVal value As Boolean)
                s_Interactive = value
            End Set
        End Property

        ''' <summary>Asks for the box to stay above all windows (recorded; a message box is modal anyway).</summary>
        Public Shared Property IsTopMost() As Boolean
            Get
                Return s_IsTopMost
            End Get
            Set(ByVal value As Boolean)
                s_IsTopMost = value
            End Set
        End Property

        ''' <summary>The text and caption of the last message (shown or not).</summary>
        Public Shared Property LastText() As String
        Public Shared Property LastCaption() As String

        Public Shared Function Show(ByVal text As String) As DialogResult
            Return Show(text, String.Empty, MIMessageBoxButtons.OK, MIMessageBoxIcon.None)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String) As DialogResult
            Return Show(text, caption, MIMessageBoxButtons.OK, MIMessageBoxIcon.None)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MIMessageBoxButtons) As DialogResult
            Return Show(text, caption, buttons, MIMessageBoxIcon.None)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MIMessageBoxButtons,
                                    ByVal icon As MIMessageBoxIcon) As DialogResult
            If buttons = MIMessageBoxButtons.Exclamation Then
                buttons = MIMessageBoxButtons.OK
                If icon = MIMessageBoxIcon.None Then icon = MIMessageBoxIcon.Exclamation
            End If
            LastText = text
            LastCaption = caption

            If Not Interactive Then
                Dim line As String = "[message] " & caption & ": " & text
                System.Diagnostics.Trace.WriteLine(line)
                Console.Error.WriteLine(line)
                Return DefaultAnswer(buttons)
            End If

            Dim wfButtons As System.Windows.Forms.MessageBoxButtons = CType(CInt(buttons), System.Windows.Forms.MessageBoxButtons)
            Dim wfIcon As System.Windows.Forms.MessageBoxIcon = CType(CInt(icon), System.Windows.Forms.MessageBoxIcon)
            Dim result As System.Windows.Forms.DialogResult = System.Windows.Forms.MessageBox.Show(text, caption, wfButtons, wfIcon)
            Return CType(CInt(result), DialogResult)
        End Function

        ''' <summary>The answer given when nobody can answer.</summary>
        Private Shared Function DefaultAnswer(ByVal buttons As MIMessageBoxButtons) As DialogResult
            Select Case buttons
                Case MIMessageBoxButtons.OK
                    Return DialogResult.OK
                Case MIMessageBoxButtons.YesNo, MIMessageBoxButtons.YesNoCancel
                    Return If(buttons = MIMessageBoxButtons.YesNo, DialogResult.No, DialogResult.Cancel)
                Case MIMessageBoxButtons.AbortRetryIgnore
                    Return DialogResult.Abort
                Case Else
                    Return DialogResult.Cancel
            End Select
        End Function

    End Class

End Namespace
