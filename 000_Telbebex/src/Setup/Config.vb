Namespace Setup

    ''' <summary>
    ''' The current configuration, for code that reads it without holding one (Setup.Config.Lot,
    ''' CommonLibrary.Config.CodeSort, CommonSetup.Config.CultureAbbreviation). The start (or a
    ''' test) sets Current; the first Configuration made becomes Current by itself.
    ''' </summary>
    Public NotInheritable Class Config

        Private Shared m_Current As Configuration

        Private Sub New()
        End Sub

        Public Shared Property Current As Configuration
            Get
                Return m_Current
            End Get
            Set(ByVal value As Configuration)
                m_Current = value
            End Set
        End Property

        ''' <summary>Current, or an exception saying that no configuration has been set.</summary>
        Public Shared ReadOnly Property Instance As Configuration
            Get
                If m_Current Is Nothing Then Throw New InvalidOperationException("No configuration has been set (Telbebex.Setup.Config.Current).")
                Return m_Current
            End Get
        End Property

        Public Shared ReadOnly Property Lot As Boolean
            Get
                Return Instance.Lot
            End Get
        End Property

        Public Shared ReadOnly Property VATPrice As Boolean
            Get
                Return Instance.VATPrice
            End Get
        End Property

        Public Shared ReadOnly Property CodeSort As Boolean
            Get
                Return Instance.CodeSort
            End Get
        End Property

        Public Shared ReadOnly Property RevisionPaymentType As Configuration.TRevisionPaymentType
            Get
                Return Instance.RevisionPaymentType
            End Get
        End Property

        Public Shared ReadOnly Property ActiveUserID As Integer
            Get
                Return Instance.ActiveUserID
            End Get
        End Property

        Public Shared Function CultureAbbreviation(Optional ByVal culture As Boolean = False) As String
            Return Instance.CultureAbbreviation(culture)
        End Function

    End Class

End Namespace
