''' <summary>
''' Builds the SQL for a per-location summary of purchase operations, with each override filling one
''' fragment: m_sSQL, m_fSQL, m_wSQL, m_gSQL or m_oSQL. The p-prefixed parameters decide, through
''' InSELECT, which optional columns appear and, through Empty, which filters are added. The same
''' InSELECT checks drive both SELECT and GROUP BY, which keeps every non-aggregated column grouped.
''' Config.Lot switches on the lots join together with its columns and filters. Only operations with
''' a partner and operation type 1 or 42 are counted, and their quantity, purchase total and VAT are
''' summed.
''' </summary>
Public Class GeneralOperationsReport_ObjectsDeliveries_DBL
    Inherits BaseClasses.BaseDBLayer

    '''<summary>
    ''' Generates SQL query's SELECT statement
    ''' </summary><remarks></remarks>
    Protected Overrides Sub GenerateSelectStatement()
        '=============================================================
        m_ColumnCounter = 0
        ' Each appended column raises m_ColumnCounter by the number of columns it adds, so the
        ' count matches the SELECT list. With no optional parameter selected, the location ID and
        ' name, the operation type column and the three sums give 6.
        m_sSQL = "SELECT "
        'Objects
        m_sSQL += " objects.ID AS [LocationID], "
        m_ColumnCounter += 1
        m_sSQL += " objects.Name AS [Object], "
        m_ColumnCounter += 1

        ' With Config.CodeSort, numeric codes are cast to float so they sort by value, and
        ' non-numeric codes become 0; for example "10" gives 10 and "ABC" gives 0. Otherwise the
        ' raw code is used and sorts as text. CodeSort is always the third column, which the ORDER
        ' BY 3 in GenerateOrderbyStatement relies on.
        If pGoodCode.InSELECT Then

            ' by code
            If Config.CodeSort Then m_sSQL += "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
            ' by goodname
            If Not Config.CodeSort Then m_sSQL += "goods.Code AS CodeSort, "
            m_ColumnCounter += 1
        End If


        ' Selecting the date adds operations.Date to GROUP BY as well, so the sums split into one
        ' row per date.
        If pDateFrom.InSELECT Then
            m_sSQL += "operations.Date AS [Date], "
            m_ColumnCounter += 1
        End If
        If pGoodCode.InSELECT Then
            m_sSQL += "goods.Code AS [Code], "
            m_ColumnCounter += 1
        End If
        'goods ID and name
        If pGoodName.InSELECT Then
            m_sSQL += "goods.ID AS [ItemID], "
            m_ColumnCounter += 1
            m_sSQL += "goods.Name AS [GoodName], "
            m_ColumnCounter += 1
        End If

        ' One parameter adds three barcode columns, hence the counter rises by 3; the catalog
        ' block below does the same.
        If pGoodBarCode.InSELECT Then
            m_sSQL += " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3], "
            m_ColumnCounter += 3
        End If
        If pGoodCatalog.InSELECT Then
            m_sSQL += " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3], "
            m_ColumnCounter += 3
        End If

        ' Lot columns are emitted only with Config.Lot, because only then does
        ' GenerateFromStatement join the lots table.
        If Config.Lot Then
            If pOperationLot.InSELECT Then
                m_sSQL += "operations.Lot AS Lot, "
                m_ColumnCounter += 1
            End If
            If pLotSerial.InSELECT Then
                m_sSQL += "lots.SerialNo AS [SerialNo], "
                m_ColumnCounter += 1
            End If
            If pLotProductionDateFrom.InSELECT Then
                m_sSQL += "lots.ProductionDate AS [ProductionDate], "
                m_ColumnCounter += 1
            End If
            If pLotEndDateFrom.InSELECT Then
                m_sSQL += "lots.EndDate AS [EndDate], "
                m_ColumnCounter += 1
            End If
            If pLotLocation.InSELECT Then
                m_sSQL += "lots.Location AS [Location], "
                m_ColumnCounter += 1
            End If
        End If


        If pPartnerCompany.InSELECT Then
            m_sSQL += " partners.ID AS [PartnerID], "
            m_ColumnCounter += 1
            m_sSQL += " partners.Company AS [Partner], "
            m_ColumnCounter += 1
        End If

        If pUserName.InSELECT Then
            m_sSQL += "users.Name AS [UserName], "
            m_ColumnCounter += 1
        End If

        ' The operation type column is picked at build time by Config.CultureAbbreviation(False)
        ' and carries no alias, so the result column takes that name. GenerateGroupByStatement
        ' appends the same expression.
        m_sSQL += "operationtype." & Config.CultureAbbreviation(False) & ", "
        m_ColumnCounter += 1


        ' Measure1 is selected whenever the code or the name is, under the same condition used in
        ' GROUP BY.
        If pGoodCode.InSELECT Or pGoodName.InSELECT Then
            m_sSQL += "goods.Measure1 AS Measure1, "
            m_ColumnCounter += 1
        End If

        ' Every earlier fragment ends with a comma, while these sums do not, so the aggregates
        ' must stay last in the list.
        m_sSQL += " SUM(operations.Qtty) AS [Qtty], " & _
              "SUM(operations.Qtty * operations.PriceIN) AS [DeliverySum], " & _
              "SUM(operations.Qtty * operations.VatIN) AS [VATIn1] "
        m_ColumnCounter += 3

        ' A leftover comma in the last two characters is cut off. With the sums last the tail is
        ' "] " and nothing is removed.
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' The opening parentheses match the joins closed by ")": five with the lots join and four
        ' without it, and the last join is left unwrapped.
        If Config.Lot Then
            m_fSQL = " FROM (((((operations " & _
                " LEFT JOIN goods ON operations.GoodID=goods.ID) " & _
                " LEFT JOIN partners ON operations.PartnerID=partners.ID) " & _
                " LEFT JOIN objects ON operations.ObjectID=objects.ID) " & _
                " LEFT JOIN users ON operations.OperatorID=users.ID) " & _
                " LEFT JOIN operationtype ON operations.OperType = operationtype.ID) " & _
                " LEFT JOIN lots ON lots.ID = operations.LotID "
        Else
            m_fSQL = " FROM ((((operations " & _
                " LEFT JOIN goods ON operations.GoodID=goods.ID) " & _
                " LEFT JOIN partners ON operations.PartnerID=partners.ID) " & _
                " LEFT JOIN objects ON operations.ObjectID=objects.ID) " & _
                " LEFT JOIN users ON operations.OperatorID=users.ID) " & _
                " LEFT JOIN operationtype ON operations.OperType = operationtype.ID "
        End If

    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        ' Every optional filter ends with " AND ". The fixed operation type condition goes last,
        ' so the clause never ends on a dangling AND.
        m_wSQL = " WHERE "
        m_wSQL += "operations.PartnerID <> 0 AND "

        ' Each filter value is passed through m_dbApplication.ParseInputParameter before it is
        ' placed between quotes. The date bounds are inclusive on both ends.
        If Not pDateFrom.Empty Then
            m_wSQL += "operations.Date >= '" & _
                      m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
        End If
        If Not pDateTo.Empty Then
            m_wSQL += "operations.Date <= '" & _
                      m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "
        End If

        ' Text filters use LIKE with a trailing %, so they match values that start with the input;
        ' for example, code input 12 matches 12, 120 and 12A.
        If Not pGoodCode.Empty Then
            m_wSQL += "goods.Code LIKE '" & _
                      m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If
        If Not pGoodName.Empty Then
            m_wSQL += "goods.Name LIKE '" & _
                      m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If

        ' Barcode3 also gets a leading %, so the input may appear anywhere in its comma-separated
        ' list. Barcode1 and Barcode2 must start with the input.
        If Not pGoodBarCode.Empty Then
            m_wSQL += "(goods.Barcode1 LIKE '" & _
                      m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                      "goods.Barcode2 LIKE '" & _
                      m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                      "goods.Barcode3 LIKE '%" & _
                      m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If
        If Not pGoodCatalog.Empty Then
            m_wSQL += "(goods.Catalog1 LIKE '" & _
                      m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                      "goods.Catalog2 LIKE '" & _
                      m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                      "goods.Catalog3 LIKE '" & _
                      m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If

        If Not pObjectName.Empty Then
            m_wSQL += "objects.Name LIKE '" & _
                      m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND "
        End If
        If Not pUserName.Empty Then
            m_wSQL += "users.Name LIKE '" & _
                      m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "
        End If
        If Not pPartnerCompany.Empty Then
            m_wSQL += "partners.Company LIKE '" & _
                      m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
        End If

        ' Lot filters are added only with Config.Lot, since the lots table is joined only then.
        If Config.Lot Then
            If Not pOperationLot.Empty Then
                m_wSQL += "operations.Lot LIKE '" & _
                          m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND "
            End If
            If Not pLotSerial.Empty Then
                m_wSQL += " lots.SerialNo LIKE '" & _
                          m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND "
            End If

            If Not pLotLocation.Empty Then
                m_wSQL += " lots.Location LIKE '" & _
                          m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND "
            End If
            If Not pLotProductionDateFrom.Empty Then
                m_wSQL += "lots.ProductionDate >= '" & _
                          m_dbApplication.ParseInputParameter(pLotProductionDateFrom.ParameterText, False) & "' AND "
            End If
            If Not pLotProductionDateTo.Empty Then
                m_wSQL += "lots.ProductionDate <= '" & _
                          m_dbApplication.ParseInputParameter(pLotProductionDateTo.ParameterText, False) & "' AND "
            End If
            If Not pLotEndDateFrom.Empty Then
                m_wSQL += "lots.EndDate >= '" & _
                          m_dbApplication.ParseInputParameter(pLotEndDateFrom.ParameterText, False) & "' AND "
            End If
            If Not pLotEndDateTo.Empty Then
                m_wSQL += "lots.EndDate <= '" & _
                          m_dbApplication.ParseInputParameter(pLotEndDateTo.ParameterText, False) & "' AND "
            End If
        End If

        m_wSQL += "(operations.OperType = 1 OR operations.OperType = 42)"

        ' Removes a trailing AND from the last four characters. Because the operation type
        ' condition comes last, the tail is " 42)" and nothing is cut.
        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        End If
    End Sub

    ''' <summary>
    ''' Each InSELECT condition here must mirror the one in GenerateSelectStatement, because the
    ''' grouped columns have to cover the selected ones; changing one list means changing the other.
    ''' </summary>
    Protected Overrides Sub GenerateGroupByStatement()
        m_gSQL = " GROUP BY objects.ID, objects.Name "

        If pDateFrom.InSELECT Then m_gSQL += ", operations.Date"
        If pGoodCode.InSELECT Then m_gSQL += ", goods.Code"
        If pGoodName.InSELECT Then m_gSQL += ", goods.ID, goods.Name"
        If pGoodBarCode.InSELECT Then m_gSQL += ", goods.Barcode1, goods.Barcode2, goods.Barcode3"

        If pGoodCatalog.InSELECT Then m_gSQL += ", goods.Catalog1, goods.Catalog2, goods.Catalog3"

        If pUserName.InSELECT Then m_gSQL += ", users.Name"
        If pPartnerCompany.InSELECT Then m_gSQL += ", partners.ID, partners.Company"

        If Config.Lot Then
            If pOperationLot.InSELECT Then m_gSQL += ", operations.Lot "
            If pLotSerial.InSELECT Then m_gSQL += ", lots.SerialNo "
            If pLotProductionDateFrom.InSELECT Then m_gSQL += ", lots.ProductionDate "
            If pLotEndDateFrom.InSELECT Then m_gSQL += ", lots.EndDate "
            If pLotLocation.InSELECT Then m_gSQL += ", lots.Location "
        End If


        If pGoodCode.InSELECT Or pGoodName.InSELECT Then m_gSQL += ", goods.Measure1"
        ' The culture-dependent operation type column is grouped unconditionally because it is
        ' always selected.
        m_gSQL += ", operationtype." & Config.CultureAbbreviation(False)
    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "
        ' pSortBy picks one leading sort key, which is used only if its column is selected. Any
        ' other value, 4 included, adds nothing. Case 1 sorts by ordinal 3, the CodeSort column.
        ' Each case fragment ends with a comma for the objects.Name key that is always appended,
        ' so the clause is never left as a bare ORDER BY.
        Select Case CInt(pSortBy.Parameter)
            Case 0 'операция
                If pDateFrom.InSELECT Then m_oSQL += " operations.Date DESC, "
            Case 1 'ш.код
                If pGoodCode.InSELECT Then m_oSQL += " 3, "
            Case 2 'Наименование на стоката
                If pGoodName.InSELECT Then m_oSQL += "goods.Name, "

            Case 3 ' фирма
                If pPartnerCompany.InSELECT Then m_oSQL += "partners.Company, "
            Case 5 ' потребителско име
                If pUserName.InSELECT Then m_oSQL += "users.Name, "

        End Select

        m_oSQL += "  objects.Name "
    End Sub

    Protected Overrides Sub ExpColumns()
    End Sub

End Class
