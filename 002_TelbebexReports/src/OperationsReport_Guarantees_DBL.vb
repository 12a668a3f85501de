''' <summary>
''' Builds the SQL for a guarantee report by filling the select, from, where and order-by fragments
''' kept in m_sSQL, m_fSQL, m_wSQL and m_oSQL. The select part always emits the hidden CodeSort
''' column, the operation type and the item, partner, location and operator IDs used for row
''' coloring. It adds display columns only for parameters marked InSELECT, keeping m_ColumnCounter
''' equal to the number of columns written. The where part narrows rows with each non-empty
''' parameter, and the order-by part follows pSortBy, whose ordinal 1 relies on CodeSort being the
''' first column.
''' </summary>
Public Class OperationsReport_Guarantees_DBL
    Inherits Telbebex.Reports.BaseClasses.BaseDBLayer

    Protected Overrides Sub GenerateSelectStatement()
        ' The counter restarts at zero and each step adds exactly as many columns as it appends:
        ' 10 with every optional column off, 27 with all on.
        m_ColumnCounter = 0
        m_sSQL = "SELECT "
        ' With CodeSort on, numeric codes sort by value, so '0123' becomes 123 and '9' sorts
        ' before '10', while a non-numeric code such as 'A12' sorts as 0; otherwise the text code
        ' is used.
        If Config.CodeSort Then
            m_sSQL &= "CASE IsNumeric(goods.Code) WHEN 1 THEN " & _
                      "CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
        Else
            m_sSQL &= "goods.Code AS CodeSort, "
        End If

        m_ColumnCounter += 1 ' for Column CodeSort (hidden)
        m_sSQL &= "operations.Acct AS [Acct], operations.Date AS [Date], "
        m_ColumnCounter += 2 ' for Columns Acct, Date
        m_sSQL &= "operations.OperType AS [OperTypeInvisible], "
        m_ColumnCounter += 1 '' for operType for coloring of backcolor 0096

        ' Optional columns are added only when their parameter is InSELECT, so a new column needs
        ' both its SQL text and a matching counter increment.
        If pGoodCode.InSELECT Then
            m_sSQL &= "goods.Code AS [Code], "
            m_ColumnCounter += 1 ' for Column Code
        End If
        'add goodID for color lines
        m_sSQL &= " goods.ID AS [ItemID],"
        m_ColumnCounter += 1

        m_sSQL &= "goods.Name AS [GoodName], "
        m_ColumnCounter += 1 ' for Column GoodName

        If pGoodBarCode.InSELECT Then
            m_sSQL &= " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3], "
            m_ColumnCounter += 3 ' for Columns Barcode1, Barcode2, Barcode3
        End If

        If pGoodCatalog.InSELECT Then
            m_sSQL &= " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3], "
            m_ColumnCounter += 3 ' for Columns Catalog1, Catalog2, Catalog3
        End If

        ' Group code and name come through the ABS(GroupID) join, so both are null for goods with
        ' no matching group.
        If pGoodGroup.InSELECT Then
            m_sSQL &= " goodsgroups.Code AS [ItemGroupCode],"
            m_ColumnCounter += 1 ' for ItemGroupCode
            m_sSQL &= "goodsgroups.Name AS [GroupName], "
            m_ColumnCounter += 1 ' for Column GroupName
        End If
        'add partnerID for color lines
        m_sSQL &= " partners.ID AS [PartnerID],"
        m_ColumnCounter += 1
        If pPartnerCompany.InSELECT Then
            m_sSQL &= "partners.Company AS [Partner], "
            m_ColumnCounter += 1 ' for Column Partner
        End If
        If pPartnerGroup.InSELECT Then
            m_sSQL &= " partnersgroups.Code AS [PartnerGroupCode],"
            m_ColumnCounter += 1 ' for PartnerGroupCode
            m_sSQL &= " partnersgroups.name AS [PartnerGroupName],"
            m_ColumnCounter += 1 ' for Column PartnerGroupName
        End If

        m_sSQL &= " objects.ID AS [LocationID],"
        m_ColumnCounter += 1 ' LocationID
        If pObjectName.InSELECT Then
            m_sSQL &= "objects.Name AS [Object], "
            m_ColumnCounter += 1 ' for Object
        End If
        'add operatroID for color lines
        m_sSQL &= " users.ID AS [OperatorID],"
        m_ColumnCounter += 1 'OperatorID

        If pUserName.InSELECT Then
            m_sSQL &= "users.Name AS [UserName], "
            m_ColumnCounter += 1 ' for UserName
        End If

        If pQuantity.InSELECT Then
            m_sSQL &= "goods.Measure1 AS Measure1, "
            m_sSQL &= "operations.Qtty AS [Qtty], "
            m_ColumnCounter += 2 ' for Measure1 and Qtty
        End If

        If pOperationLot.InSELECT Then
            m_sSQL &= "operations.Lot AS [SerialNo], "
            m_ColumnCounter += 1
        End If

        ' The operation's Note is shown as GuaranteePeriod and is written last, without a trailing
        ' comma.
        m_sSQL &= "operations.Note AS [GuaranteePeriod]"
        m_ColumnCounter += 1

        ' Drops the last two characters when they hold a comma, so a list ending in ', ' leaves no
        ' dangling separator.
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' Each LEFT JOIN keeps operations rows whose good, partner, object or user is missing,
        ' leaving those columns null; ABS makes a group ID of -5 match group 5.
        m_fSQL = " FROM ((((((operations " & _
                 " LEFT JOIN goods ON operations.GoodID=goods.ID) " & _
                 " LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID) " & _
                 " LEFT JOIN partners ON operations.PartnerID=partners.ID) " & _
                 " LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID)" & _
                 " LEFT JOIN objects ON operations.ObjectID=objects.ID) " & _
                 " LEFT JOIN users ON operations.OperatorID=users.ID) " & _
                 " LEFT JOIN operationtype ON operations.OperType = operationtype.ID "
    End Sub

    Protected Overrides Sub GenerateWhereStatement()

        m_wSQL = " WHERE "

        ' Rows with PartnerID 0 are always excluded; every filter below ends with AND, and the
        ' fixed OperType test at the end closes the chain.
        m_wSQL &= "operations.PartnerID <> 0 AND "

        If pDocNoFrom.Empty = False Then
            ' Document number bounds go in unquoted, and both ends are inclusive; the date bounds
            ' below are quoted.
            m_wSQL &= "operations.Acct >= " & pDocNoFrom.ParameterText & " AND "
        End If

        If pDocNoTo.Empty = False Then
            m_wSQL &= "operations.Acct <= " & pDocNoTo.ParameterText & " AND "
        End If

        If pDateFrom.Empty = False Then
            m_wSQL &= "operations.Date >= '" & pDateFrom.ParameterText & "' AND "
        End If

        If pDateTo.Empty = False Then
            m_wSQL &= "operations.Date <= '" & pDateTo.ParameterText & "' AND "
        End If

        If pGoodCode.Empty = False Then
            ' Text filters are prefix matches: the parsed value gets a trailing '%', so 'AB'
            ' matches 'AB12'.
            m_wSQL &= "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If

        If pGoodName.Empty = False Then
            m_wSQL &= "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If

        If pGoodBarCode.Empty = False Then
            ' Barcode3 also gets a leading '%', so it matches the value anywhere, while Barcode1
            ' and Barcode2 match only a prefix.
            m_wSQL &= "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                      "goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                      "goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If

        If pGoodCatalog.Empty = False Then
            m_wSQL &= "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                      "goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If

        If pGoodGroup.Empty = False Then
            ' The group parameter text is inserted as a whole condition in parentheses, not
            ' compared to a column.
            m_wSQL &= " (" & pGoodGroup.ParameterText & ") AND"
        End If

        If pPartnerCompany.Empty = False Then
            m_wSQL &= " partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND"
        End If

        If pPartnerGroup.Empty = False Then
            m_wSQL &= " partnersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) & "%' AND"
        End If

        If pObjectName.Empty = False Then
            m_wSQL &= " objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND"
        End If

        If pUserName.Empty = False Then
            m_wSQL &= " users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND"
        End If

        If pQuantity.Empty = False Then
            ' The operator comes from pQuantity.Sign, e.g. Sign '>' with text 5 gives
            ' 'operations.Qtty > 5'.
            m_wSQL &= " operations.Qtty " & pQuantity.Sign & " " & pQuantity.ParameterText & " AND"
        End If

        If pOperationLot.Empty = False Then
            m_wSQL &= " operations.Lot LIKE '" & m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND"
        End If

        If pNote.Empty = False Then
            m_wSQL &= " operations.Note LIKE '" & m_dbApplication.ParseInputParameter(pNote.ParameterText, False) & "%' AND"
        End If


        ' Appended last with no trailing AND, which lets every earlier filter end in AND.
        m_wSQL &= " operations.OperType = " & CStr(28)

        ' Removes the last four characters if they contain AND, trimming a trailing ' AND'.
        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        End If

    End Sub

    ''' <summary>
    ''' No HAVING condition is built; the select has no aggregates.
    ''' </summary>
    Protected Overrides Sub GenerateHavingStatement()

    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "

        ' Ordinal 1 is CodeSort, so sort 2 orders by name then code and sort 3 by code then name;
        ' sorts 4 to 6 add their column only when it is selected, and other values add nothing.
        Select Case CInt(pSortBy.Parameter)
            Case 2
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
        ' Account, date and operation ID always finish the order, e.g. sort 3 gives ' ORDER BY 1,
        ' goods.Name, [Acct], [Date], operations.ID'.
        m_oSQL &= " [Acct], [Date], operations.ID"

        ' Sort 0 discards the clause built above and orders by operation ID alone.
        If CInt(pSortBy.Parameter) = 0 Then m_oSQL = " ORDER BY operations.ID "
    End Sub

    Protected Overrides Sub ExpColumns()

    End Sub

End Class
