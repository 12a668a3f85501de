Imports System.IO

Namespace Common

    ''' <summary>
    ''' Where the program keeps the saved state of its windows and caches: SerializationFolder, one
    ''' subfolder per SerializationIndex (the host sets them, e.g. the index per user). Save and
    ''' Restore keep the state of a window and of some of its controls in a file of
    ''' Controls.ControlState.Folder, as a form's own Save and Restore (MIForm) do, so both read and
    ''' write the same files; setting SerializationFolder or SerializationIndex makes that folder
    ''' SerializationFolder\SerializationIndex.
    ''' </summary>
    Public NotInheritable Class Serialization

        Private Shared m_Folder As String
        Private Shared m_Index As Integer

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The root folder. Default: the application data folder.
        ''' </summary>
        Public Shared Property SerializationFolder() As String
            Get
                If String.IsNullOrEmpty(m_Folder) Then Return CommonModule.ApplicationDataPath
                Return m_Folder
            End Get
            Set(ByVal value As String)
                m_Folder = value
                Global.Telbebex.Controls.ControlState.Folder = StateFolder()
            End Set
        End Property

        ''' <summary>
        ''' The subfolder number (0 until the host sets it).
        ''' </summary>
        Public Shared Property SerializationIndex() As Integer
            Get
                Return m_Index
            End Get
            Set(ByVal value As Integer)
                m_Index = value
                Global.Telbebex.Controls.ControlState.Folder = StateFolder()
            End Set
        End Property

        ''' <summary>
        ''' SerializationFolder\SerializationIndex, where the window states are kept.
        ''' </summary>
        Public Shared Function StateFolder() As String
            Return Path.Combine(SerializationFolder, m_Index.ToString(Globalization.CultureInfo.InvariantCulture))
        End Function

        ''' <summary>
        ''' Saves the state of the given controls (a form among them) to fileName (relative names:
        ''' in Controls.ControlState.Folder).
        ''' </summary>
        Public Shared Sub Save(ByVal fileName As String, ByVal ParamArray controls() As Object)
            Global.Telbebex.Controls.ControlState.Save(fileName, controls)
        End Sub

        ''' <summary>
        ''' Gives the given controls the state saved in fileName.
        ''' </summary>
        Public Shared Sub Restore(ByVal fileName As String, ByVal ParamArray controls() As Object)
            Global.Telbebex.Controls.ControlState.Restore(fileName, controls)
        End Sub

    End Class

End Namespace
