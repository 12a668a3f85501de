' Declares a report parameter: an Object value, its text, emptiness and SELECT flags, and
' conversion from text by a type name.
Namespace BaseClasses
Friend Interface IParameter

    ReadOnly Property Parameter As Object
    ReadOnly Property ParameterText As String
    ReadOnly Property InSELECT As Boolean
    ReadOnly Property Empty As Boolean
    ReadOnly Property EmptyGroup As Boolean

    Sub ConvertType(ByVal sText As String, ByVal sType As String)

End Interface
End Namespace
