''' <summary>
''' Represent formats a report can be exported to
''' </summary>
Public Enum ExportType As Byte
    ''' <summary>
    ''' Byte-backed, so at most 256 members. Excel (0) is the default value.
    ''' </summary>
    Excel
    Excel2010
    Word
    CSV
    Text
    XML
    PDF
    HTML
    OpenOffice
End Enum
