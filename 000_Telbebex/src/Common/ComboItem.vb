Namespace Common

    ''' <summary>
    ''' An item of a combo box: the text shown (Name) and the value behind it.
    ''' </summary>
    Public Class ComboItem

        Public Property Value As Object
        Public Property Name As String = String.Empty
        ''' <summary>An extra text (a code or description) kept with the item.</summary>
        Public Property Code As String = String.Empty

        Public Sub New()
        End Sub

        Public Sub New(ByVal value As Object, ByVal name As String, Optional ByVal code As String = "")
            Me.Value = value
            Me.Name = name
            Me.Code = code
        End Sub

        Public Overrides Function ToString() As String
            Return Name
        End Function

    End Class

End Namespace
