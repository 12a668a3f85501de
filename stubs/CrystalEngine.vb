' Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine): not available here. A report
' keeps what it is given (file name, data source, parameter values, texts, printer options) and prints or exports a
' plain text rendering of it. A real (binary) .rpt file can't be read, so its sections start empty; an .rpt file
' that holds a plain XML template of this stand-in gives the report its tables, parameter fields, sections with
' text/line/field objects and subreports:
'   <Report>
'     <Table Name="OperationHeader"/>               data-source tables shown, in this order (no Table: all of them)
'     <Parameter Name="@acct" Value="..."/>         parameter fields (Value: the value stored in the template)
'     <Section Name="ReportHeaderSection1">         sections in order; the data tables are shown at the first section
'       <Text Name="ReportTitle" Suppress="true">Sales</Text>          whose name starts with "Detail" (none: at the end)
'       <Text Name="txtTotal">strTotal:</Text>      text objects ("str..." texts are translated by the program)
'       <Line Name="lnPageFooter" Left="0" Right="500"/>
'       <Field Name="Quantity" Column="Qtty" DecimalPlaces="3"/>  a field object formats the data column Column (none:
'                                                   its name) with its decimals (none: 2), rounded to them, unless the
'                                                   program sets its own
'     </Section>
'     <Subreport Name="...">the same elements</Subreport>
'   </Report>
Imports System.IO
Imports System.Xml
Imports CrystalDecisions.Shared
Imports StandIns

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Implements IDisposable

        Private m_dataSource As Object

        Public ReadOnly Property FileName As String = ""
        Public ReadOnly Property IsSubreport As Boolean
        Public ReadOnly Property Name As String = ""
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

        ''' <summary>Keeps the file name; a file holding a plain XML template (see the top of this file) also gives its objects.</summary>
        Public Sub Load(ByVal filename As String)
            If Not File.Exists(filename) Then Throw New CrystalReportsException("Load report failed: " & filename)
            _FileName = filename
            Dim head As String
            Using reader As New StreamReader(filename, True)
                Dim buffer(63) As Char
                head = New String(buffer, 0, reader.Read(buffer, 0, buffer.Length)).TrimStart(ChrW(&HFEFF), " "c, ChrW(9), ChrW(10), ChrW(13))
            End Using
            If Not head.StartsWith("<") Then Return
            Dim xml As New XmlDocument()
            Try
                xml.Load(filename)
            Catch ex As XmlException
                Throw New CrystalReportsException("Load report failed: " & filename & ": " & ex.Message)
            End Try
            LoadTemplate(xml.DocumentElement)
        End Sub

        ''' <summary>Takes the tables, parameter fields, sections and subreports of a template element.</summary>
        Private Sub LoadTemplate(ByVal element As XmlElement)
            ReportDefinition.Sections.Clear()
            For Each child As XmlElement In element.ChildNodes.OfType(Of XmlElement)()
                Select Case child.Name
                    Case "Table"
                        Database.Tables.Add(New Table With {.Name = child.GetAttribute("Name")})
                    Case "Parameter"
                        Dim field As New ParameterFieldDefinition With {.Name = child.GetAttribute("Name"), .IsLinked = child.GetAttribute("IsLinked") = "true"}
                        If child.HasAttribute("Value") Then field.CurrentValues.Add(New ParameterDiscreteValue With {.Value = child.GetAttribute("Value")})
                        ParameterFields.Add(field)
                    Case "Section"
                        Dim section As New Section With {.Name = child.GetAttribute("Name")}
                        For Each item As XmlElement In child.ChildNodes.OfType(Of XmlElement)()
                            Dim reportObject As ReportObject
                            Select Case item.Name
                                Case "Text" : reportObject = New TextObject With {.Text = item.InnerText}
                                Case "Line" : reportObject = New LineObject With {.Left = Number(item, "Left"), .Right = Number(item, "Right"), .Top = Number(item, "Top"), .Bottom = Number(item, "Bottom")}
                                Case "Field"
                                    reportObject = New FieldObject With {.Column = If(item.HasAttribute("Column"), item.GetAttribute("Column"), item.GetAttribute("Name"))}
                                    Dim numeric As NumericFieldFormat = CType(reportObject, FieldObject).FieldFormat.NumericFormat
                                    numeric.DecimalPlaces = If(item.HasAttribute("DecimalPlaces"), Number(item, "DecimalPlaces"), 2)
                                    numeric.RoundingFormat = CType(numeric.DecimalPlaces, RoundingFormat)
                                Case Else : Continue For
                            End Select
                            reportObject.Name = item.GetAttribute("Name")
                            reportObject.Suppress = item.GetAttribute("Suppress") = "true"
                            section.ReportObjects.Add(reportObject)
                        Next
                        ReportDefinition.Sections.Add(section)
                    Case "Subreport"
                        Dim subreport As New ReportDocument()
                        subreport._FileName = FileName
                        subreport._IsSubreport = True
                        subreport._Name = child.GetAttribute("Name")
                        subreport.LoadTemplate(child)
                        Subreports.Add(subreport)
                        ' As in Crystal, the main report's parameter fields include its subreports' ones (ReportName tells them apart).
                        For Each field As ParameterFieldDefinition In subreport.ParameterFields
                            field.ReportName = subreport.Name
                            ParameterFields.Add(field)
                        Next
                End Select
            Next
            If ReportDefinition.Sections.Count = 0 Then ReportDefinition.Sections.Add(New Section)
        End Sub

        Private Shared Function Number(ByVal element As XmlElement, ByVal attribute As String) As Integer
            Dim value As Integer
            Integer.TryParse(element.GetAttribute(attribute), value)
            Return value
        End Function

        ''' <summary>A DataSet or a DataTable (or any list) whose rows the rendering lists.</summary>
        Public Sub SetDataSource(ByVal dataSource As Object)
            m_dataSource = dataSource
        End Sub

        ''' <summary>
        ''' The plain rendering: file name, parameters, the texts of the sections in order with the data source's
        ''' tables as rows at the first Detail section (else at the end), then each subreport's parameters and texts.
        ''' </summary>
        Public Function ToText() As List(Of String)
            Dim lines As New List(Of String) From {If(IsSubreport, "Subreport: " & Name, "Report: " & Path.GetFileName(FileName))}
            For Each p As ParameterFieldDefinition In ParameterFields.Where(Function(f) f.ReportName = Name)
                lines.Add(p.Name & " = " & String.Join(", ", p.CurrentValues.Select(Function(v) PlainOutput.CellText(v.Value))))
            Next
            Dim dataShown As Boolean = IsSubreport
            For Each s As Section In ReportDefinition.Sections
                If Not dataShown AndAlso s.Name.StartsWith("Detail") Then
                    AddData(lines)
                    dataShown = True
                End If
                For Each t As TextObject In s.ReportObjects.OfType(Of TextObject)()
                    If t.Text <> "" AndAlso Not t.Suppress Then lines.Add(t.Text)
                Next
            Next
            If Not dataShown Then AddData(lines)
            For Each subreport As ReportDocument In Subreports
                lines.Add("")
                lines.AddRange(subreport.ToText())
            Next
            Return lines
        End Function

        ''' <summary>The data source's tables (those the template names, else all) as rows; field objects format their columns.</summary>
        Private Sub AddData(ByVal lines As List(Of String))
            Dim tables As IEnumerable(Of DataTable)
            If TypeOf m_dataSource Is DataSet Then
                Dim ds As DataSet = CType(m_dataSource, DataSet)
                tables = ds.Tables.Cast(Of DataTable)()
                If Database.Tables.Count > 0 Then tables = From t As Table In Database.Tables Where ds.Tables.Contains(t.Name) Select ds.Tables(t.Name)
            ElseIf m_dataSource IsNot Nothing Then
                tables = {PlainOutput.ToTable(m_dataSource)}
            Else
                tables = {}
            End If
            Dim fields As New Dictionary(Of String, FieldObject)(StringComparer.OrdinalIgnoreCase)
            For Each s As Section In ReportDefinition.Sections
                For Each f As FieldObject In s.ReportObjects.OfType(Of FieldObject)()
                    If Not f.FieldFormat.CommonFormat.EnableUseSystemDefaults AndAlso Not fields.ContainsKey(f.Column) Then fields.Add(f.Column, f)
                Next
            Next
            For Each table As DataTable In tables
                lines.Add("")
                lines.Add("[" & table.TableName & "]")
                If fields.Count = 0 Then
                    lines.AddRange(PlainOutput.TableLines(table))
                    Continue For
                End If
                Dim rows As New List(Of String()) From {(From c As DataColumn In table.Columns Select c.ColumnName).ToArray()}
                For Each row As DataRow In table.Rows
                    If row.RowState <> DataRowState.Deleted Then rows.Add((From c As DataColumn In table.Columns Select FieldText(row(c), If(fields.ContainsKey(c.ColumnName), fields(c.ColumnName), Nothing))).ToArray())
                Next
                lines.AddRange(PlainOutput.Grid(rows))
            Next
        End Sub

        ''' <summary>A number in a formatted column, rounded as RoundingFormat says (RoundToUnit 0 digits, RoundToTenth 1 ...) and shown with DecimalPlaces.</summary>
        Private Shared Function FieldText(ByVal value As Object, ByVal field As FieldObject) As String
            If field Is Nothing OrElse Not (TypeOf value Is Decimal OrElse TypeOf value Is Double OrElse TypeOf value Is Single OrElse TypeOf value Is Integer OrElse TypeOf value Is Long OrElse TypeOf value Is Short) Then Return PlainOutput.CellText(value)
            Dim format As NumericFieldFormat = field.FieldFormat.NumericFormat
            Return Math.Round(Convert.ToDecimal(value), CInt(format.RoundingFormat), MidpointRounding.AwayFromZero).ToString("F" & Math.Max(0, format.DecimalPlaces))
        End Function

        ''' <summary>Prints the plain rendering to PrintOptions.PrinterName; the page range is not used.</summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            PlainOutput.PrintLines(Path.GetFileName(FileName), ToText(), PrintOptions.PrinterName, nCopies)
        End Sub

        ''' <summary>PDF of the plain rendering.</summary>
        Public Function ExportToStream(ByVal formatType As ExportFormatType) As Stream
            Return New MemoryStream(PlainOutput.PdfBytes(ToText()))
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
        ''' <summary>The subreport the field belongs to; empty for the main report.</summary>
        Public Property ReportName As String = ""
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

        Public Property Name As String = ""

        Public Function LogOnInfo() As TableLogOnInfo
            Return m_logOnInfo
        End Function

        Public Sub ApplyLogOnInfo(ByVal logOnInfo As TableLogOnInfo)
            m_logOnInfo = logOnInfo
        End Sub
    End Class

    Public Class ReportDefinition
        ''' <summary>One empty section, or the sections of a plain template: a real .rpt file can't be read here.</summary>
        Public ReadOnly Property Sections As New List(Of Section) From {New Section}
    End Class

    Public Class Section
        Public Property Name As String = ""
        Public ReadOnly Property ReportObjects As New List(Of ReportObject)
    End Class

    Public Class ReportObject
        Public Property Name As String = ""
        ''' <summary>An object a template marks Suppress="true" is kept but not shown.</summary>
        Public Property Suppress As Boolean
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
        Friend Property Column As String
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
