Namespace CommonLibrary

    ''' <summary>The current configuration under its CommonLibrary name (see Setup.Config).</summary>
    Public NotInheritable Class Config

        ''' <summary>
        ''' Only shared members; the private constructor keeps the class from being created.
        ''' </summary>
        Private Sub New()
        End Sub

        Public Shared ReadOnly Property CodeSort As Boolean
            Get
                ' Each getter reads Setup.Config on every call, so these properties hold no value
                ' of their own.
                Return Setup.Config.CodeSort
            End Get
        End Property

        Public Shared ReadOnly Property Lot As Boolean
            Get
                Return Setup.Config.Lot
            End Get
        End Property

        Public Shared ReadOnly Property VATPrice As Boolean
            Get
                Return Setup.Config.VATPrice
            End Get
        End Property

        Public Shared Function CultureAbbreviation(Optional ByVal culture As Boolean = False) As String
            ' The flag passes through unchanged; when the caller omits it, False goes on.
            Return Setup.Config.CultureAbbreviation(culture)
        End Function

    End Class

    ''' <summary>Base data of the program.</summary>
    Public NotInheritable Class BaseData

        ''' <summary>Operation types under their BaseData names (TOperType numbers).</summary>
        Public Enum Operations As Integer
            ''' <summary>
            ''' Each member takes its TOperType number, so converting either enum to Integer gives
            ''' the same value, e.g. for DebitNote.
            ''' </summary>
            DebitNote = Common.CommonModule.TOperType.DebitNote
            CreditNote = Common.CommonModule.TOperType.CreditNote
        End Enum

        Private Sub New()
        End Sub

    End Class

End Namespace
