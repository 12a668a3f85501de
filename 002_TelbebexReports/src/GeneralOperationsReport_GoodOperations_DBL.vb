''' <summary>
''' Builds the clauses of a SQL query that totals quantity, value and VAT of goods operations,
''' grouped by whichever descriptive columns the report parameters select. Each Generate override
''' fills one clause string: m_sSQL, m_fSQL, m_wSQL, m_gSQL or m_oSQL. The InSELECT flag of each
''' parameter decides whether its column is selected, and GROUP BY and ORDER BY check the same
''' flags, so every non-aggregate column is grouped and only selected columns are sorted on.
''' Config.Lot decides whether the lots table is joined, so every lots column and filter sits behind
''' that same flag. The Empty flags of the parameters decide which WHERE filters are added.
''' </summary>
Public Class GeneralOperationsReport_GoodOperations_DBL
    Inherits BaseClasses.BaseDBLayer

#Region "Construct"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region
#Region "Construct SQL"
    ''' <summary>
    ''' Emits the descriptive columns first, counting each one in m_ColumnCounter, and then the
    ''' three SUM columns, which are not counted. For example, with only the code and name
    ''' parameters selected, the columns are CodeSort, Code, ItemID, GoodName, the operation type
    ''' name and Measure1, so the counter ends at 6, followed by Qtty, Sum and the VAT column.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        m_ColumnCounter = 0
        m_sSQL = "SELECT "

        ' CodeSort must remain the first column, because sorting by code orders by position 1.
        ' With Config.CodeSort on, codes 9, 10 and AB give CodeSort values 9, 10 and 0 when
        ' IsNumeric yields 1 for the digit strings, so the order is AB, 9, 10 instead of the text
        ' order 10, 9, AB.
        If pGoodCode.InSELECT Then
            If Config.CodeSort Then m_sSQL &= "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, " Else m_sSQL &= "goods.Code AS CodeSort, "
            m_ColumnCounter += 1
        End If
        ' Whether the date is shown depends on the From parameter's InSELECT flag; GROUP BY and
        ' ORDER BY test the same flag.
        If pDateFrom.InSELECT Then m_sSQL &= "operations.Date AS [Date], " : m_ColumnCounter += 1
        If pGoodCode.InSELECT Then m_sSQL &= "goods.Code AS [Code], " : m_ColumnCounter += 1
        If pGoodName.InSELECT Then m_sSQL &= "goods.ID AS [ItemID], " : m_ColumnCounter += 1 : m_sSQL &= "goods.Name AS [GoodName], " : m_ColumnCounter += 1
        If pGoodBarCode.InSELECT Then m_sSQL &= " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3], " : m_ColumnCounter += 3

        If pGoodCatalog.InSELECT Then m_sSQL &= " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3], " : m_ColumnCounter += 3

        ' These lots columns are only valid when Config.Lot is on, because only then does the FROM
        ' clause join the lots table.
        If Config.Lot Then
            If pOperationLot.InSELECT Then m_sSQL &= "operations.Lot AS Lot, " : m_ColumnCounter += 1
            If pLotSerial.InSELECT Then m_sSQL &= "lots.SerialNo AS [SerialNo], " : m_ColumnCounter += 1
            If pLotProductionDateFrom.InSELECT Then m_sSQL &= "lots.ProductionDate AS [ProductionDate], " : m_ColumnCounter += 1
            If pLotEndDateFrom.InSELECT Then m_sSQL &= "lots.EndDate AS [EndDate], " : m_ColumnCounter += 1
            If pLotLocation.InSELECT Then m_sSQL &= "lots.Location AS [Location], " : m_ColumnCounter += 1
        End If

        ' Both the ID and the name are selected and grouped, so two partners that share a company
        ' name still come out as separate rows.
        If pPartnerCompany.InSELECT Then m_sSQL &= "partners.ID AS [PartnerID], " : m_ColumnCounter += 1 : m_sSQL &= "partners.Company AS [Partner], " : m_ColumnCounter += 1
        ' As with partners, grouping by objects.ID keeps apart locations that share a name.
        If pObjectName.InSELECT Then m_sSQL &= "objects.ID AS [LocationID], " : m_ColumnCounter += 1 : m_sSQL &= "objects.Name AS [Object], " : m_ColumnCounter += 1
        If pUserName.InSELECT Then m_sSQL &= "users.Name AS [UserName], " : m_ColumnCounter += 1
        ' The operation type name column, whose name comes from Config.CultureAbbreviation(False),
        ' is always selected and always grouped. This keeps GROUP BY from ever being empty, and
        ' ORDER BY falls back to this column.
        m_sSQL &= "operationtype." & Config.CultureAbbreviation(False) & ", " : m_ColumnCounter += 1

        ' Measure1 is added when either goods column is shown; GROUP BY uses the same Or
        ' condition.
        If pGoodCode.InSELECT Or pGoodName.InSELECT Then m_sSQL &= "goods.Measure1 AS Measure1, " : m_ColumnCounter += 1

        ' The two branches differ only in the VAT alias: VAT1 when the operation type parameter is
        ' 1, and dVAT1 otherwise. Each row adds Qtty times PriceIN when Sign is 1, and Qtty times
        ' PriceOUT otherwise. For example, Qtty 3, Sign 1, PriceIN 4 and PriceOUT 6 contributes 12
        ' to Sum.
        If CType(pOperationType.Parameter, Integer) = 1 Then
            m_sSQL &= " SUM(operations.Qtty) AS [Qtty], " &
                      "SUM(operations.Qtty * (CASE operations.Sign WHEN 1 THEN operations.PriceIN ELSE operations.PriceOUT END)) AS [Sum], " &
                      "SUM(operations.Qtty * (CASE operations.Sign WHEN 1 THEN operations.VatIn ELSE operations.VatOut END)) AS [VAT1] "
        Else
            m_sSQL &= " SUM(operations.Qtty) AS [Qtty], " &
                      "SUM(operations.Qtty * (CASE operations.Sign WHEN 1 THEN operations.PriceIN ELSE operations.PriceOUT END)) AS [Sum], " &
                      "SUM(operations.Qtty * (CASE operations.Sign WHEN 1 THEN operations.VatIn ELSE operations.VatOut END)) AS [dVAT1] "
        End If

        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)

    End Sub
    ''' <summary>
    ''' All joins are LEFT, so operations without a matching goods, partner, object, user or type
    ''' row are still kept, with nulls in those columns. Each opening parenthesis closes after one
    ''' join. The lot branch opens one more to wrap the extra lots join.
    ''' </summary>
    Protected Overrides Sub GenerateFromStatement()
        If Config.Lot Then
            m_fSQL = " FROM (((((operations " &
            " LEFT JOIN goods ON operations.GoodID=goods.ID)" &
            " LEFT JOIN partners ON operations.PartnerID=partners.ID)" &
            " LEFT JOIN objects ON operations.ObjectID=objects.ID)" &
            " LEFT JOIN users ON operations.OperatorID=users.ID) " &
            " LEFT JOIN operationtype ON operations.OperType = operationtype.ID) " &
            " LEFT JOIN lots ON lots.ID = operations.LotID "
        Else
            m_fSQL = " FROM ((((operations " &
                                " LEFT JOIN goods ON operations.GoodID=goods.ID)" &
                                " LEFT JOIN partners ON operations.PartnerID=partners.ID)" &
                                " LEFT JOIN objects ON operations.ObjectID=objects.ID)" &
                                " LEFT JOIN users ON operations.OperatorID=users.ID) " &
                                " LEFT JOIN operationtype ON operations.OperType = operationtype.ID "
        End If


    End Sub
    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = " WHERE "
        ' In all reports we exept transfer operations:
        m_wSQL &= "operations.PartnerID <> 0 AND "
        ' Every filter ends with " AND ", and the operation type condition appended after them
        ' completes the expression. Date and lot date bounds are inclusive. Text filters match by
        ' prefix, so a code filter of 12 matches 12 and 125 but not 312.
        If Not pDateFrom.Empty Then m_wSQL &= "operations.Date >= '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
        If Not pDateTo.Empty Then m_wSQL &= "operations.Date <= '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "
        If Not pGoodCode.Empty Then m_wSQL &= "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        If Not pGoodName.Empty Then m_wSQL &= "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        If Not pGoodBarCode.Empty Then m_wSQL &= "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " &
                                                 "goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " &
                                                 "goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "

        If Not pGoodCatalog.Empty Then m_wSQL &= "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " &
                                                 "goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " &
                                                 "goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "

        If Not pObjectName.Empty Then m_wSQL &= "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND "
        If Not pUserName.Empty Then m_wSQL &= "users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "
        If Not pPartnerCompany.Empty Then m_wSQL &= "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "

        ' The lots filters are guarded by Config.Lot for the same reason as the lots columns: the
        ' lots table is joined only then.
        If Config.Lot Then
            If Not pOperationLot.Empty Then m_wSQL &= "operations.Lot LIKE '" & m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND "
            If Not pLotSerial.Empty Then m_wSQL &= " lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND "
            If Not pLotLocation.Empty Then m_wSQL &= " lots.Location LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND "
            If Not pLotProductionDateFrom.Empty Then m_wSQL &= "lots.ProductionDate >= '" & m_dbApplication.ParseInputParameter(pLotProductionDateFrom.ParameterText, False) & "' AND "
            If Not pLotProductionDateTo.Empty Then m_wSQL &= "lots.ProductionDate <= '" & m_dbApplication.ParseInputParameter(pLotProductionDateTo.ParameterText, False) & "' AND "
            If Not pLotEndDateFrom.Empty Then m_wSQL &= "lots.EndDate >= '" & m_dbApplication.ParseInputParameter(pLotEndDateFrom.ParameterText, False) & "' AND "
            If Not pLotEndDateTo.Empty Then m_wSQL &= "lots.EndDate <= '" & m_dbApplication.ParseInputParameter(pLotEndDateTo.ParameterText, False) & "' AND "
        End If

        ' Parameter values 1 to 19 each select a single operation type. Any other value, such as
        ' 0, selects all nineteen types through the IN list. This condition has no trailing AND,
        ' so the WHERE clause always ends complete.
        Select Case CInt(pOperationType.Parameter)
            Case 1
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.UnloadedInvoice)) & ")"
            Case 2
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.LoadedInvoice)) & ")"
            Case 3
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.RestLoadedInvoice)) & ")"
            Case 4
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.Preinvoice)) & ")"
            Case 5
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.Notice)) & ")"
            Case 6
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.BackInvoice)) & ")"
            Case 7
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.BackPreinvoice)) & ")"
            Case 8
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.BackNotice)) & ")"
            Case 9
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.InputInvoice)) & ")"
            Case 10
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.KulInputInvoice)) & ")"
            Case 11
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.InputInvoiceCorrection)) & ")"
            Case 12
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.InputPreinvoice)) & ")"
            Case 13
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.InputNotice)) & ")"
            Case 14
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.BackInputInvoice)) & ")"
            Case 15
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.BackInputPreinvoice)) & ")"
            Case 16
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.BackInputNotice)) & ")"
            Case 17
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.Defectives)) & ")"
            Case 18
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.InventoryCorrection)) & ")"
            Case 19
                m_wSQL &= "(operations.OperType = " & (CInt(Constants.OperationTypes.SelfSupply)) & ")"
            Case Else
                m_wSQL &= "(operations.OperType IN (" & (CInt(Constants.OperationTypes.UnloadedInvoice)) & ", " & (CInt(Constants.OperationTypes.LoadedInvoice)) & ", " & (CInt(Constants.OperationTypes.RestLoadedInvoice)) & ", " & (CInt(Constants.OperationTypes.Preinvoice)) & ", " & (CInt(Constants.OperationTypes.Notice)) & ", " & (CInt(Constants.OperationTypes.BackInvoice)) & ", " & (CInt(Constants.OperationTypes.BackPreinvoice)) & ", " & (CInt(Constants.OperationTypes.BackNotice)) & ", " & (CInt(Constants.OperationTypes.InputInvoice)) & ", " & (CInt(Constants.OperationTypes.KulInputInvoice)) & ", " & (CInt(Constants.OperationTypes.InputInvoiceCorrection)) & ", " & (CInt(Constants.OperationTypes.InputPreinvoice)) & ", " & (CInt(Constants.OperationTypes.InputNotice)) & ", " & (CInt(Constants.OperationTypes.BackInputInvoice)) & ", " & (CInt(Constants.OperationTypes.BackInputPreinvoice)) & ", " & (CInt(Constants.OperationTypes.BackInputNotice)) & ", " & (CInt(Constants.OperationTypes.Defectives)) & ", " & (CInt(Constants.OperationTypes.InventoryCorrection)) & ", " & (CInt(Constants.OperationTypes.SelfSupply)) & "))"
        End Select
        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
    End Sub
    ''' <summary>
    ''' The grouping list repeats every non-aggregate SELECT expression under the same flags. A
    ''' column selected but not grouped here would make the aggregate query invalid. Grouping by
    ''' goods.Code also covers the CodeSort expression built from it.
    ''' </summary>
    Protected Overrides Sub GenerateGroupByStatement()

        m_gSQL = " GROUP BY "
        If pDateFrom.InSELECT Then m_gSQL &= "operations.Date, "
        If pGoodCode.InSELECT Then m_gSQL &= "goods.Code, "
        If pGoodName.InSELECT Then m_gSQL &= "goods.ID, " : m_gSQL &= "goods.Name, "
        If pGoodCode.InSELECT Or pGoodName.InSELECT Then m_gSQL &= "goods.Measure1, "
        If pGoodBarCode.InSELECT Then m_gSQL &= "goods.Barcode1, goods.Barcode2, goods.Barcode3, "
        If pGoodCatalog.InSELECT Then m_gSQL &= "goods.Catalog1, goods.Catalog2, goods.Catalog3, "

        If pObjectName.InSELECT Then m_gSQL &= "objects.ID, " : m_gSQL &= "objects.Name, "
        If pUserName.InSELECT Then m_gSQL &= "users.Name, "
        If pPartnerCompany.InSELECT Then m_gSQL &= "partners.ID, " : m_gSQL &= "partners.Company, "

        If Config.Lot Then
            If pOperationLot.InSELECT Then m_gSQL &= "operations.Lot, "
            If pLotSerial.InSELECT Then m_gSQL &= "lots.SerialNo, "
            If pLotProductionDateFrom.InSELECT Then m_gSQL &= "lots.ProductionDate, "
            If pLotEndDateFrom.InSELECT Then m_gSQL &= "lots.EndDate, "
            If pLotLocation.InSELECT Then m_gSQL &= "lots.Location, "
        End If

        ' The operation type column is appended last with no trailing comma, which closes the
        ' list. The two branches differ only in a leading space.
        If m_gSQL = " GROUP BY " Then
            m_gSQL &= " operationtype." & Config.CultureAbbreviation(False)
        Else
            m_gSQL &= "operationtype." & Config.CultureAbbreviation(False)
        End If

    End Sub
    ''' <summary>
    ''' A sort choice adds its column only when that column is selected; otherwise the clause stays
    ''' empty and the fallback below applies. Each sort column is also in GROUP BY, so it is valid
    ''' in the grouped query.
    ''' </summary>
    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "
        Select Case CInt(pSortBy.Parameter)
            Case CInt(GeneralOperationsReport.enmSortBy.SortByDate)
                If pDateFrom.InSELECT Then m_oSQL &= "operations.Date "
            Case CInt(GeneralOperationsReport.enmSortBy.SortByCode)
                ' Position 1 is CodeSort, so code sorting follows the numeric or text rule chosen
                ' in GenerateSelectStatement.
                If pGoodCode.InSELECT Then m_oSQL &= " 1 "
            Case CInt(GeneralOperationsReport.enmSortBy.SortByGood)
                If pGoodName.InSELECT Then m_oSQL &= "goods.Name "
            Case CInt(GeneralOperationsReport.enmSortBy.SortByObject)
                If pObjectName.InSELECT Then m_oSQL &= "objects.Name "
            Case CInt(GeneralOperationsReport.enmSortBy.SortByPartner)
                If pPartnerCompany.InSELECT Then m_oSQL &= "partners.Company "
            Case CInt(GeneralOperationsReport.enmSortBy.SortByUser)
                If pUserName.InSELECT Then m_oSQL &= "users.Name "
        End Select
        ' If nothing was added, for example when sorting by partner without the partner column,
        ' the rows are ordered by the operation type name instead.
        If m_oSQL = " ORDER BY " Then
            m_oSQL &= " operationtype." & Config.CultureAbbreviation(False)
        End If

    End Sub
#End Region
End Class
