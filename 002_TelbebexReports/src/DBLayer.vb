Imports Telbebex.CommonLibrary

#Region "Documents"

''' <summary>
''' Builds the SQL for the received debit note report: a grouped query that sums delivery and sale
''' values, and their VAT, from operations joined to their documents. The optional columns are
''' driven by each filter parameter's InSELECT flag, and its conditions by the parameter's Empty
''' flag.
''' </summary>
Public Class DocumentsReport_ReceivedDebitNotes_DBL
    Inherits BaseClasses.BaseDBLayer

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Appends one column per parameter that has InSELECT set, and counts each appended column in
    ''' m_ColumnCounter. Every non-aggregated column added here needs a matching entry in
    ''' GenerateGroupByStatement, or the grouped query is invalid.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        m_ColumnCounter = 0
        m_sSQL = "SELECT "

        ' CodeSort is emitted first whenever any goods column is shown. That makes it column 1 for
        ' the ordinal references in GenerateOrderbyStatement.
        If GoodsInSelect() Then
            ' With CodeSort enabled, numeric codes sort as numbers and other codes sort as 0; for
            ' example, "12" gives 12 and "A5" gives 0. Without it, the raw code text is used, so
            ' "12" sorts before "9".
            If Telbebex.CommonLibrary.Config.CodeSort Then
                m_sSQL &= "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
            Else
                m_sSQL &= "goods.Code AS CodeSort, "
            End If
            m_ColumnCounter += 1
        End If

        If pInvoiceNoFrom.InSELECT Then
            ' The invoice number is cast to float so that it sorts and compares numerically, which
            ' matches the CAST used in the WHERE filters.
            m_sSQL &= "CAST(documents.InvoiceNumber AS float) AS [NoteNo], "
            m_ColumnCounter += 1
        End If

        If pDateFrom.InSELECT Then
            m_sSQL &= "documents.InvoiceDate, "
            m_ColumnCounter += 1
        End If


        If pDocNoFrom.InSELECT Then
            ' A single-space external number is shown as '0', and a NULL becomes 0 through ISNULL;
            ' any other value passes through unchanged.
            m_sSQL &= "CASE documents.ExternalInvoiceNumber WHEN ' ' THEN '0' ELSE ISNULL(documents.ExternalInvoiceNumber, 0) END AS [InvoiceAcct], "
            m_ColumnCounter += 1
        End If

        If pGoodCode.InSELECT Then
            m_sSQL &= "goods.Code AS [Code], "
            m_ColumnCounter += 1
        End If

        ' The good's ID is selected alongside its name, and GenerateGroupByStatement groups on
        ' both.
        If pGoodName.InSELECT Then
            m_sSQL &= "goods.ID AS [ItemID], "
            m_ColumnCounter += 1
            m_sSQL &= "goods.Name AS [GoodName], "
            m_ColumnCounter += 1
        End If

        If pGoodBarCode.InSELECT Then
            m_sSQL &= " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3], "
            m_ColumnCounter += 3
        End If

        If pGoodCatalog.InSELECT Then
            m_sSQL &= " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3], "
            m_ColumnCounter += 3
        End If

        ' The partner ID goes with the company name so that partners that share a name stay in
        ' separate groups.
        If pPartnerCompany.InSELECT Then
            m_sSQL &= "partners.ID AS [PartnerID], "
            m_ColumnCounter += 1

            m_sSQL &= "partners.Company AS [Partner], "

            m_ColumnCounter += 1
        End If

        If pPartnerBulstat.InSELECT Then
            m_sSQL &= "partners.Bulstat, "
            m_ColumnCounter += 1
        End If

        If pPartnerBankVATCode.InSELECT Then
            m_sSQL &= "partners.TaxNo, "
            m_ColumnCounter += 1
        End If

        ' The location ID goes with the object name for the same reason, and both are grouped
        ' together.
        If pObjectName.InSELECT Then
            m_sSQL &= " objects.ID AS [LocationID],"
            m_ColumnCounter += 1

            m_sSQL &= " objects.Name AS [Object],"
            m_ColumnCounter += 1
        End If

        If pUserName.InSELECT Then
            m_sSQL &= "users.Name AS [UserName], "
            m_ColumnCounter += 1
        End If

        If pExtra.InSELECT Then
            m_sSQL &= "documents.Recipient, "
            m_ColumnCounter += 1
        End If

        If pExtra2.InSELECT Then
            m_sSQL &= "paymenttypes.Name, "
            m_ColumnCounter += 1
        End If

        ' The delivery and sale sums are always selected. Each is quantity times the per-unit
        ' price or VAT, summed over the operations in the group.
        m_sSQL &= "SUM(operations.Qtty * operations.PriceIn) AS [DeliverySum], SUM(operations.Qtty * operations.VATIn) AS [VATIn1], "
        m_ColumnCounter += 2

        ' When Config.VATPrice is off, an extra total adds VAT to the price before multiplying by
        ' quantity.
        If Not Config.VATPrice Then
            m_sSQL &= "SUM(operations.Qtty * (operations.PriceIn + operations.VatIn)) AS [DeliveryTotal],"
            m_ColumnCounter += 1
        End If

        m_sSQL &= "SUM(operations.Qtty * operations.PriceOut) AS [SaleSum], SUM(operations.Qtty * operations.VATOut) AS [VATOut1], "
        m_ColumnCounter += 2

        If Not Config.VATPrice Then
            m_sSQL &= "SUM(operations.Qtty * (operations.PriceOut + operations.VatOut)) AS [SaleTotal], "
            m_ColumnCounter += 1
        End If
        ' DocType is always the last column and carries no trailing comma. ExpColumns reads it to
        ' build the Type column.
        m_sSQL &= "documents.DocumentType AS DocType"
        m_ColumnCounter += 1

        ' The trim only fires when a comma sits in the final two characters, so a column list
        ' ending in "name, " loses its separator.
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' The tables are comma-listed and joined in GenerateWhereStatement. Operations whose
        ' partner, object, user, operation type or document payment type has no matching row are
        ' therefore dropped.
        m_fSQL = " FROM operations, documents, goods, partners, objects, users, operationtype, paymenttypes"
    End Sub

    ''' <summary>
    ''' Every condition is appended followed by " AND ". The trailing one is removed at the end, so
    ''' each block can be added or skipped on its own.
    ''' </summary>
    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = " WHERE "

        ' An operation matches its document either on an equal OperType or when the document's
        ' OperType is the operation's plus 100. For example, operation type 5 matches a document
        ' of type 5 or 105.
        m_wSQL &= "operations.Acct = documents.Acct AND (operations.OperType = documents.OperType OR operations.OperType+100 = documents.OperType) AND operations.GoodID = goods.ID AND operations.PartnerID = partners.ID AND operations.ObjectID = objects.ID AND operations.OperatorID = users.ID AND operations.OperType = operationtype.ID  AND documents.PaymentType = paymenttypes.ID AND "

        ' The comparison operator comes from the parameter's Sign. The From and To parameters each
        ' add their own bound, which together give a range.
        If Not pInvoiceNoFrom.Empty Then
            m_wSQL &= "CAST(documents.InvoiceNumber AS float) " & pInvoiceNoFrom.Sign & " '" & m_dbApplication.ParseInputParameter(pInvoiceNoFrom.ParameterText, False) & "' AND "
        End If

        If Not pInvoiceNoTo.Empty Then
            m_wSQL &= "CAST(documents.InvoiceNumber AS float) " & pInvoiceNoTo.Sign & " '" & m_dbApplication.ParseInputParameter(pInvoiceNoTo.ParameterText, False) & "' AND "
        End If

        If Not pDocNoFrom.Empty Then
            m_wSQL &= "CAST(documents.ExternalInvoiceNumber AS float) " & pDocNoFrom.Sign & " '" & m_dbApplication.ParseInputParameter(pDocNoFrom.ParameterText, False) & "' AND "
        End If

        If Not pDocNoTo.Empty Then
            m_wSQL &= "CAST(documents.ExternalInvoiceNumber AS float) " & pDocNoTo.Sign & " '" & m_dbApplication.ParseInputParameter(pDocNoTo.ParameterText, False) & "' AND "
        End If

        If Not pDateFrom.Empty Then
            m_wSQL &= "documents.InvoiceDate " & pDateFrom.Sign & " '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
        End If

        If Not pDateTo.Empty Then
            m_wSQL &= "documents.InvoiceDate " & pDateTo.Sign & " '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "
        End If

        If Not pGoodCode.Empty Then
            ' Text filters on goods are prefix matches: the entered text is followed by a %
            ' wildcard.
            m_wSQL &= "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If

        If Not pGoodName.Empty Then
            m_wSQL &= "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If

        If Not pGoodBarCode.Empty Then
            ' Barcode1 and Barcode2 are prefix matches, while Barcode3 has % on both sides and so
            ' matches the text anywhere in the value.
            m_wSQL &= "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If

        If Not pGoodCatalog.Empty Then
            m_wSQL &= "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If

        If Not pPartnerCompany.Empty Then
            m_wSQL &= "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
        End If

        If Not pPartnerBulstat.Empty Then
            ' Bulstat, TaxNo and object name get no % here, so they match exactly unless the
            ' entered text has its own wildcards.
            m_wSQL &= "partners.Bulstat LIKE '" & m_dbApplication.ParseInputParameter(pPartnerBulstat.ParameterText, False) & "' AND "
        End If

        If Not pPartnerBankVATCode.Empty Then
            m_wSQL &= "partners.TaxNo LIKE '" & m_dbApplication.ParseInputParameter(pPartnerBankVATCode.ParameterText, False) & "' AND "
        End If

        If Not pObjectName.Empty Then
            m_wSQL &= "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "' AND "
        End If

        If Not pUserName.Empty Then
            m_wSQL &= "users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "
        End If

        If Not pExtra.Empty Then
            m_wSQL &= "documents.Recipient LIKE '" & m_dbApplication.ParseInputParameter(pExtra.ParameterText, False) & "%' AND "
        End If

        If Not pExtra2.Empty Then
            ' The filter compares the document's PaymentType with the entered value, while the
            ' column shown is paymenttypes.Name.
            m_wSQL &= " documents.PaymentType = '" & m_dbApplication.ParseInputParameter(pExtra2.ParameterText, False) & "' AND "
        Else
            ' With no payment-type filter, the condition still restricts to non-negative payment
            ' types.
            m_wSQL &= " documents.PaymentType >= 0 AND "
        End If

        ' The operation type condition is appended last, with no trailing AND, and limits the rows
        ' to ReceivedDebitNote operations.
        m_wSQL &= "operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ReceivedDebitNote

        ' The trim removes a dangling " AND " by checking the last four characters.
        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors GenerateSelectStatement: every plain column selected there is grouped here.
    ''' InvoiceNumber is grouped uncast, which covers its CAST in the select list.
    ''' </summary>
    Protected Overrides Sub GenerateGroupByStatement()
        m_gSQL = " GROUP BY "

        If pInvoiceNoFrom.InSELECT Then
            m_gSQL &= "documents.InvoiceNumber, "
        End If

        If pDateFrom.InSELECT Then
            m_gSQL &= "documents.InvoiceDate, "
        End If

        If pDocNoFrom.InSELECT Then
            m_gSQL &= "documents.ExternalInvoiceNumber, "
        End If

        If GoodsInSelect() Then
            ' goods.Code covers both CodeSort and the Code column, so it is added whenever any
            ' goods column is shown.
            m_gSQL &= "goods.Code, "
        End If

        If pGoodName.InSELECT Then
            m_gSQL &= "goods.ID, goods.Name, "
        End If

        If pGoodBarCode.InSELECT Then
            m_gSQL &= "goods.Barcode1, goods.Barcode2, goods.Barcode3, "
        End If

        If pGoodCatalog.InSELECT Then
            m_gSQL &= "goods.Catalog1, goods.Catalog2, goods.Catalog3, "
        End If

        If pPartnerCompany.InSELECT Then
            m_gSQL &= "partners.ID, partners.Company, "
        End If

        If pPartnerBulstat.InSELECT Then
            m_gSQL &= "partners.Bulstat, "
        End If

        If pPartnerBankVATCode.InSELECT Then
            m_gSQL &= "partners.TaxNo, "
        End If

        If pObjectName.InSELECT Then
            m_gSQL &= "objects.ID, objects.Name, "
        End If

        If pUserName.InSELECT Then
            m_gSQL &= "users.Name, "
        End If

        If pExtra.InSELECT Then
            m_gSQL &= "documents.Recipient, "
        End If

        If pExtra2.InSELECT Then
            m_gSQL &= "paymenttypes.Name, "
        End If

        ' DocumentType is always grouped because it is always selected as DocType.
        m_gSQL &= "documents.DocumentType"

        If m_gSQL.Substring(m_gSQL.Length - 2).Contains(",") Then
            m_gSQL = m_gSQL.Substring(0, m_gSQL.Length - 2)
        End If

        ' The list always ends with DocumentType, so the empty-clause check only matters if that
        ' line changes.
        If m_gSQL = " GROUP BY " Then
            m_gSQL = ""
        End If
    End Sub

    ''' <summary>
    ''' No HAVING clause is produced for this report.
    ''' </summary>
    Protected Overrides Sub GenerateHavingStatement()
    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "

        ' Each pSortBy code adds a key only when its column is selected. Codes not listed, such as
        ' 3, fall through to the default ordering.
        Select Case CInt(pSortBy.Parameter)
            Case 0 ' Invoice No
                If pInvoiceNoFrom.InSELECT Then
                    ' The sort uses the ordinal of NoteNo. It is column 2 when CodeSort takes
                    ' column 1; otherwise it is column 1.
                    m_oSQL &= If(GoodsInSelect(), "2, ", "1, ")
                End If
            Case 1 ' Date
                If pDateFrom.InSELECT Then
                    m_oSQL &= "documents.InvoiceDate, "
                End If
            Case 2 ' Doc No
                If pDocNoFrom.InSELECT Then
                    m_oSQL &= "documents.ExternalInvoiceNumber, "
                End If
            Case 4 ' Good Name
                If pGoodName.InSELECT Then
                    m_oSQL &= "goods.Name, "
                End If
            Case 5 ' Partner
                If pPartnerCompany.InSELECT Then
                    m_oSQL &= "partners.Company, "
                End If
            Case 6 ' User
                If pUserName.InSELECT Then
                    m_oSQL &= "users.Name, "
                End If
        End Select

        ' Column 1 is always appended, as the only key or as a tie-breaker. It is CodeSort when
        ' goods are shown, otherwise the first selected column.
        m_oSQL &= "1"
    End Sub

    ''' <summary>
    ''' Adds a computed Type column to the result table, derived from DocType using a DataColumn
    ''' expression.
    ''' </summary>
    Protected Overrides Sub ExpColumns()
        Dim Type As DataColumn = New DataColumn("Type", GetType(String))

        Type.DefaultValue = " "

        ' DocType values 1, 101 and 104 map to localized debit note labels from the resource
        ' dictionary. Any other value yields an empty string.
        Type.Expression = "IIF(DocType = " & CByte(1) & ", '" & Telbebex.Resources.Dictionary.GetResource("strDebitNote") & "'," _
            & "IIF(DocType = " & CByte(101) & ", '" & Telbebex.Resources.Dictionary.GetResource("strDebitNoteTax") & "'," _
            & "IIF(DocType = " & CByte(104) & ", '" & Telbebex.Resources.Dictionary.GetResource("strDebitNoteNoTax") & "','')))"
        ' This is a one-element array holding only the Type column.
        m_arrExtraColumns = New DataColumn(0) {Type}
    End Sub


    ''' <summary>
    ''' This is true when any goods column is selected. It controls the CodeSort column, its
    ''' grouping, and the shift of NoteNo to ordinal 2.
    ''' </summary>
    Private Function GoodsInSelect() As Boolean
        If pGoodCode.InSELECT Or
            pGoodName.InSELECT Or
            pGoodBarCode.InSELECT Or
            pGoodCatalog.InSELECT Then
            Return True
        Else
            Return False
        End If
    End Function
End Class


''' <summary>
''' Builds the SQL for the deliveries-by-sum report, which sums delivery value and VAT for each
''' operation group. Goods come first in the FROM clause, left-joined to operations, objects, users
''' and partners.
''' </summary>
Public Class DocumentsBySumReport_DeliveriesBySum_DBL
    Inherits BaseClasses.BaseDBLayer

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Counts each appended column in m_ColumnCounter. GenerateOrderbyStatement later uses that
    ''' count for an ordinal sort key, so this method must run first.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        m_ColumnCounter = 0
        m_sSQL = "SELECT "

        Dim GoodIsVisible As Boolean

        If pGoodCode.InSELECT Then
            If Telbebex.CommonLibrary.Config.CodeSort Then
                m_sSQL &= "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
            Else
                m_sSQL &= "goods.Code AS CodeSort, "
            End If
            m_ColumnCounter += 1
        End If

        ' The account, date and operation type are always selected. GenerateGroupByStatement
        ' groups on them unconditionally.
        m_sSQL &= "operations.Acct, operations.Date AS [Date], "
        m_ColumnCounter += 2
        m_sSQL &= "operations.OperType AS [OperTypeInvisible], "
        m_ColumnCounter += 1

        If pGoodCode.InSELECT Then
            m_sSQL &= "goods.Code AS [Code], "
            m_ColumnCounter += 1
            GoodIsVisible = True
        End If

        If pGoodName.InSELECT Then
            m_sSQL &= "goods.Name AS [GoodName], "
            m_ColumnCounter += 1
            GoodIsVisible = True
        End If

        ' ItemID is added once when either the code or the name is shown, which keeps goods with
        ' equal codes or names apart.
        If GoodIsVisible Then
            m_sSQL &= "goods.ID AS [ItemID], "
            m_ColumnCounter += 1
        End If

        If pGoodBarCode.InSELECT Then
            m_sSQL &= " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3], "
            m_ColumnCounter += 3
        End If

        If pGoodCatalog.InSELECT Then
            m_sSQL &= " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3], "
            m_ColumnCounter += 3
        End If


        ' The location ID, partner ID and partner name are always selected and always grouped,
        ' whatever the parameters say.
        m_sSQL &= " objects.ID AS [LocationID],"
        m_ColumnCounter += 1
        If pObjectName.InSELECT Then
            m_sSQL &= "objects.Name AS [Object], "
            m_ColumnCounter += 1
        End If

        m_sSQL &= "partners.ID AS [PartnerID], "
        m_ColumnCounter += 1
        m_sSQL &= "partners.Company AS [Partner], "
        m_ColumnCounter += 1

        If pUserName.InSELECT Then
            m_sSQL &= "users.Name AS [UserName], "
            m_ColumnCounter += 1
        End If
        ' The final aggregates end with a space, not a comma, so the trim below leaves the
        ' statement unchanged.
        m_sSQL &= "SUM(operations.Qtty * operations.PriceIn) AS [DeliverySum], SUM(operations.Qtty * operations.VatIn) AS [VATIn] "
        m_ColumnCounter += 2

        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If


    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' Starts from goods with LEFT JOINs. Because the WHERE clause always tests
        ' operations.OperType, goods without a matching operation are filtered out anyway.
        m_fSQL = "FROM ((((goods LEFT JOIN operations ON goods.ID = operations.GoodID) LEFT JOIN objects ON objects.ID = operations.ObjectID) LEFT JOIN users ON operations.OperatorID = users.ID) LEFT JOIN partners ON operations.PartnerID = partners.ID) "
    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        ' Uses the same append-then-trim pattern as the debit note report, filtering on the
        ' operation date rather than a document date.
        m_wSQL = " WHERE "

        If Not pDateFrom.Empty Then
            m_wSQL &= "operations.Date " & pDateFrom.Sign & " '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
        End If

        If Not pDateTo.Empty Then
            m_wSQL &= "operations.Date " & pDateTo.Sign & " '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "
        End If

        If Not pGoodCode.Empty Then
            m_wSQL &= "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If

        If Not pGoodName.Empty Then
            m_wSQL &= "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If

        If Not pGoodBarCode.Empty Then
            m_wSQL &= "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If

        If Not pGoodCatalog.Empty Then
            m_wSQL &= "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If

        If Not pObjectName.Empty Then
            m_wSQL &= "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND "
        End If

        If Not pPartnerCompany.Empty Then
            m_wSQL &= "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
        End If

        If Not pUserName.Empty Then
            m_wSQL &= "users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "
        End If

        ' Only operations of type 1 or 42 are kept. This last condition carries no AND, so the
        ' trim below only matters if it changes.
        m_wSQL &= "(operations.OperType = " & (1).ToString() & " OR operations.OperType = " & (42).ToString() & ")"

        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        End If
    End Sub

    Protected Overrides Sub GenerateGroupByStatement()
        ' The fixed columns match the columns that GenerateSelectStatement always selects. The
        ' optional ones are appended with a leading comma, so no trailing separator needs
        ' trimming.
        m_gSQL = " GROUP BY operations.Acct, partners.ID, partners.Company, objects.ID, operations.Date, operations.OperType"

        Dim GoodIsVisible As Boolean

        If pGoodCode.InSELECT Then
            m_gSQL &= ", goods.Code"
            GoodIsVisible = True
        End If

        If pGoodName.InSELECT Then
            m_gSQL &= ", goods.Name"
            GoodIsVisible = True
        End If

        ' goods.ID is grouped under the same rule that selected it, either the code or the name
        ' being shown.
        If GoodIsVisible Then
            m_gSQL &= ", goods.ID"
        End If

        If pGoodBarCode.InSELECT Then
            m_gSQL &= ", goods.Barcode1, goods.Barcode2, goods.Barcode3"
        End If

        If pGoodCatalog.InSELECT Then
            m_gSQL &= ", goods.Catalog1, goods.Catalog2, goods.Catalog3"
        End If

        If pObjectName.InSELECT Then
            m_gSQL &= ", objects.Name"
        End If

        If pUserName.InSELECT Then
            m_gSQL &= ", users.Name"
        End If
    End Sub

    Protected Overrides Sub GenerateHavingStatement()
    End Sub

    ''' <summary>
    ''' Each pSortBy code adds one key when it applies, and operations.Acct always ends the list as
    ''' the final key.
    ''' </summary>
    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "

        Select Case CInt(pSortBy.Parameter)
            Case 1 ' Date
                m_oSQL &= "operations.Date, "
            Case 2 ' Good Code
                If pGoodCode.InSELECT Then
                    ' Ordinal 1 is CodeSort, which exists only when the good code is selected.
                    m_oSQL &= "1, "
                End If
            Case 3 ' Good Name
                If pGoodName.InSELECT Then
                    m_oSQL &= "goods.Name, "
                End If
            Case 4 ' Object
                If pObjectName.InSELECT Then
                    m_oSQL &= "objects.Name, "
                End If
            Case 5 ' Partner
                m_oSQL &= "partners.Company, "
            Case 6 ' User
                If pUserName.InSELECT Then
                    m_oSQL &= "users.Name, "
                End If
            Case 7 ' Doc Type
                ' This sorts by the ordinal m_ColumnCounter - 1, the next-to-last column counted
                ' in GenerateSelectStatement. It is only correct if that counter matches the
                ' columns actually emitted.
                m_oSQL &= m_ColumnCounter - 1 & ", "
        End Select

        m_oSQL &= "operations.Acct "
    End Sub
End Class

#End Region
