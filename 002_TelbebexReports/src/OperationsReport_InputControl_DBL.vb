Imports Telbebex.Common
''' <summary>
''' Builds the parts of a query over operations of the input-control type. Each Generate method
''' fills one of m_sSQL, m_fSQL, m_wSQL or m_oSQL from the report's filter parameters. The ORDER BY
''' refers back to SELECT columns by position and by alias.
''' </summary>
Public Class OperationsReport_InputControl_DBL
    Inherits BaseClasses.BaseDBLayer
    ''' <summary>
    ''' Generates the SELECT statements in the sql query
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        ' m_ColumnCounter must go up by exactly the number of columns each branch appends, so
        ' every SELECT addition below is paired with its increment.
        m_ColumnCounter = 0 'reset the counter each time new query is generated
        m_sSQL = "SELECT "
        ' With CodeSort on, numeric codes are cast to float and any other code becomes 0, so "9"
        ' sorts before "10" and "A5" sorts as 0. This expression is always column 1, which ORDER
        ' BY 1 relies on.
        If Config.CodeSort Then
            m_sSQL &= "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
        Else
            m_sSQL &= "goods.Code AS CodeSort, "
        End If
        m_ColumnCounter += 1

        ' Acct and Date are always selected because the ORDER BY ends with their aliases [Acct]
        ' and [Date].
        m_sSQL &= "operations.Acct AS [Acct], operations.Date AS [Date], "
        m_ColumnCounter += 2

        m_sSQL &= "operations.OperType AS [OperTypeInvisible], "
        m_ColumnCounter += 1

        If pGoodCode.InSELECT Then
            m_sSQL &= "goods.Code AS [Code], "
            m_ColumnCounter += 1
        End If

        ' ItemID is selected even when the code column is hidden.
        m_sSQL &= "goods.ID AS [ItemID], "
        m_ColumnCounter += 1

        m_sSQL &= "goods.Name AS [GoodName], "
        m_ColumnCounter += 1

        ' One parameter controls three barcode columns, so the counter rises by 3.
        If pGoodBarCode.InSELECT Then
            m_sSQL &= "goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3], "
            m_ColumnCounter += 3
        End If
        If pGoodCatalog.InSELECT Then
            m_sSQL &= "goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3], "
            m_ColumnCounter += 3
        End If
        ' Group code and name come from the goodsgroups join and are counted separately.
        If pGoodGroup.InSELECT Then
            m_sSQL &= "goodsgroups.Code AS [ItemGroupCode], "
            m_ColumnCounter += 1
            m_sSQL &= "goodsgroups.Name AS [GroupName], "
            m_ColumnCounter += 1
        End If
        If pLotSerial.InSELECT Then
            m_sSQL &= "lots.SerialNo AS [WayOfStorage], "
            m_ColumnCounter += 1
        End If
        If pOperationLot.InSELECT Then
            m_sSQL &= " operations.Lot AS [Lot], "
            m_ColumnCounter += 1
        End If
        If pLotEndDateFrom.InSELECT Then
            m_sSQL &= "lots.EndDate AS [EndDate], "
            m_ColumnCounter += 1
        End If
        ' Location holds two values: its left 127 characters, trimmed of leading spaces, become
        ' Transport. The WHERE filter uses the same expression.
        If pLotLocation.InSELECT Then
            m_sSQL &= "LTRIM(LEFT(lots.Location, 127)) AS [Transport], "
            m_ColumnCounter += 1
        End If
        ' The right 127 characters of Location, left-trimmed, become Manufacturer, matching the
        ' WHERE filter.
        If pManufacturer.InSELECT Then
            m_sSQL &= "LTRIM(RIGHT(lots.Location, 127)) AS [Manufacturer], "
            m_ColumnCounter += 1
        End If
        If pNote.InSELECT Then
            m_sSQL &= "operations.Note AS [AccompanyingDocument], "
            m_ColumnCounter += 1
        End If
        ' The ID columns for partner, object and user are always selected; only their display
        ' names are optional.
        m_sSQL &= "partners.ID AS [PartnerID], "
        m_ColumnCounter += 1
        If pPartnerCompany.InSELECT Then
            m_sSQL &= "partners.Company AS [Partner], "
            m_ColumnCounter += 1
        End If
        If pPartnerGroup.InSELECT Then
            m_sSQL &= "partnersgroups.Code AS [PartnerGroupCode], "
            m_ColumnCounter += 1
            m_sSQL &= "partnersgroups.name AS [PartnerGroupName], "
            m_ColumnCounter += 1
        End If
        m_sSQL &= "objects.ID AS [LocationID], "
        m_ColumnCounter += 1
        If pObjectName.InSELECT Then
            m_sSQL &= "objects.Name AS [Object], "
            m_ColumnCounter += 1
        End If
        m_sSQL &= "users.ID AS [OperatorID], "
        m_ColumnCounter += 1
        If pUserName.InSELECT Then
            m_sSQL &= "users.Name AS [UserName], "
            m_ColumnCounter += 1
        End If
        ' Measure1 and Qtty are added together, hence the increment of 2.
        If pQuantity.InSELECT Then
            m_sSQL &= "goods.Measure1 AS Measure1, "
            m_sSQL &= "operations.Qtty AS [Qtty], "
            m_ColumnCounter += 2
        End If

        If pOperationType.InSELECT Then
            ' The column name comes from Config.CultureAbbreviation(False). It is appended with no
            ' alias and no trailing comma, so it ends the list when present.
            m_sSQL &= " operationtype." & Config.CultureAbbreviation(False)
            m_ColumnCounter += 1
        End If

        ' Drops the trailing ", " left by the last appended column. For example, "... [UserName],
        ' " loses its final two characters. The check only looks at those last two characters.
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
    End Sub

    ''' <summary>
    ''' Generates the FROM statements in the sql query
    ''' </summary>
    Protected Overrides Sub GenerateFromStatement()
        ' Every join is a LEFT JOIN, so an operation with no matching good, partner, object, user,
        ' type or lot still yields a row with nulls in those columns. WHERE filters on joined
        ' columns then exclude such rows. Group joins use ABS(GroupID), so a negative group ID
        ' matches the same group as its positive value.
        m_fSQL = " FROM (((((((operations " & _
                " LEFT JOIN goods ON operations.GoodID=goods.ID) " & _
                " LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID) " & _
                " LEFT JOIN partners ON operations.PartnerID=partners.ID) " & _
                " LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID)" & _
                " LEFT JOIN objects ON operations.ObjectID=objects.ID) " & _
                " LEFT JOIN users ON operations.OperatorID=users.ID) " & _
                " LEFT JOIN operationtype ON operations.OperType = operationtype.ID) " & _
                " LEFT JOIN lots ON operations.LotID = lots.ID "
    End Sub

    ''' <summary>
    ''' Generates the WHERE statements in the sql query
    ''' </summary>
    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = " WHERE "
        ' Operations with PartnerID 0 are always excluded. Each condition after this one ends in
        ' AND, so the chain stays open until the operation-type condition closes it.
        m_wSQL &= "operations.PartnerID <> 0 AND "

        If Not pDocNoFrom.Empty Then
            ' Document number bounds are inserted unquoted, while date bounds below are wrapped in
            ' quotes.
            m_wSQL &= "operations.Acct >= " & pDocNoFrom.ParameterText & " AND "
        End If
        If Not pDocNoTo.Empty Then
            m_wSQL &= "operations.Acct <= " & pDocNoTo.ParameterText & " AND "
        End If
        If Not pDateFrom.Empty Then
            m_wSQL &= "operations.Date >= '" & pDateFrom.ParameterText & "' AND "
        End If
        If Not pDateTo.Empty Then
            m_wSQL &= "operations.Date <= '" & pDateTo.ParameterText & "' AND "
        End If
        If Not pGoodCode.Empty Then
            ' Text filters are prefix matches: the parsed text is followed by %, so "AB" matches
            ' "AB12" but not "XAB".
            m_wSQL &= "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If
        If Not pGoodName.Empty Then
            m_wSQL &= "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If
        If Not pGoodBarCode.Empty Then
            ' Barcode1 and Barcode2 match by prefix, but Barcode3 has a leading % as well, so it
            ' matches the text anywhere in the value.
            m_wSQL &= "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                                "goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                                "goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If
        If Not pGoodCatalog.Empty Then
            m_wSQL &= "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                                "goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                                "goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If
        If Not pGoodGroup.Empty Then
            ' The group parameter's text is inserted as a ready-made condition inside parentheses,
            ' not as a value to compare.
            m_wSQL &= " (" & pGoodGroup.ParameterText & ") AND"
        End If
        If Not pPartnerCompany.Empty Then
            ' From here clauses start with a space and end in "AND" with no trailing space. The
            ' following clause's leading space keeps the tokens apart.
            m_wSQL &= " partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND"
        End If
        If Not pPartnerGroup.Empty Then
            m_wSQL &= " partnersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) & "%' AND"
        End If
        If Not pObjectName.Empty Then
            m_wSQL &= " objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND"
        End If
        If Not pUserName.Empty Then
            m_wSQL &= " users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND"
        End If
        If Not pQuantity.Empty Then
            ' pQuantity.Sign supplies the comparison operator. For example, Sign ">" and text "5"
            ' give " operations.Qtty > 5 AND".
            m_wSQL &= " operations.Qtty " & pQuantity.Sign & " " & pQuantity.ParameterText & " AND"
        End If
        If Not pOperationLot.Empty Then
            m_wSQL &= " operations.Lot LIKE '" & m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND"
        End If
        If Not pLotSerial.Empty Then
            m_wSQL &= " lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND"
        End If
        If Not pLotEndDateFrom.Empty Then
            m_wSQL &= " lots.EndDate >= '" & pLotEndDateFrom.ParameterText & "' AND"
        End If
        If Not pLotEndDateTo.Empty Then
            m_wSQL &= " lots.EndDate <= '" & pLotEndDateTo.ParameterText & "' AND"
        End If
        If Not pNote.Empty Then
            m_wSQL &= " operations.Note LIKE '" & m_dbApplication.ParseInputParameter(pNote.ParameterText, False) & "%' AND"
        End If
        If Not pLotLocation.Empty Then
            m_wSQL &= " LTRIM(LEFT(lots.Location, 127)) LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND"
        End If
        If Not pManufacturer.Empty Then
            m_wSQL &= " LTRIM(RIGHT(lots.Location, 127)) LIKE '" & m_dbApplication.ParseInputParameter(pManufacturer.ParameterText, False) & "%' AND"
        End If

        ' This final condition carries no trailing AND. It limits every result to the
        ' input-control operation type.
        m_wSQL &= " operations.OperType = " & Telbebex.Common.CommonModule.TOperType.InputControl

        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
    End Sub

    ''' <summary>
    ''' Generates the HAVING statements in the sql query
    ''' </summary>
    Protected Overrides Sub GenerateHavingStatement()
    End Sub
    Protected Overrides Sub GenerateOrderbyStatement()
        ' The order depends on pSortBy.Parameter. Options 4 to 6 add a name column only when that
        ' column is in the SELECT; otherwise they fall back to the common tail.
        m_oSQL = " ORDER BY "
        Select Case CInt(pSortBy.Parameter)
            Case 2
                ' "1" is the CodeSort column. Option 2 sorts by good name then code; option 3
                ' reverses that.
                m_oSQL &= "goods.Name, 1,"
            Case 3
                m_oSQL &= "1, goods.Name,"
            Case 4
                If pPartnerCompany.InSELECT Then m_oSQL &= "partners.Company,"
            Case 5
                If pObjectName.InSELECT Then m_oSQL &= "objects.Name,"
            Case 6
                If pUserName.InSELECT Then m_oSQL &= "users.Name,"
        End Select

        ' Every option except 0 ends with Acct, Date and operation ID. Any unlisted value, such as
        ' 1, sorts by these alone.
        m_oSQL &= " [Acct], [Date], operations.ID"

        ' Option 0 replaces the whole clause built above, ordering only by operation ID.
        If CInt(pSortBy.Parameter) = 0 Then m_oSQL = " ORDER BY operations.ID "
    End Sub

    Protected Overrides Sub ExpColumns()
    End Sub
End Class
