'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("ReportDataSet"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Public Class ReportDataSet
    Inherits Global.System.Data.DataSet
    
    Private tableReportTable As ReportTableDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("ReportTable")) Is Nothing) Then
                MyBase.Tables.Add(New ReportTableDataTable(ds.Tables("ReportTable")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ReportTable() As ReportTableDataTable
        Get
            Return Me.tableReportTable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As ReportDataSet = CType(MyBase.Clone,ReportDataSet)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("ReportTable")) Is Nothing) Then
                MyBase.Tables.Add(New ReportTableDataTable(ds.Tables("ReportTable")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableReportTable = CType(MyBase.Tables("ReportTable"),ReportTableDataTable)
        If (initTable = true) Then
            If (Not (Me.tableReportTable) Is Nothing) Then
                Me.tableReportTable.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "ReportDataSet"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/ReportDataSet.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableReportTable = New ReportTableDataTable()
        MyBase.Tables.Add(Me.tableReportTable)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeReportTable() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As ReportDataSet = New ReportDataSet()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Delegate Sub ReportTableRowChangeEventHandler(ByVal sender As Object, ByVal e As ReportTableRowChangeEvent)
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class ReportTableDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnReportColumn1 As Global.System.Data.DataColumn
        
        Private columnReportColumn2 As Global.System.Data.DataColumn
        
        Private columnReportColumn3 As Global.System.Data.DataColumn
        
        Private columnReportColumn4 As Global.System.Data.DataColumn
        
        Private columnReportColumn5 As Global.System.Data.DataColumn
        
        Private columnReportColumn6 As Global.System.Data.DataColumn
        
        Private columnReportColumn7 As Global.System.Data.DataColumn
        
        Private columnReportColumn8 As Global.System.Data.DataColumn
        
        Private columnReportColumn9 As Global.System.Data.DataColumn
        
        Private columnReportColumn10 As Global.System.Data.DataColumn
        
        Private columnReportColumn11 As Global.System.Data.DataColumn
        
        Private columnReportColumn12 As Global.System.Data.DataColumn
        
        Private columnReportColumn13 As Global.System.Data.DataColumn
        
        Private columnReportColumn14 As Global.System.Data.DataColumn
        
        Private columnReportColumn15 As Global.System.Data.DataColumn
        
        Private columnReportColumn16 As Global.System.Data.DataColumn
        
        Private columnReportColumn17 As Global.System.Data.DataColumn
        
        Private columnReportColumn18 As Global.System.Data.DataColumn
        
        Private columnReportColumn19 As Global.System.Data.DataColumn
        
        Private columnReportColumn20 As Global.System.Data.DataColumn
        
        Private columnReportColumn21 As Global.System.Data.DataColumn
        
        Private columnReportColumn22 As Global.System.Data.DataColumn
        
        Private columnReportColumn23 As Global.System.Data.DataColumn
        
        Private columnReportColumn24 As Global.System.Data.DataColumn
        
        Private columnReportColumn25 As Global.System.Data.DataColumn
        
        Private columnReportColumn26 As Global.System.Data.DataColumn
        
        Private columnReportColumn27 As Global.System.Data.DataColumn
        
        Private columnReportColumn28 As Global.System.Data.DataColumn
        
        Private columnReportColumn29 As Global.System.Data.DataColumn
        
        Private columnReportColumn30 As Global.System.Data.DataColumn
        
        Private columnRowNumber As Global.System.Data.DataColumn
        
        Private columnColumnUsedForGroup As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "ReportTable"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn11
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn12
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn13Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn13
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn14
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn15Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn15
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn16Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn16
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn17Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn17
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn18Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn18
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn19Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn19
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn20Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn20
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn21Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn21
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn22Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn22
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn23Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn23
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn24Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn24
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn25Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn25
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn26Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn26
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn27Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn27
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn28Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn28
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn29Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn29
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportColumn30Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportColumn30
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RowNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRowNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ColumnUsedForGroupColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnColumnUsedForGroup
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ReportTableRow
            Get
                Return CType(Me.Rows(index),ReportTableRow)
            End Get
        End Property
        
        Public Event ReportTableRowChanging As ReportTableRowChangeEventHandler
        
        Public Event ReportTableRowChanged As ReportTableRowChangeEventHandler
        
        Public Event ReportTableRowDeleting As ReportTableRowChangeEventHandler
        
        Public Event ReportTableRowDeleted As ReportTableRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddReportTableRow(ByVal row As ReportTableRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddReportTableRow( _
                    ByVal ReportColumn1 As String,  _
                    ByVal ReportColumn2 As String,  _
                    ByVal ReportColumn3 As String,  _
                    ByVal ReportColumn4 As String,  _
                    ByVal ReportColumn5 As String,  _
                    ByVal ReportColumn6 As String,  _
                    ByVal ReportColumn7 As String,  _
                    ByVal ReportColumn8 As String,  _
                    ByVal ReportColumn9 As String,  _
                    ByVal ReportColumn10 As String,  _
                    ByVal ReportColumn11 As String,  _
                    ByVal ReportColumn12 As String,  _
                    ByVal ReportColumn13 As String,  _
                    ByVal ReportColumn14 As String,  _
                    ByVal ReportColumn15 As String,  _
                    ByVal ReportColumn16 As String,  _
                    ByVal ReportColumn17 As String,  _
                    ByVal ReportColumn18 As String,  _
                    ByVal ReportColumn19 As String,  _
                    ByVal ReportColumn20 As String,  _
                    ByVal ReportColumn21 As String,  _
                    ByVal ReportColumn22 As String,  _
                    ByVal ReportColumn23 As String,  _
                    ByVal ReportColumn24 As String,  _
                    ByVal ReportColumn25 As String,  _
                    ByVal ReportColumn26 As String,  _
                    ByVal ReportColumn27 As String,  _
                    ByVal ReportColumn28 As String,  _
                    ByVal ReportColumn29 As String,  _
                    ByVal ReportColumn30 As String,  _
                    ByVal ColumnUsedForGroup As String) As ReportTableRow
            Dim rowReportTableRow As ReportTableRow = CType(Me.NewRow,ReportTableRow)
            Dim columnValuesArray() As Object = New Object() {ReportColumn1, ReportColumn2, ReportColumn3, ReportColumn4, ReportColumn5, ReportColumn6, ReportColumn7, ReportColumn8, ReportColumn9, ReportColumn10, ReportColumn11, ReportColumn12, ReportColumn13, ReportColumn14, ReportColumn15, ReportColumn16, ReportColumn17, ReportColumn18, ReportColumn19, ReportColumn20, ReportColumn21, ReportColumn22, ReportColumn23, ReportColumn24, ReportColumn25, ReportColumn26, ReportColumn27, ReportColumn28, ReportColumn29, ReportColumn30, Nothing, ColumnUsedForGroup}
            rowReportTableRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowReportTableRow)
            Return rowReportTableRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ReportTableDataTable = CType(MyBase.Clone,ReportTableDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ReportTableDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnReportColumn1 = MyBase.Columns("ReportColumn1")
            Me.columnReportColumn2 = MyBase.Columns("ReportColumn2")
            Me.columnReportColumn3 = MyBase.Columns("ReportColumn3")
            Me.columnReportColumn4 = MyBase.Columns("ReportColumn4")
            Me.columnReportColumn5 = MyBase.Columns("ReportColumn5")
            Me.columnReportColumn6 = MyBase.Columns("ReportColumn6")
            Me.columnReportColumn7 = MyBase.Columns("ReportColumn7")
            Me.columnReportColumn8 = MyBase.Columns("ReportColumn8")
            Me.columnReportColumn9 = MyBase.Columns("ReportColumn9")
            Me.columnReportColumn10 = MyBase.Columns("ReportColumn10")
            Me.columnReportColumn11 = MyBase.Columns("ReportColumn11")
            Me.columnReportColumn12 = MyBase.Columns("ReportColumn12")
            Me.columnReportColumn13 = MyBase.Columns("ReportColumn13")
            Me.columnReportColumn14 = MyBase.Columns("ReportColumn14")
            Me.columnReportColumn15 = MyBase.Columns("ReportColumn15")
            Me.columnReportColumn16 = MyBase.Columns("ReportColumn16")
            Me.columnReportColumn17 = MyBase.Columns("ReportColumn17")
            Me.columnReportColumn18 = MyBase.Columns("ReportColumn18")
            Me.columnReportColumn19 = MyBase.Columns("ReportColumn19")
            Me.columnReportColumn20 = MyBase.Columns("ReportColumn20")
            Me.columnReportColumn21 = MyBase.Columns("ReportColumn21")
            Me.columnReportColumn22 = MyBase.Columns("ReportColumn22")
            Me.columnReportColumn23 = MyBase.Columns("ReportColumn23")
            Me.columnReportColumn24 = MyBase.Columns("ReportColumn24")
            Me.columnReportColumn25 = MyBase.Columns("ReportColumn25")
            Me.columnReportColumn26 = MyBase.Columns("ReportColumn26")
            Me.columnReportColumn27 = MyBase.Columns("ReportColumn27")
            Me.columnReportColumn28 = MyBase.Columns("ReportColumn28")
            Me.columnReportColumn29 = MyBase.Columns("ReportColumn29")
            Me.columnReportColumn30 = MyBase.Columns("ReportColumn30")
            Me.columnRowNumber = MyBase.Columns("RowNumber")
            Me.columnColumnUsedForGroup = MyBase.Columns("ColumnUsedForGroup")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnReportColumn1 = New Global.System.Data.DataColumn("ReportColumn1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn1)
            Me.columnReportColumn2 = New Global.System.Data.DataColumn("ReportColumn2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn2)
            Me.columnReportColumn3 = New Global.System.Data.DataColumn("ReportColumn3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn3)
            Me.columnReportColumn4 = New Global.System.Data.DataColumn("ReportColumn4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn4)
            Me.columnReportColumn5 = New Global.System.Data.DataColumn("ReportColumn5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn5)
            Me.columnReportColumn6 = New Global.System.Data.DataColumn("ReportColumn6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn6)
            Me.columnReportColumn7 = New Global.System.Data.DataColumn("ReportColumn7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn7)
            Me.columnReportColumn8 = New Global.System.Data.DataColumn("ReportColumn8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn8)
            Me.columnReportColumn9 = New Global.System.Data.DataColumn("ReportColumn9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn9)
            Me.columnReportColumn10 = New Global.System.Data.DataColumn("ReportColumn10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn10)
            Me.columnReportColumn11 = New Global.System.Data.DataColumn("ReportColumn11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn11)
            Me.columnReportColumn12 = New Global.System.Data.DataColumn("ReportColumn12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn12)
            Me.columnReportColumn13 = New Global.System.Data.DataColumn("ReportColumn13", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn13)
            Me.columnReportColumn14 = New Global.System.Data.DataColumn("ReportColumn14", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn14)
            Me.columnReportColumn15 = New Global.System.Data.DataColumn("ReportColumn15", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn15)
            Me.columnReportColumn16 = New Global.System.Data.DataColumn("ReportColumn16", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn16)
            Me.columnReportColumn17 = New Global.System.Data.DataColumn("ReportColumn17", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn17)
            Me.columnReportColumn18 = New Global.System.Data.DataColumn("ReportColumn18", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn18)
            Me.columnReportColumn19 = New Global.System.Data.DataColumn("ReportColumn19", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn19)
            Me.columnReportColumn20 = New Global.System.Data.DataColumn("ReportColumn20", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn20)
            Me.columnReportColumn21 = New Global.System.Data.DataColumn("ReportColumn21", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn21)
            Me.columnReportColumn22 = New Global.System.Data.DataColumn("ReportColumn22", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn22)
            Me.columnReportColumn23 = New Global.System.Data.DataColumn("ReportColumn23", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn23)
            Me.columnReportColumn24 = New Global.System.Data.DataColumn("ReportColumn24", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn24)
            Me.columnReportColumn25 = New Global.System.Data.DataColumn("ReportColumn25", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn25)
            Me.columnReportColumn26 = New Global.System.Data.DataColumn("ReportColumn26", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn26)
            Me.columnReportColumn27 = New Global.System.Data.DataColumn("ReportColumn27", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn27)
            Me.columnReportColumn28 = New Global.System.Data.DataColumn("ReportColumn28", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn28)
            Me.columnReportColumn29 = New Global.System.Data.DataColumn("ReportColumn29", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn29)
            Me.columnReportColumn30 = New Global.System.Data.DataColumn("ReportColumn30", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportColumn30)
            Me.columnRowNumber = New Global.System.Data.DataColumn("RowNumber", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRowNumber)
            Me.columnColumnUsedForGroup = New Global.System.Data.DataColumn("ColumnUsedForGroup", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColumnUsedForGroup)
            Me.columnRowNumber.AutoIncrement = true
            Me.columnRowNumber.AutoIncrementSeed = 1
            Me.columnRowNumber.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewReportTableRow() As ReportTableRow
            Return CType(Me.NewRow,ReportTableRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ReportTableRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ReportTableRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent ReportTableRowChanged(Me, New ReportTableRowChangeEvent(CType(e.Row,ReportTableRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent ReportTableRowChanging(Me, New ReportTableRowChangeEvent(CType(e.Row,ReportTableRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent ReportTableRowDeleted(Me, New ReportTableRowChangeEvent(CType(e.Row,ReportTableRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent ReportTableRowDeleting(Me, New ReportTableRowChangeEvent(CType(e.Row,ReportTableRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveReportTableRow(ByVal row As ReportTableRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As ReportDataSet = New ReportDataSet()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "ReportTableDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class ReportTableRow
        Inherits Global.System.Data.DataRow
        
        Private tableReportTable As ReportTableDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableReportTable = CType(Me.Table,ReportTableDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn1() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn1' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn2() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn2' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn3() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn3' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn4() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn4' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn5() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn5' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn6() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn6' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn7() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn7' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn8() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn8' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn9() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn9' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn10() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn10' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn11() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn11' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn12() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn12' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn13() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn13' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn14() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn14' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn15() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn15' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn16() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn16' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn17() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn17' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn18() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn18' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn19() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn19' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn20() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn20' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn21() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn21Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn21' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn22() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn22Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn22' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn23() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn23Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn23' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn23Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn24() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn24Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn24' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn24Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn25() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn25Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn25' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn25Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn26() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn26Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn26' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn26Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn27() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn27Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn27' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn27Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn28() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn28Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn28' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn28Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn29() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn29Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn29' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn29Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportColumn30() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ReportColumn30Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportColumn30' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ReportColumn30Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RowNumber() As Integer
            Get
                Return CType(Me(Me.tableReportTable.RowNumberColumn),Integer)
            End Get
            Set
                Me(Me.tableReportTable.RowNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ColumnUsedForGroup() As String
            Get
                Try 
                    Return CType(Me(Me.tableReportTable.ColumnUsedForGroupColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ColumnUsedForGroup' in table 'ReportTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportTable.ColumnUsedForGroupColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn1Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn1Null()
            Me(Me.tableReportTable.ReportColumn1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn2Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn2Null()
            Me(Me.tableReportTable.ReportColumn2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn3Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn3Null()
            Me(Me.tableReportTable.ReportColumn3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn4Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn4Null()
            Me(Me.tableReportTable.ReportColumn4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn5Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn5Null()
            Me(Me.tableReportTable.ReportColumn5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn6Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn6Null()
            Me(Me.tableReportTable.ReportColumn6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn7Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn7Null()
            Me(Me.tableReportTable.ReportColumn7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn8Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn8Null()
            Me(Me.tableReportTable.ReportColumn8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn9Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn9Null()
            Me(Me.tableReportTable.ReportColumn9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn10Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn10Null()
            Me(Me.tableReportTable.ReportColumn10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn11Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn11Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn11Null()
            Me(Me.tableReportTable.ReportColumn11Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn12Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn12Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn12Null()
            Me(Me.tableReportTable.ReportColumn12Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn13Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn13Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn13Null()
            Me(Me.tableReportTable.ReportColumn13Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn14Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn14Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn14Null()
            Me(Me.tableReportTable.ReportColumn14Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn15Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn15Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn15Null()
            Me(Me.tableReportTable.ReportColumn15Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn16Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn16Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn16Null()
            Me(Me.tableReportTable.ReportColumn16Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn17Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn17Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn17Null()
            Me(Me.tableReportTable.ReportColumn17Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn18Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn18Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn18Null()
            Me(Me.tableReportTable.ReportColumn18Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn19Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn19Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn19Null()
            Me(Me.tableReportTable.ReportColumn19Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn20Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn20Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn20Null()
            Me(Me.tableReportTable.ReportColumn20Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn21Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn21Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn21Null()
            Me(Me.tableReportTable.ReportColumn21Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn22Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn22Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn22Null()
            Me(Me.tableReportTable.ReportColumn22Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn23Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn23Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn23Null()
            Me(Me.tableReportTable.ReportColumn23Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn24Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn24Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn24Null()
            Me(Me.tableReportTable.ReportColumn24Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn25Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn25Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn25Null()
            Me(Me.tableReportTable.ReportColumn25Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn26Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn26Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn26Null()
            Me(Me.tableReportTable.ReportColumn26Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn27Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn27Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn27Null()
            Me(Me.tableReportTable.ReportColumn27Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn28Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn28Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn28Null()
            Me(Me.tableReportTable.ReportColumn28Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn29Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn29Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn29Null()
            Me(Me.tableReportTable.ReportColumn29Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportColumn30Null() As Boolean
            Return Me.IsNull(Me.tableReportTable.ReportColumn30Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportColumn30Null()
            Me(Me.tableReportTable.ReportColumn30Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsColumnUsedForGroupNull() As Boolean
            Return Me.IsNull(Me.tableReportTable.ColumnUsedForGroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetColumnUsedForGroupNull()
            Me(Me.tableReportTable.ColumnUsedForGroupColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class ReportTableRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As ReportTableRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As ReportTableRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As ReportTableRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
