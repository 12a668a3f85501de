Option Strict Off
Option Explicit On

Partial Public Class DocumentData
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class OperationDetailsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Public Event OperationDetailsRowChanging As OperationDetailsRowChangeEventHandler
        
        Public Event OperationDetailsRowChanged As OperationDetailsRowChangeEventHandler
        
        Public Event OperationDetailsRowDeleting As OperationDetailsRowChangeEventHandler
        
        Public Event OperationDetailsRowDeleted As OperationDetailsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddOperationDetailsRow(ByVal row As OperationDetailsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddOperationDetailsRow( _
                    ByVal Qtty As Decimal,  _
                    ByVal ActualQtty As Decimal,  _
                    ByVal QttyDiff As Decimal,  _
                    ByVal Price As Decimal,  _
                    ByVal DiscountedPrice As Decimal,  _
                    ByVal CurrencyPrice As Decimal,  _
                    ByVal CurrencyDiscountedPrice As Decimal,  _
                    ByVal InvoicePrice As Decimal,  _
                    ByVal PriceIn As Decimal,  _
                    ByVal PriceOut As Decimal,  _
                    ByVal VatIn As Decimal,  _
                    ByVal VatOut As Decimal,  _
                    ByVal Discount As Decimal,  _
                    ByVal Lot As String,  _
                    ByVal SerialNo As String,  _
                    ByVal EndDate As String,  _
                    ByVal ProductionDate As String,  _
                    ByVal Location As String,  _
                    ByVal Sign As String,  _
                    ByVal CurrencyName As String,  _
                    ByVal CurrencyRate As Decimal,  _
                    ByVal UserRealTime As Date,  _
                    ByVal GoodsCode As String,  _
                    ByVal GoodsName As String,  _
                    ByVal GoodsDisplayName As String,  _
                    ByVal GoodsDescription As String,  _
                    ByVal Barcode1 As String,  _
                    ByVal Barcode2 As String,  _
                    ByVal Barcode3 As String,  _
                    ByVal Catalog1 As String,  _
                    ByVal Catalog2 As String,  _
                    ByVal Catalog3 As String,  _
                    ByVal Measure1 As String,  _
                    ByVal Measure2 As String,  _
                    ByVal Ratio As Decimal,  _
                    ByVal GoodsPriceIn As Decimal,  _
                    ByVal GoodsPriceOut1 As Decimal,  _
                    ByVal GoodsPriceOut2 As Decimal,  _
                    ByVal GoodsPriceOut3 As Decimal,  _
                    ByVal GoodsPriceOut4 As Decimal,  _
                    ByVal GoodsPriceOut5 As Decimal,  _
                    ByVal GoodsPriceOut6 As Decimal,  _
                    ByVal GoodsPriceOut7 As Decimal,  _
                    ByVal GoodsPriceOut8 As Decimal,  _
                    ByVal GoodsPriceOut9 As Decimal,  _
                    ByVal GoodsPriceOut10 As Decimal,  _
                    ByVal MinQtty As Decimal,  _
                    ByVal NominalQtty As Decimal,  _
                    ByVal Note As String,  _
                    ByVal OperType As Integer,  _
                    ByVal OperationName As String,  _
                    ByVal VATCode As String,  _
                    ByVal VATPercent As Decimal) As OperationDetailsRow
            Dim rowOperationDetailsRow As OperationDetailsRow = CType(Me.NewRow,OperationDetailsRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Qtty, ActualQtty, QttyDiff, Price, DiscountedPrice, CurrencyPrice, CurrencyDiscountedPrice, InvoicePrice, PriceIn, PriceOut, VatIn, VatOut, Discount, Lot, SerialNo, EndDate, ProductionDate, Location, Sign, CurrencyName, CurrencyRate, UserRealTime, GoodsCode, GoodsName, GoodsDisplayName, GoodsDescription, Barcode1, Barcode2, Barcode3, Catalog1, Catalog2, Catalog3, Measure1, Measure2, Ratio, GoodsPriceIn, GoodsPriceOut1, GoodsPriceOut2, GoodsPriceOut3, GoodsPriceOut4, GoodsPriceOut5, GoodsPriceOut6, GoodsPriceOut7, GoodsPriceOut8, GoodsPriceOut9, GoodsPriceOut10, MinQtty, NominalQtty, Note, OperType, OperationName, VATCode, VATPercent}
            rowOperationDetailsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowOperationDetailsRow)
            Return rowOperationDetailsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As OperationDetailsDataTable = CType(MyBase.Clone,OperationDetailsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New OperationDetailsDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnNo = MyBase.Columns("No")
            Me.columnQtty = MyBase.Columns("Qtty")
            Me.columnActualQtty = MyBase.Columns("ActualQtty")
            Me.columnQttyDiff = MyBase.Columns("QttyDiff")
            Me.columnPrice = MyBase.Columns("Price")
            Me.columnDiscountedPrice = MyBase.Columns("DiscountedPrice")
            Me.columnCurrencyPrice = MyBase.Columns("CurrencyPrice")
            Me.columnCurrencyDiscountedPrice = MyBase.Columns("CurrencyDiscountedPrice")
            Me.columnInvoicePrice = MyBase.Columns("InvoicePrice")
            Me.columnPriceIn = MyBase.Columns("PriceIn")
            Me.columnPriceOut = MyBase.Columns("PriceOut")
            Me.columnVatIn = MyBase.Columns("VatIn")
            Me.columnVatOut = MyBase.Columns("VatOut")
            Me.columnDiscount = MyBase.Columns("Discount")
            Me.columnLot = MyBase.Columns("Lot")
            Me.columnSerialNo = MyBase.Columns("SerialNo")
            Me.columnEndDate = MyBase.Columns("EndDate")
            Me.columnProductionDate = MyBase.Columns("ProductionDate")
            Me.columnLocation = MyBase.Columns("Location")
            Me.columnSign = MyBase.Columns("Sign")
            Me.columnCurrencyName = MyBase.Columns("CurrencyName")
            Me.columnCurrencyRate = MyBase.Columns("CurrencyRate")
            Me.columnUserRealTime = MyBase.Columns("UserRealTime")
            Me.columnGoodsCode = MyBase.Columns("GoodsCode")
            Me.columnGoodsName = MyBase.Columns("GoodsName")
            Me.columnGoodsDisplayName = MyBase.Columns("GoodsDisplayName")
            Me.columnGoodsDescription = MyBase.Columns("GoodsDescription")
            Me.columnBarcode1 = MyBase.Columns("Barcode1")
            Me.columnBarcode2 = MyBase.Columns("Barcode2")
            Me.columnBarcode3 = MyBase.Columns("Barcode3")
            Me.columnCatalog1 = MyBase.Columns("Catalog1")
            Me.columnCatalog2 = MyBase.Columns("Catalog2")
            Me.columnCatalog3 = MyBase.Columns("Catalog3")
            Me.columnMeasure1 = MyBase.Columns("Measure1")
            Me.columnMeasure2 = MyBase.Columns("Measure2")
            Me.columnRatio = MyBase.Columns("Ratio")
            Me.columnGoodsPriceIn = MyBase.Columns("GoodsPriceIn")
            Me.columnGoodsPriceOut1 = MyBase.Columns("GoodsPriceOut1")
            Me.columnGoodsPriceOut2 = MyBase.Columns("GoodsPriceOut2")
            Me.columnGoodsPriceOut3 = MyBase.Columns("GoodsPriceOut3")
            Me.columnGoodsPriceOut4 = MyBase.Columns("GoodsPriceOut4")
            Me.columnGoodsPriceOut5 = MyBase.Columns("GoodsPriceOut5")
            Me.columnGoodsPriceOut6 = MyBase.Columns("GoodsPriceOut6")
            Me.columnGoodsPriceOut7 = MyBase.Columns("GoodsPriceOut7")
            Me.columnGoodsPriceOut8 = MyBase.Columns("GoodsPriceOut8")
            Me.columnGoodsPriceOut9 = MyBase.Columns("GoodsPriceOut9")
            Me.columnGoodsPriceOut10 = MyBase.Columns("GoodsPriceOut10")
            Me.columnMinQtty = MyBase.Columns("MinQtty")
            Me.columnNominalQtty = MyBase.Columns("NominalQtty")
            Me.columnNote = MyBase.Columns("Note")
            Me.columnOperType = MyBase.Columns("OperType")
            Me.columnOperationName = MyBase.Columns("OperationName")
            Me.columnVATCode = MyBase.Columns("VATCode")
            Me.columnVATPercent = MyBase.Columns("VATPercent")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnNo = New Global.System.Data.DataColumn("No", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNo)
            Me.columnQtty = New Global.System.Data.DataColumn("Qtty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQtty)
            Me.columnActualQtty = New Global.System.Data.DataColumn("ActualQtty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActualQtty)
            Me.columnQttyDiff = New Global.System.Data.DataColumn("QttyDiff", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQttyDiff)
            Me.columnPrice = New Global.System.Data.DataColumn("Price", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrice)
            Me.columnDiscountedPrice = New Global.System.Data.DataColumn("DiscountedPrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDiscountedPrice)
            Me.columnCurrencyPrice = New Global.System.Data.DataColumn("CurrencyPrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCurrencyPrice)
            Me.columnCurrencyDiscountedPrice = New Global.System.Data.DataColumn("CurrencyDiscountedPrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCurrencyDiscountedPrice)
            Me.columnInvoicePrice = New Global.System.Data.DataColumn("InvoicePrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvoicePrice)
            Me.columnPriceIn = New Global.System.Data.DataColumn("PriceIn", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPriceIn)
            Me.columnPriceOut = New Global.System.Data.DataColumn("PriceOut", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPriceOut)
            Me.columnVatIn = New Global.System.Data.DataColumn("VatIn", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVatIn)
            Me.columnVatOut = New Global.System.Data.DataColumn("VatOut", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVatOut)
            Me.columnDiscount = New Global.System.Data.DataColumn("Discount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDiscount)
            Me.columnLot = New Global.System.Data.DataColumn("Lot", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLot)
            Me.columnSerialNo = New Global.System.Data.DataColumn("SerialNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSerialNo)
            Me.columnEndDate = New Global.System.Data.DataColumn("EndDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndDate)
            Me.columnProductionDate = New Global.System.Data.DataColumn("ProductionDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProductionDate)
            Me.columnLocation = New Global.System.Data.DataColumn("Location", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocation)
            Me.columnSign = New Global.System.Data.DataColumn("Sign", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSign)
            Me.columnCurrencyName = New Global.System.Data.DataColumn("CurrencyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCurrencyName)
            Me.columnCurrencyRate = New Global.System.Data.DataColumn("CurrencyRate", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCurrencyRate)
            Me.columnUserRealTime = New Global.System.Data.DataColumn("UserRealTime", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserRealTime)
            Me.columnGoodsCode = New Global.System.Data.DataColumn("GoodsCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoodsCode)
            Me.columnGoodsName = New Global.System.Data.DataColumn("GoodsName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoodsName)
            Me.columnGoodsDisplayName = New Global.System.Data.DataColumn("GoodsDisplayName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoodsDisplayName)
            Me.columnGoodsDescription = New Global.System.Data.DataColumn("GoodsDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoodsDescription)
            Me.columnBarcode1 = New Global.System.Data.DataColumn("Barcode1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBarcode1)
            Me.columnBarcode2 = New Global.System.Data.DataColumn("Barcode2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBarcode2)
            Me.columnBarcode3 = New Global.System.Data.DataColumn("Barcode3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBarcode3)
            Me.columnCatalog1 = New Global.System.Data.DataColumn("Catalog1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCatalog1)
            Me.columnCatalog2 = New Global.System.Data.DataColumn("Catalog2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCatalog2)
            Me.columnCatalog3 = New Global.System.Data.DataColumn("Catalog3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCatalog3)
            Me.columnMeasure1 = New Global.System.Data.DataColumn("Measure1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeasure1)
            Me.columnMeasure2 = New Global.System.Data.DataColumn("Measure2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeasure2)
            Me.columnRatio = New Global.System.Data.DataColumn("Ratio", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRatio)
            Me.columnGoodsPriceIn = New Global.System.Data.DataColumn("GoodsPriceIn", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoodsPriceIn)
            Me.columnGoodsPriceOut1 = New Global.System.Data.DataColumn("GoodsPriceOut1", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoodsPriceOut1)
            Me.columnGoodsPriceOut2 = New Global.System.Data.DataColumn("GoodsPriceOut2", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoodsPriceOut2)
            Me.columnGoodsPriceOut3 = New Global.System.Data.DataColumn("GoodsPriceOut3", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoodsPriceOut3)
            Me.columnGoodsPriceOut4 = New Global.System.Data.DataColumn("GoodsPriceOut4", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoodsPriceOut4)
            Me.columnGoodsPriceOut5 = New Global.System.Data.DataColumn("GoodsPriceOut5", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoodsPriceOut5)
            Me.columnGoodsPriceOut6 = New Global.System.Data.DataColumn("GoodsPriceOut6", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoodsPriceOut6)
            Me.columnGoodsPriceOut7 = New Global.System.Data.DataColumn("GoodsPriceOut7", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoodsPriceOut7)
            Me.columnGoodsPriceOut8 = New Global.System.Data.DataColumn("GoodsPriceOut8", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoodsPriceOut8)
            Me.columnGoodsPriceOut9 = New Global.System.Data.DataColumn("GoodsPriceOut9", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoodsPriceOut9)
            Me.columnGoodsPriceOut10 = New Global.System.Data.DataColumn("GoodsPriceOut10", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoodsPriceOut10)
            Me.columnMinQtty = New Global.System.Data.DataColumn("MinQtty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMinQtty)
            Me.columnNominalQtty = New Global.System.Data.DataColumn("NominalQtty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNominalQtty)
            Me.columnNote = New Global.System.Data.DataColumn("Note", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNote)
            Me.columnOperType = New Global.System.Data.DataColumn("OperType", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperType)
            Me.columnOperationName = New Global.System.Data.DataColumn("OperationName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperationName)
            Me.columnVATCode = New Global.System.Data.DataColumn("VATCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVATCode)
            Me.columnVATPercent = New Global.System.Data.DataColumn("VATPercent", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVATPercent)
            Me.columnNo.AutoIncrement = true
            Me.columnNo.AutoIncrementSeed = 1
            Me.columnNo.AllowDBNull = false
            Me.columnGoodsDescription.Caption = "Description"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewOperationDetailsRow() As OperationDetailsRow
            Return CType(Me.NewRow,OperationDetailsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New OperationDetailsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(OperationDetailsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.OperationDetailsRowChangedEvent) Is Nothing) Then
                RaiseEvent OperationDetailsRowChanged(Me, New OperationDetailsRowChangeEvent(CType(e.Row,OperationDetailsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.OperationDetailsRowChangingEvent) Is Nothing) Then
                RaiseEvent OperationDetailsRowChanging(Me, New OperationDetailsRowChangeEvent(CType(e.Row,OperationDetailsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.OperationDetailsRowDeletedEvent) Is Nothing) Then
                RaiseEvent OperationDetailsRowDeleted(Me, New OperationDetailsRowChangeEvent(CType(e.Row,OperationDetailsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.OperationDetailsRowDeletingEvent) Is Nothing) Then
                RaiseEvent OperationDetailsRowDeleting(Me, New OperationDetailsRowChangeEvent(CType(e.Row,OperationDetailsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveOperationDetailsRow(ByVal row As OperationDetailsRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As DocumentData = New DocumentData
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "OperationDetailsDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class OperationHeaderDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnOperType As Global.System.Data.DataColumn
        
        Private columnReceiptNo As Global.System.Data.DataColumn
        
        Private columnReceiptDate As Global.System.Data.DataColumn
        
        Private columnNote As Global.System.Data.DataColumn
        
        Private columnObjectCode As Global.System.Data.DataColumn
        
        Private columnObjectName As Global.System.Data.DataColumn
        
        Private columnOperatorCode As Global.System.Data.DataColumn
        
        Private columnOperatorName As Global.System.Data.DataColumn
        
        Private columnSrcDocID As Global.System.Data.DataColumn
        
        Private columnTotal As Global.System.Data.DataColumn
        
        Private columnToWords As Global.System.Data.DataColumn
        
        Private columnToWordsNoDiscount As Global.System.Data.DataColumn
        
        Private columnToWordsEnglish As Global.System.Data.DataColumn
        
        Private columnInvoiceNo As Global.System.Data.DataColumn
        
        Private columnInvoiceDate As Global.System.Data.DataColumn
        
        Private columnTaxDate As Global.System.Data.DataColumn
        
        Private columnToInvoiceDocNo As Global.System.Data.DataColumn
        
        Private columnToInvoiceDate As Global.System.Data.DataColumn
        
        Private columnRecipient As Global.System.Data.DataColumn
        
        Private columnEGN As Global.System.Data.DataColumn
        
        Private columnIssuedBy As Global.System.Data.DataColumn
        
        Private columnReason As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        Private columnPlace As Global.System.Data.DataColumn
        
        Private columnReceiptsInfo As Global.System.Data.DataColumn
        
        Private columnPicture As Global.System.Data.DataColumn
        
        Private columnOperDescription As Global.System.Data.DataColumn
        
        Private columnVATToWords As Global.System.Data.DataColumn
        
        Private columnOperationName As Global.System.Data.DataColumn
        
        Public Event OperationHeaderRowChanging As OperationHeaderRowChangeEventHandler
        
        Public Event OperationHeaderRowChanged As OperationHeaderRowChangeEventHandler
        
        Public Event OperationHeaderRowDeleting As OperationHeaderRowChangeEventHandler
        
        Public Event OperationHeaderRowDeleted As OperationHeaderRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "OperationHeader"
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
        Public ReadOnly Property OperTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReceiptNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceiptNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReceiptDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceiptDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNote
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ObjectCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObjectCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ObjectNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObjectName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property OperatorCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatorCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property OperatorNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatorName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SrcDocIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSrcDocID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ToWordsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnToWords
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ToWordsNoDiscountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnToWordsNoDiscount
            End Get
        End Property
        
    End Class
    
End Class
