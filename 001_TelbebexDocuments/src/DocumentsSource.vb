' Builds the DataSets that document and price-change reports bind to, reading documents,
' operations, payments, partners, goods and registration rows through one Database connection.
' Public methods find the document numbers, dates, partners and operator of an invoice, receipt,
' payment or advance and pass them to GetDocumentData, which fills the header, partner, payment,
' VAT, configuration and detail tables; USA, Canada and South Africa receipts and payments go to
' GetUSADocumentData. Private helpers return SQL fragments whose ? placeholders match the document
' numbers bound in the same order. paidAmount and paymentDocNo, set by the payment methods,
' persist for later calls on the instance.
Imports System.Text
Imports System.IO
Imports System.Globalization

Imports Telbebex.Common
Imports Telbebex.Data
Imports Telbebex.Resources
Imports Telbebex.Setup.Configuration

''' <summary>
''' Instances hold mutable payment fields that later calls read, so two callers sharing one instance
''' at the same time can see each other's amounts.
''' </summary>
Public Class DocumentsSource

#Region " Declarations "
    ' database connection
    Private dbConnection As Database
    ' configuration object
    Private config As Telbebex.Setup.Configuration
    ' amount paid for the source document
    Private paidAmount As Double = -1
    ' document number used as source document for the advance payment
    Private paymentDocNo As Long = -1L
#End Region

