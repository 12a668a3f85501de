''' <summary>
''' Builds the SQL for a credit-note report by overriding the base layer's statement generators,
''' each of which writes its own clause into a separate field (m_sSQL, m_fSQL, m_wSQL, m_gSQL,
''' m_oSQL). Each filter parameter's InSELECT flag decides which columns are shown, and its Empty
''' flag decides whether a WHERE condition is added. SELECT, GROUP BY and ORDER BY must therefore
''' stay in step: every non-aggregated column selected needs a matching GROUP BY entry, and ORDER BY
''' partly refers to SELECT ordinals. Quantity-times-price amounts are summed per group, and
''' ExpColumns adds a computed Type column that labels each row from DocType.
''' </summary>
Public Class DocumentsReport_CreditNotes_DBL : Inherits BaseClasses.BaseDBLayer

#Region "Override"

    Protected Overrides Sub GenerateSelectStatement()
        ' m_ColumnCounter is reset here, and each branch below adds the number of columns it
        ' emits, so any new column needs a matching increment.
        m_ColumnCounter = 0
        m_sSQL = "SELECT "

        ' CodeSort is written first whenever any goods column is shown, which makes it ordinal 1
        ' for the ORDER BY fallback.
        If GoodsInSelect() Then
            If Config.CodeSort Then
                ' Numeric codes sort by value and all other codes sort as 0. For example, "0123"
                ' becomes 123.0, while "A12" becomes 0.
                m_sSQL += "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
            Else
                m_sSQL += "goods.Code AS CodeSort, "
            End If

            m_ColumnCounter += 1
        End If
        If pInvoiceNoFrom.InSELECT Then
            m_sSQL += "CAST(documents.InvoiceNumber AS float) AS [NoteNo], "
            m_ColumnCounter += 1
        End If
        If pDateFrom.InSELECT Then
            m_sSQL += "documents.InvoiceDate, "
            m_ColumnCounter += 1
        End If
        If pDocNoFrom.InSELECT Then
            ' A single-space external number is shown as '0', and a NULL one becomes 0 through
            ' ISNULL.
            m_sSQL += "CASE documents.ExternalInvoiceNumber WHEN ' ' THEN '0' ELSE ISNULL(documents.ExternalInvoiceNumber, 0) END AS [InvoiceAcct], "
            m_ColumnCounter += 1
        End If

        If pGoodCode.InSELECT Then
            m_sSQL += "goods.Code AS [Code], "
            m_ColumnCounter += 1
        End If
        ' The ID is selected beside the name so that two goods with the same name stay in separate
        ' rows after grouping.
        If pGoodName.InSELECT Then
            m_sSQL += "goods.ID AS [ItemID], "
            m_ColumnCounter += 1
            m_sSQL += "goods.Name AS [GoodName], "
            m_ColumnCounter += 1
        End If
        If pGoodBarCode.InSELECT Then
            m_sSQL += " goods.Barcode1 AS [Barcode1], " & _
                      "goods.Barcode2 AS [Barcode2], " & _
                      "goods.Barcode3 AS [Barcode3]" & _
            ", "
            m_ColumnCounter += 3
        End If
        If pGoodCatalog.InSELECT Then
            m_sSQL += " goods.Catalog1 AS [Catalog1], " & _
                      "goods.Catalog2 AS [Catalog2], " & _
                      "goods.Catalog3 AS [Catalog3]" & _
            ", "
            m_ColumnCounter += 3
        End If

        ' PartnerID is selected and grouped together with Company, so partners that share a
        ' company name are not merged.
        If pPartnerCompany.InSELECT Then
            m_sSQL += "partners.ID AS [PartnerID], "
            m_ColumnCounter += 1
            m_sSQL += "partners.Company AS [Partner], "
            m_ColumnCounter += 1
        End If
        If pPartnerBulstat.InSELECT Then
            m_sSQL += " partners.Bulstat, "
            m_ColumnCounter += 1
        End If
        If pPartnerBankVATCode.InSELECT Then
            m_sSQL += " partners.TaxNo , "
            m_ColumnCounter += 1
        End If


        If pObjectName.InSELECT Then
            m_sSQL += " objects.ID AS [LocationID],"
            m_ColumnCounter += 1
            m_sSQL += " objects.Name AS [Object],"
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
            m_sSQL += "paymenttypes.Name AS [PaymentType],"
            m_ColumnCounter += 1
        End If


        ' The sums are taken per group. For example, a row with Qtty 3 and PriceIn 2.5 adds 7.5 to
        ' DeliverySum.
        m_sSQL += "SUM(operations.Qtty * operations.PriceIn) AS [DeliverySum], " &
                  "SUM(operations.Qtty * operations.VATIn) AS [VATIn1], "
        m_ColumnCounter += 2
        ' The VAT-inclusive total column is emitted only when Config.VATPrice is false. When it is
        ' true, the SELECT has one column fewer here and one fewer after SaleSum.
        If Not Config.VATPrice Then
            m_sSQL += "SUM(operations.Qtty * (operations.PriceIn + operations.VatIn)) AS [DeliveryTotal],"
            m_ColumnCounter += 1
        End If
        m_sSQL += "SUM(operations.Qtty * operations.PriceOut) AS [SaleSum], " &
                  "SUM(operations.Qtty * operations.VATOut) AS [VATOut1], "
        m_ColumnCounter += 2
        If Not Config.VATPrice Then
            m_sSQL += "SUM(operations.Qtty * (operations.PriceOut + operations.VatOut)) AS [SaleTotal], "
            m_ColumnCounter += 1
        End If

        m_sSQL += "documents.Reason AS [Reason], "
        m_ColumnCounter += 1
        m_sSQL += "documents.Description AS [Description], "
        m_ColumnCounter += 1
        m_sSQL += "documents.Place AS [Place], "
        m_ColumnCounter += 1
        ' operations.Acct is selected and also grouped, so every distinct Acct value gets its own
        ' row.
        m_sSQL += "operations.Acct AS [OperationNotice], "
        m_ColumnCounter += 1

        m_sSQL += "documents.DocumentType as DocType"

        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' The tables are listed comma-separated, and all joining is done by equality conditions in
        ' GenerateWhereStatement. Rows that have no match in any of these tables are dropped.
        m_fSQL = " FROM " &
                 "operations, " &
                 "documents, " &
                 "goods, " &
                 "partners, " &
                 "objects, " &
                 "users, " &
                 "operationtype, " &
                 "paymenttypes"
    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = " WHERE "
        ' The OperType test also lets a document whose OperType equals the operation's type plus
        ' 100 join with that operation.
        m_wSQL += "operations.Acct = documents.Acct AND " &
                  "(operations.OperType = documents.OperType OR operations.OperType+100 = documents.OperType) AND " &
                  "operations.GoodID = goods.ID AND " &
                  "operations.PartnerID = partners.ID AND " &
                  "operations.ObjectID = objects.ID AND " &
                  "operations.OperatorID = users.ID AND " &
                  "operations.OperType = operationtype.ID AND " &
                  "documents.PaymentType = paymenttypes.ID AND "
        ' Sign supplies the comparison operator for this bound. NumericLiteral turns the text into
        ' an invariant-culture number, so the literal always uses a dot as the decimal separator.
        If Not pInvoiceNoFrom.Empty Then
            m_wSQL += "CAST(documents.InvoiceNumber AS float) " & pInvoiceNoFrom.Sign & " " & NumericLiteral(pInvoiceNoFrom.ParameterText) & " AND "
        End If
        If Not pInvoiceNoTo.Empty Then
            m_wSQL += "CAST(documents.InvoiceNumber AS float) " & pInvoiceNoTo.Sign & " " & NumericLiteral(pInvoiceNoTo.ParameterText) & " AND "
        End If
        If Not pDocNoFrom.Empty Then
            m_wSQL += "CAST(documents.ExternalInvoiceNumber AS float) " & pDocNoFrom.Sign & " " & NumericLiteral(pDocNoFrom.ParameterText) & " AND "
        End If
        If Not pDocNoTo.Empty Then
            m_wSQL += "CAST(documents.ExternalInvoiceNumber AS float) " & pDocNoTo.Sign & " " & NumericLiteral(pDocNoTo.ParameterText) & " AND "
        End If
        If Not pDateFrom.Empty Then
            ' Date bounds go through ParseInputParameter and are quoted as string literals, with
            ' Sign giving the comparison.
            m_wSQL += "documents.InvoiceDate " & pDateFrom.Sign & " '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
        End If
        If Not pDateTo.Empty Then
            m_wSQL += "documents.InvoiceDate " & pDateTo.Sign & " '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "
        End If
        If Not pGoodCode.Empty Then
            ' The trailing % turns this into a prefix match, so "AB" matches "AB12". The name,
            ' partner company, user and recipient filters work the same way.
            m_wSQL += "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If
        If Not pGoodName.Empty Then
            m_wSQL += "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If
        If Not pGoodBarCode.Empty Then
            m_wSQL += "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " &
                          "goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " &
                          "goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If
        If Not pGoodCatalog.Empty Then
            m_wSQL += "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " &
                          "goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " &
                          "goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If
        If Not pPartnerCompany.Empty Then
            m_wSQL += "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
        End If
        If Not pPartnerBulstat.Empty Then
            ' There is no wildcard here, so the Bulstat has to match the whole value unless the
            ' input contains LIKE wildcards itself. The same holds for TaxNo and the object name.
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

        If Not pExtra2.Empty Then
            ' CInt parses the payment type, so text that is not numeric raises an error while the
            ' WHERE clause is being built.
            m_wSQL += " documents.PaymentType = " & CInt(pExtra2.ParameterText).ToString(System.Globalization.CultureInfo.InvariantCulture) & " AND "
        Else
            ' When no payment type is chosen, every non-negative PaymentType is kept.
            m_wSQL += " documents.PaymentType >= 0 AND "
        End If

        ' This condition is always appended last, so every row is a credit-note operation and the
        ' clause ends without a trailing AND.
        m_wSQL += "operations.OperType = " & Telbebex.Common.CommonModule.TOperType.CreditNote

        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
    End Sub

    ''' <summary>
    ''' Each non-aggregated SELECT column is listed under the same InSELECT flag that emitted it. A
    ''' column added to the SELECT must also be added here, or the query will fail.
    ''' </summary>
    Protected Overrides Sub GenerateGroupByStatement()
        m_gSQL = " GROUP BY "
        If pInvoiceNoFrom.InSELECT Then
            m_gSQL += "documents.InvoiceNumber, "
        End If
        If pDateFrom.InSELECT Then
            m_gSQL += "documents.InvoiceDate, "
        End If
        If pDocNoFrom.InSELECT Then
            m_gSQL += "documents.ExternalInvoiceNumber, "
        End If

        ' goods.Code is grouped whenever any goods column is shown, because CodeSort and Code are
        ' both computed from it.
        If GoodsInSelect() Then
            m_gSQL += "goods.Code, "
        End If
        If pGoodName.InSELECT Then
            m_gSQL += "goods.ID, goods.Name, "
        End If
        If pGoodBarCode.InSELECT Then
            m_gSQL += "goods.Barcode1, goods.Barcode2, goods.Barcode3, "
        End If
        If pGoodCatalog.InSELECT Then
            m_gSQL += "goods.Catalog1, goods.Catalog2, goods.Catalog3, "
        End If
        If pPartnerCompany.InSELECT Then
            m_gSQL += "partners.ID, partners.Company, "
        End If
        If pPartnerBulstat.InSELECT Then
            m_gSQL += "partners.Bulstat, "
        End If
        If pPartnerBankVATCode.InSELECT Then
            m_gSQL += "partners.TaxNo, "
        End If
        If pObjectName.InSELECT Then
            m_gSQL += "objects.ID, objects.Name, "
        End If
        If pUserName.InSELECT Then
            m_gSQL += "users.Name, "
        End If
        If pExtra.InSELECT Then
            m_gSQL += "documents.Recipient, "
        End If
        ' These document and operation fields are always selected, so they are always grouped,
        ' whatever the flags are.
        m_gSQL += "documents.Reason, documents.Description, documents.Place, operations.Acct, "
        If pExtra2.InSELECT Then
            m_gSQL += "paymenttypes.Name, "
        End If
        m_gSQL += "documents.DocumentType"
        If m_gSQL.Substring(m_gSQL.Length - 2).Contains(",") Then m_gSQL = m_gSQL.Substring(0, m_gSQL.Length - 2)

        If m_gSQL = " GROUP BY " Then m_gSQL = ""
    End Sub

    Protected Overrides Sub GenerateHavingStatement()

    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "
        ' pSortBy picks an optional leading sort key, used only when its column is shown. Any
        ' other value, including 3, falls through to the ordinal-1 key alone.
        Select Case CInt(pSortBy.Parameter)
            Case 0
                If pInvoiceNoFrom.InSELECT AndAlso GoodsInSelect() Then
                    ' Ordinal 2 is [NoteNo] while CodeSort is emitted as the first column. Without
                    ' CodeSort, [NoteNo] is ordinal 1, which the trailing key below already sorts by.
                    ' Adding or reordering leading SELECT columns changes what this sorts by.
                    m_oSQL += "2, "
                End If
            Case 1
                If pDateFrom.InSELECT Then
                    m_oSQL += "documents.InvoiceDate, "
                End If
            Case 2
                If pDocNoFrom.InSELECT Then
                    m_oSQL += "documents.ExternalInvoiceNumber, "
                End If
            Case 4
                If pGoodName.InSELECT Then
                    m_oSQL += "goods.Name, "
                End If
            Case 5
                If pPartnerCompany.InSELECT Then
                    m_oSQL += "partners.Company, "
                End If
            Case 6
                If pUserName.InSELECT Then
                    m_oSQL += "users.Name, "
                End If
        End Select
        ' Ordinal 1 is always the final sort key. It is CodeSort when goods are shown, otherwise
        ' the first column emitted, such as [NoteNo].
        m_oSQL += "1"
    End Sub

    Protected Overrides Sub ExpColumns()
        ' Type is a client-side computed column built from the DocType value returned by the
        ' query.
        Dim dColumnType As New System.Data.DataColumn("Type", GetType(String))
        dColumnType.DefaultValue = " "
        ' DocType values 2, 102 and 105 map to localized resource strings, and any other value
        ' gives an empty string. The resource text is placed inside single quotes in the
        ' expression.
        dColumnType.Expression = "IIF(DocType = " & CByte(2) & ", '" & Resources.Dictionary.GetResource("strCreditNote") & "'," _
                                                          & "IIF(DocType = " & CByte(102) & ", '" & Resources.Dictionary.GetResource("strCreditNoteTax") & "'," _
                                                          & "IIF(DocType = " & CByte(105) & ", '" & Resources.Dictionary.GetResource("strCreditNoteNoTax") & "','')))"

        Dim ccExtra() As System.Data.DataColumn = {dColumnType}
        ' The new column is stored in m_arrExtraColumns, replacing whatever array was there
        ' before.
        m_arrExtraColumns = ccExtra
    End Sub

#End Region
    ''' <summary>
    ''' The "R" round-trip format with the invariant culture writes the parsed double without
    ''' grouping separators, so 1234.5 becomes "1234.5". CDbl fails on text that is not numeric.
    ''' </summary>
    Private Shared Function NumericLiteral(ByVal value As Object) As String
        Return CDbl(value).ToString("R", System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' This returns True when at least one goods column (code, name, barcodes or catalogs) is
    ''' shown. It controls the CodeSort column, the goods.Code grouping and the ordinal-2 sort.
    ''' </summary>
    Private Function GoodsInSelect() As Boolean
        If pGoodCode.InSELECT Or pGoodName.InSELECT Or pGoodBarCode.InSELECT Or pGoodCatalog.InSELECT Then
            Return True
        End If
        Return False
    End Function
End Class
