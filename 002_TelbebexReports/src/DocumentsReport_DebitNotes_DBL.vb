Imports System.Data.SqlClient

Imports Telbebex.CommonModule
Imports Telbebex.Resources

''' <summary>
''' Builds the debit-note report query in parts: the SELECT, FROM, WHERE, GROUP BY and ORDER BY
''' parts each go into their own string field, and ExpColumns adds a computed column on top of the
''' returned rows. Each optional column or filter depends on a report parameter's InSELECT or Empty
''' flag. The GROUP BY part has to list the same non-aggregated columns that the SELECT part emits.
''' </summary>
Public Class DocumentsReport_DebitNotes_DBL
    Inherits BaseClasses.BaseDBLayer

    ''' <summary>
    ''' Appends one optional column group for each parameter whose InSELECT flag is set, then the
    ''' sums, then the fixed document columns, so the column order follows the order of these
    ''' checks.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        ' The count is reset so it covers only this build, and each appended column raises it by
        ' one. With no optional columns and VATPrice off the total is 11 (four sums, two gross
        ' totals and five fixed columns); with VATPrice on it is 9.
        m_ColumnCounter = 0

        m_sSQL = "SELECT "

        If GoodsInSelect() Then
            If Config.CodeSort Then
                ' Numeric codes sort by value and all others become 0, e.g. '123' gives 123.0 and
                ' 'A12' gives 0. This keeps '9' ahead of '10', which a text sort would reverse.
                m_sSQL += "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
            Else
                m_sSQL += "goods.Code AS CodeSort, "
            End If
            m_ColumnCounter += 1
        End If

        If pInvoiceNoFrom.InSELECT Then
            ' Casting to float makes note numbers compare and sort by value; the sort-by-number
            ' case of the ORDER BY refers to this alias.
            m_sSQL += "CAST(documents.InvoiceNumber AS float) AS [NoteNo], "
            m_ColumnCounter += 1
        End If

        If pDateFrom.InSELECT Then
            m_sSQL += "documents.InvoiceDate, "
            m_ColumnCounter += 1
        End If

        If pDocNoFrom.InSELECT Then
            ' A single space becomes '0' and NULL becomes 0, so this column never shows NULL or
            ' that blank value.
            m_sSQL += "CASE documents.ExternalInvoiceNumber WHEN ' ' THEN '0' ELSE ISNULL(documents.ExternalInvoiceNumber, 0) END AS [InvoiceAcct], "
            m_ColumnCounter += 1
        End If

        If pGoodCode.InSELECT Then
            m_sSQL += "goods.Code AS [Code], "
            m_ColumnCounter += 1
        End If

        If pGoodName.InSELECT Then
            ' ItemID is emitted with the name, and the GROUP BY adds goods.ID too, so two goods
            ' with the same name stay in separate rows.
            m_sSQL += "goods.ID AS [ItemID], "
            m_ColumnCounter += 1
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

        If pPartnerCompany.InSELECT Then
            m_sSQL += "partners.ID AS [PartnerID], "
            m_ColumnCounter += 1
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
            m_sSQL += "paymenttypes.Name, "
            m_ColumnCounter += 1
        End If

        ' Each sum multiplies quantity by the per-unit price or VAT, e.g. Qtty 3 at PriceIn 2.50
        ' adds 7.50 to DeliverySum for its group.
        m_sSQL += "SUM(operations.Qtty * operations.PriceIn) AS [DeliverySum], " & _
                  "SUM(operations.Qtty * operations.VATIn) AS [VATIn1], "
        m_ColumnCounter += 2
        ' When Config.VATPrice is set these gross totals are left out, so the column count and the
        ' result shape differ between the two settings.
        If Not Config.VATPrice Then
            m_sSQL += "SUM(operations.Qtty * (operations.PriceIn + operations.VatIn)) AS [DeliveryTotal],"
            m_ColumnCounter += 1
        End If
        m_sSQL += "SUM(operations.Qtty * operations.PriceOut) AS [SaleSum], " & _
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

        m_sSQL += "operations.Acct AS [OperationNotice], "
        m_ColumnCounter += 1

        ' DocType is always the last column and has no trailing comma; ExpColumns reads it by this
        ' alias.
        m_sSQL += "documents.DocumentType AS DocType"
        m_ColumnCounter += 1

        ' Trim the SQL query from the eventual last ", " before the closing FROM statement
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
            ' Removes a trailing ", " if the list ends with a separator.
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' The tables are listed with commas, so all joining is done by the equality conditions in
        ' the WHERE part. An operation with no matching row in any of the eight tables is left
        ' out.
        m_fSQL = " FROM operations, documents, goods, partners, objects, users, operationtype, paymenttypes"
    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = " WHERE "

        ' An operation matches its document when the types are equal or when the document type is
        ' exactly 100 higher, e.g. operation type 7 matches document type 7 or 107.
        m_wSQL += "operations.Acct = documents.Acct AND (operations.OperType = documents.OperType OR operations.OperType+100 = documents.OperType) AND " & _
                  "operations.GoodID = goods.ID AND " & _
                  "operations.PartnerID = partners.ID AND " & _
                  "operations.ObjectID = objects.ID AND " & _
                  "operations.OperatorID = users.ID AND " & _
                  "operations.OperType = operationtype.ID  AND " & _
                  "documents.PaymentType = paymenttypes.ID AND "

        If Not pInvoiceNoFrom.Empty Then
            ' Val reads the leading number and Str turns it back into text with a leading space,
            ' e.g. '12abc' becomes ' 12' and a value with no leading number becomes ' 0'. Sign
            ' supplies the comparison operator.
            m_wSQL += "CAST(documents.InvoiceNumber AS float) " & pInvoiceNoFrom.Sign & " " & Str(Val(pInvoiceNoFrom.ParameterText)) & " AND "
        End If
        If Not pInvoiceNoTo.Empty Then
            m_wSQL += "CAST(documents.InvoiceNumber AS float) " & pInvoiceNoTo.Sign & " " & Str(Val(pInvoiceNoTo.ParameterText)) & " AND "
        End If

        If Not pDocNoFrom.Empty Then
            m_wSQL += "CAST(documents.ExternalInvoiceNumber AS float) " & pDocNoFrom.Sign & " " & Str(Val(pDocNoFrom.ParameterText)) & " AND "
        End If
        If Not pDocNoTo.Empty Then
            m_wSQL += "CAST(documents.ExternalInvoiceNumber AS float) " & pDocNoTo.Sign & " " & Str(Val(pDocNoTo.ParameterText)) & " AND "
        End If

        If Not pDateFrom.Empty Then
            ' Dates go through ParseInputParameter and are quoted as text, so the database
            ' converts them for the comparison.
            m_wSQL += "documents.InvoiceDate " & pDateFrom.Sign & " '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
        End If
        If Not pDateTo.Empty Then
            m_wSQL += "documents.InvoiceDate " & pDateTo.Sign & " '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "
        End If

        If Not pGoodCode.Empty Then
            ' The trailing % makes this a prefix match, e.g. 'AB' matches 'AB12' but not 'XAB'.
            m_wSQL += "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If

        If Not pGoodName.Empty Then
            m_wSQL += "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If

        If Not pGoodBarCode.Empty Then
            ' A row passes if any of the three barcodes matches. The third also has a leading %,
            ' so it matches the text anywhere in Barcode3, while the first two match only at the
            ' start.
            m_wSQL += "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                      "goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                      "goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If

        If Not pGoodCatalog.Empty Then
            m_wSQL += "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                      "goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                      "goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If

        If Not pPartnerCompany.Empty Then
            m_wSQL += "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
        End If

        If Not pPartnerBulstat.Empty Then
            ' No % is appended here or for the tax number and location name, so these act as exact
            ' matches unless the entered text carries its own wildcards.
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
            ' When a payment type is chosen it is compared as a number; otherwise the >= 0
            ' condition still fills the slot and ends in AND like the others.
            m_wSQL += " documents.PaymentType = " & Str(Val(pExtra2.ParameterText)) & " AND "
        Else
            m_wSQL += " documents.PaymentType >= 0 AND "
        End If

        ' The last condition has no trailing AND and limits every row to the debit-note operation
        ' type, so other operation kinds never reach the report.
        m_wSQL += "operations.OperType = " & Telbebex.Common.CommonModule.TOperType.DebitNote

        ' Trim the SQL query from the eventual last "AND " before the closing WHERE statement
        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
            ' Removes a trailing "AND " if the last condition ends with one.
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        End If
    End Sub

    Protected Overrides Sub GenerateGroupByStatement()
        ' Lists every non-aggregated SELECT column under the same InSELECT checks. A column added
        ' to the SELECT without a matching entry here makes the database reject the query.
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

        ' These fixed columns mirror the ones the SELECT always emits alongside the sums.
        m_gSQL += "documents.Reason, documents.Description, documents.Place, operations.Acct, "

        If pExtra2.InSELECT Then
            m_gSQL += "paymenttypes.Name, "
        End If

        ' DocumentType is always appended, so the clause always holds at least one column.
        m_gSQL += "documents.DocumentType"

        ' Trim the SQL query from the eventual last ", " before the closing SELECT + GROUPBY statement
        If m_gSQL.Substring(m_gSQL.Length - 2).Contains(",") Then
            m_gSQL = m_gSQL.Substring(0, m_gSQL.Length - 2)
        End If
        ' Clear query if no columns on the select
        If m_gSQL = " GROUP BY " Then m_gSQL = ""
    End Sub

    Protected Overrides Sub GenerateHavingStatement()
    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        ' A sort field is added only when that field is also selected; otherwise nothing comes
        ' before the final key.
        m_oSQL = " ORDER BY "

        ' Only values 0, 1, 2, 4, 5 and 6 are handled; any other value adds no key and leaves just
        ' the final one.
        Select Case CType(pSortBy.Parameter, Integer)
            Case 0  'Docno
                If pInvoiceNoFrom.InSELECT Then m_oSQL += "[NoteNo], "
            Case 1  'Date
                If pDateFrom.InSELECT Then m_oSQL += "documents.InvoiceDate, "
            Case 2  'Acct
                If pDocNoFrom.InSELECT Then m_oSQL += "documents.ExternalInvoiceNumber, "
            Case 4  'GoodName
                If pGoodName.InSELECT Then m_oSQL += "goods.Name, "
            Case 5  'PartnerCompany
                If pPartnerCompany.InSELECT Then m_oSQL += "partners.Company, "
            Case 6  'UserName
                If pUserName.InSELECT Then m_oSQL += "users.Name, "
        End Select

        ' The trailing 1 is a column position, so rows sort by the first SELECT column, which is
        ' CodeSort whenever a goods column is selected. It also keeps the clause valid when no
        ' case added a key.
        m_oSQL += "1"
    End Sub

    Protected Overrides Sub ExpColumns()
        ' Type is computed client-side from each returned row's DocType and holds a localized
        ' label.
        Dim typeColumn As New DataColumn("Type", GetType(String))
        typeColumn.DefaultValue = " "
        ' DocType 1, 101 and 104 each map to a resource text, and any other value gives an empty
        ' string. Each label is put inside single quotes, so it enters the expression as a
        ' literal.
        typeColumn.Expression = "IIF(DocType = " & 1 & ", '" & Dictionary.GetResource("strDebitNote") & "'," & _
                                    "IIF(DocType = " & 101 & ", '" & Dictionary.GetResource("strDebitNoteTax") & "'," & _
                                        "IIF(DocType = " & 104 & ", '" & Dictionary.GetResource("strDebitNoteNoTax") & "'," & _
                                    "'')))"

        ' This column is the only extra column added to the result.
        m_arrExtraColumns = New DataColumn() {typeColumn}
    End Sub

    ''' <summary>
    ''' True when any goods-related parameter is in the SELECT; it decides both the CodeSort column
    ''' and the grouping by goods.Code.
    ''' </summary>
    Private Function GoodsInSelect() As Boolean
        If pGoodCode.InSELECT Or pGoodName.InSELECT Or pGoodBarCode.InSELECT Or pGoodCatalog.InSELECT Then
            GoodsInSelect = True
        Else
            GoodsInSelect = False
        End If
    End Function
End Class
