Namespace Controls

    ''' <summary>
    ''' A save or open file dialog set up from a window type, a title, a starting folder and the
    ''' file types ("*.xls", ...). ShowDialog returns the WinForms DialogResult, also kept in
    ''' DialogResult; FileName is the chosen file.
    ''' </summary>
    Public Class MIFileDialog
        Implements IDisposable

        ''' <summary>
        ''' Save and SaveFile share 0, and Open and OpenFile share 1, so either name works; the
        ''' constructor tests only for Open, so any value other than 1 gives a save dialog.
        ''' </summary>
        Public Enum WindowType
            Save = 0
            SaveFile = 0
            Open = 1
            OpenFile = 1
        End Enum

        ''' <summary>
        ''' Created once by the constructor as an open or save dialog; every property reads or
        ''' writes it, and Dispose releases it.
        ''' </summary>
        Private ReadOnly m_Dialog As FileDialog
        Private m_FileTypes As String()
        ''' <summary>
        ''' Stays None until the first ShowDialog call.
        ''' </summary>
        Private m_Result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None

        Public Sub New(ByVal type As WindowType, ByVal title As String, ByVal initialDirectory As String)
            If type = WindowType.Open Then
                m_Dialog = New OpenFileDialog()
            Else
                Dim saveDialog As New SaveFileDialog()
                saveDialog.OverwritePrompt = True
                m_Dialog = saveDialog
            End If
            m_Dialog.Title = title
            m_Dialog.RestoreDirectory = True
            ' An empty or missing folder is ignored, and the dialog's own starting folder is kept.
            If Not String.IsNullOrEmpty(initialDirectory) AndAlso IO.Directory.Exists(initialDirectory) Then
                m_Dialog.InitialDirectory = initialDirectory
            End If
        End Sub

        Public Sub New(ByVal type As WindowType)
            Me.New(type, String.Empty, String.Empty)
        End Sub

        ''' <summary>The file patterns offered, such as "*.xls"; the first is the default.</summary>
        Public Property FileTypes() As String()
            Get
                Return m_FileTypes
            End Get
            Set(ByVal value As String())
                m_FileTypes = value
                Dim filters As New List(Of String)
                If value IsNot Nothing Then
                    For Each pattern As String In value
                        If String.IsNullOrEmpty(pattern) Then Continue For
                        ' Each pattern becomes a label and a pattern, e.g. "*.xls" gives "XLS
                        ' (*.xls)|*.xls"; Nothing or empty entries add no filter.
                        filters.Add(pattern.TrimStart("*"c, "."c).ToUpperInvariant() & " (" & pattern & ")|" & pattern)
                    Next
                End If
                ' The catch-all is always appended last, so the filter string is never empty, even
                ' when value is Nothing.
                filters.Add("* (*.*)|*.*")
                m_Dialog.Filter = String.Join("|", filters.ToArray())
                ' FilterIndex counts from 1: it selects the first given pattern, or the catch-all
                ' when no pattern was added.
                m_Dialog.FilterIndex = 1
                ' Only the first entry sets the default extension, e.g. "*.xls" gives "xls", which
                ' AddExtension appends to a name typed without one; an empty first entry leaves
                ' DefaultExt as it was.
                If value IsNot Nothing AndAlso value.Length > 0 AndAlso Not String.IsNullOrEmpty(value(0)) Then
                    m_Dialog.DefaultExt = value(0).TrimStart("*"c, "."c)
                    m_Dialog.AddExtension = True
                End If
            End Set
        End Property

        Public Property FileName() As String
            Get
                Return m_Dialog.FileName
            End Get
            Set(ByVal value As String)
                m_Dialog.FileName = value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return m_Dialog.Title
            End Get
            Set(ByVal value As String)
                m_Dialog.Title = value
            End Set
        End Property

        ''' <summary>The result of the last ShowDialog.</summary>
        Public ReadOnly Property DialogResult() As System.Windows.Forms.DialogResult
            Get
                Return m_Result
            End Get
        End Property

        Public Function ShowDialog() As System.Windows.Forms.DialogResult
            ' The result is kept so that the DialogResult property can report it after the call.
            m_Result = m_Dialog.ShowDialog()
            Return m_Result
        End Function

        Public Function ShowDialog(ByVal owner As IWin32Window) As System.Windows.Forms.DialogResult
            m_Result = m_Dialog.ShowDialog(owner)
            Return m_Result
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            m_Dialog.Dispose()
        End Sub

    End Class

End Namespace
