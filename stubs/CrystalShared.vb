' Stand-in for the Crystal Reports shared types (CrystalDecisions.Shared): not available here. Only what the program uses.

Namespace CrystalDecisions.[Shared]

    ''' <summary>
    ''' Only PortableDocFormat exists here, while the Crystal Reports ExportFormatType also lists
    ''' its other export formats.
    ''' </summary>
    Public Enum ExportFormatType
        PortableDocFormat
    End Enum

    Public Enum PrinterDuplex
        [Default]
    End Enum

    Public Enum RoundingFormat
        RoundToUnit
        RoundToTenth
        RoundToHundredth
        RoundToThousandth
        RoundToTenThousandth
        RoundToHundredThousandth
        RoundToMillionth
    End Enum

    Public Enum Alignment
        DefaultAlign
    End Enum

    Public Class CrystalReportsException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ParameterDiscreteValue
        Public Property Value As Object
    End Class

    Public Class ParameterValues
        Inherits List(Of ParameterDiscreteValue)
    End Class

    Public Class NameValuePair2
        Public Property Name As Object
        Public Property Value As Object
    End Class

    Public Class DbConnectionAttributes
        Public ReadOnly Property Collection As New List(Of NameValuePair2)
    End Class

    Public Class ConnectionInfo
        Public Property ServerName As String
        Public Property DatabaseName As String
        Public Property UserID As String
        Public Property Password As String
        Public ReadOnly Property Attributes As New DbConnectionAttributes
    End Class

    Public Class TableLogOnInfo
        Public ReadOnly Property ConnectionInfo As New ConnectionInfo
    End Class

End Namespace
