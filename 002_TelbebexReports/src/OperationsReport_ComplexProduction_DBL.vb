Imports Telbebex.Reports.BaseClasses
Imports Microsoft.VisualBasic
Imports Telbebex.CommonDatabase
Imports Telbebex.Resources

'''<summary>
''' Data Base layer for Operations reports
''' </summary>
Public Class OperationsReport_ComplexProduction_DBL
    Inherits BaseDBLayer

    '''<summary>
    ''' Automatically generated method to compose the SELECT part of SQL Statement
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        'Count the columns, which will be in the report
        m_ColumnCounter = 0

        'Generate SELECT Statement
        m_sSQL = "SELECT"
        'Generate fields for Sort
        If Config.CodeSort Then
            ' With code sorting enabled, codes that are numeric sort by value through a float
            ' cast, and all others collapse to 0 so they come first. For example, "9" sorts before
            ' "10", and "A7" sorts ahead of both. This is the first column, which the ORDER BY
            ' clause refers to as ordinal 1.
            m_sSQL &= " CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort,"
        Else
            ' Without numeric sorting the code is sorted as text, so "10" comes before "9".
            m_sSQL &= " goods.Code AS CodeSort,"
        End If
        'Generate fields for Table
        m_ColumnCounter += 1
        m_sSQL &= " operations.Acct AS [Acct], operations.Date AS [Date],"
        ' Acct and Date always appear, as does the operation type after them, and each is counted
        ' here. Together with the CodeSort column counted above, that makes four columns before
        ' any optional ones.
        m_ColumnCounter += 2
        m_sSQL &= "operations.OperType AS [OperTypeInvisible], "
        m_ColumnCounter += 1
        ' Each optional column block below appends its fields only when that parameter is
        ' InSELECT. It raises m_ColumnCounter by exactly the number of fields it appends.
        If pGoodCode.InSELECT Then
            m_sSQL &= " goods.Code AS [Code],"
            m_ColumnCounter += 1
        End If
        ' The item, partner, location and operator IDs are always selected and counted, whatever
        ' their name columns' visibility.
        m_sSQL &= " goods.ID AS [ItemID],"
        m_ColumnCounter += 1
        m_sSQL &= " goods.Name AS [GoodName],"
        m_ColumnCounter += 1
        If pGoodBarCode.InSELECT Then
            ' All three barcode fields are shown or hidden together, so the counter rises by 3.
            m_sSQL &= " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3],"
            m_ColumnCounter += 3
        End If
        If pGoodCatalog.InSELECT Then
            m_sSQL &= " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3],"
            m_ColumnCounter += 3
        End If
        If pGoodGroup.InSELECT Then
            ' The group code and group name both come from the goodsgroups join in the FROM
            ' clause. That join matches on the absolute value of goods.GroupID.
            m_sSQL &= " goodsgroups.Code AS [ItemGroupCode],"
            m_ColumnCounter += 1
            m_sSQL &= " goodsgroups.name AS [GroupName],"
            m_ColumnCounter += 1
        End If
        ' Lot columns are read only when Config.Lot is set. This matches the FROM clause, which
        ' joins the lots table only in that case.
        If Config.Lot Then
            If pOperationLot.InSELECT Then
                m_sSQL &= " operations.Lot AS [Lot],"
                m_ColumnCounter += 1
            End If
            If pLotSerial.InSELECT Then
                m_sSQL &= " lots.SerialNo AS [SerialNo],"
                m_ColumnCounter += 1
            End If
            If pLotProductionDateFrom.InSELECT Then
                m_sSQL &= " lots.ProductionDate AS [ProductionDate],"
                m_ColumnCounter += 1
            End If
            If pLotEndDateFrom.InSELECT Then
                m_sSQL &= " lots.EndDate AS [EndDate],"
                m_ColumnCounter += 1
            End If
            If pLotLocation.InSELECT Then
                m_sSQL &= " lots.Location AS [Location],"
                m_ColumnCounter += 1
            End If
        End If
        m_sSQL &= " partners.ID AS [PartnerID],"
        m_ColumnCounter += 1
        If pPartnerCompany.InSELECT Then
            m_sSQL &= " partners.Company AS [Partner],"
            m_ColumnCounter += 1
        End If
        m_sSQL &= " objects.ID AS [LocationID],"
        m_ColumnCounter += 1
        If pObjectName.InSELECT Then
            m_sSQL &= " objects.Name AS [Object],"
            m_ColumnCounter += 1
        End If
        m_sSQL &= " users.ID AS [OperatorID],"
        m_ColumnCounter += 1
        If pUserName.InSELECT Then
            m_sSQL &= " users.Name AS [UserName],"
            m_ColumnCounter += 1
        End If
        ' Quantity is shown together with its Measure1 unit, so the counter rises by 2.
        If pQuantity.InSELECT Then
            m_sSQL &= " operations.Qtty AS [Qtty],"
            m_sSQL &= " goods.Measure1 AS Measure1,"
            m_ColumnCounter += 2
        End If
        ' The delivery sum is computed per row. For example, Qtty 3 at PriceIn 2.50 gives 7.50.
        ' The Type label is the localized strProductionIn text for ProductionProducts rows and
        ' strProductionOut for every other row.
        m_sSQL &= " operations.PriceIN AS [PriceDelivery], " & _
            "(operations.Qtty * operations.PriceIn) AS [SumDelivery], " & _
            "CASE operations.OperType WHEN " & Telbebex.Common.CommonModule.TOperType.ProductionProducts & " THEN '" & Dictionary.GetResource("strProductionIn") & "' ELSE '" & Dictionary.GetResource("strProductionOut") & "' END AS [Type],"
        If pNote.InSELECT Then
            m_sSQL &= " operations.Note,"
            m_ColumnCounter += 1
        End If
        If pOperationType.InSELECT Then
            ' The operation type column is picked by the current culture abbreviation. This
            ' fragment has no trailing comma, unlike the others.
            m_sSQL &= " operationtype." & Config.CultureAbbreviation(False)
            m_ColumnCounter += 1
        End If
        'Remove trailing comma
        If m_sSQL.Substring(m_sSQL.Length - 1).EndsWith(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 1)
        End If
    End Sub

    '''<summary>
    ''' Automatically generated method to compose the FROM part of SQL Statement
    ''' </summary>
    Protected Overrides Sub GenerateFromStatement()
        ' The lots join is added only with lots enabled, since the lot columns and filters refer
        ' to lots only under Config.Lot. It needs one more opening parenthesis than the branch
        ' without lots.
        If Config.Lot Then
            m_fSQL = " FROM ((((((operations LEFT JOIN goods ON operations.GoodID=goods.ID) " & _
                                "LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID) " & _
                                "LEFT JOIN partners ON operations.PartnerID=partners.ID) " & _
                                "LEFT JOIN objects ON operations.ObjectID=objects.ID) " & _
                                "LEFT JOIN users ON operations.OperatorID=users.ID) " & _
                                "LEFT JOIN operationtype ON operations.OperType = operationtype.ID) " & _
                                "LEFT JOIN lots On lots.ID = operations.LotID"
        Else
            ' Every join is LEFT, so operations with no matching good, group, object, user or type
            ' still appear, with NULL values in those fields.
            m_fSQL = " FROM (((((operations LEFT JOIN goods ON operations.GoodID=goods.ID) " & _
                                "LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID) " & _
                                "LEFT JOIN partners ON operations.PartnerID=partners.ID) " & _
                                "LEFT JOIN objects ON operations.ObjectID=objects.ID) " & _
                                "LEFT JOIN users ON operations.OperatorID=users.ID) " & _
                                "LEFT JOIN operationtype ON operations.OperType = operationtype.ID"
        End If
    End Sub

    '''<summary>
    ''' Automatically generated method to compose the WHERE part of SQL Statement
    ''' </summary>
    Protected Overrides Sub GenerateWhereStatement()
        ' partners.ID > 0 drops operations whose partner join found no row, because NULL > 0 is
        ' not true. It also means the clause never stays an empty "WHERE", so the trimming at the
        ' end always leaves a valid condition.
        m_wSQL = " WHERE partners.ID > 0 AND"
        If Not pDocNoFrom.Empty Then
            ' Document number bounds are compared as unquoted numbers, while the date bounds below
            ' are quoted text. Both ends are inclusive.
            m_wSQL &= " operations.Acct >= " & pDocNoFrom.ParameterText & " AND"
        End If
        If Not pDocNoTo.Empty Then
            m_wSQL &= " operations.Acct <= " & pDocNoTo.ParameterText & " AND"
        End If
        If Not pDateFrom.Empty Then
            m_wSQL &= " operations.Date >= '" & pDateFrom.ParameterText & "' AND"
        End If
        If Not pDateTo.Empty Then
            m_wSQL &= " operations.Date <= '" & pDateTo.ParameterText & "' AND"
        End If
        If Not pGoodCode.Empty Then
            ' With pExtra = 1, a goods filter selects whole documents. A row is kept when its Acct
            ' holds any production product or material line whose good matches, so every line of
            ' that document appears. With other values, only the matching rows are kept.
            If CInt(pExtra.Parameter) = 1 Then
                m_wSQL &= " operations.Acct IN (SELECT Acct FROM operations, goods WHERE (" & _
                    "operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ProductionProducts & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ProductionMaterials & ") AND " & _
                    "operations.GoodID = goods.ID AND " & _
                    "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' GROUP BY Acct) AND"
            Else
                ' Name, code, lot, note, object and user filters match as prefixes: the input is
                ' passed through ParseInputParameter and followed by %.
                m_wSQL &= " goods.Code LIKE '" & _
                    m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND"
            End If
        End If
        If Not pGoodName.Empty Then
            If CInt(pExtra.Parameter) = 1 Then
                m_wSQL &= " operations.Acct IN (SELECT Acct FROM operations, goods WHERE (" & _
                    "operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ProductionProducts & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ProductionMaterials & ") AND " & _
                    "operations.GoodID = goods.ID AND " & _
                    "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' GROUP BY Acct) AND"
            Else
                m_wSQL &= " goods.Name LIKE '" & _
                    m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND"
            End If
        End If
        If Not pGoodBarCode.Empty Then
            If CInt(pExtra.Parameter) = 1 Then
                m_wSQL &= " operations.Acct IN (SELECT Acct FROM operations, goods WHERE (" & _
                    "operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ProductionProducts & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ProductionMaterials & ") AND " & _
                    "operations.GoodID = goods.ID AND " & _
                    "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                    "goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                    "goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') GROUP BY Acct) AND"
            Else
                m_wSQL &= "(goods.Barcode1 LIKE '" & _
                    m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode2 LIKE '" & _
                    m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode3 LIKE '%" & _
                    m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND"
            End If
        End If
        If Not pGoodCatalog.Empty Then
            If CInt(pExtra.Parameter) = 1 Then
                m_wSQL &= " operations.Acct IN (SELECT Acct FROM operations, goods WHERE (" & _
                    "operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ProductionProducts & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ProductionMaterials & ") AND " & _
                    "operations.GoodID = goods.ID AND " & _
                    "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                    "goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                    "goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') GROUP BY Acct) AND"
            Else
                m_wSQL &= "(goods.Catalog1 LIKE '" & _
                    m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog2 LIKE '" & _
                    m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog3 LIKE '" & _
                    m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND"
            End If
        End If
        If Not pGoodGroup.Empty Then
            ' The group parameter's text is inserted as a ready-made condition, wrapped in
            ' parentheses so any OR inside it stays apart from the surrounding ANDs.
            m_wSQL &= " (" & pGoodGroup.ParameterText & ") AND"
        End If
        ' Lot filters are applied only when lots are enabled, because the lots table is joined
        ' only then.
        If Config.Lot Then
            ' Lots
            If Not pOperationLot.Empty Then
                m_wSQL &= " operations.Lot LIKE '" & _
                    m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND"
            End If
            If Not pLotSerial.Empty Then
                m_wSQL &= " lots.SerialNo LIKE '" & _
                    m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND"
            End If
            If Not pLotLocation.Empty Then
                m_wSQL &= " lots.Location LIKE '" & _
                    m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND"
            End If
            If Not pLotProductionDateFrom.Empty Then
                ' The production date and end date ranges are inclusive on both ends. Either bound
                ' may be given alone.
                m_wSQL &= " lots.ProductionDate >= '" & pLotProductionDateFrom.ParameterText & "' AND"
            End If
            If Not pLotProductionDateTo.Empty Then
                m_wSQL &= " lots.ProductionDate <= '" & pLotProductionDateTo.ParameterText & "' AND"
            End If
            If Not pLotEndDateFrom.Empty Then
                m_wSQL &= " lots.EndDate >= '" & pLotEndDateFrom.ParameterText & "' AND"
            End If
            If Not pLotEndDateTo.Empty Then
                m_wSQL &= " lots.EndDate <= '" & pLotEndDateTo.ParameterText & "' AND"
            End If
        End If
        If Not pNote.Empty Then
            m_wSQL &= " operations.Note LIKE '" & _
                m_dbApplication.ParseInputParameter(pNote.ParameterText, False) & "%' AND"
        End If
        If Not pObjectName.Empty Then
            m_wSQL &= " objects.Name LIKE '" & _
             m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND"
        End If
        If Not pUserName.Empty Then
            m_wSQL &= " users.Name LIKE '" & _
             m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND"
        End If
        If Not pQuantity.Empty Then
            ' The comparison operator comes from the parameter's Sign. For example, Sign ">" and
            ' text 5 give "operations.Qtty > 5". The price filter below works the same way on
            ' PriceIn.
            m_wSQL &= " operations.Qtty " & pQuantity.Sign & " " & pQuantity.ParameterText & " AND"
        End If
        If Not pGoodPrice.Empty Then
            m_wSQL &= " operations.PriceIn " & pGoodPrice.Sign & " " & pGoodPrice.ParameterText & " AND"
        End If
        ' pExtra picks the operation types. The values 0 and 1 keep both production products and
        ' materials, 2 keeps only materials, and 3 keeps only products. Any other value adds no
        ' type condition.
        Select Case CInt(pExtra.Parameter)
            Case 0, 1
                m_wSQL &= " (operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ProductionProducts & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ProductionMaterials & ") AND"
            Case 2
                m_wSQL &= " operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ProductionMaterials & " AND"
            Case 3
                m_wSQL &= " operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ProductionProducts & " AND"
        End Select
        ' pExtra3 limits the result to documents holding a type 21 operation. For 1, the good has
        ' Deleted = 0. For 2, it also has IsVeryUsed = -1. For 3, the good has Deleted = -1. Other
        ' values add no limit.
        Select Case CInt(pExtra3.Parameter)
            Case 1
                m_wSQL &= " operations.Acct IN (SELECT Acct FROM operations, goods WHERE operations.OperType = " & 21 & " AND operations.GoodID = goods.ID AND goods.Deleted = 0 GROUP BY Acct) AND"
            Case 2
                m_wSQL &= " operations.Acct IN (SELECT Acct FROM operations, goods WHERE operations.OperType = " & 21 & " AND operations.GoodID = goods.ID AND goods.Deleted = 0 AND goods.IsVeryUsed = -1 GROUP BY Acct) AND"
            Case 3
                m_wSQL &= " operations.Acct IN (SELECT Acct FROM operations, goods WHERE operations.OperType = " & 21 & " AND operations.GoodID = goods.ID AND goods.Deleted = -1 GROUP BY Acct) AND"
        End Select
        ' Every condition ends in AND, so the last one is cut off. For example, with only a start
        ' date, "WHERE partners.ID > 0 AND operations.Date >= '...' AND" loses its final AND.
        If m_wSQL.Substring(m_wSQL.Length - 3).EndsWith("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 3)
        End If
    End Sub

    '''<summary>
    ''' Automatically generated method to compose the ORDER BY part of SQL Statement
    ''' </summary>
    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "
        ' Add the sort by column if it is selected and visible
        Select Case CInt(pSortBy.Parameter)
            ' Ordinal 1 is the CodeSort column, the first field in the SELECT list. So option 2
            ' sorts by name and then code, and option 3 sorts by code and then name.
            Case 2
                m_oSQL &= "goods.Name, 1,"
            Case 3
                m_oSQL &= "1, goods.Name,"
            Case 4
                ' Object and user names are sorted on only when their columns are selected.
                ' Otherwise these options fall back to the default Acct, Date and ID order.
                If pObjectName.InSELECT Then
                    m_oSQL &= "objects.Name,"
                End If
            Case 5
                If pUserName.InSELECT Then
                    m_oSQL &= "users.Name,"
                End If
        End Select
        ' Add the fields for the groups anyways (resort)
        m_oSQL &= " [Acct], [Date], operations.ID"
        ' Sort option 0 discards everything built above and orders only by operation ID, which is
        ' insertion order if IDs rise. Any option not listed above, such as 1, sorts by Acct, Date
        ' and ID.
        If CInt(pSortBy.Parameter) = 0 Then
            m_oSQL = " ORDER BY operations.ID"
        End If
    End Sub

End Class
