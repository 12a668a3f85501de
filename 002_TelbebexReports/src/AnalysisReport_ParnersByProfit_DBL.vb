''' <summary>
''' Builds the SQL fragments for a report that sums profit per partner over sale and
''' consignation-accounting operations, with optional grouping by goods, dates, lots, locations,
''' users and partner groups. Each optional column is added only when its parameter's InSELECT flag
''' is set; the lot columns, joins and filters apply only when Config.Lot is on.
''' GenerateSelectStatement counts the output columns in m_ColumnCounter, and
''' GenerateOrderbyStatement uses that count to sort by the Profit column by position, so the select
''' generator must run first. GenerateGroupByStatement lists the same non-aggregated columns the
''' select emits, and the two must be changed together.
''' </summary>
Public Class AnalysisReport_ParnersByProfit_DBL
    Inherits Reports.BaseClasses.BaseDBLayer

#Region " SQL Statement--------------------------------------------- "

    Protected Overrides Sub GenerateSelectStatement()
        ' The counter is reset on each call because it must equal the ordinal of the last column,
        ' Profit, in this statement alone.
        m_ColumnCounter = 0
        m_sSQL = "SELECT "

        m_sSQL += "partners.ID AS [PartnerID], "
        m_ColumnCounter += 1

        m_sSQL += "partners.Company AS [Partner], "
        m_ColumnCounter += 1

        If pPartnerGroup.InSELECT Then
            m_sSQL += " partnersgroups.Code AS [PartnerGroupCode],"
            m_ColumnCounter += 1
            m_sSQL += " partnersgroups.name AS [PartnerGroupName],"
            m_ColumnCounter += 1
        End If

        If pGoodCode.InSELECT Then
            If Config.CodeSort = True Then
                ' With CodeSort on, numeric codes sort by value and any non-numeric code becomes
                ' 0, e.g. "10" gives 10.0 and "A5" gives 0. Both forms derive only from
                ' goods.Code, which is in GROUP BY whenever this column is selected.
                m_sSQL += "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
            Else
                m_sSQL += "goods.Code AS CodeSort, "
            End If
            m_ColumnCounter += 1
        End If

        If pDateFrom.InSELECT Then
            m_sSQL += "operations.Date AS [Date], "
            m_ColumnCounter += 1
        End If

        ' goods.Code is emitted a second time here as [Code], so selecting the code adds two
        ' columns to the count.
        If pGoodCode.InSELECT Then
            m_sSQL += "goods.Code AS [Code], "
            m_ColumnCounter += 1
        End If

        If pGoodName.InSELECT Then
            m_sSQL += "goods.ID AS [ItemID], "
            m_ColumnCounter += 1
            m_sSQL += "goods.Name AS [GoodName], "
            m_ColumnCounter += 1
        End If

        If pGoodBarCode.InSELECT Then
            ' Each barcode and catalog block adds three columns at once, so the counter moves by 3
            ' to keep Profit's ordinal right.
            m_sSQL += " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3], "
            m_ColumnCounter += 3
        End If

        If pGoodCatalog.InSELECT Then
            m_sSQL += " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3], "
            m_ColumnCounter += 3
        End If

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

        ' Profit is always the last column, so its ordinal equals m_ColumnCounter. With only the
        ' partner columns selected the count is 3; with the partner group added it is 5. Each
        ' group sums quantity times the margin PriceOut minus PriceIn.
        m_sSQL += "SUM(operations.Qtty * (operations.PriceOut - operations.PriceIn )) AS [Profit]"
        m_ColumnCounter += 1
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If
    End Sub

    Protected Overrides Sub GenerateFromStatement()

        ' The lots join is added only under Config.Lot, matching the lot columns and filters,
        ' which reference lots only under the same flag; the extra parenthesis keeps each join
        ' wrapped around the previous ones.
        If Config.Lot = True Then
            m_fSQL = " FROM (((((operations " _
                 & " LEFT JOIN goods ON operations.GoodID=goods.ID) " _
                 & " LEFT JOIN partners ON operations.PartnerID=partners.ID) " _
                 & " LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID) " _
                 & "LEFT JOIN objects ON operations.ObjectID=objects.ID) " _
                 & " LEFT JOIN users ON operations.OperatorID=users.ID) " _
                 & " LEFT JOIN lots ON lots.ID = operations.LotID "

        Else
            m_fSQL = " FROM ((((operations " _
                 & " LEFT JOIN goods ON operations.GoodID=goods.ID) " _
                 & " LEFT JOIN partners ON operations.PartnerID=partners.ID) " _
                 & " LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID) " _
                 & "LEFT JOIN objects ON operations.ObjectID=objects.ID) " _
                 & " LEFT JOIN users ON operations.OperatorID=users.ID"
        End If

    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = " WHERE "
        ' Operations with PartnerID 0 are left out, so only operations tied to a partner reach the
        ' totals. Every filter below ends with " AND " so the next term can follow.
        m_wSQL += "operations.PartnerID <> 0 AND "

        If Not pDateFrom.Empty Then
            ' Dates are compared as quoted text after passing through ParseInputParameter; the To
            ' bound is inclusive.
            m_wSQL += "operations.Date >= '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
        End If

        If Not pDateTo.Empty Then
            m_wSQL += "operations.Date <= '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "
        End If

        If Not pGoodCode.Empty Then
            ' Text filters match by prefix through the trailing %, e.g. "AB" matches "ABC1" but
            ' not "XAB".
            m_wSQL += "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If

        If Not pGoodName.Empty Then
            m_wSQL += "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If

        If Not pGoodBarCode.Empty Then
            ' Barcode1 and Barcode2 match by prefix, while Barcode3 has a leading % as well and
            ' matches the text anywhere in the value.
            m_wSQL += "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If

        If Not pGoodCatalog.Empty Then
            m_wSQL += "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If

        If Not pObjectName.Empty Then
            m_wSQL += "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND "
        End If

        If Not pUserName.Empty Then
            m_wSQL += "users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "
        End If

        If Not pPartnerCompany.Empty Then
            m_wSQL += "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
        End If

        If Not pPartnerGroup.Empty Then
            ' The partner group filter matches the group's code, not its name.
            m_wSQL += " partnersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) & "%' AND "
        End If

        If Config.Lot = True Then

            If Not pOperationLot.Empty Then
                m_wSQL += "operations.Lot LIKE '" & m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND "
            End If

            If Not pLotSerial.Empty Then
                m_wSQL += " lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND "
            End If

            If Not pLotLocation.Empty Then
                m_wSQL += " lots.Location LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND "
            End If

            If Not pLotProductionDateFrom.Empty Then
                m_wSQL += "lots.ProductionDate >= '" & m_dbApplication.ParseInputParameter(pLotProductionDateFrom.ParameterText, False) & "' AND "
            End If

            If Not pLotProductionDateTo.Empty Then
                m_wSQL += "lots.ProductionDate <= '" & m_dbApplication.ParseInputParameter(pLotProductionDateTo.ParameterText, False) & "' AND "
            End If

            If Not pLotEndDateFrom.Empty Then
                m_wSQL += "lots.EndDate >= '" & m_dbApplication.ParseInputParameter(pLotEndDateFrom.ParameterText, False) & "' AND "
            End If

            If Not pLotEndDateTo.Empty Then
                m_wSQL += "lots.EndDate <= '" & m_dbApplication.ParseInputParameter(pLotEndDateTo.ParameterText, False) & "' AND "
            End If

        End If

        ' The operation-type term is always appended last with no trailing AND, so the WHERE
        ' clause always ends with a complete condition and never depends on which filters were
        ' set.
        m_wSQL += "(operations.OperType = " & Telbebex.Common.CommonModule.TOperType.Sale & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ConsignationAccounting & ")"

        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        End If
    End Sub

    Protected Overrides Sub GenerateGroupByStatement()
        ' The GROUP BY lists each non-aggregated column the select can emit, under the same
        ' InSELECT and Config.Lot conditions; a column selected but not listed here would make the
        ' query fail.
        m_gSQL = " GROUP BY "

        If pObjectName.InSELECT Then
            m_gSQL += "objects.ID, objects.Name, "
        End If

        If pDateFrom.InSELECT Then
            m_gSQL += "operations.Date, "
        End If

        If pGoodCode.InSELECT Then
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

        If Config.Lot = True Then

            If pOperationLot.InSELECT Then
                m_gSQL += "operations.Lot, "
            End If

            If pLotSerial.InSELECT Then
                m_gSQL += "lots.SerialNo, "
            End If

            If pLotProductionDateFrom.InSELECT Then
                m_gSQL += "lots.ProductionDate, "
            End If

            If pLotEndDateFrom.InSELECT Then
                m_gSQL += "lots.EndDate, "
            End If

            If pLotLocation.InSELECT Then
                m_gSQL += "lots.Location, "
            End If

        End If

        If pUserName.InSELECT Then
            m_gSQL += "users.Name, "
        End If
        ' Partner ID and company are always grouped, matching the two columns the select always
        ' emits.
        m_gSQL += "partners.ID, partners.Company, "
        If pPartnerGroup.InSELECT Then
            m_gSQL += " partnersgroups.Code, "
            m_gSQL += " partnersgroups.Name, "
        End If

        ' Each appended piece ends with ", ", so the last two characters are dropped, e.g.
        ' "partners.Company, " becomes "partners.Company".
        If m_gSQL.Substring(m_gSQL.Length - 2).Contains(",") Then
            m_gSQL = m_gSQL.Substring(0, m_gSQL.Length - 2)
        End If
        If m_gSQL = " GROUP BY " Then
            m_gSQL = ""
        End If
    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "
        ' pSortBy.Parameter is converted with CInt and picks one of six orderings; most of them
        ' fall back to profit descending then company name when the column they need is not
        ' selected.
        Select Case CInt(pSortBy.Parameter)
            Case 0
                ' The number is the ordinal of the Profit column, e.g. "5 DESC" when the partner
                ' group columns are in the select, so the highest profit comes first.
                m_oSQL += m_ColumnCounter.ToString & " DESC, partners.Company"
            Case 1
                If pGoodName.InSELECT Then
                    ' Goods name comes first, then ordinal 2, the [Partner] company column.
                    m_oSQL += " goods.Name, 2 "
                Else
                    m_oSQL += m_ColumnCounter.ToString & " DESC, partners.Company"
                End If

            Case 2
                ' The CodeSort alias exists only when the code is selected, and goods.Name is
                ' usable only when the name is selected, so both are required.
                If pGoodCode.InSELECT AndAlso pGoodName.InSELECT Then
                    m_oSQL += " CodeSort, goods.Name "
                Else
                    m_oSQL += m_ColumnCounter.ToString & " DESC, partners.Company"
                End If

            Case 3
                ' Partners are sorted alphabetically, with profit descending within each company.
                m_oSQL += "partners.Company, " & m_ColumnCounter.ToString & " DESC "

            Case 4
                ' objects.Name is grouped only when the object is selected, so this sort is
                ' allowed only then.
                If pObjectName.InSELECT Then
                    m_oSQL += "objects.Name "
                Else
                    m_oSQL += m_ColumnCounter.ToString & " DESC, partners.Company"
                End If

            Case 5
                ' users.Name is in the GROUP BY only when the user column is selected, hence the
                ' same check before sorting by it.
                If pUserName.InSELECT Then
                    m_oSQL += "users.Name "
                Else
                    m_oSQL += m_ColumnCounter.ToString & " DESC, partners.Company"
                End If

        End Select
    End Sub

#End Region

End Class
