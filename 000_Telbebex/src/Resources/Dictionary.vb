Imports System.IO
Imports System.Xml

Namespace Resources

    ''' <summary>
    ''' The texts of the program by resource key. The English texts ship with the framework as the
    ''' embedded XML file Dictionary.en.xml (entries &lt;entry key="..."&gt;text&lt;/entry&gt;). A key
    ''' without an entry gives the key itself.
    ''' </summary>
    Public NotInheritable Class Dictionary

        Private Const EmbeddedName As String = "Telbebex.Resources.Dictionary.en.xml"

        Private Shared ReadOnly m_Lock As New Object
        Private Shared m_Entries As System.Collections.Generic.Dictionary(Of String, String)

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The text of a key; the key itself when there is none (Nothing gives an empty string).
        ''' </summary>
        Public Shared Function GetResource(ByVal key As String) As String
            If key Is Nothing Then Return String.Empty
            Dim text As String = Nothing
            If Entries().TryGetValue(key, text) Then Return text
            Return key
        End Function

        ''' <summary>
        ''' Translates the texts of a form and its controls ("&lt;control name&gt;.Text" keys).
        ''' </summary>
        Public Shared Sub ApplyResources(ByVal form As Control)
            MILocalizableForm.ApplyResources(form)
        End Sub

        Private Shared Function Entries() As System.Collections.Generic.Dictionary(Of String, String)
            Dim current As System.Collections.Generic.Dictionary(Of String, String) = m_Entries
            If current IsNot Nothing Then Return current
            SyncLock m_Lock
                If m_Entries Is Nothing Then
                    Using stream As Stream = GetType(Dictionary).Assembly.GetManifestResourceStream(EmbeddedName)
                        If stream Is Nothing Then
                            m_Entries = New System.Collections.Generic.Dictionary(Of String, String)(StringComparer.Ordinal)
                        Else
                            m_Entries = Read(stream)
                        End If
                    End Using
                End If
                Return m_Entries
            End SyncLock
        End Function

        Private Shared Function Read(ByVal stream As Stream) As System.Collections.Generic.Dictionary(Of String, String)
            Dim result As New System.Collections.Generic.Dictionary(Of String, String)(StringComparer.Ordinal)
            Dim document As New XmlDocument()
            document.Load(stream)
            For Each node As XmlNode In document.SelectNodes("//entry")
                Dim keyAttribute As XmlAttribute = node.Attributes("key")
                If keyAttribute Is Nothing OrElse keyAttribute.Value.Length = 0 Then Continue For
                result(keyAttribute.Value) = node.InnerText
            Next
            Return result
        End Function

    End Class

End Namespace
