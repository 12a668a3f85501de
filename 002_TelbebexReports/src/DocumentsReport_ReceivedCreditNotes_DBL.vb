' Builds the parts of one grouped SQL query over operations joined to documents, goods, partners,
' objects, users, operation types and payment types, limited to operation type 38, and adds a
' derived Type column to the result. Each report parameter acts in two separate ways: its InSELECT
' flag adds columns to the select list and the same columns to GROUP BY, and a non-empty value
' adds a WHERE condition. The select and group-by builders must stay in step, because every plain
' column that is selected has to be grouped. The text is held in the inherited fields m_sSQL,
' m_fSQL, m_wSQL, m_gSQL and m_oSQL.
Option Strict On

Imports Telbebex.Resources

Public Class DocumentsReport_ReceivedCreditNotes_DBL
    Inherits BaseClasses.BaseDBLayer

    ''' <summary>
    ''' Each optional block appends its columns with a trailing comma and raises m_ColumnCounter by
    ''' the number of columns it adds; DocType is appended last and is never counted.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        'Columns counter
        m_ColumnCounter = 0
        m_sSQL = "SELECT "
        ' A CodeSort column appears whenever any goods parameter is selected; with Config.CodeSort
        ' a numeric code such as '0123' sorts as 123, and a code such as 'A12' sorts as 0.
        If GoodsInSelect() Then
            If Config.CodeSort Then
                m_sSQL += "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
            Else
                m_sSQL += "goods.Code AS CodeSort, "
            End If
            m_ColumnCounter += 1
        End If

        If pInvoiceNoFrom.InSELECT Then
            ' Casting to float makes the note number numeric, so '00042' is returned as 42.
            m_sSQL += "CAST(documents.InvoiceNumber AS float) AS [NoteNo], "
            m_ColumnCounter += 1
        End If

        If pDateFrom.InSELECT Then
            m_sSQL += "documents.InvoiceDate, "
            m_ColumnCounter += 1
        End If

        If pDocNoFrom.InSELECT Then
            ' An external number that is a single space becomes '0', and a null becomes 0.
            m_sSQL += "CASE documents.ExternalInvoiceNumber WHEN ' ' THEN '0' ELSE ISNULL(documents.ExternalInvoiceNumber, 0) END AS [InvoiceAcct], "
            m_ColumnCounter += 1
        End If

        If pGoodCode.InSELECT Then
            m_sSQL += "goods.Code AS [Code], "
            m_ColumnCounter += 1
        End If

        If pGoodName.InSELECT Then
            ' The ID is selected and grouped together with the name, so two goods that share a
            ' name still stay on separate rows.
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
            m_sSQL += "paymenttypes.Name AS [PaymentType],"
            m_ColumnCounter += 1
        End If

        ' Per-unit prices are weighted by quantity: Qtty 3, PriceIn 2.50 and VATIn 0.50 give
        ' DeliverySum 7.50, VATIn1 1.50 and DeliveryTotal 9.00.
        m_sSQL += "SUM(operations.Qtty * operations.PriceIn) AS [DeliverySum], SUM(operations.Qtty * operations.VATIn) AS [VATIn1], "
        m_ColumnCounter += 2
        ' When Config.VATPrice is set, both total columns are left out, so each pair of sums adds
        ' 2 to the counter instead of 3.
        If Not Config.VATPrice Then
            m_sSQL += "SUM(operations.Qtty * (operations.PriceIn + operations.VatIn)) AS [DeliveryTotal],"
            m_ColumnCounter += 1
        End If
        m_sSQL += "SUM(operations.Qtty * operations.PriceOut) AS [SaleSum], SUM(operations.Qtty * operations.VATOut) AS [VATOut1], "
        m_ColumnCounter += 2
        If Not Config.VATPrice Then
            m_sSQL += "SUM(operations.Qtty * (operations.PriceOut + operations.VatOut)) AS [SaleTotal], "
            m_ColumnCounter += 1
        End If

        ' DocType closes the list without a comma and is read by the expression column that
        ' ExpColumns builds.
        m_sSQL += "documents.DocumentType as DocType"

        ' remove tailing comma
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' The tables are listed with commas only; the equality conditions at the start of
        ' GenerateWhereStatement do the joining and must stay.
        m_fSQL = " FROM operations, documents, goods, partners, objects, users, operationtype, paymenttypes"
    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = " WHERE "
        ' The OperType condition also matches a document whose type is the operation type plus
        ' 100.
        m_wSQL +=
            "operations.Acct = documents.Acct AND " &
            "(operations.OperType = documents.OperType OR operations.OperType+100 = documents.OperType) AND " &
            "operations.GoodID = goods.ID AND " &
            "operations.PartnerID = partners.ID AND " &
            "operations.ObjectID = objects.ID AND " &
            "operations.OperatorID = users.ID AND " &
            "operations.OperType = operationtype.ID AND " &
            "documents.PaymentType = paymenttypes.ID AND "

        ' Sign supplies the comparison operator, and NumericText turns numeric input into a bare
        ' number, so it is compared numerically with the cast column.
        If Not pInvoiceNoFrom.Empty Then m_wSQL += "CAST(documents.InvoiceNumber AS float) " & pInvoiceNoFrom.Sign & " " & NumericText(pInvoiceNoFrom.ParameterText) & " AND "
        If Not pInvoiceNoTo.Empty Then m_wSQL += "CAST(documents.InvoiceNumber AS float) " & pInvoiceNoTo.Sign & " " & NumericText(pInvoiceNoTo.ParameterText) & " AND "

        If Not pDocNoFrom.Empty Then m_wSQL += "CAST(documents.ExternalInvoiceNumber AS float) " & pDocNoFrom.Sign & " " & NumericText(pDocNoFrom.ParameterText) & " AND "
        If Not pDocNoTo.Empty Then m_wSQL += "CAST(documents.ExternalInvoiceNumber AS float) " & pDocNoTo.Sign & " " & NumericText(pDocNoTo.ParameterText) & " AND "

        ' Dates are placed inside quotes after ParseInputParameter.
        If Not pDateFrom.Empty Then m_wSQL += "documents.InvoiceDate " & pDateFrom.Sign & " '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
        If Not pDateTo.Empty Then m_wSQL += "documents.InvoiceDate " & pDateTo.Sign & " '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "

        ' The trailing % makes this a prefix match.
        If Not pGoodCode.Empty Then m_wSQL += "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        If Not pGoodName.Empty Then m_wSQL += "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "

        ' Barcode1 and Barcode2 match by prefix, while Barcode3 matches the text anywhere in the
        ' value.
        If Not pGoodBarCode.Empty Then m_wSQL += "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        If Not pGoodCatalog.Empty Then m_wSQL += "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "

        If Not pPartnerCompany.Empty Then m_wSQL += "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
        ' With no wildcard here, LIKE compares the whole value, as it does for the tax number and
        ' the object name.
        If Not pPartnerBulstat.Empty Then m_wSQL += "partners.Bulstat LIKE '" & m_dbApplication.ParseInputParameter(pPartnerBulstat.ParameterText, False) & "' AND "
        If Not pPartnerBankVATCode.Empty Then m_wSQL += "partners.TaxNo LIKE '" & m_dbApplication.ParseInputParameter(pPartnerBankVATCode.ParameterText, False) & "' AND "

        If Not pObjectName.Empty Then m_wSQL += "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "' AND "

        If Not pUserName.Empty Then m_wSQL += "users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "

        If Not pExtra.Empty Then m_wSQL += "documents.Recipient LIKE '" & m_dbApplication.ParseInputParameter(pExtra.ParameterText, False) & "%' AND "

        ' A chosen payment type is an exact numeric match; without one, only payment types with an
        ' ID of 0 or more are kept.
        If Not pExtra2.Empty Then
            m_wSQL += " documents.PaymentType = " & NumericText(pExtra2.ParameterText) & " AND "
        Else
            m_wSQL += " documents.PaymentType >= 0 AND "
        End If

        ' The final condition has no trailing AND and fixes the operation type at 38.
        m_wSQL += "operations.OperType = " & CStr(38)

        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors GenerateSelectStatement; goods.Code is grouped whenever any goods column is
    ''' selected, because the CodeSort expression and the Code column both read it.
    ''' </summary>
    Protected Overrides Sub GenerateGroupByStatement()
        m_gSQL = " GROUP BY "

        If pInvoiceNoFrom.InSELECT Then m_gSQL += "documents.InvoiceNumber, "
        If pDateFrom.InSELECT Then m_gSQL += "documents.InvoiceDate, "
        If pDocNoFrom.InSELECT Then m_gSQL += "documents.ExternalInvoiceNumber, "

        If GoodsInSelect() Then m_gSQL += "goods.Code, "
        If pGoodName.InSELECT Then m_gSQL += "goods.ID, goods.Name, "
        If pGoodBarCode.InSELECT Then m_gSQL += "goods.Barcode1, goods.Barcode2, goods.Barcode3, "
        If pGoodCatalog.InSELECT Then m_gSQL += "goods.Catalog1, goods.Catalog2, goods.Catalog3, "

        If pPartnerCompany.InSELECT Then m_gSQL += "partners.ID, partners.Company, "
        If pPartnerBulstat.InSELECT Then m_gSQL += "partners.Bulstat, "
        If pPartnerBankVATCode.InSELECT Then m_gSQL += "partners.TaxNo, "

        If pObjectName.InSELECT Then m_gSQL += "objects.ID, objects.Name, "

        If pUserName.InSELECT Then m_gSQL += "users.Name, "

        If pExtra.InSELECT Then m_gSQL += "documents.Recipient, "
        If pExtra2.InSELECT Then m_gSQL += "paymenttypes.Name, "

        m_gSQL += "documents.DocumentType"

        'GROUP BY and Trailing comma
        If m_gSQL.Substring(m_gSQL.Length - 2).Contains(",") Then
            m_gSQL = m_gSQL.Substring(0, m_gSQL.Length - 2)
        End If
        'No GROUP BY
        If m_gSQL = " GROUP BY " Then m_gSQL = ""
    End Sub

    ''' <summary>
    ''' Adds no HAVING clause.
    ''' </summary>
    Protected Overrides Sub GenerateHavingStatement()
        'nqkvi statii za SQL-a sa nezadulzitelni
    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        ' Only the chosen sort column is added, and only when that column is selected; the closing
        ' "1" then orders by the first selected column. Sort value 5 with the partner selected
        ' gives "ORDER BY partners.Company, 1", while value 3 or an unselected column gives "ORDER
        ' BY 1".
        m_oSQL = " ORDER BY "

        Select Case CType(pSortBy.Parameter, Integer)
            ' This sorts by the numeric invoice number, the same expression as the NoteNo column
            ' built in GenerateSelectStatement.
            Case 0 : If pInvoiceNoFrom.InSELECT Then m_oSQL += "CAST(documents.InvoiceNumber AS float), " 'documents.InvoiceNumber
            Case 1 : If pDateFrom.InSELECT Then m_oSQL += "documents.InvoiceDate, " 'documents.InvoiceDate
            Case 2 : If pDocNoFrom.InSELECT Then m_oSQL += "documents.ExternalInvoiceNumber, " 'documents.ExternalInvoiceNumber
            Case 4 : If pGoodName.InSELECT Then m_oSQL += "goods.Name, " 'goods.Name
            Case 5 : If pPartnerCompany.InSELECT Then m_oSQL += "partners.Company, " 'partners.Company
            Case 6 : If pUserName.InSELECT Then m_oSQL += "users.Name, " 'users.Name
        End Select

        'no sorting
        m_oSQL += "1"
    End Sub

    ''' <summary>
    ''' Builds the Type column from a DataColumn expression over DocType: 2 maps to the
    ''' strCreditNote text, 102 to strCreditNoteTax, 105 to strCreditNoteNoTax, and any other value
    ''' to an empty string. Each resource text is placed inside single quotes in the expression.
    ''' </summary>
    Protected Overrides Sub ExpColumns()
        ' Expresion Columns
        Dim exCol As New DataColumn("Type", GetType(String))
        exCol.DefaultValue = " "
        exCol.Expression =
            "IIF(DocType = " & CStr(CType(2, Byte)) &
                ", '" & Dictionary.GetResource("strCreditNote") &
            "',IIF(DocType = " & CStr(CType(102, Byte)) &
                ", '" & Dictionary.GetResource("strCreditNoteTax") &
            "',IIF(DocType = " & CStr(CType(105, Byte)) &
                ", '" & Dictionary.GetResource("strCreditNoteNoTax") &
            "','')))"

        ' This one column is stored as the report's whole set of extra columns.
        m_arrExtraColumns = {exCol}
    End Sub

    ''' <summary>
    ''' Input that parses as a number under the invariant culture is written back in round-trip
    ''' form, so "1e3" becomes 1000 and "12.50" becomes 12.5. Any other input is returned as a
    ''' quoted string after ParseInputParameter.
    ''' </summary>
    Private Function NumericText(ByVal text As String) As String
        Dim value As Double
        If Double.TryParse(text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, value) Then
            Return value.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & m_dbApplication.ParseInputParameter(text, False) & "'"
    End Function

    ''' <summary>
    ''' True when any of the four goods parameters is selected; both the select and the group-by
    ''' builders use this so that goods.Code is added to each under the same condition.
    ''' </summary>
    Private Function GoodsInSelect() As Boolean
        GoodsInSelect = False
        If (pGoodCode.InSELECT Or pGoodName.InSELECT Or pGoodBarCode.InSELECT Or pGoodCatalog.InSELECT) Then _
            GoodsInSelect = True
    End Function
End Class
