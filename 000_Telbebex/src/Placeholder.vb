Namespace Common
    Public Module CommonModule
    End Module
End Namespace
