''' <summary>
''' Builds the SQL for a per-item sales-value report, totalling quantity times sale price over sale
''' and consignation-accounting operations. It adds optional columns such as date, barcodes,
''' catalogs, lot data, location, user, partner and partner group only when their parameter is
''' marked for SELECT. The GROUP BY adds the same optional columns, so the two methods must be
''' changed together. m_ColumnCounter is set while building the SELECT and read by the ORDER BY, so
''' GenerateSelectStatement must run before GenerateOrderbyStatement.
''' </summary>
Public Class AnalysisReport_GoodSaleValue_DBL
    Inherits BaseClasses.BaseDBLayer

#Region "SQL"

    Protected Overrides Sub GenerateSelectStatement()
        ' m_ColumnCounter counts every output column in order, so after the method ends it equals
        ' the ordinal position of SaleSum, which is always the last column.
        m_ColumnCounter = 0
        m_sSQL = "SELECT "

        ' With Config.CodeSort, numeric codes are cast so they sort as numbers and any non-numeric
        ' code becomes 0. For example, "12" gives 12.0 and "A5" gives 0. Otherwise the raw code is
        ' used and sorts as text. This column is ordinal 1, which the "1" in ORDER BY refers to.
        If Config.CodeSort Then
            m_sSQL += "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
        Else
            m_sSQL += "goods.Code AS CodeSort, "
        End If

        m_ColumnCounter += 1

        ' Selecting the date splits each item's total into one row per operation date, because
        ' operations.Date is also added to the GROUP BY.
        If pDateFrom.InSELECT Then
            m_sSQL += "operations.Date AS [Date], "
            m_ColumnCounter += 1
        End If

        m_sSQL += "goods.Code AS [Code], "
        m_ColumnCounter += 1

        m_sSQL += "goods.ID AS [ItemID], "
        m_ColumnCounter += 1

        m_sSQL += "goods.Name AS [GoodName], "
        m_ColumnCounter += 1

        If pGoodBarCode.InSELECT Then
            m_sSQL += " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3], "
            m_ColumnCounter += 3
        End If

        If pGoodCatalog.InSELECT Then
            m_sSQL += " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3], "
            m_ColumnCounter += 3
        End If

        ' The lot columns are read from the lots table, which is only joined when Config.Lot is
        ' set, so they must stay inside this block.
        If Config.Lot Then

            If pOperationLot.InSELECT Then
                m_sSQL += "operations.Lot AS [Lot], "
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

        ' The object and partner IDs are emitted next to the names so each row can be traced to a
        ' single record. Both are also grouped.
        If pObjectName.InSELECT Then
            m_sSQL += "objects.ID AS [LocationID], "
            m_ColumnCounter += 1
            m_sSQL += "objects.Name AS [Object], "
            m_ColumnCounter += 1
        End If

        If pUserName.InSELECT Then
            m_sSQL += "users.Name AS [UserName], "
            m_ColumnCounter += 1
        End If

        If pPartnerCompany.InSELECT Then
            m_sSQL += "partners.ID AS [PartnerID], "
            m_ColumnCounter += 1
            m_sSQL += "partners.Company AS [Partner], "
            m_ColumnCounter += 1
        End If

        If pPartnerGroup.InSELECT Then
            m_sSQL += " partnersgroups.Code AS [PartnerGroupCode],"
            m_ColumnCounter += 1
            m_sSQL += " partnersgroups.name AS [PartnerGroupName],"
            m_ColumnCounter += 1
        End If

        ' SaleSum is appended last and ends with a space rather than a comma. This keeps its
        ' position equal to the final value of m_ColumnCounter.
        m_sSQL += "SUM(operations.Qtty * operations.PriceOut) AS [SaleSum] "
        m_ColumnCounter += 1

        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If

    End Sub

    Protected Overrides Sub GenerateFromStatement()

        ' Each join except the last is wrapped in parentheses, and the leading "(" count matches,
        ' so adding a join needs one more "(". Negative partner GroupIDs join the same group as
        ' their absolute value, so a GroupID of -3 matches partnersgroups.ID 3.
        If Config.Lot Then

            m_fSQL = " FROM (((((operations " & _
                   " LEFT JOIN goods ON operations.GoodID=goods.ID) " & _
                   " LEFT JOIN partners ON operations.PartnerID=partners.ID) " & _
                   " LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID)" & _
                    " LEFT JOIN objects ON operations.ObjectID=objects.ID) " & _
                   " LEFT JOIN users ON operations.OperatorID=users.ID) " & _
                   " LEFT JOIN lots ON lots.ID = operations.LotID "

        Else

            m_fSQL = " FROM ((((operations " & _
                   " LEFT JOIN goods ON operations.GoodID=goods.ID) " & _
                   " LEFT JOIN partners ON operations.PartnerID=partners.ID) " & _
                   " LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID)" & _
                   " LEFT JOIN objects ON operations.ObjectID=objects.ID) " & _
                       " LEFT JOIN users ON operations.OperatorID=users.ID"

        End If

    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        ' Each filter appends its condition followed by " AND ". This works because the
        ' operation-type condition always closes the clause.
        m_wSQL = " WHERE "

        ' Operations with no partner (PartnerID 0) are excluded from the report.
        m_wSQL += "operations.PartnerID <> 0 AND "

        ' Date bounds are inclusive and compared as quoted text built from the parameter. Empty
        ' parameters add no condition.
        If Not pDateFrom.Empty Then m_wSQL += "operations.Date >= '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
        If Not pDateTo.Empty Then m_wSQL += "operations.Date <= '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "

        ' Text filters match by prefix because "%" is appended after the value, so a code of "10"
        ' matches "10", "105" and "10A".
        If Not pGoodCode.Empty Then m_wSQL += "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        If Not pGoodName.Empty Then m_wSQL += "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        If Not pGoodBarCode.Empty Then m_wSQL += "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
            "goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
            "goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        If Not pGoodCatalog.Empty Then m_wSQL += "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
            "goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
            "goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "

        If Not pObjectName.Empty Then m_wSQL += "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND "
        If Not pUserName.Empty Then m_wSQL += "users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "

        If Not pPartnerCompany.Empty Then m_wSQL += "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
        ' The partner group filter matches on the group code, not its name.
        If Not pPartnerGroup.Empty Then m_wSQL += " partnersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) & "%' AND "

        ' Lot filters reference the lots table and are only valid when the lots join from
        ' GenerateFromStatement is present.
        If Config.Lot Then
            If Not pOperationLot.Empty Then m_wSQL += "operations.Lot LIKE '" & m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND "
            If Not pLotSerial.Empty Then m_wSQL += " lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND "
            If Not pLotLocation.Empty Then m_wSQL += " lots.Location LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND "
            If Not pLotProductionDateFrom.Empty Then m_wSQL += "lots.ProductionDate >= '" & m_dbApplication.ParseInputParameter(pLotProductionDateFrom.ParameterText, False) & "' AND "
            If Not pLotProductionDateTo.Empty Then m_wSQL += "lots.ProductionDate <= '" & m_dbApplication.ParseInputParameter(pLotProductionDateTo.ParameterText, False) & "' AND "
            If Not pLotEndDateFrom.Empty Then m_wSQL += "lots.EndDate >= '" & m_dbApplication.ParseInputParameter(pLotEndDateFrom.ParameterText, False) & "' AND "
            If Not pLotEndDateTo.Empty Then m_wSQL += "lots.EndDate <= '" & m_dbApplication.ParseInputParameter(pLotEndDateTo.ParameterText, False) & "' AND "
        End If


        ' Only sale and consignation-accounting operations are counted, and this condition carries
        ' no trailing AND.
        m_wSQL += "(operations.OperType = " & Telbebex.Common.CommonModule.TOperType.Sale &
            " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ConsignationAccounting & ")"

        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        End If

    End Sub

    Protected Overrides Sub GenerateGroupByStatement()
        ' Every non-aggregated column added by GenerateSelectStatement must also appear here. The
        ' order of entries here does not affect output columns.
        m_gSQL = " GROUP BY goods.ID, goods.Name, goods.Code "

        If pDateFrom.InSELECT Then m_gSQL += ", operations.Date"
        If pGoodBarCode.InSELECT Then m_gSQL += ", goods.Barcode1, goods.Barcode2, goods.Barcode3"
        If pGoodCatalog.InSELECT Then m_gSQL += ", goods.Catalog1, goods.Catalog2, goods.Catalog3"
        If Config.Lot Then
            If pOperationLot.InSELECT Then m_gSQL += ", operations.Lot "
            If pLotSerial.InSELECT Then m_gSQL += ", lots.SerialNo "
            If pLotProductionDateFrom.InSELECT Then m_gSQL += ", lots.ProductionDate "
            If pLotEndDateFrom.InSELECT Then m_gSQL += ", lots.EndDate "
            If pLotLocation.InSELECT Then m_gSQL += ", lots.Location "
        End If
        If pPartnerCompany.InSELECT Then m_gSQL += ", partners.ID, partners.Company"
        If pPartnerGroup.InSELECT Then m_gSQL += ", partnersgroups.Code" & _
                                                 ", partnersgroups.Name"
        If pObjectName.InSELECT Then m_gSQL += ", objects.ID, objects.Name"
        If pUserName.InSELECT Then m_gSQL += ", users.Name"

    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "

        ' "1" refers to the CodeSort column and m_ColumnCounter refers to SaleSum. With no
        ' optional columns selected, the output is CodeSort, Code, ItemID, GoodName, SaleSum, so
        ' case 0 yields "ORDER BY 5 DESC, goods.Name, 1", which is highest sale value first.
        Select Case CInt(pSortBy.Parameter)
            Case 0 : m_oSQL += m_ColumnCounter.ToString() & " DESC, goods.Name, 1"
            Case 1 : m_oSQL += " goods.Name, 1 "
            Case 2 : m_oSQL += " 1, goods.Name "
            ' Sorting by partner, object or user is only possible when that column was selected
            ' and grouped. Otherwise these cases fall back to the case 0 ordering by sale value.
            Case 3 : If pPartnerCompany.InSELECT Then m_oSQL += "partners.Company, goods.Name, 1" Else _
                m_oSQL += m_ColumnCounter.ToString() & " DESC, goods.Name, 1"

            Case 4 : If pObjectName.InSELECT Then m_oSQL += "objects.Name, goods.Name, 1" Else _
                m_oSQL += m_ColumnCounter.ToString() & " DESC, goods.Name, 1"

            Case 5 : If pUserName.InSELECT Then m_oSQL += "users.Name, goods.Name, 1" Else _
                m_oSQL += m_ColumnCounter.ToString() & " DESC, goods.Name, 1"

        End Select

    End Sub

#End Region

End Class
