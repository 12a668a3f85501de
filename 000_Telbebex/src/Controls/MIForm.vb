Namespace Controls

    ''' <summary>
    ''' Base of the program's windows. Adds saving and restoring of the state of the form and of
    ''' some of its controls (see ControlState) to a file of the serialization folder.
    ''' </summary>
    Public Class MIForm
        Inherits Telbebex.Resources.MILocalizableForm

        ''' <summary>True once Load was raised for the present showing.</summary>
        Private m_Loaded As Boolean

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Raises Load once a showing, as .NET does: Mono raises it each time the window is created
        ''' again (a window docked into the main window, a dialog hidden and shown again).
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            If m_Loaded Then Return
            m_Loaded = True
            MyBase.OnLoad(e)
        End Sub

        Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
            m_Loaded = False
            MyBase.OnFormClosed(e)
        End Sub

        ''' <summary>
        ''' A window given back its input when a dialog it opened closes gives the keyboard focus back to its active
        ''' control, as the window manager has it done under .NET: Mono leaves the focus with no window when there is
        ''' no window manager, and no key (Escape for the CancelButton, Enter, F2...) reached the window again.
        ''' </summary>
        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)
            If Enabled AndAlso Visible AndAlso ActiveControl IsNot Nothing AndAlso Not ContainsFocus Then ActiveControl.Focus()
        End Sub

        ''' <summary>
        ''' Saves the state of the given controls (the form itself may be one of them) to fileName
        ''' in the serialization folder. Nothing entries are skipped.
        ''' </summary>
        Protected Sub Save(ByVal fileName As String, ByVal ParamArray controls() As Object)
            ControlState.Save(fileName, controls)
        End Sub

        ''' <summary>
        ''' Gives the given controls the state Save wrote for them to fileName.
        ''' </summary>
        Protected Sub Restore(ByVal fileName As String, ByVal ParamArray controls() As Object)
            ControlState.Restore(fileName, controls)
        End Sub

    End Class

End Namespace
