Namespace Common

    ''' <summary>
    ''' Decryption of encrypted report definition files (*.mur). The cipher of these files is not
    ''' known here, so they can't be read: DecryptArray always throws. The *.xml definitions are
    ''' read as they are.
    ''' </summary>
    Public NotInheritable Class Crypto

        Private Sub New()
        End Sub

        Public Shared Function DecryptArray(ByVal data() As Byte) As Byte()
            Throw New NotSupportedException("This encrypted report file can't be read: its cipher is not available. Use the report's XML definition instead.")
        End Function

    End Class

End Namespace
