Namespace Controls

    ''' <summary>
    ''' Base of the program's windows. Adds saving and restoring of the state of the form and of
    ''' some of its controls (see ControlState) to a file of the serialization folder.
    ''' </summary>
    Public Class MIForm
        Inherits Telbebex.Resources.MILocalizableForm

        Public Sub New()
            MyBase.New()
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
