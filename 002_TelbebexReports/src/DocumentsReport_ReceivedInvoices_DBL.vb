' Builds the SQL for a received-invoices report, summing quantity times purchase price and VAT
' over operations of type 1 or 42, joined to their documents, goods, partners, locations and
' users. Each Generate method fills one inherited clause field (m_sSQL, m_fSQL, m_wSQL, m_gSQL,
' m_oSQL). The same InSELECT flags decide both the SELECT list and the GROUP BY list, so the two
' must change together for the aggregate query to stay valid. Filter values are spliced into the
' text, with numbers checked through NumberParameter first. ExpColumns adds a computed Type column
' that reads the DocType alias the SELECT emits.
Imports System.Globalization
Imports Telbebex.Reports.BaseClasses

Public Class DocumentsReport_ReceivedInvoices_DBL
    Inherits BaseDBLayer

    Protected Overrides Sub GenerateSelectStatement()
        ' m_ColumnCounter tracks how many columns the SELECT produces; each branch adds exactly as
        ' many as it appends, for example three for the barcode block.
        m_ColumnCounter = 0

        m_sSQL = "SELECT "

        ' When any goods column is shown, CodeSort and ItemID come first, and
        ' GenerateGroupByStatement adds goods.Code and goods.ID under the same condition.
        If GoodsInSelect() Then
            ' With CodeSort on, numeric codes sort as numbers, so 9 comes before 10, and every
            ' non-numeric code becomes 0 and sorts with the others at 0. Otherwise the code sorts
            ' as text, where "10" comes before "9".
            If Config.CodeSort Then
                m_sSQL += "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
            Else
                m_sSQL += "goods.Code AS CodeSort, "
            End If

            m_ColumnCounter += 1

            m_sSQL = m_sSQL + " goods.ID AS [ItemID],"
            m_ColumnCounter += 1
        End If

        If pInvoiceNoFrom.InSELECT Then
            ' The float cast makes invoice numbers compare and sort numerically, matching the
            ' WHERE and ORDER BY clauses. GROUP BY uses the raw column, which is all the cast
            ' expression depends on.
            m_sSQL += "CAST(documents.InvoiceNumber AS float) AS [InvoiceAcct], "
            m_ColumnCounter += 1
        End If
        m_sSQL += "documents.ExternalInvoiceNumber as ExternalInvoiceNumber, "
        m_ColumnCounter += 1

        If pDateFrom.InSELECT Then
            m_sSQL += "documents.InvoiceDate, "
            m_ColumnCounter += 1
        End If
        If pDocNoFrom.InSELECT Then
            m_sSQL += "operations.Acct AS [Acct], "
            m_ColumnCounter += 1
        End If
        If pGoodCode.InSELECT Then
            m_sSQL += "goods.Code AS [Code], "
            m_ColumnCounter += 1
        End If
        If pGoodName.InSELECT Then
            m_sSQL += "goods.Name AS [GoodName], "
            m_ColumnCounter += 1
        End If
        If pGoodBarCode.InSELECT Then
            m_sSQL += " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3], "
            m_ColumnCounter += 3
        End If
        If pGoodCatalog.InSELECT Then
            m_sSQL += " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3], "
            m_ColumnCounter += 3
        End If
        ' PartnerID is always selected and always grouped, so sums are split per partner even when
        ' no partner column is shown.
        m_sSQL = m_sSQL + " partners.ID AS [PartnerID],"
        m_ColumnCounter += 1
        If pPartnerCompany.InSELECT Then
            m_sSQL += "partners.Company AS [Partner], "
            m_ColumnCounter += 1
        End If
        If pPartnerBulstat.InSELECT Then
            m_sSQL += "partners.Bulstat, "
            m_ColumnCounter += 1
        End If
        If pPartnerBankVATCode.InSELECT Then
            m_sSQL += "partners.TaxNo, "
            m_ColumnCounter += 1
        End If
        If pObjectName.InSELECT Then
            m_sSQL = m_sSQL + " objects.ID AS [LocationID],"
            m_ColumnCounter += 1
            m_sSQL = m_sSQL + " objects.Name AS [Object],"
            m_ColumnCounter += 1
        End If

        If pUserName.InSELECT Then
            m_sSQL += "users.Name AS [UserName], "
            m_ColumnCounter += 1
        End If
        If pExtra.InSELECT Then
            m_sSQL += "documents.Recipient AS [Recipient], "
            m_ColumnCounter += 1
        End If
        If pExtra2.InSELECT Then
            ' Payment type codes 1, 2 and 3 become localized labels inside the SQL; any other code
            ' yields NULL.
            m_sSQL += "( CASE documents.PaymentType WHEN 1 THEN '" + Telbebex.Resources.Dictionary.GetResource("strPaidCash") + "' WHEN 2 THEN '" + Telbebex.Resources.Dictionary.GetResource("strBankAcct") + "' WHEN 3 THEN '" + Telbebex.Resources.Dictionary.GetResource("strPaidPOS") + "' END) AS [PaymentType], "
            m_ColumnCounter += 1
        End If

        ' With VATPrice set, PriceIn already includes VAT, so the net is PriceIn minus VATIn;
        ' otherwise PriceIn is net and the gross adds VATIn. For example, Qtty 2 and VATIn 2, with
        ' PriceIn 12 under VATPrice or 10 without it, give SumWithoutVAT 20, InvoiceSum 24 and
        ' VAT1 4 either way.
        If Config.VATPrice Then

            m_sSQL += "SUM(operations.Qtty * (operations.PriceIn - operations.VATIn))  AS [SumWithoutVAT], SUM(operations.Qtty * operations.PriceIn) AS [InvoiceSum], SUM(operations.Qtty * operations.VATIn) AS [VAT1], "
        Else
            m_sSQL += "SUM(operations.Qtty * operations.PriceIn)  AS [SumWithoutVAT], SUM(operations.Qtty * (operations.PriceIn + operations.VATIn)) AS [InvoiceSum], SUM(operations.Qtty * operations.VATIn) AS [VAT1], "
        End If
        m_ColumnCounter += 3

        ' DocType is emitted last with no trailing comma, and ExpColumns reads it under this alias
        ' to build the Type column.
        m_sSQL += "documents.DocumentType AS DocType"
        m_ColumnCounter += 1

        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' Every join is a LEFT JOIN from operations, so an operation with no matching row keeps
        ' NULLs for that table's columns. The documents join needs both Acct and OperType to
        ' match.
        m_fSQL = " FROM (((((operations " & _
                            " LEFT JOIN documents ON (operations.Acct = documents.Acct AND operations.OperType = documents.OperType)" & _
                            ") LEFT JOIN goods ON operations.GoodID=goods.ID" & _
                            ")  LEFT JOIN partners ON operations.PartnerID=partners.ID" & _
                            ")  LEFT JOIN objects ON operations.ObjectID = objects.ID" & _
                            ")  LEFT JOIN users ON operations.OperatorID=users.ID" & _
                            ")  LEFT JOIN operationtype ON operations.OperType = operationtype.ID "

    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        ' Each filter ends with " AND ", and the OperType clause appended last always closes the
        ' chain, so the WHERE clause is never empty.
        m_wSQL = " WHERE "
        If Not pInvoiceNoFrom.Empty Then
            ' The comparison operator comes from the parameter's Sign, so the From and To fields
            ' each carry their own. The number text is checked before it is spliced in.
            m_wSQL += "CAST(documents.InvoiceNumber AS float) " & pInvoiceNoFrom.Sign & " " & NumberParameter(pInvoiceNoFrom.ParameterText) & " AND "
        End If
        If Not pInvoiceNoTo.Empty Then
            m_wSQL += "CAST(documents.InvoiceNumber AS float) " & pInvoiceNoTo.Sign & " " & NumberParameter(pInvoiceNoTo.ParameterText) & " AND "
        End If
        If Not pDocNoFrom.Empty Then
            m_wSQL += "operations.Acct " & pDocNoFrom.Sign & " " & NumberParameter(pDocNoFrom.ParameterText) & " AND "
        End If
        If Not pDocNoTo.Empty Then
            m_wSQL += "operations.Acct " & pDocNoTo.Sign & " " & NumberParameter(pDocNoTo.ParameterText) & " AND "
        End If
        If Not pDateFrom.Empty Then
            ' Dates go through ParseInputParameter and are then quoted as SQL literals.
            m_wSQL += "documents.InvoiceDate " & pDateFrom.Sign & " '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
        End If
        If Not pDateTo.Empty Then
            m_wSQL += "documents.InvoiceDate " & pDateTo.Sign & " '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "
        End If
        If Not pGoodCode.Empty Then
            ' Text filters are prefix matches because the input is followed by %, so "AB" finds
            ' "AB12".
            m_wSQL += "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If
        If Not pGoodName.Empty Then
            m_wSQL += "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If
        If Not pGoodBarCode.Empty Then
            ' Barcode1 and Barcode2 match by prefix, while Barcode3 has % on both sides and
            ' matches the text anywhere in the value.
            m_wSQL += "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If
        If Not pGoodCatalog.Empty Then
            m_wSQL += "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If

        If Not pPartnerCompany.Empty Then
            m_wSQL += "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
        End If
        If Not pPartnerBulstat.Empty Then
            ' Bulstat, TaxNo and the location name get no added %, so they match the whole value
            ' unless the input itself carries wildcards.
            m_wSQL += "partners.Bulstat LIKE '" & m_dbApplication.ParseInputParameter(pPartnerBulstat.ParameterText, False) & "' AND "
        End If
        If Not pPartnerBankVATCode.Empty Then
            m_wSQL += "partners.TaxNo LIKE '" & m_dbApplication.ParseInputParameter(pPartnerBankVATCode.ParameterText, False) & "' AND "
        End If
        If Not pObjectName.Empty Then
            m_wSQL += "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "' AND "
        End If
        If Not pUserName.Empty Then
            m_wSQL += "users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "
        End If
        If Not pExtra.Empty Then
            m_wSQL += "documents.Recipient LIKE '" & m_dbApplication.ParseInputParameter(pExtra.ParameterText, False) & "%' AND "
        End If
        ' Without a payment type filter, PaymentType >= 0 is still required. In SQL this also
        ' drops rows whose PaymentType is NULL, such as operations with no matching document.
        If Not pExtra2.Empty Then
            m_wSQL += " documents.PaymentType = " & NumberParameter(pExtra2.ParameterText) & " AND "
        Else
            m_wSQL += " documents.PaymentType >= 0 AND "
        End If


        ' Only operations of type 1 or 42 enter the report.
        m_wSQL += " (operations.OperType = 1 OR operations.OperType = 42)"

        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        End If
    End Sub

    Protected Overrides Sub GenerateGroupByStatement()
        ' The list mirrors every non-aggregated SELECT column under the same flags. The three SUMs
        ' are therefore taken per distinct combination of the shown columns plus partner ID,
        ' document type and external invoice number.
        m_gSQL = " GROUP BY "

        If pInvoiceNoFrom.InSELECT Then
            m_gSQL += "documents.InvoiceNumber, "
        End If
        If pDateFrom.InSELECT Then
            m_gSQL += "documents.InvoiceDate, "
        End If
        If pDocNoFrom.InSELECT Then
            m_gSQL += "operations.Acct, "
        End If
        If GoodsInSelect() Then
            m_gSQL += "goods.Code, "
        End If
        If pGoodName.InSELECT Then
            m_gSQL += "goods.Name, "
        End If
        If GoodsInSelect() Then
            m_gSQL += "goods.ID, "
        End If
        If pGoodBarCode.InSELECT Then
            m_gSQL += "goods.Barcode1, goods.Barcode2, goods.Barcode3, "
        End If
        If pGoodCatalog.InSELECT Then
            m_gSQL += "goods.Catalog1, goods.Catalog2, goods.Catalog3, "
        End If

        m_gSQL += "partners.ID, "

        If pPartnerCompany.InSELECT Then
            m_gSQL += "partners.Company, "
        End If
        If pPartnerBulstat.InSELECT Then
            m_gSQL += "partners.Bulstat, "
        End If
        If pPartnerBankVATCode.InSELECT Then
            m_gSQL += "partners.TaxNo, "
        End If
        If pObjectName.InSELECT Then
            ' Both objects columns are grouped because the SELECT emits both LocationID and
            ' Object.
            m_gSQL += "objects.ID, objects.Name, "
        End If
        If pUserName.InSELECT Then
            m_gSQL += "users.Name, "
        End If
        If pExtra.InSELECT Then
            m_gSQL += "documents.Recipient, "
        End If
        If pExtra2.InSELECT Then
            m_gSQL += "documents.PaymentType, "
        End If
        m_gSQL += "documents.DocumentType, "
        m_gSQL += "documents.ExternalInvoiceNumber"
        If m_gSQL.Substring(m_gSQL.Length - 2).Contains(",") Then
            m_gSQL = m_gSQL.Substring(0, m_gSQL.Length - 2)
        End If

        If m_gSQL = " GROUP BY " Then m_gSQL = ""
    End Sub

    Protected Overrides Sub GenerateHavingStatement()

    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "
        ' pSortBy adds at most one leading key, and only if its column is shown. Codes with no
        ' case, such as 3, add nothing.
        Select Case CInt(pSortBy.Parameter)

            Case 0
                If pInvoiceNoFrom.InSELECT Then m_oSQL += "CAST(documents.InvoiceNumber AS float), "

            Case 1
                If pDateFrom.InSELECT Then m_oSQL += "documents.InvoiceDate, "

            Case 2
                If pDocNoFrom.InSELECT Then m_oSQL += "operations.Acct, "

            Case 4
                If pGoodName.InSELECT Then m_oSQL += "goods.Name, "

            Case 5
                If pPartnerCompany.InSELECT Then m_oSQL += "partners.Company, "

            Case 6
                If pUserName.InSELECT Then m_oSQL += "users.Name, "

        End Select
        ' The trailing 1 closes the comma a case may leave and sorts by the first SELECT column,
        ' which is CodeSort when goods columns are shown. For example, sort code 1 with dates
        ' shown gives " ORDER BY documents.InvoiceDate, 1".
        m_oSQL += "1"

    End Sub

    Protected Overrides Sub ExpColumns()

        ' Type is computed in the DataTable from DocType through nested IIFs. Codes 0, 1 and 2 map
        ' to the invoice, debit note and credit note texts, 100 to 102 to their "Tax" resources,
        ' and 103 to 105 to their "NoTax" resources; any other code gives a single space. For
        ' example, 101 gives the strDebitNoteTax text.
        Dim typeColumn As New System.Data.DataColumn("Type", GetType(System.String))
        typeColumn.DefaultValue = " "
        typeColumn.Expression = "IIF(DocType = 0, '" & Telbebex.Resources.Dictionary.GetResource("strInvoice") & "',IIF(DocType = 100, '" & Telbebex.Resources.Dictionary.GetResource("strInvoiceTax") & "',IIF(DocType = 103, '" & Telbebex.Resources.Dictionary.GetResource("strInvoiceNoTax") & "',IIF(DocType = 1, '" & Telbebex.Resources.Dictionary.GetResource("strDebitNote") & "',IIF(DocType = 101, '" & Telbebex.Resources.Dictionary.GetResource("strDebitNoteTax") & "',IIF(DocType = 104, '" & Telbebex.Resources.Dictionary.GetResource("strDebitNoteNoTax") & "',IIF(DocType = 2, '" & Telbebex.Resources.Dictionary.GetResource("strCreditNote") & "',IIF(DocType = 102, '" & Telbebex.Resources.Dictionary.GetResource("strCreditNoteTax") & "',IIF(DocType = 105, '" & Telbebex.Resources.Dictionary.GetResource("strCreditNoteNoTax") & "',' ')))))))))"

        Dim arrExtraColumns(0) As DataColumn
        arrExtraColumns(0) = typeColumn

        ' The one-element array is stored in the inherited m_arrExtraColumns field.
        m_arrExtraColumns = arrExtraColumns
    End Sub

    ''' <summary>
    ''' Accepts text that parses as a Decimal in the invariant culture with Float style, which
    ''' allows a sign, a decimal point, an exponent and surrounding spaces. It returns the text
    ''' unchanged. Anything else, such as "12,5", throws FormatException before the text reaches the
    ''' SQL.
    ''' </summary>
    Private Shared Function NumberParameter(ByVal value As String) As String
        Dim number As Decimal
        If Not Decimal.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, number) Then
            Throw New FormatException()
        End If
        Return value
    End Function

    ''' <summary>
    ''' True when any of the four goods columns is shown; both SELECT and GROUP BY test it so that
    ''' CodeSort and ItemID stay grouped.
    ''' </summary>
    Private Function GoodsInSelect() As Boolean
        If pGoodCode.InSELECT Or pGoodName.InSELECT Or pGoodBarCode.InSELECT Or pGoodCatalog.InSELECT Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