#Region " Constructor "
    ''' <summary>
    ''' Stores the connection and configuration without opening or checking them; every query below
    ''' runs through dbConn and every country, VAT and price choice reads cfg, so both must be ready
    ''' before any public method is called.
    ''' </summary>
    Public Sub New(ByVal dbConn As Database, ByVal cfg As Telbebex.Setup.Configuration)
        dbConnection = dbConn
        config = cfg
    End Sub
#End Region

#Region " Public functions "
    ' gets the data of all documents with the given invoice number
    Public Function GetInvoiceData(ByVal operType As TOperType, ByVal docNumber As String, ByVal groupData As Boolean) As DataSet
        ' define invoice numbers and operator ID list
        Dim docNumbers As New List(Of Integer)
        ' dates and partnerID get one entry for each document number whose operations query
        ' returns a row, in the order of docNumbers; GetDocumentData pairs dates(i) with
        ' docNumbers(i) when it writes the list of receipts, and uses all partner IDs for the
        ' advance balance.
        Dim dates As New List(Of DateTime)
        ' Stays Nothing unless exactly one document is found; GetDocumentData then takes the
        ' letterhead registration of the active user rather than of the operator who made the
        ' documents.
        Dim operatorID As Nullable(Of Integer)
        ' define parameters array
        Dim paramValues() As Object
        Dim partnerID As New List(Of Integer)
        ' execute the query
        Dim reader As IDataReader
        Dim sqlString As String
        Dim currentOperatorID As Integer, ID As Integer
        ' fill the list of invoice numbers
        paramValues = New Object() {CInt(operType), CInt(operType), docNumber, 0, 1, 2}
        ' Sale and Invoice are one family here: asking for either finds documents of both types
        ' that carry this invoice number, so a sale and its invoice resolve to the same document
        ' numbers.
        If ((operType = TOperType.Sale) Or (operType = TOperType.Invoice)) Then
            paramValues = New Object() {CInt(TOperType.Sale), CInt(TOperType.Invoice), docNumber, 0, 1, 2}
        End If
        sqlString = "SELECT Acct FROM documents WHERE OperType IN (?, ?) AND InvoiceNumber = ? AND DocumentType IN (?, ?, ?)"
        ' An exception is passed on: no DataSet is built from the part of the lists read so far.
        Try
            reader = dbConnection.ExecuteReader(sqlString, paramValues)
            While reader.Read()
                docNumbers.Add(CInt(reader.Item("Acct")))
            End While
            reader.Close()
            ' For each document only the first grouped row of date, partner and operator is read;
            ' a document whose operation rows differ in any of these contributes whichever group
            ' the database returns first.
            For Each ID In docNumbers
                'fill placeholder for each invoice number
                paramValues = New Object() {CInt(operType), CInt(operType), ID}
                If ((operType = TOperType.Sale) Or (operType = TOperType.Invoice)) Then
                    paramValues = New Object() {CInt(TOperType.Sale), CInt(TOperType.Invoice), ID}
                End If
                sqlString = "SELECT [Date], PartnerID, OperatorID FROM operations WHERE OperType IN (?, ?) AND Acct = ? GROUP BY [Date], PartnerID, OperatorID"
                reader = dbConnection.ExecuteReader(sqlString, paramValues)
                If reader.Read Then
                    dates.Add(CDate(reader.Item("Date")))
                    partnerID.Add(CInt(reader.Item("PartnerID")))
                    ' Overwritten on each pass, so after the loop it holds the operator of the
                    ' last document that returned a row; it is used only when there is exactly one
                    ' document.
                    currentOperatorID = CInt(reader.Item("OperatorID"))
                End If
                reader.Close()
            Next
            ' get operator ID which created the invoice
            If (docNumbers.Count = 1) Then
                ' With two or more documents their operators may differ, so none is chosen and
                ' operatorID stays Nothing.
                operatorID = currentOperatorID
            End If
        Catch ex As Exception
            Throw
        End Try
        ' get document data
        Return GetDocumentData(operType, docNumbers.ToArray(), dates.ToArray(), _
            partnerID.ToArray(), True, groupData, docNumber, operatorID)
    End Function

    ''' <summary>
    ''' Works like GetInvoiceData but for invoices received from a partner: documents are matched by
    ''' the exact operation type, the invoice number and the partner on their operation rows, so two
    ''' suppliers reusing one invoice number stay apart. Type and partner are written into the SQL
    ''' text; only the invoice number is bound.
    ''' </summary>
    Public Function GetReceivedInvoiceData(ByVal operType As TOperType, _
            ByVal docNumber As String, ByVal partnerID As Integer, ByVal groupData As Boolean) As DataSet
        ' define invoice numbers and operator ID list
        Dim docNumbers As New List(Of Integer)
        Dim dates As New List(Of DateTime)
        Dim operatorID As Nullable(Of Integer)
        ' define parameters array
        Dim paramValues() As Object
        Dim partnerIDList As New List(Of Integer)
        ' execute the query
        Dim reader As IDataReader
        Dim sqlString As String
        Dim currentOperatorID As Integer, ID As Integer
        ' fill the list of invoice numbers
        ' One number per document: its operation rows of the same type, however many items.
        sqlString = "SELECT DISTINCT o.Acct FROM (SELECT OperType, Acct, InvoiceNumber FROM documents" & _
                    " WHERE OperType = " & operType & " AND InvoiceNumber = ?) d," & _
                    " operations o WHERE d.OperType = " & operType & _
                    " AND o.OperType = d.OperType AND d.Acct = o.Acct AND o.PartnerID = " & partnerID
        Try
            ' A Nothing invoice number is bound as an empty string, so the query then matches
            ' documents stored with an empty number.
            reader = dbConnection.ExecuteReader(sqlString, New Object() {If(docNumber, String.Empty)})
            While reader.Read()
                docNumbers.Add(CInt(reader.Item("Acct")))
            End While
            reader.Close()
            For Each ID In docNumbers
                'fill placeholder for each invoice number
                paramValues = New Object() {CInt(operType), CInt(operType), ID}
                ' The per-document lookup widens Sale and Invoice to both types even though the
                ' number search above used the exact type.
                If ((operType = TOperType.Sale) Or (operType = TOperType.Invoice)) Then
                    paramValues = New Object() {CInt(TOperType.Sale), CInt(TOperType.Invoice), ID}
                End If
                sqlString = "SELECT [Date], PartnerID, OperatorID FROM operations WHERE OperType IN (?, ?) AND Acct = ? GROUP BY [Date], PartnerID, OperatorID"
                reader = dbConnection.ExecuteReader(sqlString, paramValues)
                If reader.Read Then
                    dates.Add(CDate(reader.Item("Date")))
                    partnerIDList.Add(CInt(reader.Item("PartnerID")))
                    currentOperatorID = CInt(reader.Item("OperatorID"))
                End If
                reader.Close()
            Next
            ' get operator ID which created the invoice
            If (docNumbers.Count = 1) Then
                operatorID = currentOperatorID
            End If
        Catch ex As Exception
            Throw
        End Try
        ' get document data
        Return GetDocumentData(operType, docNumbers.ToArray(), dates.ToArray(), _
            partnerIDList.ToArray(), True, groupData, docNumber, operatorID)
    End Function

    ' For all receipt document types besides invoices
    Public Function GetReceiptData(ByVal operType As TOperType, ByVal docNumber As Integer) As DataSet
        ' USA version has separate templates - return immediately
        Select Case config.Country
            ' These three countries take the separate layout from GetUSADocumentData, with tables
            ' such as Vendor, DocumentHeader, DocumentDetails and TaxRates instead of Partner,
            ' OperationHeader and OperationDetails; none of the lookups below run for them.
            Case TCountry.USA, TCountry.Canada, TCountry.SouthAfrica
                'get the data and return it to the user
                Return GetUSADocumentData(operType, docNumber)
        End Select

        ' Receipts carry a single document, so the arrays passed on have one element each, and
        ' with isInvoice off GetDocumentData computes both the discounted and the undiscounted
        ' total and lists operation rows without grouping.
        Dim docDate As Date, operatorID As Nullable(Of Integer)
        Dim partnerid As Integer
        ' get the document date
        docDate = CDate(dbConnection.ExecuteScalar("SELECT [Date] FROM operations WHERE OperType = ? AND Acct = ?", CInt(operType), docNumber))
        ' Date, partner and operator are read with three scalar queries on the same rows; each
        ' takes the first row returned, so all operation rows of the receipt are expected to share
        ' them.
        partnerid = CInt(dbConnection.ExecuteScalar("SELECT PartnerID FROM operations WHERE OperType = ? AND Acct = ?", CInt(operType), docNumber))
        ' Always given a value here, so the letterhead follows the registration of the operator
        ' who made the receipt, not the current user.
        operatorID = CInt(dbConnection.ExecuteScalar("SELECT OperatorID FROM operations WHERE OperType = ? AND Acct = ?", CInt(operType), docNumber))
        'get the data and return it to the user
        Return GetDocumentData(operType, New Integer() {docNumber}, New Date() {docDate}, New Integer() {partnerid}, False, False, String.Empty, operatorID)
    End Function

    ' For payment documents
    Public Function GetPaymentData(ByVal operType As TOperType, ByVal docNumber As Integer, _
            ByVal paidAmount As Double, Optional ByVal paymentDocNo As Long = -1L) As DataSet
        ' Set before the country check, so they stay on the instance even when the USA branch
        ' returns; GetPaymentStatement reads paidAmount and GetDocumentData reads paymentDocNo,
        ' and -1 in either means none was supplied.
        Me.paidAmount = paidAmount
        Me.paymentDocNo = paymentDocNo
        ' USA version has separate templates - return immediately
        Select Case config.Country
            Case TCountry.USA, TCountry.Canada, TCountry.SouthAfrica
                'get the data and return it to the user
                Return GetUSADocumentData(operType, docNumber)
        End Select

        Dim docDate As Date, operatorID As Nullable(Of Integer)
        Dim partnerid As Integer
        ' get the document date
        docDate = CDate(dbConnection.ExecuteScalar("SELECT [Date] FROM operations WHERE OperType = ? AND Acct = ?", CInt(operType), docNumber))
        ' Same single-document lookup as GetReceiptData; only the stored paid amount and payment
        ' number make the printed payment columns differ.
        partnerid = CInt(dbConnection.ExecuteScalar("SELECT PartnerID FROM operations WHERE OperType = ? AND Acct = ?", CInt(operType), docNumber))
        operatorID = CInt(dbConnection.ExecuteScalar("SELECT OperatorID FROM operations WHERE OperType = ? AND Acct = ?", CInt(operType), docNumber))
        'get the data and return it to the user
        Return GetDocumentData(operType, New Integer() {docNumber}, New Date() {docDate}, New Integer() {partnerid}, False, False, String.Empty, operatorID)
    End Function

    ' For advance payment receipt(type 36)
    Public Function GetAdvancePaymentData(ByVal docNumber As Integer, Optional ByVal paidAmount As Double = -1) As DataSet
        ' Only paidAmount is reset here; paymentDocNo keeps whatever an earlier GetPaymentData
        ' call stored, or -1 on a new instance. Advance receipts take the GetDocumentData path in
        ' every country.
        Me.paidAmount = paidAmount
        ' The partner is read from payments, while date and operator come from Advance rows in
        ' operations, so the advance must have rows with the same Acct in both tables.
        Dim docDate As Date, partnerid As Integer, operatorID As Nullable(Of Integer)

        ' get the document partner id
        partnerid = CInt(dbConnection.ExecuteScalar("SELECT PartnerID FROM payments WHERE OperType = ? AND Acct = ?", CInt(TOperType.Advance), docNumber))
        ' get the document date
        docDate = CDate(dbConnection.ExecuteScalar("SELECT [Date] FROM operations WHERE OperType = ? AND Acct = ?", CInt(TOperType.Advance), docNumber))
        operatorID = CInt(dbConnection.ExecuteScalar("SELECT OperatorID FROM operations WHERE OperType = ? AND Acct = ?", CInt(TOperType.Advance), docNumber))
        'get the data and return it to the user
        Return GetDocumentData(TOperType.Advance, New Integer() {docNumber}, New Date() {docDate}, New Integer() {partnerid}, False, False, String.Empty, operatorID)
    End Function

    ' get the data for printing changed prices
    Public Function GetChangePricesData(ByRef changePricesFormDataSet As DataSet) As DataSet
        ' Builds the price-change report from rows the caller has edited: current values are the
        ' new prices and DataRowVersion.Original holds the prices before the edit. If the caller
        ' accepted the changes before calling, both versions are equal and old and new prices
        ' print the same.
        Dim changePricesDataSet As New ChangePricesDataSet, row As ChangePricesDataSet.MyCompanyRow
        Dim priceRow As ChangePricesDataSet.ItemPricesRow

        Dim reader As IDataReader, sqlString As String
        ' A positive registration ID selects that registration; zero or less falls back to the row
        ' flagged IsDefault = -1, the same rule each registration query in this class uses.
        Dim registrationID As Integer = config.GetObjectRegID(config.ActiveUserID)
        Dim regCriteria As String
        ' select registration criteria
        If registrationID > 0 Then
            regCriteria = "ID = " & registrationID
        Else
            regCriteria = "IsDefault = -1"
        End If
        ' create statement for fetching data
        sqlString = "SELECT Company, MOL, Bulstat, City, Address, Phone, " & _
                    "Fax, Email, TaxNo AS VatID, BankCode, BankName, BankAcct AS BankAccount, " & _
                    "Note1, Note2,  (SELECT Name FROM users WHERE ID=" & config.ActiveUserID & ") AS UserName" & _
                    " FROM registration WHERE " & regCriteria

        ' One MyCompany row is added per matching registration, so the table is empty when none
        ' matches; every selected column must be non-null, since CStr of DBNull throws.
        reader = dbConnection.ExecuteReader(sqlString)
        While reader.Read()
            row = changePricesDataSet.MyCompany.NewMyCompanyRow
            row.CompanyName = CStr(reader.Item("Company"))
            row.MOL = CStr(reader.Item("MOL"))
            row.Bulstat = CStr(reader.Item("Bulstat"))
            row.City = CStr(reader.Item("City"))
            row.Address = CStr(reader.Item("Address"))
            row.Phone = CStr(reader.Item("Phone"))
            row.Fax = CStr(reader.Item("Fax"))
            row.Email = CStr(reader.Item("Email"))
            row.VatID = CStr(reader.Item("VatID"))
            row.BankCode = CStr(reader.Item("BankCode"))
            row.BankName = CStr(reader.Item("BankName"))
            row.BankAccount = CStr(reader.Item("BankAccount"))
            row.Note1 = CStr(reader.Item("Note1"))
            row.Note2 = CStr(reader.Item("Note2"))
            row.UserName = CStr(reader.Item("UserName"))
            changePricesDataSet.MyCompany.Rows.Add(row)
        End While
        ' close the reader
        reader.Close()

        Dim itemRow As DataRow
        ' add the item prices
        For Each itemRow In changePricesFormDataSet.Tables(0).Rows
            priceRow = changePricesDataSet.ItemPrices.NewItemPricesRow

            priceRow.Code = CStr(itemRow("Code"))
            priceRow.Name = CStr(itemRow("Name"))
            ' The VAT percent is looked up with one scalar query per item, and the stock with
            ' another below, so the report issues two queries for each listed item.
            priceRow.VATPercent = CDbl(dbConnection.ExecuteScalar("SELECT VATValue FROM VATGroups WHERE ID = ?", New Object() {itemRow("TaxGroup")}))
            priceRow.PriceOut1 = CDbl(itemRow("PriceOut1"))
            priceRow.PriceOut2 = CDbl(itemRow("PriceOut2"))
            priceRow.PriceOut3 = CDbl(itemRow("PriceOut3"))
            priceRow.PriceOut4 = CDbl(itemRow("PriceOut4"))
            priceRow.PriceOut5 = CDbl(itemRow("PriceOut5"))
            priceRow.PriceOut6 = CDbl(itemRow("PriceOut6"))
            priceRow.PriceOut7 = CDbl(itemRow("PriceOut7"))
            priceRow.PriceOut8 = CDbl(itemRow("PriceOut8"))
            priceRow.PriceOut9 = CDbl(itemRow("PriceOut9"))
            priceRow.PriceOut10 = CDbl(itemRow("PriceOut10"))

            ' A row added as new has no Original version, and reading that version throws, so the
            ' caller's rows must have been loaded or accepted before they were edited.
            priceRow.OldPriceOut1 = CDbl(itemRow("PriceOut1", DataRowVersion.Original))
            priceRow.OldPriceOut2 = CDbl(itemRow("PriceOut2", DataRowVersion.Original))
            priceRow.OldPriceOut3 = CDbl(itemRow("PriceOut3", DataRowVersion.Original))
            priceRow.OldPriceOut4 = CDbl(itemRow("PriceOut4", DataRowVersion.Original))
            priceRow.OldPriceOut5 = CDbl(itemRow("PriceOut5", DataRowVersion.Original))
            priceRow.OldPriceOut6 = CDbl(itemRow("PriceOut6", DataRowVersion.Original))
            priceRow.OldPriceOut7 = CDbl(itemRow("PriceOut7", DataRowVersion.Original))
            priceRow.OldPriceOut8 = CDbl(itemRow("PriceOut8", DataRowVersion.Original))
            priceRow.OldPriceOut9 = CDbl(itemRow("PriceOut9", DataRowVersion.Original))
            priceRow.OldPriceOut10 = CDbl(itemRow("PriceOut10", DataRowVersion.Original))

            ' The selected price is fixed to price 2 in this report, whereas
            ' GetRevaluationPrintDataSet takes it from the target price column.
            priceRow.SelectedPrice = CDbl(itemRow("PriceOut2"))
            priceRow.OldSelectedPrice = CDbl(itemRow("PriceOut2", DataRowVersion.Original))

            ' Stock is the sum over all store rows of the item; the helper returns 0 when the
            ' query fails.
            priceRow.Qtty = CDec(GetItemQuantityForAllLocations(CInt(itemRow("ID"))))
            changePricesDataSet.ItemPrices.Rows.Add(priceRow)
        Next
        Return changePricesDataSet
    End Function

    ' get the data for price revaluations
    Public Function GetRevaluationPrintDataSet(ByVal targetPrice As String, ByVal sourcePrice As String, _
        ByVal arithOperator As ArithmeticOperators, ByVal revaluationValue As Double, _
        ByVal selectedGroupInfo As TGroupResult, ByVal inclSubGroups As Boolean, _
        ByVal goodID As Integer) As DataSet
        ' Builds a preview of a revaluation in the same ChangePricesDataSet shape, computing new
        ' prices in SQL rather than reading edited rows. PriceOut1 to PriceOut10 carry the stored
        ' prices, while the OldPriceOut column of the target price and OldSelectedPrice carry the
        ' value from GetPriceRevaluationColumn; the other OldPriceOut columns repeat the stored
        ' prices.
        Dim changePricesDataSet As New ChangePricesDataSet
        ' get the registration ID
        Dim registrationID As Integer = config.GetObjectRegID(config.ActiveUserID)
        Dim regCriteria As String
        ' select registration criteria
        If registrationID > 0 Then
            regCriteria = "ID = " & registrationID
        Else
            regCriteria = "IsDefault = -1"
        End If
        ' Any failure, such as a column name in targetPrice or sourcePrice that goods does not
        ' have, returns an empty untyped DataSet instead of throwing, so callers find no
        ' ItemPrices table rather than an exception.
        Try
            ' The company block repeats the one in GetChangePricesData with the same registration
            ' rule.
            Dim row As ChangePricesDataSet.MyCompanyRow
            Dim reader As IDataReader, sqlString As String
            ' create statement for fetching data
            sqlString = "SELECT Company, MOL, Bulstat, City, Address, Phone, " & _
                        "Fax, Email, TaxNo AS VatID, BankCode, BankName, BankAcct AS BankAccount, " & _
                        "Note1, Note2," & _
                        " (SELECT Name FROM users WHERE ID=" & config.ActiveUserID & ") AS UserName" & _
                        " FROM registration WHERE " & regCriteria

            reader = dbConnection.ExecuteReader(sqlString)
            While reader.Read()
                row = changePricesDataSet.MyCompany.NewMyCompanyRow
                row.CompanyName = CStr(reader.Item("Company"))
                row.MOL = CStr(reader.Item("MOL"))
                row.Bulstat = CStr(reader.Item("Bulstat"))
                row.City = CStr(reader.Item("City"))
                row.Address = CStr(reader.Item("Address"))
                row.Phone = CStr(reader.Item("Phone"))
                row.Fax = CStr(reader.Item("Fax"))
                row.Email = CStr(reader.Item("Email"))
                row.VatID = CStr(reader.Item("VatID"))
                row.BankCode = CStr(reader.Item("BankCode"))
                row.BankName = CStr(reader.Item("BankName"))
                row.BankAccount = CStr(reader.Item("BankAccount"))
                row.Note1 = CStr(reader.Item("Note1"))
                row.Note2 = CStr(reader.Item("Note2"))
                row.UserName = CStr(reader.Item("UserName"))
                changePricesDataSet.MyCompany.Rows.Add(row)
            End While
            ' close the reader
            reader.Close()

            ' Both criteria start empty, so with no group and no good the query lists every good
            ' that has store rows.
            Dim argGroupCriteria As String = String.Empty
            Dim argGoodCriteria As String = String.Empty
            Dim queryParams As New List(Of Object)
            ' Abs is applied to both the selected ID and g.GroupID, so a negative group ID on
            ' either side still matches; a group ID of 0 adds no group filter and all groups are
            ' listed.
            Dim groupID As Integer = Math.Abs(selectedGroupInfo.ID)
            If (groupID > 0) Then
                ' With subgroups, every group whose Code begins with the selected group's code is
                ' included through LIKE; ex: code 001 also matches 001002 and 0015. The pattern is
                ' the only bound parameter, so queryParams is empty otherwise.
                If (inclSubGroups) Then
                    argGroupCriteria = " AND ABS(g.GroupID) IN (SELECT ID FROM goodsgroups WHERE Code LIKE ?)"
                    queryParams.Add(selectedGroupInfo.Code & "%")
                Else
                    argGroupCriteria = " AND ABS(g.GroupID) = " & groupID
                End If
            End If

            ' A goodID of 0 or less lists every good allowed by the group filter.
            If (goodID > 0) Then
                argGoodCriteria = " AND g.ID = " & goodID
            End If

            ' String.Format is given no arguments here and the text has no braces, so the string
            ' passes through unchanged.
            sqlString = String.Format("SELECT g.Code, g.Name, g.Measure1 AS Measure, " & _
            "g.PriceOut1 AS PriceOut1, " & _
            "g.PriceOut2 AS PriceOut2, " & _
            "g.PriceOut3 AS PriceOut3, " & _
            "g.PriceOut4 AS PriceOut4, " & _
            "g.PriceOut5 AS PriceOut5, " & _
            "g.PriceOut6 AS PriceOut6, " & _
            "g.PriceOut7 AS PriceOut7, " & _
            "g.PriceOut8 AS PriceOut8, " & _
            "g.PriceOut9 AS PriceOut9, " & _
            "g.PriceOut10 AS PriceOut10, ")

            Dim pricesSb As New StringBuilder
            Dim priceIndex As Integer
            ' Exactly one index matches: PriceOut1 ends with 1 but PriceOut10 does not, and
            ' PriceOut10 ends with 10. ex: targetPrice PriceOut3 puts the revaluation expression
            ' under OldPriceOut3 and copies g.PriceOutN for the other nine.
            For priceIndex = 1 To 10
                If (targetPrice.EndsWith(priceIndex.ToString)) Then
                    pricesSb.Append(GetPriceRevaluationColumn(targetPrice, sourcePrice, _
                        arithOperator, revaluationValue) & " AS OldPriceOut" & priceIndex.ToString)
                Else
                    pricesSb.Append("g.PriceOut" & priceIndex.ToString & " AS OldPriceOut" & priceIndex.ToString)
                End If
                pricesSb.Append(",")
            Next
            ' The same expression is emitted again as OldSelectedPrice; each column ends with a
            ' comma so SUM(s.Qtty) can follow directly.
            pricesSb.Append(GetPriceRevaluationColumn(targetPrice, sourcePrice, _
                arithOperator, revaluationValue) & " AS OldSelectedPrice,")
            ' the price columns and the quantity column
            sqlString = sqlString & pricesSb.ToString() & " SUM(s.Qtty) AS Qtty,"
            ' selected price and VAT percent column
            sqlString &= targetPrice & " AS SelectedPrice, v.VATValue AS VATPercent"

            ' FROM clause for joined select
            sqlString &= String.Format(" FROM goods g, store s, vatgroups v " & _
                "WHERE s.GoodID = g.ID{0}{1} AND g.TaxGroup = v.ID " & _
                "GROUP BY {2}, g.Code, g.Name, g.Measure1, g.PriceIn, " & _
                "g.PriceOut1, g.PriceOut2, g.PriceOut3, g.PriceOut4, " & _
                "g.PriceOut5, g.PriceOut6, g.PriceOut7, g.PriceOut8, " & _
                "g.PriceOut9, g.PriceOut10, v.VATValue", argGroupCriteria, _
                argGoodCriteria, targetPrice)

            ' The inner join with store gives one row per good with SUM(s.Qtty) as its stock, so
            ' goods without any store row are left out. targetPrice is repeated in GROUP BY, since
            ' SelectedPrice selects it without an aggregate.
            Dim itemPriceRow As DataRow
            Dim itemRow As ChangePricesDataSet.ItemPricesRow
            ' add the item prices
            For Each itemPriceRow In dbConnection.ExecuteDataset(sqlString, queryParams.ToArray()).Tables(0).Rows
                ' Each result row is copied into a typed ItemPrices row by the aliases of the
                ' SELECT above, so renaming an alias there needs the matching change here.
                itemRow = changePricesDataSet.ItemPrices.NewItemPricesRow()
                itemRow.Code = CStr(itemPriceRow("Code"))
                itemRow.Name = CStr(itemPriceRow("Name"))
                itemRow.Measure = CStr(itemPriceRow("Measure"))
                itemRow.VATPercent = CDbl(itemPriceRow("VATPercent"))
                itemRow.PriceOut1 = CDbl(itemPriceRow("PriceOut1"))
                itemRow.PriceOut2 = CDbl(itemPriceRow("PriceOut2"))
                itemRow.PriceOut3 = CDbl(itemPriceRow("PriceOut3"))
                itemRow.PriceOut4 = CDbl(itemPriceRow("PriceOut4"))
                itemRow.PriceOut5 = CDbl(itemPriceRow("PriceOut5"))
                itemRow.PriceOut6 = CDbl(itemPriceRow("PriceOut6"))
                itemRow.PriceOut7 = CDbl(itemPriceRow("PriceOut7"))
                itemRow.PriceOut8 = CDbl(itemPriceRow("PriceOut8"))
                itemRow.PriceOut9 = CDbl(itemPriceRow("PriceOut9"))
                itemRow.PriceOut10 = CDbl(itemPriceRow("PriceOut10"))

                itemRow.OldPriceOut1 = CDbl(itemPriceRow("OldPriceOut1"))
                itemRow.OldPriceOut2 = CDbl(itemPriceRow("OldPriceOut2"))
                itemRow.OldPriceOut3 = CDbl(itemPriceRow("OldPriceOut3"))
                itemRow.OldPriceOut4 = CDbl(itemPriceRow("OldPriceOut4"))
                itemRow.OldPriceOut5 = CDbl(itemPriceRow("OldPriceOut5"))
                itemRow.OldPriceOut6 = CDbl(itemPriceRow("OldPriceOut6"))
                itemRow.OldPriceOut7 = CDbl(itemPriceRow("OldPriceOut7"))
                itemRow.OldPriceOut8 = CDbl(itemPriceRow("OldPriceOut8"))
                itemRow.OldPriceOut9 = CDbl(itemPriceRow("OldPriceOut9"))
                itemRow.OldPriceOut10 = CDbl(itemPriceRow("OldPriceOut10"))

                itemRow.SelectedPrice = CDbl(itemPriceRow("SelectedPrice"))
                itemRow.OldSelectedPrice = CDbl(itemPriceRow("OldSelectedPrice"))

                itemRow.Qtty = CDec(CDbl(itemPriceRow("Qtty")))
                changePricesDataSet.ItemPrices.Rows.Add(itemRow)
            Next
            Return changePricesDataSet
        Catch ex As Exception
            Return New DataSet
        End Try
    End Function

#End Region

#Region " Private functions "
    'get statement for calculating revaluation price column
    Private Function GetPriceRevaluationColumn(ByVal targetPrice As String, ByVal sourcePrice As String, _
        ByVal arithOperator As ArithmeticOperators, ByVal revaluationValue As Double) As String
        ' Returns a SQL expression over g.sourcePrice (g.targetPrice when no source is given),
        ' rounded to DecimalPlacesPrice. With a
        ' price of 12 and a value of 20: Addition gives 32, DivisionPercentPlus gives 12 / 1.2
        ' = 10, DivisionPercentMinus gives 12 / 0.8 = 15, and MultipluPercentPlus gives 12 *
        ' 1.2 = 14.4. The numbers are written into the text with the invariant culture.
        Dim strStatement As String = String.Empty
        ' ex: target PriceOut2 with source PriceOut1, Addition and value 5 gives ROUND(g.PriceOut1
        ' + 5, n), with n from DecimalPlacesPrice.
        If String.IsNullOrEmpty(sourcePrice) Then sourcePrice = targetPrice

        Select Case arithOperator
            ' A price of 12 with value 2 gives 10 before rounding.
            Case ArithmeticOperators.Substraction
                strStatement = String.Format(CultureInfo.InvariantCulture, "ROUND(g.{0} - {1}, {2})", _
                        sourcePrice, revaluationValue, config.DecimalPlacesPrice)
            Case ArithmeticOperators.Addition
                strStatement = String.Format(CultureInfo.InvariantCulture, "ROUND(g.{0} + {1}, {2})", _
                        sourcePrice, revaluationValue, config.DecimalPlacesPrice)
            ' A zero divisor yields the constant 0.0 instead of a division, so every selected item
            ' previews a new price of 0.
            Case ArithmeticOperators.Division
                ' avoid division by zero
                If (revaluationValue = 0) Then
                    strStatement = "0.0"
                Else
                    strStatement = String.Format(CultureInfo.InvariantCulture, "ROUND(g.{0} / {1}, {2})", sourcePrice, _
                        revaluationValue, config.DecimalPlacesPrice)
                End If
            Case ArithmeticOperators.Multiplication
                strStatement = String.Format(CultureInfo.InvariantCulture, "ROUND(g.{0} * {1}, {2})", sourcePrice, _
                    revaluationValue, config.DecimalPlacesPrice)
            Case ArithmeticOperators.DivisionPercentPlus
                strStatement = String.Format(CultureInfo.InvariantCulture, "ROUND(g.{0} / {1}, {2})", sourcePrice, _
                    1 + revaluationValue / 100, config.DecimalPlacesPrice)
            Case ArithmeticOperators.DivisionPercentMinus
                strStatement = String.Format(CultureInfo.InvariantCulture, "ROUND(g.{0} / {1}, {2})", sourcePrice, _
                    1 - revaluationValue / 100, config.DecimalPlacesPrice)
            Case ArithmeticOperators.MultipluPercentPlus
                strStatement = String.Format(CultureInfo.InvariantCulture, "ROUND(g.{0} * {1}, {2})", sourcePrice, _
                    1 + revaluationValue / 100, config.DecimalPlacesPrice)
            ' An operator not listed above yields an empty expression; the SELECT built from it
            ' then fails to run, and GetRevaluationPrintDataSet returns its empty DataSet.
            Case Else
                strStatement = String.Empty
        End Select
        Return strStatement
    End Function

    ' gets document data, like document data, partner data, payments
    Private Function GetDocumentData(ByVal operType As TOperType, ByVal docNumbers() As Integer, ByVal dates() As Date, _
            ByVal partnerID() As Integer, ByVal isInvoice As Boolean, ByVal groupInvoiceData As Boolean, _
            ByVal invoiceNumber As String, ByVal operatorID As Nullable(Of Integer)) As DataSet
        ' docNumbers(0) drives the partner, header, payment and documents lookups, while all
        ' numbers feed the totals, VAT groups and detail rows; dates must have at least as many
        ' entries as docNumbers. Tables are filled one after another into a new DataSet by
        ' separate queries, and isInvoice switches both the total and the header query.
        Dim totalValue As Double, totalWithoutDiscAmount As Double
        Dim dataSet As New DataSet
        Dim fromStatement As String, groupByStatement As String, operatorStatement As String, regCriteria As String
        ' VB array bounds are upper indexes, so length - 1 gives arrays of exactly the input sizes
        ' for the CopyTo calls below. The placeholder text is built from paramValues before they
        ' are filled, which is enough because only the length is read. An empty docNumbers fails
        ' at docNumbers(0).
        Dim paramValues(docNumbers.GetLength(0) - 1) As Object, partnerIDValues(partnerID.GetLength(0) - 1) As Object

        ' placeholder for doc numbers
        Dim paramStatement As String = GetParamsStatement(paramValues)

        ' operation name statement
        Dim operationNameStatement As String = "'" & dbConnection.ParseInputParameter(CommonModule.GetOperationName(operType), False) & "'"
        ' MS SQL gets an N prefix so the name is sent as a Unicode literal; other database types
        ' take the plain quoted text. The same rule is applied to each text literal below.
        If config.DatabaseType = TDBAccessType.MS_SQL Then
            operationNameStatement = "N" & operationNameStatement
        End If

        dataSet.Tables.Clear()
        ' build query statement for MyCompany info
        Dim regID As Integer
        ' With an operator from the caller, the letterhead comes from that operator's
        ' registration, otherwise from the active user's; a non-positive ID picks the default
        ' registration.
        If (operatorID.HasValue) Then
            regID = config.GetObjectRegID(CInt(operatorID))
        Else
            regID = config.GetObjectRegID(config.ActiveUserID)
        End If
        If (regID > 0) Then
            regCriteria = "ID = " & regID
        Else
            regCriteria = "IsDefault = -1"
        End If
        ' fill the DataSet with MyCompany data
        Dim sqlString As String = "SELECT Code, Company, City, MOL, Address, Phone," & _
                    " Fax, Email, Bulstat, TaxNo AS VatID, BankCode, BankName," & _
                    " BankAcct AS BankAccount, BankVATAcct, Note1, Note2" & _
                    " FROM registration WHERE " & regCriteria

        dbConnection.FillDataset(sqlString, dataSet, New String() {"MyCompany"})

        ' fill the DataSet with partner's data
        If (operType = TOperType.Advance) Then
            ' get the partner data related to the advance payment
            sqlString = "SELECT p.Code, p.Company, p.Company2 AS DisplayCompany, p.City, p.City2 AS DisplayCity," & _
                        " p.MOL, p.MOL2 AS DisplayMOL, p.Address, p.Address2 AS DisplayAddress, p.Phone, p.Phone2 AS DisplayPhone, p.Fax," & _
                        " p.Email, p.Bulstat, p.TaxNo AS VatID, p.PaymentDays, p.BankCode, p.BankName," & _
                        " p.BankAcct AS BankAccount, p.BankVatName AS BankVatName, p.BankVatAcct AS BankVATAcct, p.Discount AS [Discount]," & _
                        " p.CardNumber, p.Note1, p.Note2, p.PriceGroup AS PriceGroup" & _
                        " FROM partners p, payments paym WHERE p.ID = paym.PartnerID" & _
                        " AND paym.Mode = 1 AND paym.OperType = ? AND paym.Acct = ?" & _
                        " GROUP BY p.Code, p.Company, p.Company2, p.City, p.City2," & _
                        " p.MOL, p.MOL2, p.Address, p.Address2, p.Phone, p.Phone2, p.Fax, p.Email," & _
                        " p.Bulstat, p.TaxNo, p.PaymentDays, p.BankCode, p.BankName," & _
                        " p.BankAcct, p.BankVatName, p.BankVatAcct, p.Discount, p.CardNumber, p.Note1, p.Note2, p.PriceGroup"
        Else
            ' get the partner data related to the first document in the list
            sqlString = "SELECT p.Code, p.Company, p.Company2 AS DisplayCompany, p.City, p.City2 AS DisplayCity," & _
                        " p.MOL, p.MOL2 AS DisplayMOL, p.Address, p.Address2 AS DisplayAddress, p.Phone, p.Phone2 AS DisplayPhone, p.Fax," & _
                        " p.Email, p.Bulstat, p.TaxNo AS VatID, p.PaymentDays, p.BankCode, p.BankName," & _
                        " p.BankAcct AS BankAccount, p.BankVatName AS BankVatName, p.BankVatAcct AS BankVATAcct, p.Discount AS [Discount]," & _
                        " p.CardNumber, p.Note1, p.Note2, p.PriceGroup AS PriceGroup" & _
                        " FROM partners p, operations o WHERE p.ID = o.PartnerID" & _
                        " AND o.OperType = ? AND o.Acct = ?" & _
                        " GROUP BY p.Code, p.Company, p.Company2, p.City, p.City2," & _
                        " p.MOL, p.MOL2, p.Address, p.Address2, p.Phone, p.Phone2, p.Fax, p.Email," & _
                        " p.Bulstat, p.TaxNo, p.PaymentDays, p.BankCode, p.BankName," & _
                        " p.BankAcct, p.BankVatName, p.BankVatAcct, p.Discount, p.CardNumber, p.Note1, p.Note2, p.PriceGroup"
        End If
        ' For Advance the partner comes from payments rows with Mode = 1; otherwise from the
        ' operation rows of docNumbers(0) with exactly operType, not the Sale and Invoice family
        ' used by the totals. GROUP BY on every column collapses the item rows to one Partner row.
        dbConnection.FillDataset(sqlString, dataSet, New String() {"Partner"}, CInt(operType), docNumbers(0))

        Dim notesBuilder As New StringBuilder()
        ' fill the parameter values
        docNumbers.CopyTo(paramValues, 0)
        ' CopyTo boxes the integers into the Object arrays used as query parameters; paramValues
        ' keeps the order of docNumbers, matching every IN list built from it.
        partnerID.CopyTo(partnerIDValues, 0)
        ' get the document total
        If (isInvoice) Then
            ' Invoices take one total over the Sale and Invoice family and set the undiscounted
            ' total to 0, so ToWordsNoDiscount holds the words for zero; other documents compute
            ' both the discounted and the undiscounted total.
            totalValue = GetInvoiceTotal(operType, paramValues)
            totalWithoutDiscAmount = 0.0
        Else
            totalValue = GetDocumentTotal(operType, paramValues, True)
            totalWithoutDiscAmount = GetDocumentTotal(operType, paramValues, False)
        End If

        ' Amounts are turned into words from their absolute value, so a total of -15.40 reads the
        ' same as 15.40; the numeric Total column keeps the sign.
        Dim totalString As String = "'" & dbConnection.ParseInputParameter(NumberToText.Convert(Math.Abs(totalValue), config.Language, config.Country), False) & "'"
        Dim totalWithoutDiscAmountString As String = "'" & dbConnection.ParseInputParameter(NumberToText.Convert(Math.Abs(totalWithoutDiscAmount), config.Language, config.Country), False) & "'"

        If config.DatabaseType = TDBAccessType.MS_SQL Then
            totalString = "N" & totalString
            totalWithoutDiscAmountString = "N" & totalWithoutDiscAmountString
        End If

        ' get vat total amount in words
        Dim vatString As String = String.Empty
        ' Advance documents build their header from payments and never use headerStatement.
        ' That is why an empty vatString here never reaches the SQL text.
        If (operType <> TOperType.Advance) Then
            ' VAT is summed over all listed documents and written in words in the configured
            ' language and country.
            vatString = "'" & dbConnection.ParseInputParameter(NumberToText.Convert(Math.Abs(VATSum(operType, paramValues)), config.Language, config.Country), False) & "'"
            If config.DatabaseType = TDBAccessType.MS_SQL Then
                vatString = "N" & vatString
            End If
        End If
        ' The English wording always uses TLanguage.English with TCountry.Bulgaria, whatever the
        ' configured language and country.
        Dim totalEngString As String = NumberToText.Convert(Math.Abs(totalValue), TLanguage.English, TCountry.Bulgaria)

        ' create the document details string
        Dim i As Integer
        ' ReceiptsInfo lists number / date pairs joined by commas with no trailing separator; ex:
        ' documents 15 and 16 give "15 / dd.MM.yyyy, 16 / dd.MM.yyyy" with their dates in that
        ' format.
        For i = 0 To docNumbers.GetLength(0) - 1
            If (i = docNumbers.GetLength(0) - 1) Then
                ' last document
                notesBuilder.Append(docNumbers(i) & " / " & dates(i).ToString("dd.MM.yyyy"))
            Else
                notesBuilder.Append(docNumbers(i) & " / " & dates(i).ToString("dd.MM.yyyy") & ", ")
            End If
        Next

        ' By default Place and IssuedBy come from the documents row and SrcDocID is the lowest
        ' source document of the operations; the cases below swap in literals.
        Dim objectStatement As String = "d.Place"
        operatorStatement = "d.Provider"
        Dim paymentStatement As String = "MIN(o.SrcDocID)"
        Dim providerName As String

        ' error handling for cases where the object/provider name can't be fetched
        Try
            Select Case operType
                ' A store receipt prints as its place the object of the StoreTransfer document
                ' with the same number.
                Case TOperType.StoreReceipt
                    ' the object from which the transfer takes place
                    objectStatement = GetObjectFromStatement(docNumbers(0))
                    ' The object name literal gets its N prefix here, after GetObjectFromStatement
                    ' has already quoted it.
                    If config.DatabaseType = TDBAccessType.MS_SQL Then
                        objectStatement = "N" & objectStatement
                    End If
                ' Pro forma invoices and orders show the current user's name as issuer instead of
                ' the Provider stored on the document.
                Case TOperType.ProformaInvoice, TOperType.Order
                    ' the document is issued by the current user
                    providerName = CStr(dbConnection.ExecuteScalar("SELECT Name FROM users WHERE ID = ?", config.ActiveUserID)).Trim()
                    operatorStatement = "'" & dbConnection.ParseInputParameter(providerName, False) & "'"
            End Select
            ' Only in Greece, and only after GetPaymentData stored a payment document number, that
            ' number replaces MIN(o.SrcDocID) as a literal in the header.
            If (config.Country = TCountry.Greece AndAlso paymentDocNo > -1) Then
                ' set the source document number of the payment
                paymentStatement = paymentDocNo.ToString
            End If
        Catch ex As Exception
            ' Any failure while fetching names leaves blank literals for place and issuer;
            ' paymentStatement keeps whatever it had been set to.
            objectStatement = "' '"
            operatorStatement = "' '"
        End Try

        ' create the operation header statement
        Dim headerStatement As String = String.Format("SELECT {11} AS OperationName, o.OperType, o.Acct AS ReceiptNo," & _
            " CONVERT(char, o.Date, 104) AS ReceiptDate, {0} obj.Code AS ObjectCode," & _
            " obj.Name2 AS ObjectName, u.Code AS OperatorCode, u.Name2 AS OperatorName, {9} AS SrcDocID," & _
            " {1} AS Total, {2} AS ToWords, {10} AS ToWordsNoDiscount, '{3}' AS ToWordsEnglish," & _
            " d.InvoiceNumber AS InvoiceNo, CONVERT(char, d.InvoiceDate, 104) AS InvoiceDate," & _
            " CONVERT(char, d.TaxDate, 104) AS TaxDate, d.ExternalInvoiceNumber AS ToInvoiceDocNo," & _
            " CONVERT(char, d.ExternalInvoiceDate, 104) AS ToInvoiceDate, d.Recipient, d.EGN," & _
            " {4} AS IssuedBy, d.Reason, d.Description AS [Description], {5} AS Place," & _
            " '{6}' AS ReceiptsInfo, '{7}' AS OperDescription, {8} AS VATToWords", _
                    GetNoteExpression(isInvoice, operType, paramValues), totalValue, _
                    totalString, totalEngString, operatorStatement, objectStatement, _
                    notesBuilder.ToString(), GetOperDescription(operType), vatString, paymentStatement, totalWithoutDiscAmountString, operationNameStatement)

        ' GROUP BY lists every non-aggregated header column so the many operation rows of a
        ' document collapse to one header row; GetNoteExpression supplies the Note column, either
        ' MIN(o.Note) or a fixed literal, just before ObjectCode.
        groupByStatement = " GROUP BY o.OperType, o.Acct, o.Date, " & _
            "obj.Code, obj.Name2, u.Code, u.Name2, " & _
            "d.InvoiceNumber, d.InvoiceDate, d.TaxDate, d.ExternalInvoiceNumber, d.ExternalInvoiceDate, " & _
            "d.Recipient, d.EGN, d.Provider, d.Reason, d.Description, d.Place"
        ' The derived table d reduces the documents rows of docNumbers(0) to one row per distinct
        ' set of header fields, exposing MAX(Acct) and MIN(OperType) for the join on DocNo and
        ' DocOperType. For StoreReceipt the filter reads the StoreTransfer row, through the
        ' isGroup mapping of GetOperTypeStatement.
        fromStatement = "(SELECT MAX(Acct) AS DocNo, MIN(OperType) AS DocOperType, InvoiceNumber, InvoiceDate, " & _
                        "TaxDate, ExternalInvoiceNumber, ExternalInvoiceDate, Recipient, EGN, Provider, " & _
                        "Reason, [Description], Place FROM documents WHERE " & _
                        GetOperTypeStatement("documents", operType, True) & " AND documents.Acct = " & _
                        docNumbers(0) & _
                        " GROUP BY InvoiceNumber, InvoiceDate, TaxDate, ExternalInvoiceNumber, ExternalInvoiceDate, " & _
                        "Recipient, EGN, Provider, Reason, [Description], Place) d"
        ' Invoices use inner joins filtered by all document numbers and the invoice number, but
        ' d.DocNo equals docNumbers(0), so the header only returns rows for that first document.
        If (isInvoice) Then
            ' different FROM and WHERE clauses for invoices, filtered by the invoice number
            sqlString = String.Format( _
                "{0} FROM operations o, users u, objects obj, {1} " & _
                "WHERE o.OperatorID = u.ID AND o.ObjectID = obj.ID AND d.DocOperType = o.OperType " & _
                "AND d.DocNo = o.Acct AND " & GetOperTypeStatement("o", operType, True) & _
                " AND o.Acct IN (" & GetParamsStatement(paramValues) & _
                ") AND InvoiceNumber = ? {2}", headerStatement, fromStatement, groupByStatement)
            ' invoiceParams is one slot longer than paramValues, since its bound is
            ' paramValues.Length; the invoice number takes the last slot to match the final ?
            ' after the IN list. ex: documents 7 and 9 bind 7, 9, then the number.
            Dim invoiceParams(paramValues.Length) As Object
            paramValues.CopyTo(invoiceParams, 0)
            invoiceParams(paramValues.Length) = If(invoiceNumber, String.Empty)
            dbConnection.FillDataset(sqlString, dataSet, New String() {"OperationHeader"}, invoiceParams)
        Else
            ' fill the DataSet with document's data(excluding paymentType, VAT amount)
            If (operType <> TOperType.Advance) Then
                ' Left joins keep a header row when the operator, object or documents row is
                ' missing; those columns then come back null.
                sqlString = String.Format( _
                    "{0} FROM ((operations o LEFT JOIN users u ON o.OperatorID = u.ID)" & _
                    " LEFT JOIN objects obj ON o.ObjectID = obj.ID) LEFT JOIN {1} " & _
                    "ON (d.DocOperType = o.OperType AND d.DocNo = o.Acct) WHERE " & _
                    GetOperTypeStatement("o", operType, True) & _
                    " AND o.Acct = ? {2}", headerStatement, fromStatement, groupByStatement)
            Else
                ' Advance documents build the header from payments, with 0 or blank literals for
                ' totals, words and invoice fields, so the totals computed above do not reach
                ' their header.
                sqlString = String.Format( _
                                "SELECT paym.OperType, paym.Acct AS ReceiptNo," & _
                                " CONVERT(char, paym.Date, 104) AS ReceiptDate, obj.Name AS ObjectName," & _
                                " u.Name AS OperatorName, 0 AS SrcDocID, 0 AS Total, ' ' AS ToWords," & _
                                " ' ' AS ToWordsNoDiscount, ' ' AS ToWordsEnglish, ' ' AS InvoiceNo, ' ' AS InvoiceDate, ' ' AS TaxDate, ' ' AS ToInvoiceDocNo," & _
                                " ' ' AS ToInvoiceDate, ' ' AS Recipient, ' ' AS EGN , ' ' AS IssuedBy," & _
                                " ' ' AS Reason, ' ' AS [Description], ' ' AS Place, ' ' AS ReceiptsInfo, ' ' AS OperDescription, ' ' AS VATToWords" & _
                                " FROM ((payments paym LEFT JOIN users u" & _
                                " ON paym.UserID = u.ID) LEFT JOIN objects obj ON paym.ObjectID = obj.ID)" & _
                                " LEFT JOIN {0} ON (d.DocOperType = paym.OperType AND d.DocNo = paym.Acct)" & _
                                " WHERE " & GetOperTypeStatement("paym", operType, True) & " AND paym.Acct = ?" & _
                                " GROUP BY paym.OperType, paym.Acct, paym.Date, obj.Name, u.Name", fromStatement)
            End If
            ' Only docNumbers(0) is bound, as each non-invoice header names a single document.
            dbConnection.FillDataset(sqlString, dataSet, New String() {"OperationHeader"}, docNumbers(0))
        End If

        ' fill the table with payments
        sqlString = "SELECT CONVERT(char, p.EndDate, 104) AS DueDate," & _
                    " MIN(pt.Name) AS PaymentType, " & _
                    GetPaymentStatement(operType, paramValues, partnerIDValues) & _
                    " FROM payments p, paymenttypes pt WHERE p.Type = pt.ID AND " & _
                    GetOperTypeStatement("p", operType, False) & _
                    " AND p.Acct = ? GROUP BY p.EndDate, p.OperType, p.Acct"

        ' Payments are those of docNumbers(0) grouped by due date; the columns from
        ' GetPaymentStatement are literals computed in advance, so each Payment row carries the
        ' same paid amount, balances and sign.
        dbConnection.FillDataset(sqlString, dataSet, New String() {"Payment"}, docNumbers(0))

        ' Invoices overwrite the first Payment row's type with the name stored on the documents;
        ' ReadOnly is cleared first because assigning to a read-only column throws. An empty
        ' string from the lookup replaces the type with empty text.
        If (isInvoice) AndAlso (dataSet.Tables("Payment").Rows.Count > 0) Then
            ' add payment types based on documents if invoice
            dataSet.Tables("Payment").Columns("PaymentType").ReadOnly = False
            dataSet.Tables("Payment").Rows(0)("PaymentType") = GetPaymentTypeFromDocuments(operType, paramValues)
        End If

        ' fill the table with tax amounts
        sqlString = "SELECT vg.Name, vg.VATValue AS VATPercent," & _
                    " SUM(o.Qtty * o.PriceOut) AS SubTotal, SUM(o.Qtty * o.VatOut) AS VATSubTotal" & _
                    " FROM vatgroups vg, operations o, goods g WHERE vg.ID = g.TaxGroup" & _
                    " AND g.ID = o.GoodID AND " & GetOperTypeStatement("o", operType, False) & _
                    " AND o.Acct IN (" & paramStatement & ")" & _
                    " GROUP BY vg.Name, vg.VATValue"

        ' One VatGroups row per VAT group with SubTotal and VAT summed over all listed documents;
        ' paramStatement already has one ? per number.
        dbConnection.FillDataset(sqlString, dataSet, New String() {"VatGroups"}, paramValues)

        ' In Russia IsVATIncluded is 0 only when prices exclude VAT and the company is VAT
        ' registered; elsewhere it is VATPrice. Math.Abs(CInt(...)) turns True, which CInt makes
        ' -1, into 1.
        If config.Country = TCountry.Russia Then
            ' prices are marked as without VAT only for VAT registered companies
            Dim valueIsVATIncluded As Integer
            If config.VATPrice = False AndAlso config.VATRegistration = True Then
                valueIsVATIncluded = 0
            Else
                valueIsVATIncluded = 1
            End If
            sqlString = String.Format("SELECT {0} AS IsVATIncluded, {1} AS IsPriceInHidden, " & _
                "{2} AS CurrentUserID, {3} AS IsLotsEnabled FROM [system]", _
                      valueIsVATIncluded, Math.Abs(CInt(config.HideDeliveryPrices)), _
                      config.ActiveUserID, Math.Abs(CInt(config.Lot)))
        Else
            ' get the VATPrice value from the Configuration
            sqlString = String.Format("SELECT {0} AS IsVATIncluded, {1} AS IsPriceInHidden, " & _
                "{2} AS CurrentUserID, {3} AS IsLotsEnabled FROM [system]", _
                      Math.Abs(CInt(config.VATPrice)), Math.Abs(CInt(config.HideDeliveryPrices)), _
                      config.ActiveUserID, Math.Abs(CInt(config.Lot)))
        End If
        ' The constants are selected FROM [system], so the Configuration table gets one row for
        ' each row of that table.
        dbConnection.FillDataset(sqlString, dataSet, New String() {"Configuration"})

        'get operation details
        If (operType = TOperType.Materials) Then
            ' Materials use production details grouped so products and materials stay apart; all
            ' other types go to GetOperationDetailsSQL, which picks grouped, revision or plain
            ' rows.
            sqlString = GetProductionDetailsSQL(operType, paramValues)
        Else
            ' else get detailed information about each operation
            sqlString = GetOperationDetailsSQL(operType, groupInvoiceData, paramValues)
        End If
        ' All document numbers are bound, in the same order as the IN placeholders of the detail
        ' query.
        dbConnection.FillDataset(sqlString, dataSet, New String() {"OperationDetails"}, paramValues)
        ' add the logo if there is one
        AddLogoColumn(dataSet.Tables("OperationHeader"))
        ' return the DataSet
        Return dataSet
    End Function

    ' get VAT total
    Private Function VATSum(ByVal operType As TOperType, ByVal objNumbers() As Object) As Double
        ' prepare VAT fields
        Dim sqlString As String = String.Empty
        Dim result As Object
        ' get the total
        Select Case operType
            ' Deliveries and received notes sum incoming VAT and all other types outgoing VAT over
            ' the listed documents. No rows yield DBNull, which counts as 0; otherwise the sum is
            ' passed to MIRound with 2.
            Case TOperType.Delivery, _
                TOperType.ReceivedDebitNote, _
                TOperType.ReceivedCreditNote
                sqlString = "SELECT SUM(o.Qtty * o.VatIn) FROM operations as o WHERE " & _
                    GetOperTypeStatement("o", operType, False) & " AND o.Acct IN (" & GetParamsStatement(objNumbers) & ")"
            Case Else
                sqlString = "SELECT SUM(o.Qtty * o.VatOut) FROM operations as o WHERE " & _
                    GetOperTypeStatement("o", operType, False) & " AND o.Acct IN (" & GetParamsStatement(objNumbers) & ")"
        End Select
        result = dbConnection.ExecuteScalar(sqlString, objNumbers)
        If (result Is Convert.DBNull) Then
            Return 0
        Else
            Return MIRound(CDbl(result), 2)
        End If
    End Function

    ' get the statement for the operation details
    Private Function GetOperationDetailsSQL(ByVal operType As TOperType, ByVal groupData As Boolean, ByVal objNumbers() As Object) As String
        ' Returns the OperationDetails SELECT in one of three shapes: grouped rows, revision rows
        ' pairing two operations, or one row per operation. All three expose the same column
        ' aliases so one template binds to any, and all take the document numbers as their only
        ' parameters.
        Dim calcPrice As String
        ' get the parameter list
        Dim parameterStatement As String = GetParamsStatement(objNumbers)
        calcPrice = String.Empty
        ' prefix for the quantity columns
        Dim qttyCriteria As String = String.Empty
        Dim sqlString As String
        Dim afterStartOffset As Integer

        ' check whether data needs to be grouped
        If groupData Then
            ' group by the delivery price too if it is the calculation price
            If (GetCalculationPrice(operType) = "PriceIn") Then
                ' o.PriceIn is added to GROUP BY only when it is the calculation price, so lines
                ' of one good bought at different prices stay separate; ex: purchase prices 5 and
                ' 6 give two rows.
                calcPrice = "o.PriceIn,"
            End If
            ' return the grouped values
            sqlString = String.Format("SELECT {0}SUM(o.Qtty) AS Qtty, " & _
                    "{0}SUM(o.Qtty) AS ActualQtty, " & _
                    "0 AS QttyDiff, " & _
                    GetOperationPriceStatement(operType) & _
                    ", g.PriceIn AS PriceIn, " & _
                    "o.PriceOut, " & _
                    "0 AS VatIn, " & _
                    "o.VatOut, " & _
                    "o.Discount, " & _
                    "MIN(o.Lot) AS Lot, " & _
                    "l.SerialNo, " & _
                    "CONVERT(char, l.EndDate, 104) AS EndDate, " & _
                    "CONVERT(char, l.ProductionDate, 104) AS ProductionDate, " & _
                    "l.Location, " & _
                    "MIN(o.Sign) AS [Sign], " & _
                    "crn.Currency AS CurrencyName, " & _
                    "o.CurrencyRate, " & _
                    "MIN(o.UserRealTime) AS UserRealTime, " & _
                    "g.Code AS GoodsCode, " & _
                    "g.Name AS GoodsName, " & _
                    "g.Name2 AS GoodsDisplayName, " & _
                    "g.Description AS GoodsDescription, " & _
                    "g.Barcode1, " & _
                    "g.Barcode2, " & _
                    "g.Barcode3, " & _
                    "g.Catalog1, " & _
                    "g.Catalog2, " & _
                    "g.Catalog3, " & _
                    "g.Measure1, " & _
                    "g.Measure2, " & _
                    "g.Ratio, " & _
                    "g.PriceIn AS GoodsPriceIn, " & _
                    "g.PriceOut1 AS GoodsPriceOut1, " & _
                    "g.Priceout2 AS GoodsPriceOut2, " & _
                    "g.PriceOut3 AS GoodsPriceOut3, " & _
                    "g.PriceOut4 AS GoodsPriceOut4, " & _
                    "g.PriceOut5 AS GoodsPriceOut5, " & _
                    "g.PriceOut6 AS GoodsPriceOut6, " & _
                    "g.PriceOut7 AS GoodsPriceOut7, " & _
                    "g.PriceOut8 AS GoodsPriceOut8, " & _
                    "g.PriceOut9 AS GoodsPriceOut9, " & _
                    "g.PriceOut10 AS GoodsPriceOut10, " & _
                    "g.MinQtty, " & _
                    "g.NormalQtty AS NominalQtty, " & _
                    "MIN(o.Note) AS [Note]," & _
                    " MIN(o.OperType) AS OperType, " & _
                    GetOperationName(operType) & _
                    " AS OperationName," & _
                    " vatgroups.VATValue AS VATPercent, vatgroups.Code AS VATCode" & _
                    " FROM operations o, goods g, lots l, currencies crn, vatgroups" & _
                    " WHERE g.TaxGroup = vatgroups.ID AND o.GoodID = g.ID AND o.LotID = l.ID" & _
                    " AND o.CurrencyID = crn.ID AND " & GetOperTypeStatement("o", operType, False) & _
                    " AND o.Acct IN (" & parameterStatement & ")" & _
                    " GROUP BY " & calcPrice & _
                    " o.PriceOut, o.VatOut, o.Discount, l.SerialNo, l.EndDate, l.ProductionDate," & _
                    " l.Location, crn.Currency, o.CurrencyRate," & _
                    " g.Code, g.Name, g.Name2, g.Description, g.Barcode1, g.Barcode2, g.Barcode3, g.Catalog1, g.Catalog2, g.Catalog3, g.Measure1, g.Measure2, g.Ratio," & _
                    " g.PriceIn, g.PriceOut1, g.Priceout2, g.PriceOut3, g.PriceOut4, g.PriceOut5, g.PriceOut6," & _
                    " g.PriceOut7, g.PriceOut8, g.PriceOut9, g.PriceOut10," & _
                    " g.MinQtty, g.NormalQtty," & _
                    " vatgroups.Code, vatgroups.VATValue" & _
                    " ORDER BY MIN(o.ID) ASC", qttyCriteria)
        ElseIf (operType = TOperType.Revision) Then
            ' Revision rows with SrcDocID 1 pair with a SrcDocID 2 row of the same good whose ID
            ' is this ID plus the auto-increment offset; SrcDocID 0 rows stand alone. ex: a row
            ' with Qtty -8 paired with Qtty 10 gives ActualQtty 8, Qtty 10, QttyDiff 10 - 8 = 2; a
            ' lone row with Qtty 5 gives null, null and 5. Only SrcDocID 0 and 1 rows are listed.
            afterStartOffset = GetAutoIncrementOffset(dbConnection)
            ' the counted quantities are stored in the operation following the original one
            sqlString = String.Format("SELECT CASE o.SrcDocID WHEN 0 THEN NULL ELSE" & _
                " -o.Qtty END AS ActualQtty, CASE o.SrcDocID WHEN 0 THEN NULL ELSE" & _
                " (SELECT Qtty FROM operations o2 WHERE o2.OperType = o.OperType AND o2.Acct = o.Acct AND o2.GoodID = o.GoodID AND o2.ID = o.ID + {0}" & _
                " AND o2.SrcDocID = 2) END AS Qtty, " & _
                " CASE o.SrcDocID WHEN 0 THEN o.Qtty ELSE (SELECT Qtty FROM" & _
                " operations o2 WHERE o2.OperType = o.OperType AND o2.Acct = o.Acct AND o2.GoodID = o.GoodID AND o2.ID = o.ID + {0}" & _
                " AND o2.SrcDocID = 2)" & _
                " - (-o.Qtty) END AS QttyDiff," & _
                GetOperationPriceStatement(operType) & _
                ", o.PriceIn, o.PriceOut, o.VatIn," & _
                " o.VatOut, o.Discount, o.Lot, l.SerialNo, CONVERT(char, l.EndDate, 104) AS EndDate," & _
                " CONVERT(char, l.ProductionDate, 104) AS ProductionDate, l.Location," & _
                " o.Sign, crn.Currency AS CurrencyName," & _
                " o.CurrencyRate, o.UserRealTime, g.Code AS GoodsCode, g.Name AS GoodsName," & _
                " g.Name2 AS GoodsDisplayName, g.Description AS GoodsDescription," & _
                " g.Barcode1, g.Barcode2, g.Barcode3, g.Catalog1, g.Catalog2, g.Catalog3," & _
                " g.Measure1, g.Measure2," & _
                " g.Ratio," & _
                " g.PriceIn AS GoodsPriceIn, g.PriceOut1 AS GoodsPriceOut1," & _
                " g.Priceout2 AS GoodsPriceOut2, g.PriceOut3 AS GoodsPriceOut3," & _
                " g.PriceOut4 AS GoodsPriceOut4, g.PriceOut5 AS GoodsPriceOut5," & _
                " g.PriceOut6 AS GoodsPriceOut6, g.PriceOut7 AS GoodsPriceOut7," & _
                " g.PriceOut8 AS GoodsPriceOut8, g.PriceOut9 AS GoodsPriceOut9," & _
                " g.PriceOut10 AS GoodsPriceOut10, g.MinQtty, g.NormalQtty AS NominalQtty," & _
                " o.Note AS [Note], o.OperType AS OperType, " & _
                GetOperationName(operType) & _
                " AS OperationName," & _
                " vatgroups.VATValue AS VATPercent, vatgroups.Code AS VATCode FROM operations o, goods g, lots l," & _
                " currencies crn, vatgroups WHERE o.SrcDocID IN (0, 1) AND g.TaxGroup = vatgroups.ID" & _
                " AND o.GoodID = g.ID AND o.LotID = l.ID AND o.CurrencyID = crn.ID AND " & _
                GetOperTypeStatement("o", operType, False) & _
                " AND o.Acct IN (" & parameterStatement & ") ORDER BY o.ID ASC", afterStartOffset)
        Else
            ' return the non-grouped values
            sqlString = String.Format("SELECT {0}o.Qtty AS Qtty, {0}o.Qtty AS ActualQtty, 0 AS QttyDiff, " & _
                GetOperationPriceStatement(operType) & _
                ", o.PriceIn, o.PriceOut, o.VatIn, " & _
                "o.VatOut, o.Discount, o.Lot, l.SerialNo, CONVERT(char, l.EndDate, 104) AS EndDate, " & _
                "CONVERT(char, l.ProductionDate, 104) AS ProductionDate, l.Location, " & _
                "o.Sign, crn.Currency AS CurrencyName, o.CurrencyRate, o.UserRealTime, " & _
                "g.Code AS GoodsCode, g.Name AS GoodsName, g.Name2 AS GoodsDisplayName, " & _
                "g.Description AS GoodsDescription, g.Barcode1, " & _
                "g.Barcode2, g.Barcode3, g.Catalog1, g.Catalog2, g.Catalog3, g.Measure1, " & _
                "g.Measure2, g.Ratio, " & _
                "g.PriceIn AS GoodsPriceIn, g.PriceOut1 AS GoodsPriceOut1, " & _
                "g.Priceout2 AS GoodsPriceOut2, g.PriceOut3 AS GoodsPriceOut3, g.PriceOut4 AS GoodsPriceOut4, " & _
                "g.PriceOut5 AS GoodsPriceOut5, g.PriceOut6 AS GoodsPriceOut6, g.PriceOut7 AS GoodsPriceOut7, g.PriceOut8 AS GoodsPriceOut8, " & _
                "g.PriceOut9 AS GoodsPriceOut9, g.PriceOut10 AS GoodsPriceOut10, g.MinQtty, g.NormalQtty AS NominalQtty, " & _
                "o.Note AS [Note], o.OperType AS OperType, " & _
                GetOperationName(operType) & _
                " AS OperationName, " & _
                "vatgroups.VATValue AS VATPercent, vatgroups.Code AS VATCode FROM operations o, goods g, lots l, currencies crn, vatgroups " & _
                "WHERE g.TaxGroup = vatgroups.ID AND o.GoodID = g.ID AND o.LotID = l.ID AND o.CurrencyID = crn.ID AND " & _
                GetOperTypeStatement("o", operType, False) & _
                " AND o.Acct IN (" & parameterStatement & ") ORDER BY o.ID ASC", qttyCriteria)
        End If
        ' return the string
        Return sqlString
    End Function

    ' get material data
    Private Function GetProductionDetailsSQL(ByVal operType As TOperType, ByVal objNumbers() As Object) As String
        ' the placeholders for the document numbers
        Dim parameterStatement As String = GetParamsStatement(objNumbers)
        Dim sqlString As String
        ' Groups by price, lot, Sign and OperType, so products and materials of one production
        ' fall into separate rows that GetOperationName labels from their type; item rows with
        ' equal values are merged and their quantities summed.
        sqlString = "SELECT SUM(o.Qtty) AS Qtty, " & _
            "SUM(o.Qtty) AS ActualQtty, " & _
            GetOperationPriceStatement(operType) & _
            ", o.PriceIn AS PriceIn, " & _
            "o.PriceOut, 0 AS VatIn, o.VatOut, o.Discount, " & _
            "MIN(o.Lot) AS Lot, l.SerialNo, CONVERT(char, l.EndDate, 104) AS EndDate, " & _
            "CONVERT(char, l.ProductionDate, 104) AS ProductionDate, l.Location, o.Sign, " & _
            "crn.Currency AS CurrencyName, o.CurrencyRate, MIN(o.UserRealTime) AS UserRealTime, " & _
            "g.Code AS GoodsCode, g.Name AS GoodsName, g.Name2 AS GoodsDisplayName, " & _
            "g.Description AS GoodsDescription, g.Barcode1, g.Barcode2, g.Barcode3, g.Catalog1, " & _
            "g.Catalog2, g.Catalog3, g.Measure1, " & _
            "g.Measure2, g.Ratio, g.PriceIn AS GoodsPriceIn, g.PriceOut1 AS GoodsPriceOut1, " & _
            "g.Priceout2 AS GoodsPriceOut2, g.PriceOut3 AS GoodsPriceOut3, g.PriceOut4 AS GoodsPriceOut4, " & _
            "g.PriceOut5 AS GoodsPriceOut5, g.PriceOut6 AS GoodsPriceOut6, g.PriceOut7 AS GoodsPriceOut7, " & _
            "g.PriceOut8 AS GoodsPriceOut8, g.PriceOut9 AS GoodsPriceOut9, g.PriceOut10 AS GoodsPriceOut10, " & _
            "g.MinQtty, g.NormalQtty AS NominalQtty, MIN(o.Note) AS [Note]," & _
            " o.OperType AS OperType, " & _
            GetOperationName(operType) & _
            " AS OperationName," & _
            " vatgroups.VATValue AS VATPercent, vatgroups.Code AS VATCode " & _
            "FROM operations o, goods g, lots l, currencies crn, vatgroups WHERE g.TaxGroup = vatgroups.ID " & _
            "AND o.GoodID = g.ID AND o.LotID = l.ID AND o.CurrencyID = crn.ID " & _
            "AND " & GetOperTypeStatement("o", operType, False) & " AND o.Acct IN (" & parameterStatement & ") " & _
            "GROUP BY o.PriceIn, o.PriceOut, o.VatOut, o.Discount, l.SerialNo, l.EndDate, " & _
            "l.ProductionDate, l.Location, o.Sign, " & _
            "crn.Currency, o.CurrencyRate, " & _
            "g.Code, g.Name, g.Name2, g.Description, g.Barcode1, g.Barcode2, g.Barcode3, g.Catalog1, g.Catalog2, g.Catalog3, g.Measure1, " & _
            "g.Measure2, g.Ratio, g.PriceIn, g.PriceOut1, " & _
            "g.Priceout2, g.PriceOut3, g.PriceOut4, g.PriceOut5, " & _
            "g.PriceOut6, g.PriceOut7, g.PriceOut8, g.PriceOut9, g.PriceOut10, " & _
            "g.MinQtty, g.NormalQtty, " & _
            "o.OperType, vatgroups.Code, vatgroups.VATValue " & _
            "ORDER BY MIN(o.ID) ASC"
        Return sqlString
    End Function

    ' get USA document type data
    Private Function GetUSADocumentData(ByVal operType As TOperType, ByVal docNumber As Integer) As DataSet
        ' Fills the tables the USA, Canada and South Africa templates bind to, each from its own
        ' query keyed on the single docNumber, plus a computed tax table. Registration columns are
        ' renamed as ship-to fields, with Note1 and Note2 used as state and zip.
        Dim dataSet As New DataSet
        ' clear the table list of the data set
        dataSet.Tables.Clear()
        Dim taxTable As USADocumentsDataSet.TaxDataTable
        Dim regCriteria As String, priceColumn As String, vatPriceColumn As String
        ' get the registration of the current user
        Dim reg_id As Integer = config.GetObjectRegID(config.ActiveUserID)
        ' build query statement for MyCompany info
        If (reg_id > 0) Then
            regCriteria = "ID = " & reg_id
        Else
            regCriteria = "IsDefault = -1"
        End If
        Dim taxRow As USADocumentsDataSet.TaxRow
        ' fill the MyCompany table with data
        Dim sqlString As String = "SELECT c.MOL AS [Name], c.Company AS [Company], " & _
            "c.City AS ShipToCity, c.Address AS ShipToAddress, c.Note1 AS ShipToState, c.Note2 AS ShipToZip, " & _
            "c.Phone AS ShipToTelephone, c.Fax AS ShipToFax, c.Email AS ShipToEmail " & _
            "FROM registration c WHERE " & regCriteria
        ' The registration is that of the current user, positive ID or else IsDefault = -1, never
        ' that of the document's operator.
        dbConnection.FillDataset(sqlString, dataSet, New String() {"MyCompany"})

        ' fill the Vendor table with data
        sqlString = "SELECT p.MOL AS [Name], p.Company AS [Company], " & _
            "p.City AS CityStateZip, p.Address AS [Address], p.Note1 AS ShipToState, p.Note2 AS ShipToZip, " & _
            "p.Phone AS Telephone, p.Fax AS Fax, " & _
            "p.Email AS [Email], p.MOL2 AS ShipToName, p.Company2 AS ShipToCompany, p.City2 AS ShipToCity," & _
            " p.Address2 AS ShipToAddress, p.Phone2 AS ShipToTelephone" & _
            " FROM partners p, operations WHERE operations.PartnerID = p.ID AND " & _
            GetOperTypeStatement("operations", operType, False) & " AND operations.Acct = ?" & _
                         " GROUP BY p.MOL, p.Company, p.City, p.Address, p.Note1, p.Note2," & _
                         " p.Phone, p.Fax, p.Email, p.MOL2, p.Company2, p.City2, p.Address2, p.Phone2"
        ' Vendor is the partner on the document's operation rows; GROUP BY collapses the item rows
        ' to one row per partner.
        dbConnection.FillDataset(sqlString, dataSet, New String() {"Vendor"}, docNumber)

        ' fill the DocumentHeader table
        sqlString = String.Format("SELECT operations.Acct AS DocNumber, CONVERT(char, operations.Date, 104) AS DocDate" & _
            ", MIN(operations.Note) AS [Comments], {0} AS FromStore, objects.Name2 AS ToStore," & _
            " currencies.Currency AS [Currency] FROM operations, currencies, objects WHERE" & _
            " operations.CurrencyID = currencies.ID AND operations.ObjectID = objects.ID AND" & _
            " {1} AND operations.Acct = ? GROUP BY operations.Acct, operations.Date, currencies.Currency, objects.Name2", _
            GetObjectFromStatement(docNumber), GetOperTypeStatement("operations", operType, False))
        ' FromStore is the quoted object name of the StoreTransfer with the same number, whatever
        ' the type; ToStore is the object on the document's own operations.
        dbConnection.FillDataset(sqlString, dataSet, New String() {"DocumentHeader"}, docNumber)

        ' get the main price
        priceColumn = GetCalculationPrice(operType, False)
        ' fill the DocumentDetails table
        sqlString = "SELECT operations.OperType AS OperType, g.Code AS Code," & _
            " g.Name AS [Description], g.Measure1 AS [Unit]," & _
            " operations.Qtty AS Qty, operations." & priceColumn & " AS [Price]," & _
            " operations.Qtty * operations." & priceColumn & " AS Total, ' ' AS OperName, operations.Lot AS SerialNo, operations.Note AS WarrantyPeriod FROM operations, goods g" & _
            " WHERE operations.GoodID = g.ID AND " & GetOperTypeStatement("operations", operType, False) & _
            " AND operations.Acct = ?"

        ' Details list each operation row with Total = quantity times the price column chosen for
        ' the type; ex: Qty 3 at Price 4.50 gives 13.5.
        dbConnection.FillDataset(sqlString, dataSet, New String() {"DocumentDetails"}, docNumber)

        ' get the price to calculate VAT total
        vatPriceColumn = GetCalculationPrice(operType, True)

        ' fill the TaxRates table
        sqlString = "SELECT vg.Code AS [Code], vg.Name AS [Description]," & _
            " vg.VATValue AS [Rate], SUM(operations.Qtty * operations." & vatPriceColumn & ") AS Total" & _
            " FROM vatgroups vg, operations, goods WHERE operations.GoodID = goods.ID" & _
            " AND goods.TaxGroup = vg.ID AND " & GetOperTypeStatement("operations", operType, False) & _
            " AND operations.Acct = ? GROUP BY vg.Code, vg.Name, vg.VATValue"

        ' TaxRates sums quantity times the VAT column that pairs with the price column per VAT
        ' group, giving the tax that the Tax row subtracts.
        dbConnection.FillDataset(sqlString, dataSet, New String() {"TaxRates"}, docNumber)
        ' fill the payments table
        sqlString = "SELECT registration.Company AS Company, registration.Bulstat, registration.City AS City," & _
                    " registration.Address AS Address, registration.MOL AS MOL, registration.Phone AS Phone,payments.ID, payments.Acct, payments.Opertype, payments.PartnerID," & _
                    " registration.Fax AS Fax, registration.Email AS Email," & _
                    " registration.BankAcct AS IBAN, payments.Qtty, payments.Mode," & _
                    " CONVERT(char, payments.Date, 101) AS CurrentDate, " & _
                    " registration.TaxNo AS TaxID, payments.UserID, payments.UserRealTime, payments.Type, " & _
                    " payments.TransactionNumber, operationtype.en AS OperationType, '" & _
                    Now.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & _
                     "' AS PayDate, '" & docNumber & "' AS VoucherNumber, '" & _
                     Dictionary.GetResource("strPayment") & "' AS Pay, '" & _
                     Dictionary.GetResource("strDue") & "' AS Due " & _
                     " FROM payments, registration, operationtype " & _
                     " WHERE operationtype.ID = payments.OperType AND registration." & regCriteria & _
                     " AND payments.Acct = " & docNumber & _
                     " AND payments.OperType = " & CInt(operType) & _
                     " ORDER BY payments.ID "
        ' The payment rows carry today's date formatted MM/dd/yyyy with the invariant culture and
        ' the Pay and Due labels from resources; document number and type are written into the
        ' text.
        dbConnection.FillDataset(sqlString, dataSet, New String() {"payments"}, docNumber)

        ' create the TaxTable
        taxTable = New USADocumentsDataSet.TaxDataTable()
        ' create a tax row
        taxRow = taxTable.NewTaxRow()
        ' add the data to the row
        taxRow.Total = CDec(GetDocumentTotal(operType, New Object() {docNumber}))
        If config.VATPrice Then
            ' SubTotal is the document total minus the rounded TaxRates sum; ex: total 110 and tax
            ' 10 give 100. Both VATPrice branches compute the same value.
            taxRow.SubTotal = taxRow.Total - CDec(MIRound(CDec(dataSet.Tables("TaxRates").Compute("SUM(Total)", String.Empty)), 2))
        Else
            taxRow.SubTotal = taxRow.Total - CDec(MIRound(CDec(dataSet.Tables("TaxRates").Compute("SUM(Total)", String.Empty)), 2))
        End If
        ' The symbol is resolved from the currency with ID 1, not from the document's own
        ' currency.
        taxRow.CurrencySymbol = GetDefaultCurrencySymbol()
        ' add it to the table
        taxTable.AddTaxRow(taxRow)
        ' add the table contents to the dataset
        dataSet.Tables.Add(taxTable)
        ' return the dataset
        Return dataSet
    End Function

    ''' <summary>
    ''' Returns literal columns PaidAmount, PaidAmountToWords, Balance, AdvancePayment,
    ''' PartnerAdvanceBalance and Sign for the Payment SELECT, each computed by its own scalar
    ''' query; numbers are written with the invariant culture and two decimals so they read
    ''' correctly as SQL.
    ''' </summary>
    Private Function GetPaymentStatement(ByVal operType As TOperType, ByVal objNumbers() As Object, ByVal objPartnerID() As Object) As String
        ' placeholders for the partner balance, paid amount and sign
        Dim partnerBalance As Object
        ' placeholder for the paid amount in text format
        Dim paidAmountWords As String
        Dim objParamValues As Object()
        Dim paidAmountValue As Object
        Dim strStatement As String
        Dim signValue As Object
        Dim options As String
        Dim paidAmountDbl As Double
        ' -1 means no amount was given to GetPaymentData or GetAdvancePaymentData, so the sum of
        ' payments with Mode above 0 over all listed documents is used; any other value, including
        ' 0, is printed as given.
        If paidAmount = -1 Then
            options = "SELECT SUM(Qtty) FROM payments WHERE " & GetOperTypeStatement("payments", operType, False) & " AND Acct IN (" & GetParamsStatement(objNumbers) & ") AND Mode > 0"
            paidAmountValue = dbConnection.ExecuteScalar(options, objNumbers)
        Else
            paidAmountValue = paidAmount
        End If

        ' get the amount paid for the document
        ' check whether the value returned is valid
        If (paidAmountValue IsNot Nothing) AndAlso (Not String.IsNullOrEmpty(paidAmountValue.ToString())) Then
            ' Written with the invariant culture, as its result goes into the SQL text.
            strStatement = CDbl(paidAmountValue).ToString("0.00", CultureInfo.InvariantCulture) & " AS PaidAmount, "
        Else
            ' A Nothing or empty result prints 0.00; a DBNull result also lands here since its
            ' text is empty.
            strStatement = "0.00 AS PaidAmount, "
        End If
        ' get the paid amount as a number
        paidAmountDbl = If(paidAmountValue Is Convert.DBNull, 0, CDbl(paidAmountValue))
        ' add the amount paid for the document in text form
        paidAmountWords = NumberToText.Convert(Math.Abs(paidAmountDbl), config.Language, config.Country)
        strStatement &= "'" & dbConnection.ParseInputParameter(paidAmountWords, False) & "' AS PaidAmountToWords, "
        ' get the partner current balance
        objParamValues = New Object() {dbConnection.ExecuteScalar("SELECT PartnerID FROM payments WHERE Acct = ? AND OperType = ?", objNumbers(0), CInt(operType))}
        ' Balance is the sum of Qtty × Mode × Sign over every payment of the partner found on
        ' docNumbers(0)'s payments, across all documents; ex: rows (100, 1, 1) and (40, -1, 1)
        ' give 60.
        options = "SELECT SUM(Qtty * Mode * Sign) FROM payments WHERE PartnerID = ?"
        partnerBalance = dbConnection.ExecuteScalar(options, objParamValues)
        ' A null balance prints 0.00, as DBNull converts to empty text.
        If (partnerBalance IsNot Nothing) AndAlso (Not String.IsNullOrEmpty(partnerBalance.ToString())) Then
            ' add the balance string
            strStatement &= CDbl(partnerBalance).ToString("0.00", CultureInfo.InvariantCulture) & " AS Balance, "
        Else
            strStatement &= "0.00 AS Balance, "
        End If
        'get the quantity of the advance
        options = "SELECT SUM(Qtty) FROM payments WHERE OperType = " & TOperType.Advance & _
        " AND Acct IN (" & GetParamsStatement(objNumbers) & ") AND Mode = -1"
        ' AdvancePayment sums Mode -1 Advance payments whose Acct equals one of the listed
        ' numbers, whatever the type of the listed documents.
        partnerBalance = dbConnection.ExecuteScalar(options, objNumbers)
        ' Here DBNull is tested directly rather than through empty text; both routes print 0.00
        ' for a null sum.
        If (partnerBalance IsNot Nothing) AndAlso partnerBalance IsNot DBNull.Value Then
            strStatement &= CDbl(partnerBalance).ToString("0.00", CultureInfo.InvariantCulture) & " AS AdvancePayment, "
        Else
            strStatement &= "0.00 AS AdvancePayment, "
        End If
        'get the advanced payment balance of the selected partner
        options = "SELECT SUM(Qtty * Mode) FROM payments WHERE OperType = " & TOperType.Advance & _
            " AND PartnerID IN (" & GetParamsStatement(objPartnerID) & ")"
        ' PartnerAdvanceBalance sums Qtty × Mode over advance payments of every partner in the
        ' list; a partner repeated for several documents is counted once by IN.
        partnerBalance = dbConnection.ExecuteScalar(options, objPartnerID)
        If (partnerBalance IsNot Nothing) AndAlso partnerBalance IsNot DBNull.Value Then
            strStatement &= CDbl(partnerBalance).ToString("0.00", CultureInfo.InvariantCulture) & " AS PartnerAdvanceBalance, "
        Else
            strStatement &= "0.00 AS PartnerAdvanceBalance, "
        End If
        ' get the sign value
        options = "SELECT [Sign] FROM payments WHERE OperType = " & CInt(operType) & " AND Acct IN (" & GetParamsStatement(objNumbers) & ")"
        ' Sign is the first value returned for the documents and is placed into the text
        ' unformatted.
        signValue = dbConnection.ExecuteScalar(options, objNumbers)
        If (signValue IsNot Nothing) AndAlso (Not String.IsNullOrEmpty(signValue.ToString())) Then
            ' add the sign string
            strStatement &= signValue & " AS [Sign]"
        Else
            strStatement &= "0 AS [Sign]"
        End If
        Return strStatement
    End Function

    ' gets the payment method from the documents table for invoices
    Private Function GetPaymentTypeFromDocuments(ByVal operType As TOperType, ByVal objNumbers() As Object) As String
        Dim result As String, sqlString As String
        Try
            sqlString = "SELECT pt.Name FROM documents d, paymenttypes pt WHERE pt.ID = d.PaymentType" & _
                        " AND d.OperType = " & CInt(operType) & " AND d.Acct IN (" & GetParamsStatement(objNumbers) & ")"

            ' Takes the first payment type name over the documents rows; any error yields an empty
            ' string, which GetDocumentData still writes into the Payment row.
            result = CStr(dbConnection.ExecuteScalar(sqlString, objNumbers))
        Catch ex As Exception
            result = String.Empty
        End Try
        Return result
    End Function

    ' get the object from which the store transfer takes place
    Private Function GetObjectFromStatement(ByVal docNumber As Integer) As String
        ' Returns a quoted SQL literal rather than a column. The operation type is fixed at
        ' StoreTransfer, whatever document type is passed.
        Dim objectName As String
        ' GROUP BY leaves one row per distinct object name and the scalar call keeps the first;
        ' ex: a transfer from object A returns 'A' with its quotes.
        Dim options As String = "SELECT obj.Name2 FROM objects obj, operations o WHERE" & _
            " obj.ID = o.ObjectID AND o.OperType = ? AND o.Acct = ? GROUP BY obj.Name2"
        objectName = CStr(dbConnection.ExecuteScalar(options, CInt(TOperType.StoreTransfer), docNumber))
        Return "'" & dbConnection.ParseInputParameter(objectName, False) & "'"
    End Function

    ' get document total
    Private Function GetDocumentTotal(ByVal operType As TOperType, ByVal objNumbers() As Object, Optional ByVal hasDiscount As Boolean = True) As Double
        ' Chooses the price column for the type, then sums Qtty times that price over the listed
        ' documents. With VATPrice the stored price is used as is, otherwise the VAT column is
        ' added; ex: Qtty 2, PriceOut 10, VATOut 2 gives 20 or 24.
        Dim total As Double
        Dim priceValue As String, sqlString As String

        Select Case operType
            Case TOperType.Delivery, _
                TOperType.Waste, _
                TOperType.ReturnOut, _
                TOperType.ReceivedDebitNote, _
                TOperType.ReceivedCreditNote
                If config.VATPrice Then
                    priceValue = "PriceIn"
                Else
                    priceValue = "(PriceIn + VATIn)"
                End If
            ' Revisions count at purchase price by default; any other RevisionPaymentType values
            ' them at sale price.
            Case TOperType.Revision
                Select Case config.RevisionPaymentType
                    Case TRevisionPaymentType.PurchasePrice ' usual case
                        If config.VATPrice Then
                            priceValue = "PriceIn"
                        Else
                            priceValue = "(PriceIn + VATIn)"
                        End If
                    Case Else  ' revision as delivery
                        If config.VATPrice Then
                            priceValue = "PriceOut"
                        Else
                            priceValue = "(PriceOut + VATOut)"
                        End If
                End Select
            ' Transfers and their receipts use sale prices only when TransferPriceOut is set;
            ' Write_off follows WriteOffByPriceOut in the same way.
            Case TOperType.StoreTransfer, TOperType.StoreReceipt
                ' check whether transfers use sale prices
                If config.TransferPriceOut Then
                    If config.VATPrice Then
                        priceValue = "PriceOut"
                    Else
                        priceValue = "(PriceOut + VATOut)"
                    End If
                Else
                    If config.VATPrice Then
                        priceValue = "PriceIn"
                    Else
                        priceValue = "(PriceIn + VATIn)"
                    End If
                End If
            Case TOperType.Write_off
                ' check whether write-offs use sale prices
                If config.WriteOffByPriceOut Then
                    If config.VATPrice Then
                        priceValue = "PriceOut"
                    Else
                        priceValue = "(PriceOut + VATOut)"
                    End If
                Else
                    If config.VATPrice Then
                        priceValue = "PriceIn"
                    Else
                        priceValue = "(PriceIn + VATIn)"
                    End If
                End If
            ' Production types always use purchase prices and, not being listed in the
            ' hidden-price check below, are totalled even when delivery prices are hidden.
            Case TOperType.Materials, TOperType.Production, _
                TOperType.ProductionMaterials, TOperType.ProductionProducts
                If config.VATPrice Then
                    priceValue = "PriceIn"
                Else
                    priceValue = "(PriceIn + VATIn)"
                End If
            ' Every other type, sales included, totals at sale price.
            Case Else
                If config.VATPrice Then
                    priceValue = "PriceOut"
                Else
                    priceValue = "(PriceOut + VATOut)"
                End If
        End Select
        Try
            ' hidden delivery prices give no total
            Select Case operType
                ' Returns 0 when delivery prices are hidden and the chosen price is a purchase
                ' price, mirroring the choices above; ex: a StoreTransfer with hidden delivery
                ' prices totals 0 unless TransferPriceOut is set.
                Case TOperType.Delivery, TOperType.Waste, TOperType.ReturnOut, _
                    TOperType.ReceivedDebitNote, TOperType.ReceivedCreditNote
                    If (config.HideDeliveryPrices) Then
                        Return 0
                    End If
                Case TOperType.StoreTransfer, TOperType.StoreReceipt
                    If (config.HideDeliveryPrices) AndAlso (Not config.TransferPriceOut) Then
                        Return 0
                    End If
                Case TOperType.Write_off
                    If (config.HideDeliveryPrices) AndAlso (Not config.WriteOffByPriceOut) Then
                        Return 0
                    End If
                Case TOperType.Revision
                    If (config.HideDeliveryPrices AndAlso config.RevisionPaymentType = TRevisionPaymentType.PurchasePrice) Then
                        Return 0
                    End If
            End Select
            ' build the total statement with or without the discount
            If hasDiscount Then
                ' The type is compared with = on its numeric value, so unlike GetInvoiceTotal a
                ' Sale total leaves out Invoice rows, and StoreReceipt is not mapped to
                ' StoreTransfer.
                sqlString = String.Format("SELECT SUM(Qtty * {0}) FROM operations WHERE OperType = " & operType & " AND Acct IN (" & GetParamsStatement(objNumbers) & ")", priceValue)
            Else
                ' The undiscounted sum scales each line by 100 / (100 - Discount); ex: Qtty 2 at 9
                ' with Discount 10 gives 18 / 90 × 100 = 20.
                sqlString = String.Format("SELECT SUM(((Qtty * {0}) / (100 - Discount)) * 100) FROM operations WHERE OperType = " & operType & " AND Acct IN (" & GetParamsStatement(objNumbers) & ")", priceValue)
            End If
            ' Any error, including a null sum when no rows match, leaves the total at 0.
            total = MIRound(CDbl(dbConnection.ExecuteScalar(sqlString, objNumbers)), 2)
        Catch ex As Exception
            total = 0
        End Try
        Return total
    End Function

    ' get invoice total
    Private Function GetInvoiceTotal(ByVal operType As TOperType, ByVal objNumbers() As Object) As Double
        ' Sums over Sale and Invoice together for sales invoices and over the exact type
        ' otherwise; received notes use purchase columns. Any error, including a null sum, returns
        ' 0.
        Dim sqlString As String
        Try
            ' get the invoice value sum
            Select Case operType
                Case TOperType.ReceivedDebitNote, TOperType.ReceivedCreditNote
                    If config.VATPrice Then
                        sqlString = "SELECT SUM(Qtty * PriceIn)"
                    Else
                        sqlString = "SELECT SUM(Qtty * (PriceIn + VatIn))"
                    End If
                Case Else
                    If config.VATPrice Then
                        sqlString = "SELECT SUM(Qtty * PriceOut)"
                    Else
                        sqlString = "SELECT SUM(Qtty * (PriceOut + VatOut))"
                    End If
            End Select
            If (operType = TOperType.Sale OrElse operType = TOperType.Invoice) Then
                sqlString &= String.Format(" FROM operations WHERE OperType IN ({0}, {1}) AND Acct IN (" & _
                    GetParamsStatement(objNumbers) & ")", CInt(TOperType.Sale), CInt(TOperType.Invoice))
            Else
                sqlString &= String.Format(" FROM operations WHERE OperType = {0} AND Acct IN ({1})", _
                    CInt(operType), GetParamsStatement(objNumbers))
            End If
            Return MIRound(CDbl(dbConnection.ExecuteScalar(sqlString, objNumbers)), 2)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ' get operation type statement
    Private Function GetOperTypeStatement(ByVal tableName As String, _
        ByVal operType As TOperType, Optional ByVal isGroup As Boolean = False) As String
        ' With isGroup, used for header and documents filters, Sale and Invoice form one family
        ' and StoreReceipt maps to StoreTransfer. Without it, production types also pair up:
        ' Materials with Production, ProductionMaterials with ProductionProducts. ex: ("o",
        ' Invoice) gives o.OperType IN with the Sale and Invoice numbers.
        If (isGroup) Then
            Select Case operType
                Case TOperType.Sale, TOperType.Invoice
                    Return String.Format("{0}.OperType IN ({1}, {2})", tableName, _
                        CInt(TOperType.Sale), CInt(TOperType.Invoice))
                Case TOperType.StoreTransfer, TOperType.StoreReceipt
                    ' transfer receipts are printed with the transfer
                    Return String.Format("{0}.OperType = {1}", tableName, CInt(TOperType.StoreTransfer))
                Case Else
                    Return String.Format("{0}.OperType = {1}", tableName, CInt(operType))
            End Select
        Else
            Select Case operType
                Case TOperType.Materials, TOperType.Production
                    Return String.Format("{0}.OperType IN ({1}, {2})", tableName, _
                        CInt(TOperType.Materials), CInt(TOperType.Production))
                Case TOperType.ProductionMaterials, TOperType.ProductionProducts
                    Return String.Format("{0}.OperType IN ({1}, {2})", tableName, _
                        CInt(TOperType.ProductionProducts), CInt(TOperType.ProductionMaterials))
                Case TOperType.StoreTransfer, TOperType.StoreReceipt
                    Return String.Format("{0}.OperType = {1}", tableName, CInt(TOperType.StoreTransfer))
                Case TOperType.Sale, TOperType.Invoice
                    Return String.Format("{0}.OperType IN ({1}, {2})", tableName, _
                        CInt(TOperType.Sale), CInt(TOperType.Invoice))
                Case Else
                    Return String.Format("{0}.OperType = {1}", tableName, CInt(operType))
            End Select
        End If
    End Function

    ' get parameter statement
    Private Function GetParamsStatement(ByVal objArray() As Object) As String
        ' ex: three values give "?, ?, ?"; an empty array gives an empty string, leaving IN () in
        ' the caller's SQL.
        Dim builder As New StringBuilder
        Dim count As Integer
        For count = 0 To objArray.GetLength(0) - 1
            If (count = objArray.GetLength(0) - 1) Then
                builder.Append("?")
            Else
                builder.Append("?, ")
            End If
        Next
        Return builder.ToString()
    End Function

    ' gets the operation price statement
    Private Function GetOperationPriceStatement(ByVal operType As TOperType) As String
        ' Returns the price columns of the detail query as one fragment ending in InvoicePrice:
        ' hidden purchase prices become zeros, revisions take prices from their paired rows or
        ' undo the discount, and other types reverse the discount by the configured method.
        Dim strPrice As String = GetCalculationPrice(operType)
        Dim strCurrencyPrice As String, strPriceNextDoc As String, operationPriceStmnt As String

        ' And evaluates both sides here; the four price columns are zeroed only when delivery
        ' prices are hidden and the calculation price is PriceIn.
        If config.HideDeliveryPrices And strPrice = "PriceIn" Then
            operationPriceStmnt = " 0 AS Price, 0 AS DiscountedPrice, 0 AS CurrencyPrice, 0 AS CurrencyDiscountedPrice,"
        ElseIf (operType = TOperType.Revision) Then
            Dim afterStartOffset As Integer
            Select Case config.RevisionPaymentType
                Case TRevisionPaymentType.PurchasePrice ' usual case
                    ' Purchase-price revisions take PriceIn from the paired SrcDocID 2 row found
                    ' by the auto-increment offset, as in GetOperationDetailsSQL; lone rows keep
                    ' their own PriceIn.
                    afterStartOffset = GetAutoIncrementOffset(dbConnection)
                    strCurrencyPrice = String.Format("CASE o.SrcDocID WHEN 0 THEN o.PriceIn ELSE (SELECT PriceIn FROM" & _
                    " operations o2 WHERE o2.OperType = o.OperType AND o2.Acct = o.Acct AND o2.GoodID = o.GoodID AND o2.ID = o.ID + {0}" & _
                    " AND o2.SrcDocID = 2) END / o.CurrencyRate", afterStartOffset)
                    strPriceNextDoc = String.Format("CASE o.SrcDocID WHEN 0 THEN o.PriceIn ELSE (SELECT PriceIn FROM" & _
                    " operations o2 WHERE o2.OperType = o.OperType AND o2.Acct = o.Acct AND o2.GoodID = o.GoodID AND o2.ID = o.ID + {0}" & _
                    " AND o2.SrcDocID = 2) END", afterStartOffset)
                Case Else  ' revision as delivery
                    ' Revision as delivery restores the list price from the discounted PriceOut;
                    ' ex: 90 with Discount 10 gives 90 / 0.9 = 100.
                    strCurrencyPrice = "o.PriceOut / (1 - (o.Discount / 100)) / o.CurrencyRate"
                    strPriceNextDoc = "o.PriceOut / (1 - (o.Discount / 100))"
            End Select
            ' Revisions set Price and DiscountedPrice to the same value, and likewise the two
            ' currency columns, so no discount shows on revision lines.
            operationPriceStmnt = strCurrencyPrice & " AS CurrencyPrice,"
            operationPriceStmnt &= strPriceNextDoc & " AS Price,"
            operationPriceStmnt &= strPriceNextDoc & " AS DiscountedPrice,"
            operationPriceStmnt &= strCurrencyPrice & " AS CurrencyDiscountedPrice,"
        Else
            Select Case config.DiscountCalculation
                Case TDiscountMethod.AfterVAT
                    ' AfterVAT undoes the discount as a percentage of the list price; ex: 90 with
                    ' Discount 10 and rate 2 gives Price 100 and CurrencyPrice 50.
                    strCurrencyPrice = String.Format("o.{0} / (1 - (o.Discount / 100)) / o.CurrencyRate", _
                        strPrice)
                    strPriceNextDoc = String.Format("o.{0} / (1 - (o.Discount / 100))", strPrice)
                Case TDiscountMethod.BeforeVAT
                    ' BeforeVAT divides by 1 - D / (100 + D), which equals multiplying by (100 +
                    ' D) / 100; ex: 90 with Discount 10 gives 99.
                    strCurrencyPrice = String.Format("o.{0} / (1 - (o.Discount / (100 + o.Discount))) / o.CurrencyRate", _
                        strPrice)
                    strPriceNextDoc = String.Format("o.{0} / (1 - (o.Discount / (100 + o.Discount)))", strPrice)
                Case Else
                    ' Any other method leaves CurrencyPrice in the base currency, without dividing
                    ' by the rate.
                    strCurrencyPrice = String.Format("o.{0} / (1 - (o.Discount / 100))", strPrice)
                    strPriceNextDoc = String.Format("o.{0} / (1 - (o.Discount / 100))", strPrice)
            End Select
            ' the zero prices check is required to handle 100% discounts as zero
            operationPriceStmnt = String.Format(" CASE o.Discount WHEN 100 THEN 0 ELSE {0} END AS CurrencyPrice,", strCurrencyPrice)
            operationPriceStmnt &= String.Format(" CASE o.Discount WHEN 100 THEN 0 ELSE {0} END AS Price,", strPriceNextDoc)
            ' DiscountedPrice and its currency form keep the stored price unchanged; only Price
            ' and CurrencyPrice reverse the discount.
            operationPriceStmnt &= String.Format(" o.{0} AS DiscountedPrice,", strPrice)
            operationPriceStmnt &= String.Format(" o.{0} / o.CurrencyRate AS CurrencyDiscountedPrice,", strPrice)
        End If
        ' invoice document VAT statement
        If config.VATPrice Then
            ' InvoicePrice always comes last with no trailing comma; with VATPrice it is PriceOut
            ' less VatOut.
            operationPriceStmnt &= " (o.PriceOut - o.VatOut) AS InvoicePrice"
        Else
            operationPriceStmnt &= " o.PriceOut AS InvoicePrice"
        End If
        Return operationPriceStmnt
    End Function

    ' get calculations prices
    Private Function GetCalculationPrice(ByVal operType As TOperType, Optional ByVal isVat As Boolean = False) As String
        ' Maps the type to the price column name, or with isVat to the matching VAT column:
        ' purchase-side types use PriceIn or VatIn, sales PriceOut or VatOut, and revisions,
        ' transfers and write-offs follow the configuration; ex: Write_off with WriteOffByPriceOut
        ' off and isVat set returns VatIn.
        Select Case operType
            Case TOperType.Delivery, TOperType.Waste, TOperType.Materials, TOperType.Production, _
            TOperType.ReturnOut, TOperType.ReceivedDebitNote, TOperType.ReceivedCreditNote
                If (isVat) Then
                    Return "VatIn"
                End If
                Return "PriceIn"
            Case TOperType.Revision
                Select Case config.RevisionPaymentType
                    Case TRevisionPaymentType.PurchasePrice ' usual case
                        If (isVat) Then
                            Return "VatIn"
                        End If
                        Return "PriceIn"
                    Case Else ' revision as delivery case
                        If (isVat) Then
                            Return "VatOut"
                        End If
                        Return "PriceOut"
                End Select
            Case TOperType.StoreTransfer, TOperType.StoreReceipt
                ' check whether transfers use sale prices
                If config.TransferPriceOut Then
                    If (isVat) Then
                        Return "VatOut"
                    End If
                    Return "PriceOut"
                End If
                If (isVat) Then
                    Return "VatIn"
                End If
                Return "PriceIn"
            Case TOperType.Write_off
                ' check whether write-offs use sale prices
                If config.WriteOffByPriceOut Then
                    If (isVat) Then
                        Return "VatOut"
                    End If
                    Return "PriceOut"
                End If

                If (isVat) Then
                    Return "VatIn"
                End If
                Return "PriceIn"
            Case Else
                If isVat Then
                    Return "VatOut"
                End If
                Return "PriceOut"
        End Select
    End Function

    ' get operation names
    Private Function GetOperationName(ByVal operType As TOperType) As String
        ' The N prefix marks the resource texts as Unicode literals on MS SQL.
        Dim strOperation As String, localeIdentificator As String = String.Empty
        If config.DatabaseType = TDBAccessType.MS_SQL Then
            localeIdentificator = "N"
        End If
        ' For Materials and ProductionMaterials a CASE labels each detail row from its own
        ' OperType with a resource text for products or materials, placed between quotes as it is.
        ' Other types get a blank literal.
        If operType = TOperType.Materials Then
            strOperation = "CASE o.Opertype WHEN " & CInt(TOperType.Production) & " THEN " & localeIdentificator & "'" & Dictionary.GetResource("strProducts") & "' ELSE " & localeIdentificator & "'" & Dictionary.GetResource("strMaterials") & "' END"
        ElseIf operType = TOperType.ProductionMaterials Then
            strOperation = "CASE o.Opertype WHEN " & CInt(TOperType.ProductionProducts) & " THEN " & localeIdentificator & "'" & Dictionary.GetResource("strProducts") & "' ELSE " & localeIdentificator & "'" & Dictionary.GetResource("strMaterials") & "' END"
        Else
            strOperation = "' '"
        End If
        Return strOperation
    End Function

    ' get operation description
    Private Function GetOperDescription(ByVal operType As TOperType) As String
        ' Maps the type to a resource text that the header places between quotes as
        ' OperDescription; unlisted types give an empty string.
        Dim description As String
        Select Case operType
            Case TOperType.OrderTransferFrom_1
                description = Dictionary.GetResource("strRPTConsigGiveProtocol")
            Case TOperType.OrderTransferTo_1
                description = Dictionary.GetResource("strRPTConsigReturnProtocol")
            Case TOperType.Sale, TOperType.Invoice
                description = Dictionary.GetResource("strGoodVoucherSale")
            Case TOperType.Delivery
                description = Dictionary.GetResource("strGoodVoucherDelivery")
            Case TOperType.Revision
                description = Dictionary.GetResource("strRevisionProtocol")
            Case TOperType.StoreTransfer, TOperType.StoreReceipt
                description = Dictionary.GetResource("strRPTGoodVoucherTransfer")
            Case TOperType.ReceivedDebitNote
                description = Dictionary.GetResource("strReceivedDebitNote")
            Case TOperType.ReceivedCreditNote
                description = Dictionary.GetResource("strReceivedCreditNote")
            Case Else
                description = String.Empty
        End Select
        Return description
    End Function

    ' returns the rows count and quantity note if the document is an invoice
    Private Function GetNoteExpression(ByVal isInvoice As Boolean, _
        ByVal operType As TOperType, ByVal objNumbers() As Object) As String
        ' get the standard statement
        Dim noteStatement As String = "MIN(o.Note) AS [Note],"
        ' modify the statement if this is an issued invoice
        If isInvoice AndAlso config.Country = TCountry.Russia Then
            ' For issued invoices in Russia the Note column becomes a literal of two texts joined
            ' by |, the row count and the quantity sum in words; ex: 3 rows totalling 12 units
            ' give the words for 3, then |, then those for 12. Received notes keep MIN(o.Note).
            Select Case operType
                Case TOperType.ReceivedDebitNote, TOperType.ReceivedCreditNote
                    ' make no modification
                Case Else
                    noteStatement = String.Format("'{0}|{1}' AS [Note],", GetInvoiceRowsCount(CStr(operType), _
                        objNumbers), GetQuantitySum(CStr(operType), objNumbers))
            End Select
        End If
        Return noteStatement
    End Function

    ' get the rows count in an invoice
    Private Function GetInvoiceRowsCount(ByVal operType As String, ByVal objNumbers As Object()) As String
        ' COUNT(1) counts operation rows across the listed documents, so one good on two lines
        ' counts twice; any error returns a single space.
        Try
            Dim rowsCount As Integer, sqlString As String, result As String
            sqlString = String.Empty

            sqlString &= " SELECT COUNT(1) FROM operations"
            ' The string is compared numerically; for Sale or Invoice, both Sale and Invoice
            ' rows are counted.
            If ((operType = CInt(TOperType.Sale)) Or (operType = CInt(TOperType.Invoice))) Then
                sqlString &= " WHERE (OperType = " & CByte(TOperType.Sale) & " OR OperType = " & _
               CByte(TOperType.Invoice) & ")"
            Else
                sqlString &= " WHERE OperType = " & operType
            End If
            sqlString &= " AND Acct IN (" & GetParamsStatement(objNumbers) & ")"

            rowsCount = CInt(dbConnection.ExecuteScalar(sqlString, objNumbers))
            result = NumberToText.Convert(rowsCount, TLanguage.Russian, TCountry.Russia)

            ' The wording rewrite depends on the count's digits: rowsCount \ 10 = 1 covers 10 to
            ' 19; otherwise the units digit picks 1, 2 to 4, or the rest. ex: 23 has units 3 and
            ' takes the 2 to 4 branch; 111 has rowsCount \ 10 = 11 and takes the units branch.
            Select Case rowsCount \ 10
                Case 1
                    result = result.Replace("рублей ровно", "мест")
                Case Else
                    Select Case rowsCount - ((rowsCount \ 10) * 10)
                        Case 1
                            result = result.Replace("дин рубль 00 копеек", "дно место")
                        Case 2 To 4
                            result = result.Replace("рубля 00 копеек", "места")
                        Case Else
                            result = result.Replace("рублей 00 копеек", "мест")
                    End Select
            End Select

            Return result
        Catch ex As Exception
            Return " "
        End Try
    End Function

    ' get the quantity sum in an invoice
    Private Function GetQuantitySum(ByVal operType As String, ByVal objNumbers As Object()) As String
        Try
            Dim rowsCount As Integer, sqlString As String, result As String
            sqlString = String.Empty
            ' Same query shape as GetInvoiceRowsCount, summing qtty instead of counting rows; any
            ' error returns a single space.
            sqlString &= " SELECT SUM(qtty) FROM operations"
            If ((operType = CInt(TOperType.Sale)) Or (operType = CInt(TOperType.Invoice))) Then
                sqlString &= " WHERE (OperType = " & CByte(TOperType.Sale) & " OR OperType = " & _
               CByte(TOperType.Invoice) & ")"
            Else
                sqlString &= " WHERE OperType = " & operType
            End If
            sqlString &= " AND Acct IN (" & GetParamsStatement(objNumbers) & ")"

            ' CInt rounds the quantity sum to the nearest integer, with halves to even, before it
            ' is written in words; ex: 12.5 becomes 12 and 13.5 becomes 14.
            rowsCount = CInt(dbConnection.ExecuteScalar(sqlString, objNumbers))
            result = NumberToText.Convert(rowsCount, TLanguage.Russian, TCountry.Russia)

            Select Case rowsCount \ 10
                Case 1
                    result = result.Replace("рублей ровно", "позиций")
                Case Else
                    Select Case rowsCount - ((rowsCount \ 10) * 10)
                        Case 1
                            result = result.Replace("дин рубль ровно", "дна позиция")
                        Case 2 To 4
                            result = result.Replace("рубля ровно", "позиции")
                        Case Else
                            result = result.Replace("рублей ровно", "позиций")
                    End Select
            End Select

            Return result
        Catch ex As Exception
            Return " "
        End Try
    End Function

    ' get default registry currency symbol
    Private Function GetDefaultCurrencySymbol() As String
        ' Reads the code of currency 1, then scans installed cultures for a region with that ISO
        ' currency code and returns its symbol; with no match the stored code itself is returned.
        Dim key As String, currencyKey As String
        ' statement for the code of the default currency
        Dim sqlString As String = "SELECT [currency] FROM currencies WHERE ID = 1"
        ' get the value
        currencyKey = CStr(dbConnection.ExecuteScalar(sqlString))
        Dim currencyInfo As CultureInfo, regInfo As RegionInfo

        For Each currencyInfo In CultureInfo.GetCultures(CultureTypes.InstalledWin32Cultures)
            If (currencyInfo.LCID = 127) Then
                ' do not take the invariant culture
                Continue For
            End If
            ' create a region object with the culture ID
            regInfo = New RegionInfo(currencyInfo.LCID)

            ' check the key and return value
            key = regInfo.ISOCurrencySymbol
            ' A region reporting BGL is compared as BGN.
            If (key = "BGL") Then
                key = "BGN"
            End If
            ' The first culture whose ISO code matches wins; ex: a stored EUR returns the symbol
            ' of whichever culture using EUR comes first in the list.
            If (key = currencyKey) Then
                Return regInfo.CurrencySymbol
            End If
        Next
        Return currencyKey
    End Function

    ' adds company logo picture
    Private Sub AddLogoColumn(ByRef table As DataTable)
        ' Adds a byte-array Picture column to OperationHeader and stores the logo file's bytes in
        ' its first row. An empty LogoName leaves the column null, and any error, such as a
        ' missing file or no header row, is ignored with the column left in place.
        Try
            ' add the picture column
            table.Columns.Add("Picture", Type.GetType("System.Byte[]"))
            Dim pictureStream As Byte()
            Dim filename As String = config.LogoName()
            ' check for logo file
            If (filename = String.Empty) Then
                Return
            End If
            ' add logo to the data row
            Dim binStream As New BinaryReader(New FileStream(filename, _
                FileMode.Open, FileAccess.Read))
            ' The whole file is read in one call, sized from the stream length.
            pictureStream = binStream.ReadBytes(Convert.ToInt32(binStream.BaseStream.Length))
            binStream.Close()
            table.Rows(0).Item("Picture") = pictureStream

        Catch ex As Exception
        End Try
    End Sub

    ' gets quantity in all locations
    Private Function GetItemQuantityForAllLocations(ByVal itemID As Integer) As Double
        ' Sums the item's quantity over all store rows; a null sum when there are none fails CDbl
        ' and, like any error, returns 0.
        Dim sqlString As String = "SELECT SUM(Qtty) FROM store WHERE GoodID = ?"
        Try
            Return CDbl(dbConnection.ExecuteScalar(sqlString, itemID))
        Catch ex As Exception
            Return 0
        End Try
    End Function
#End Region

End Class
