' Builds the pieces of a per-item invoice report query: the item columns, summed quantity and sums
' of quantity times sale price, VAT and delivery price, across operations joined to their
' documents. Each override fills one clause field (m_sSQL, m_fSQL, m_wSQL, m_gSQL, m_oSQL) for the
' base class to use. The InSELECT flag on each parameter decides which optional columns appear,
' and GROUP BY repeats the same conditions so every non-summed column is grouped. Config.Lot
' switches on the lots join, the lot columns and the lot filters. The base class is also given
' m_ColumnCounter, which is raised once per column emitted.
Imports Telbebex.Reports.BaseClasses

Public Class GoodsInvoice_DBL
    Inherits BaseDBLayer

    Sub New()
    End Sub

    Protected Overrides Sub GenerateSelectStatement()

        m_sSQL = "SELECT "
        ' With CodeSort on, numeric item codes become floats so they sort by value and non-numeric
        ' codes become 0 (for example "12" gives 12 and "A5" gives 0). With it off, the code is
        ' used as text.
        If Config.CodeSort Then
            m_sSQL &= "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
        Else
            m_sSQL &= "goods.Code AS CodeSort, "
        End If
        m_ColumnCounter += 1

        ' The invoice number column depends on the "from" invoice parameter's flag, and GROUP BY
        ' checks the same flag.
        If Me.pInvoiceNoFrom.InSELECT Then
            m_sSQL &= "documents.InvoiceNumber, "
            m_ColumnCounter += 1
        End If

        ' Two columns are added here, so the counter rises by two. GROUP BY adds both objects.ID
        ' and objects.Name under the same flag.
        If Me.pObjectName.InSELECT Then
            m_sSQL &= "objects.ID AS [LocationID], "
            m_ColumnCounter += 1

            m_sSQL &= "objects.Name AS [Object], "
            m_ColumnCounter += 1
        End If

        If Me.pPartnerCompany.InSELECT Then
            m_sSQL &= "partners.ID AS [PartnerID], "
            m_ColumnCounter += 1

            m_sSQL &= "partners.Company AS [Partner], "
            m_ColumnCounter += 1
        End If

        If Me.pUserName.InSELECT Then
            m_sSQL &= "users.Name AS UserName, "
            m_ColumnCounter += 1
        End If

        m_sSQL &= "goods.Code AS Code, "
        m_ColumnCounter += 1

        m_sSQL &= "goods.ID AS ItemID, "
        m_ColumnCounter += 1

        m_sSQL &= "goods.Name AS GoodName, "
        m_ColumnCounter += 1

        If Me.pGoodBarCode.InSELECT Then
            ' All three barcode fields go in one string, so the counter rises by 3 to match.
            m_sSQL &= "goods.BarCode1 AS Barcode1, goods.BarCode2 AS Barcode2, goods.BarCode3 AS Barcode3, "
            m_ColumnCounter += 3
        End If

        If Me.pGoodCatalog.InSELECT Then
            m_sSQL &= "goods.Catalog1 AS Catalog1, goods.Catalog2 AS Catalog2, goods.Catalog3 AS Catalog3, "
            m_ColumnCounter += 3
        End If


        m_sSQL &= "goods.Measure1, "
        m_ColumnCounter += 1

        m_sSQL &= "SUM(operations.Qtty) AS Qtty, "
        m_ColumnCounter += 1

        ' Lot columns are only valid when Config.Lot is on, because only then does the FROM clause
        ' join the lots table. The production and end date columns depend on their "from"
        ' parameters' flags.
        If Config.Lot = True Then
            If Me.pExtra.InSELECT Then
                m_sSQL &= "operations.Lot AS Lot, "
                m_ColumnCounter += 1
            End If


            If Me.pLotSerial.InSELECT Then
                m_sSQL &= "lots.SerialNo AS [SerialNo], "
                m_ColumnCounter += 1
            End If

            If Me.pLotProductionDateFrom.InSELECT Then
                m_sSQL &= "lots.ProductionDate AS [ProductionDate], "
                m_ColumnCounter += 1
            End If

            If Me.pLotEndDateFrom.InSELECT Then
                m_sSQL &= "lots.EndDate AS [EndDate], "
                m_ColumnCounter += 1
            End If

            If Me.pLotLocation.InSELECT Then
                m_sSQL &= "lots.Location AS [Location], "
                m_ColumnCounter += 1
            End If
        End If

        ' These four sums end the select list. The last one has no comma, so any new column must
        ' go before them or the comma must be moved. The counter rises by 4 for the whole group.
        m_sSQL &= "SUM(operations.Qtty * operations.PriceOut) AS SaleSum, "
        m_sSQL &= "SUM(operations.Qtty * operations.VATOut) AS VATOut, "
        m_sSQL &= "SUM(operations.Qtty * operations.PriceIn) As DeliverySum, "
        m_sSQL &= "SUM(operations.Qtty * operations.VATIn) As VATIn "
        m_ColumnCounter += 4

    End Sub
    ''' <summary>
    ''' goods is the driving table and every other table is left-joined. The WHERE clause always
    ''' requires operations.OperType = documents.OperType, and that test is never true for NULL
    ''' values. As a result, items with no matching operation and document rows drop out.
    ''' </summary>
    Protected Overrides Sub GenerateFromStatement()
        If Config.Lot = True Then
            m_fSQL = "FROM (((((goods " & _
                      "LEFT JOIN operations ON goods.ID = operations.GoodID) " & _
                      "LEFT JOIN documents ON operations.Acct = documents.Acct) " & _
                      "LEFT JOIN users ON operations.UserID = users.ID) " & _
                      "LEFT JOIN objects ON operations.ObjectID = objects.ID) " & _
                      "LEFT JOIN partners ON operations.PartnerID = partners.ID) " & _
                      "LEFT JOIN lots ON lots.ID = operations.LotID "
        Else
            m_fSQL = "FROM (((((goods " & _
                                         "LEFT JOIN operations ON goods.ID = operations.GoodID) " & _
                                         "LEFT JOIN documents ON operations.Acct = documents.Acct) " & _
                                         "LEFT JOIN users ON operations.UserID = users.ID) " & _
                                         "LEFT JOIN objects ON operations.ObjectID = objects.ID) " & _
                                         "LEFT JOIN partners ON operations.PartnerID = partners.ID) "
        End If

    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        ' Every filter below ends in "AND ", including this fixed opening condition. The trim at
        ' the end of the method removes the last one.
        m_wSQL = "WHERE operations.OperType = documents.OperType AND "
        ' With no operation-type parameter, no type filter is added. Value 0 limits operations and
        ' their documents to the two TOperType values shown. Value 1 uses the literal types 2 and
        ' 16. Any other value adds nothing.
        If pOperationType IsNot Nothing Then
            Select Case CInt(pOperationType.Parameter)
                Case Is = 0
                    m_wSQL &= "operations.Acct IN (SELECT acct FROM documents WHERE documents.opertype IN (" & Telbebex.Common.CommonModule.TOperType.Delivery & "," & Telbebex.Common.CommonModule.TOperType.ReceiveConsignationBySupplier & ")) " & _
                              "AND (operations.OperType IN (" & Telbebex.Common.CommonModule.TOperType.Delivery & "," & Telbebex.Common.CommonModule.TOperType.ReceiveConsignationBySupplier & ")) AND "
                Case Is = 1
                    m_wSQL &= "operations.Acct IN (SELECT acct FROM documents WHERE documents.opertype = 2 OR documents.opertype = 16) " & _
                              "AND (operations.OperType = 2 OR operations.opertype = 16) AND "
            End Select
        End If

        If pDateFrom.Empty = False Then
            ' The comparison operator comes from the parameter's Sign. The value is passed through
            ' ParseInputParameter and placed in quotes.
            m_wSQL &= "documents.InvoiceDate " & pDateFrom.Sign & " '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
        End If
        If pDateTo.Empty = False Then
            m_wSQL &= "documents.InvoiceDate " & pDateTo.Sign & " '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "
        End If
        If pInvoiceNoFrom.Empty = False Then
            ' Invoice numbers are compared as numbers, and non-numeric ones count as 0. For
            ' example, a "from" value of 1 leaves out invoice "A7", while a "to" value of 100
            ' keeps it.
            m_wSQL &= "CASE IsNumeric(documents.InvoiceNumber) WHEN 1 THEN CAST(documents.InvoiceNumber AS float) ELSE 0 END >= " & NumericFilterText(pInvoiceNoFrom.ParameterText) & " AND "
        End If
        If pInvoiceNoTo.Empty = False Then
            m_wSQL &= "CASE IsNumeric(documents.InvoiceNumber) WHEN 1 THEN CAST(documents.InvoiceNumber AS float) ELSE 0 END <= " & NumericFilterText(pInvoiceNoTo.ParameterText) & " AND "
        End If
        If pGoodCode.Empty = False Then
            ' Text filters are prefix matches: "AB" matches "ABC" but not "XAB".
            m_wSQL &= "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If
        If pGoodName.Empty = False Then
            m_wSQL &= "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If
        If pGoodBarCode.Empty = False Then
            m_wSQL &= "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' " & _
                      "OR goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' " & _
                      "OR goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If
        If pGoodCatalog.Empty = False Then
            m_wSQL &= "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' " & _
                      "OR goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' " & _
                      "OR goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If
        If pUserName.Empty = False Then
            m_wSQL &= "users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "
        End If
        If pPartnerCompany.Empty = False Then
            m_wSQL &= "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
        End If
        If pObjectName.Empty = False Then
            ' The object name filter has no wildcard, so only an exact LIKE match passes.
            m_wSQL &= "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "' AND "
        End If
        If Config.Lot = True Then
            If pExtra.Empty = False Then
                m_wSQL &= "operations.Lot LIKE '" & m_dbApplication.ParseInputParameter(pExtra.ParameterText, False) & "%' AND "
            End If
            If Me.pLotSerial.Empty = False Then
                m_wSQL &= " lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND "
            End If
            If Me.pLotLocation.Empty = False Then
                m_wSQL &= " lots.Location LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND "
            End If
            If Me.pLotProductionDateFrom.Empty = False Then
                m_wSQL &= "lots.ProductionDate >= '" & m_dbApplication.ParseInputParameter(pLotProductionDateFrom.ParameterText, False) & "' AND "
            End If
            If Me.pLotProductionDateTo.Empty = False Then
                m_wSQL &= "lots.ProductionDate <= '" & m_dbApplication.ParseInputParameter(pLotProductionDateTo.ParameterText, False) & "' AND "
            End If
            If Me.pLotEndDateFrom.Empty = False Then
                m_wSQL &= "lots.EndDate >= '" & m_dbApplication.ParseInputParameter(pLotEndDateFrom.ParameterText, False) & "' AND "
            End If
            If Me.pLotEndDateTo.Empty = False Then
                m_wSQL &= "lots.EndDate <= '" & m_dbApplication.ParseInputParameter(pLotEndDateTo.ParameterText, False) & "' AND "
            End If
        End If

        ' The clause always ends in "AND " because the opening condition does. Cutting the last
        ' four characters turns "... = documents.OperType AND " into "... = documents.OperType ".
        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        End If

    End Sub

    ''' <summary>
    ''' Finite numbers that parse under the invariant culture are written back in round-trip "R"
    ''' format, so "1e3" becomes "1000" and "2.50" becomes "2.5". Any other text, including NaN or
    ''' infinity, goes through ParseInputParameter and is returned as a quoted literal, to be
    ''' compared against the float expression.
    ''' </summary>
    Private Function NumericFilterText(ByVal text As String) As String
        Dim value As Double
        If Double.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, value) _
            AndAlso Not Double.IsNaN(value) AndAlso Not Double.IsInfinity(value) Then
            Return value.ToString("R", Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & m_dbApplication.ParseInputParameter(text, False) & "'"
    End Function

    ''' <summary>
    ''' Every column that SELECT can emit without SUM must appear here under the same condition, or
    ''' the query becomes invalid. The CodeSort expression is covered because goods.Code is always
    ''' grouped.
    ''' </summary>
    Protected Overrides Sub GenerateGroupByStatement()
        m_gSQL = " GROUP BY "
        m_gSQL &= "goods.Code, "
        m_gSQL &= "goods.ID, "
        m_gSQL &= "goods.Name, "

        If Me.pObjectName.InSELECT Then
            m_gSQL &= "objects.ID, objects.Name, "
        End If
        If Me.pPartnerCompany.InSELECT Then
            m_gSQL &= "partners.ID, partners.Company, "
        End If
        If Me.pUserName.InSELECT Then
            m_gSQL &= "users.Name, "
        End If

        If Config.Lot = True Then
            If Me.pExtra.InSELECT Then
                m_gSQL &= "operations.Lot, "
            End If
            If Me.pLotSerial.InSELECT Then
                m_gSQL &= "lots.SerialNo, "
            End If
            If Me.pLotProductionDateFrom.InSELECT Then
                m_gSQL &= "lots.ProductionDate, "
            End If
            If Me.pLotEndDateFrom.InSELECT Then
                m_gSQL &= "lots.EndDate, "
            End If
            If Me.pLotLocation.InSELECT Then
                m_gSQL &= "lots.Location, "
            End If
        End If

        If Me.pGoodBarCode.InSELECT Then
            m_gSQL &= "goods.BarCode1, goods.BarCode2, goods.BarCode3, "
        End If
        If Me.pGoodCatalog.InSELECT Then
            m_gSQL &= "goods.Catalog1, goods.Catalog2, goods.Catalog3, "
        End If

        If Me.pInvoiceNoFrom.InSELECT Then
            m_gSQL &= "documents.InvoiceNumber, "
        End If

        m_gSQL &= "goods.Measure1, "
        ' users.ID is grouped when the user column is shown. It is not selected, but it keeps
        ' users who share a name on separate rows.
        If Me.pUserName.InSELECT Then
            m_gSQL &= "users.ID, "
        End If
        ' Grouping on the unit VAT values splits one item into separate rows for each distinct
        ' VATOut/VATIn pair, even though those values are only shown inside sums.
        m_gSQL &= "operations.VATOut, "
        m_gSQL &= "operations.VATIn "

    End Sub

    ''' <summary>
    ''' Value 0 sorts by name and then code, and value 1 by code and then name. Both sort on the raw
    ''' goods.Code text, not the CodeSort column. Any other value leaves m_oSQL as it was.
    ''' </summary>
    Protected Overrides Sub GenerateOrderbyStatement()
        Select Case CInt(pSortBy.Parameter)
            Case Is = 0
                m_oSQL = "ORDER BY goods.Name, goods.Code"
            Case Is = 1
                m_oSQL = "ORDER BY goods.Code, goods.Name "
        End Select
    End Sub
End Class
