' Builds the SQL for a published-invoices report: sales operations joined to their invoice
' documents and grouped per invoice, partner and optional goods, location, user and payment
' columns, with net, VAT and gross totals. Each Generate override fills one clause field (m_sSQL,
' m_fSQL, m_wSQL, m_gSQL, m_oSQL) from the report parameters. A parameter's InSELECT flag decides
' whether its column is shown, and its non-empty text decides whether it filters. The GROUP BY
' mirrors the SELECT's non-aggregated columns under the same conditions, so the two must change
' together. ORDER BY ends on a column ordinal, and ExpColumns derives a Type column from the
' DocType alias.
Imports System.Globalization
Imports Telbebex.CommonLibrary
Imports Telbebex.Common
Imports Telbebex.DatabaseLayer
Imports Telbebex.Nomenclatures
Imports Telbebex.Resources
Imports Telbebex.Reports.BaseClasses

''' <summary>
''' Fills the clause fields inherited from BaseDBLayer; the p-prefixed parameter objects and Config
''' come from that base class.
''' </summary>
Public Class DocumentsReport_PublishedInvoices_DBL
    Inherits BaseDBLayer

    ''' <summary>
    ''' Appends one fragment per shown column, each ending in a comma except the last, fixed DocType
    ''' fragment, and keeps m_ColumnCounter equal to the number of columns emitted.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        ' Reset so that repeated generation does not keep counting from an earlier run; each
        ' fragment below adds exactly as many as it emits, for example 3 for the barcode group.
        m_ColumnCounter = 0
        m_sSQL = "SELECT"

        If pInvoiceNoFrom.InSELECT Then
            ' Casting to float makes invoice numbers compare and sort numerically, so "10" follows
            ' "9".
            m_sSQL &= " CAST(documents.InvoiceNumber AS float) AS [InvoiceAcct],"
            m_ColumnCounter += 1
        End If


        m_sSQL &= " documents.ExternalInvoiceNumber as ExternalInvoiceNumber, "
        m_ColumnCounter += 1


        If pDateFrom.InSELECT Then
            m_sSQL &= " documents.InvoiceDate,"
            m_ColumnCounter += 1
        End If

        ' CodeSort and ItemID are emitted when any goods column is shown, which is why
        ' GenerateGroupByStatement adds goods.Code and goods.ID under the same test.
        If GoodsInSelect() Then
            If Config.CodeSort Then
                ' Numeric codes sort by value and every non-numeric code sorts as 0, for example
                ' "0042" gives 42 and "A12" gives 0.
                m_sSQL &= " CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort,"
            Else
                m_sSQL &= " goods.Code AS CodeSort,"
            End If
            m_ColumnCounter += 1
            m_sSQL &= " goods.ID AS [ItemID],"
            m_ColumnCounter += 1
        End If

        m_sSQL &= " documents.TaxDate,"
        m_ColumnCounter += 1
        ' This fragment has no leading space and relies on the previous one ending in a comma.
        m_sSQL += "operations.OperType AS [OperTypeInvisible], "
        m_ColumnCounter += 1

        If pDocNoFrom.InSELECT Then
            m_sSQL &= " operations.Acct AS [Acct],"
            m_ColumnCounter += 1
        End If

        If pGoodCode.InSELECT Then
            m_sSQL &= " goods.Code AS [Code],"
            m_ColumnCounter += 1
        End If

        If pGoodName.InSELECT Then
            m_sSQL &= " goods.Name AS [GoodName],"
            m_ColumnCounter += 1
        End If

        If pGoodBarCode.InSELECT Then
            m_sSQL &= " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3],"
            m_ColumnCounter += 3
        End If

        If pGoodCatalog.InSELECT Then
            m_sSQL &= " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3],"
            m_ColumnCounter += 3
        End If

        ' The partner ID is always selected and grouped, so rows from different partners never
        ' merge even when the company name is hidden.
        m_sSQL &= " partners.ID AS [PartnerID],"
        m_ColumnCounter += 1
        If pPartnerCompany.InSELECT Then
            m_sSQL &= " partners.Company AS [Partner], "
            m_ColumnCounter += 1
        End If

        If pPartnerBulstat.InSELECT Then
            m_sSQL &= " partners.Bulstat, "
            m_ColumnCounter += 1
        End If

        If pPartnerBankVATCode.InSELECT Then
            m_sSQL &= " partners.TaxNo , "
            m_ColumnCounter += 1
        End If

        If pObjectName.InSELECT Then
            m_sSQL &= " objects.ID AS [LocationID],"
            m_ColumnCounter += 1
            m_sSQL &= " objects.Name AS [Object],"
            m_ColumnCounter += 1
        End If

        If pUserName.InSELECT Then
            m_sSQL &= " users.Name AS [UserName],"
            m_ColumnCounter += 1
        End If

        If pExtra2.InSELECT Then
            m_sSQL &= "paymenttypes.Name AS [PaymentType],"
            m_ColumnCounter += 1
        End If

        ' With VATPrice, PriceOut already includes VAT, so net is PriceOut minus VATOut. For
        ' example, Qtty 2, PriceOut 12 and VATOut 2 give 20 net, 4 VAT and 24 total. Without it,
        ' PriceOut is net, so PriceOut 10 and VATOut 2 give the same 20, 4 and 24.
        If Config.VATPrice Then
            m_sSQL += " SUM(operations.Qtty * (operations.PriceOut-operations.VATOut))  AS [SumWithoutVAT], SUM(operations.Qtty * operations.VATOut) AS [VAT1Only], SUM(operations.Qtty * operations.PriceOut) AS [InvoiceSum],"
        Else
            m_sSQL += " SUM(operations.Qtty * operations.PriceOut)  AS [SumWithoutVAT], SUM(operations.Qtty * operations.VATOut) AS [VAT1Only], SUM(operations.Qtty * (operations.PriceOut+operations.VATOut)) AS [InvoiceSum],"
        End If
        ' One count for each of the three SUM columns.
        m_ColumnCounter += 3

        If pExtra.InSELECT Then
            m_sSQL &= "documents.Recipient AS [Recipient], "
            m_ColumnCounter += 1
        End If

        m_sSQL &= "documents.Reason AS [Reason], "
        m_ColumnCounter += 1
        m_sSQL &= "documents.Description AS [Description], "
        m_ColumnCounter += 1
        m_sSQL &= "documents.Place AS [Place], "
        m_ColumnCounter += 1
        ' The alias DocType is read by the expression built in ExpColumns, so renaming it breaks
        ' the Type column.
        m_sSQL &= "documents.DocumentType AS DocType"
        m_ColumnCounter += 1

        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If

    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' An operation matches a document with the same Acct whose OperType is equal or 100
        ' higher, for example operation type 2 matches document type 2 or 102. The payment type is
        ' reached through the document, not the operation.
        m_fSQL = " FROM ((((((operations " & _
                   " LEFT JOIN documents ON (operations.Acct = documents.Acct AND  (operations.OperType = documents.OperType OR operations.OperType+100 = documents.OperType))) " & _
                                            "LEFT JOIN goods ON operations.GoodID=goods.ID) " & _
                  " LEFT JOIN partners ON operations.PartnerID=partners.ID) " & _
                 " LEFT JOIN objects ON operations.ObjectID = objects.ID) " & _
                " LEFT JOIN users ON operations.OperatorID=users.ID) " & _
               " LEFT JOIN operationtype ON operations.OperType = operationtype.ID)" & _
               " LEFT JOIN paymenttypes ON documents.PaymentType = paymenttypes.ID"
    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = " WHERE "

        ' Every filter appends its condition followed by " AND "; the fixed conditions at the end
        ' close the chain.
        If Not pInvoiceNoFrom.Empty Then
            ' Sign holds the comparison operator chosen for the parameter; numeric text goes
            ' through NumericParameter rather than being quoted.
            m_wSQL &= "CAST(documents.InvoiceNumber AS float) " & pInvoiceNoFrom.Sign & " " & NumericParameter(pInvoiceNoFrom.ParameterText) & " AND "
        End If

        If Not pInvoiceNoTo.Empty Then
            m_wSQL &= "CAST(documents.InvoiceNumber AS float) " & pInvoiceNoTo.Sign & " " & NumericParameter(pInvoiceNoTo.ParameterText) & " AND "
        End If

        If Not pDocNoFrom.Empty Then
            m_wSQL &= "operations.Acct " & pDocNoFrom.Sign & " " & NumericParameter(pDocNoFrom.ParameterText) & " AND "
        End If

        If Not pDocNoTo.Empty Then
            m_wSQL &= "operations.Acct " & pDocNoTo.Sign & " " & NumericParameter(pDocNoTo.ParameterText) & " AND "
        End If

        If Not pDateFrom.Empty Then
            ' Dates and other text values pass through ParseInputParameter and are wrapped in
            ' single quotes.
            m_wSQL &= "documents.InvoiceDate " & pDateFrom.Sign & " '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
        End If

        If Not pDateTo.Empty Then
            m_wSQL &= "documents.InvoiceDate " & pDateTo.Sign & " '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "
        End If

        If Not pGoodCode.Empty Then
            ' The trailing % makes this a prefix match, so "AB" matches "AB12".
            m_wSQL &= "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If

        If Not pGoodName.Empty Then
            m_wSQL &= "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If

        If Not pGoodBarCode.Empty Then
            ' Barcode1 and Barcode2 are prefix matches, while Barcode3 has % on both sides and
            ' matches the text anywhere.
            m_wSQL &= "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If

        If Not pGoodCatalog.Empty Then
            m_wSQL &= "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If

        If Not pPartnerCompany.Empty Then
            m_wSQL &= "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
        End If

        If Not pPartnerBulstat.Empty Then
            ' Without a wildcard, the Bulstat, TaxNo and object-name filters match the whole value
            ' unless the user types % themselves.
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
            m_wSQL &= " documents.PaymentType = " & NumericParameter(pExtra2.ParameterText) & " AND "
        Else
            ' Even without a payment filter, this condition drops rows with no joined document,
            ' because a NULL PaymentType fails the comparison.
            m_wSQL &= " documents.PaymentType >= 0 AND "
        End If

        ' Only operation types 2 and 16 are reported, and only operations with a non-zero partner.
        m_wSQL &= "(operations.OperType = " & CStr(2) & " OR operations.OperType = " & CStr(16) & ") AND "

        m_wSQL &= "operations.PartnerID <> 0"

        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        End If
    End Sub

    ''' <summary>
    ''' Lists each non-aggregated SELECT column under the same conditions used in
    ''' GenerateSelectStatement. A column shown there but missing here makes the query fail.
    ''' </summary>
    Protected Overrides Sub GenerateGroupByStatement()
        m_gSQL = " GROUP BY "

        If pInvoiceNoFrom.InSELECT Then
            ' Grouping the raw InvoiceNumber covers the CAST expression in the SELECT, since the
            ' cast is computed from it.
            m_gSQL &= "documents.InvoiceNumber, "
        End If

        If pDateFrom.InSELECT Then
            m_gSQL &= "documents.InvoiceDate, "
        End If

        ' These match the always-selected OperTypeInvisible and TaxDate columns.
        m_gSQL &= "operations.OperType, documents.TaxDate, "

        If pDocNoFrom.InSELECT Then
            m_gSQL &= "operations.Acct, "
        End If

        ' goods.Code is grouped whenever CodeSort is selected, since CodeSort is computed from it,
        ' even if the Code column itself is hidden.
        If GoodsInSelect() Then
            m_gSQL &= "goods.Code, "
        End If

        If pGoodName.InSELECT Then
            m_gSQL &= "goods.Name, "
        End If

        If GoodsInSelect() Then
            m_gSQL &= "goods.ID, "
        End If

        If pGoodBarCode.InSELECT Then
            m_gSQL &= "goods.Barcode1, goods.Barcode2, goods.Barcode3, "
        End If

        If pGoodCatalog.InSELECT Then
            m_gSQL &= "goods.Catalog1, goods.Catalog2, goods.Catalog3, "
        End If

        m_gSQL &= "partners.ID, "
        If pPartnerCompany.InSELECT Then
            m_gSQL &= "partners.Company, "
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

        ' Reason, Description, Place, DocumentType and ExternalInvoiceNumber are always selected,
        ' so they are always grouped.
        m_gSQL &= "documents.Reason, documents.Description, documents.Place, "

        If pExtra2.InSELECT Then
            m_gSQL &= "paymenttypes.Name, "
        End If

        m_gSQL &= "documents.DocumentType, "
        m_gSQL &= "documents.ExternalInvoiceNumber"

        If m_gSQL.Substring(m_gSQL.Length - 2).Contains(",") Then
            m_gSQL = m_gSQL.Substring(0, m_gSQL.Length - 2)
        End If

        'Void of content GROUP BY
        If m_gSQL = " GROUP BY " Then m_gSQL = ""
    End Sub

    Protected Overrides Sub GenerateHavingStatement()
        'Not applicable for this report
    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        ' The chosen sort key comes first when its column is shown, and column ordinal 3 always
        ' follows as a secondary key.
        m_oSQL = " ORDER BY "

        ' Values outside the listed cases, including 3, add no key, so the result is ordered by
        ' column 3 only. For example, 0 with the invoice number shown gives " ORDER BY 1, 3".
        Select Case CInt(pSortBy.Parameter)
            Case 0
                ' Ordinal 1 is InvoiceAcct only when the invoice number is selected, hence the
                ' guard.
                If pInvoiceNoFrom.InSELECT Then
                    m_oSQL &= "1, "
                End If
            Case 1
                If pDateFrom.InSELECT Then
                    ' Sorts by InvoiceDate by name, since column 3 is InvoiceDate only when the
                    ' invoice number is shown.
                    m_oSQL &= "documents.InvoiceDate, "
                End If
            Case 2
                If pDocNoFrom.InSELECT Then
                    m_oSQL &= "operations.Acct, "
                End If
            Case 4
                If pGoodName.InSELECT Then
                    m_oSQL &= "goods.Name, "
                End If
            Case 5
                If pPartnerCompany.InSELECT Then
                    m_oSQL &= "partners.Company, "
                End If
            Case 6
                If pUserName.InSELECT Then
                    m_oSQL &= "users.Name, "
                End If
        End Select

        ' What column 3 holds depends on which optional columns came before it in the SELECT.
        m_oSQL &= "3"
    End Sub

    ''' <summary>
    ''' Adds a client-side computed column that the query does not return.
    ''' </summary>
    Protected Overrides Sub ExpColumns()
        Dim arrExpColumns(0) As DataColumn

        Dim oDocumentType As New DataColumn("Type", GetType(String))
        oDocumentType.DefaultValue = " "
        ' Maps DocType 0, 100 and 103 to localized invoice names and any other value to an empty
        ' string. The resource texts are embedded inside single quotes in the expression.
        oDocumentType.Expression = "IIF(DocType = " & _
            CByte(0) & ", '" & _
            Dictionary.GetResource("strInvoice") & "',IIF(DocType = " & _
            CByte(100) & ", '" & _
            Dictionary.GetResource("strInvoiceTax") & "',IIF(DocType = " & _
            CByte(103) & ", '" & _
            Dictionary.GetResource("strInvoiceNoTax") & "','')))"
        arrExpColumns(0) = oDocumentType


        m_arrExtraColumns = arrExpColumns
    End Sub


#Region "Private Methods"

    ''' <summary>
    ''' Parses the text with the invariant culture and writes it back in round-trip form, so only a
    ''' number reaches the SQL. For example, "1e3" becomes "1000" and "12.50" becomes "12.5"; text
    ''' that is not a number throws FormatException.
    ''' </summary>
    Private Function NumericParameter(ByVal text As String) As String
        Return Double.Parse(text, NumberStyles.Float, CultureInfo.InvariantCulture).ToString("R", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' True when any of the four goods columns is shown. It gates the CodeSort and ItemID columns
    ''' and their GROUP BY entries.
    ''' </summary>
    Private Function GoodsInSelect() As Boolean
        If pGoodCode.InSELECT Or pGoodName.InSELECT Or pGoodBarCode.InSELECT Or pGoodCatalog.InSELECT Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

End Class
