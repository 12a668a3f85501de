' Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine): not available here. A report
' keeps what it is given (file name, data source, parameter values, texts, printer options) and prints or exports a
' plain text rendering of it; an .rpt file can't be read, so its sections start empty.
Imports System.IO
Imports CrystalDecisions.Shared
Imports StandIns

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Implements IDisposable

        Private m_dataSource As Object

        Public ReadOnly Property FileName As String = ""
        Public ReadOnly Property IsSubreport As Boolean
        Public ReadOnly Property PrintOptions As New PrintOptions
        Public ReadOnly Property DataDefinition As New DataDefinition
        Public ReadOnly Property Database As New Database
        Public ReadOnly Property ReportDefinition As New ReportDefinition
        Public ReadOnly Property Subreports As New List(Of ReportDocument)

        Public ReadOnly Property ParameterFields As ParameterFields
            Get
                Return DataDefinition.ParameterFields
            End Get
        End Property

        Public Sub Load(ByVal filename As String)
            If Not File.Exists(filename) Then Throw New CrystalReportsException("Load report failed: " & filename)
            _FileName = filename
        End Sub

        ''' <summary>A DataSet or a DataTable (or any list) whose rows the rendering lists.</summary>
        Public Sub SetDataSource(ByVal dataSource As Object)
            m_dataSource = dataSource
        End Sub

        ''' <summary>The plain rendering: file name, parameters, texts, then the data source's tables as rows.</summary>
        Public Function ToText() As List(Of String)
            Dim lines As New List(Of String) From {"Report: " & Path.GetFileName(FileName)}
            For Each p As ParameterFieldDefinition In ParameterFields
                lines.Add(p.Name & " = " & String.Join(", ", p.CurrentValues.Select(Function(v) PlainOutput.CellText(v.Value))))
            Next
            For Each s As Section In ReportDefinition.Sections
                For Each t As TextObject In s.ReportObjects.OfType(Of TextObject)()
                    If t.Text <> "" Then lines.Add(t.Text)
                Next
            Next
            Dim tables As IEnumerable(Of DataTable)
            If TypeOf m_dataSource Is DataSet Then
                tables = CType(m_dataSource, DataSet).Tables.Cast(Of DataTable)()
            ElseIf m_dataSource IsNot Nothing Then
                tables = {PlainOutput.ToTable(m_dataSource)}
            Else
                tables = {}
            End If
            For Each table As DataTable In tables
                lines.Add("")
                lines.Add("[" & table.TableName & "]")
                lines.AddRange(PlainOutput.TableLines(table))
            Next
            Return lines
        End Function

        ''' <summary>Prints the plain rendering to PrintOptions.PrinterName; the page range is not used.</summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            PlainOutput.PrintLines(Path.GetFileName(FileName), ToText(), PrintOptions.PrinterName, nCopies)
        End Sub

        ''' <summary>PDF of the plain rendering, or the text itself (UTF-8) for any other format.</summary>
        Public Function ExportToStream(ByVal formatType As ExportFormatType) As Stream
            If formatType = ExportFormatType.PortableDocFormat Then Return New MemoryStream(PlainOutput.PdfBytes(ToText()))
            Return New MemoryStream(System.Text.Encoding.UTF8.GetBytes(String.Join(vbCrLf, ToText())))
        End Function

        Public Sub Close()
            m_dataSource = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String = ""
        Public Property PrinterDuplex As PrinterDuplex
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New ParameterFields
    End Class

    Public Class ParameterFields
        Inherits List(Of ParameterFieldDefinition)
    End Class

    Public Class ParameterFieldDefinition
        Public Property Name As String = ""
        Public Property IsLinked As Boolean
        Public ReadOnly Property CurrentValues As New ParameterValues

        Public Sub ApplyCurrentValues(ByVal values As ParameterValues)
            Dim copy As New List(Of ParameterDiscreteValue)(values)
            CurrentValues.Clear()
            CurrentValues.AddRange(copy)
        End Sub
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New List(Of Table)
    End Class

    Public Class Table
        Private m_logOnInfo As New TableLogOnInfo

        Public Function LogOnInfo() As TableLogOnInfo
            Return m_logOnInfo
        End Function

        Public Sub ApplyLogOnInfo(ByVal logOnInfo As TableLogOnInfo)
            m_logOnInfo = logOnInfo
        End Sub
    End Class

    Public Class ReportDefinition
        ''' <summary>One empty section: the objects of an .rpt file can't be read here.</summary>
        Public ReadOnly Property Sections As New List(Of Section) From {New Section}
    End Class

    Public Class Section
        Public ReadOnly Property ReportObjects As New List(Of ReportObject)
    End Class

    Public Class ReportObject
        Public Property Name As String = ""
    End Class

    Public Class TextObject
        Inherits ReportObject
        Public Property Text As String = ""
    End Class

    Public Class LineObject
        Inherits ReportObject
        Public Property Left As Integer
        Public Property Right As Integer
        Public Property Top As Integer
        Public Property Bottom As Integer
    End Class

    Public Class FieldObject
        Inherits ReportObject
        Public ReadOnly Property FieldFormat As New FieldFormat
    End Class

    Public Class FieldFormat
        Public ReadOnly Property CommonFormat As New CommonFieldFormat
        Public ReadOnly Property NumericFormat As New NumericFieldFormat
    End Class

    Public Class CommonFieldFormat
        Public Property EnableUseSystemDefaults As Boolean = True
    End Class

    Public Class NumericFieldFormat
        Public Property DecimalPlaces As Integer
        Public Property RoundingFormat As RoundingFormat
    End Class

End Namespace
