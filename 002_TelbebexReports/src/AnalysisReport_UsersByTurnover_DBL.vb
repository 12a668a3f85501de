' Builds the SQL for a turnover report that totals sale value (quantity times output price) per
' user, optionally broken down further by date, goods, lots, partners, partner groups and
' locations. Each overridden step writes one clause into a field inherited from the base layer:
' SELECT into m_sSQL, FROM into m_fSQL, WHERE into m_wSQL, GROUP BY into m_gSQL and ORDER BY into
' m_oSQL. The p-prefixed report parameters drive these steps: InSELECT decides which columns are
' shown and grouped, and Empty decides which filters apply. GenerateOrderbyStatement reads
' m_ColumnCounter, so GenerateSelectStatement must run first with the same parameter settings.
Imports Telbebex.Common
Imports Telbebex.Common.BaseForm
Imports Telbebex.Common.BaseDataModule
Imports Telbebex.Reports.ReportGenerator.ReportCreator
Imports Telbebex.Reports.Nomenclatures


' Summary:
'     Class for Users By Turnover Report
Public Class AnalysisReport_UsersByTurnover_DBL
    Inherits BaseClasses.BaseDBLayer
    ''' <summary>
    ''' Override GenerateSelectStatement
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        ' Reset on every call, because the final value is the 1-based position of SaleSum, which
        ' the ORDER BY uses to sort by turnover.
        m_ColumnCounter = 0
        '=================================================================
        '---SELECT clause
        m_sSQL = "SELECT "
        ' The user name is always column 1 and is always grouped, so each result row belongs to at
        ' least one user.
        m_sSQL &= "users.Name AS [UserName], "
        m_ColumnCounter += 1

        ' When a good code is shown, CodeSort is always column 2, and the ORDER BY refers to it by
        ' position 2.
        If pGoodCode.InSELECT Then
            If Config.CodeSort Then
                ' Numeric codes become floats, so "10" sorts after "9" instead of before it. Any
                ' non-numeric code becomes 0 and sorts first.
                m_sSQL &= "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
            Else
                m_sSQL &= "goods.Code AS CodeSort, "
            End If
            m_ColumnCounter += 1
        End If


        ' Whether the Date column appears depends only on pDateFrom; pDateTo only filters.
        If pDateFrom.InSELECT Then
            m_sSQL &= "operations.Date AS [Date], "
            m_ColumnCounter += 1
        End If

        If pGoodCode.InSELECT Then
            m_sSQL &= "goods.Code AS [Code], "
            m_ColumnCounter += 1
        End If
        ' ItemID goes in with the name and is grouped too, so different goods that share a name
        ' stay on separate rows.
        If pGoodName.InSELECT Then
            m_sSQL &= "goods.ID AS [ItemID], "
            m_ColumnCounter += 1
            m_sSQL &= "goods.Name AS [GoodName], "
            m_ColumnCounter += 1
        End If

        ' Adds three columns at once, so the counter rises by 3 to keep SaleSum's position
        ' correct.
        If pGoodBarCode.InSELECT Then
            m_sSQL = m_sSQL + " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3], "
            m_ColumnCounter += 3
        End If
        If pGoodCatalog.InSELECT Then
            m_sSQL = m_sSQL + " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3], "
            m_ColumnCounter += 3
        End If
        ' Lot columns are added only when Config.Lot is set. This matches the FROM clause, which
        ' joins lots only in that case, so no lots.* column is referenced without its join.
        If Config.Lot Then
            If pOperationLot.InSELECT Then
                m_sSQL = m_sSQL + "operations.Lot AS [Lot], "
                m_ColumnCounter += 1
            End If


            If pLotSerial.InSELECT Then
                m_sSQL = m_sSQL + "lots.SerialNo AS [SerialNo], "
                m_ColumnCounter += 1
            End If

            ' The production date and end date columns depend on the From parameters; the To
            ' parameters only filter.
            If pLotProductionDateFrom.InSELECT Then
                m_sSQL = m_sSQL + "lots.ProductionDate AS [ProductionDate], "
                m_ColumnCounter += 1
            End If
            If pLotEndDateFrom.InSELECT Then
                m_sSQL = m_sSQL + "lots.EndDate AS [EndDate], "
                m_ColumnCounter += 1
            End If
            If pLotLocation.InSELECT Then
                m_sSQL = m_sSQL + "lots.Location AS [Location], "
                m_ColumnCounter += 1

            End If
        End If


        If pPartnerCompany.InSELECT Then
            m_sSQL = m_sSQL + "partners.ID AS [PartnerID], "
            m_ColumnCounter += 1

            m_sSQL = m_sSQL + "partners.Company AS [Partner], "
            m_ColumnCounter += 1
        End If
        If pPartnerGroup.InSELECT Then
            m_sSQL = m_sSQL + " partnersgroups.Code AS [PartnerGroupCode],"
            m_ColumnCounter += 1
            m_sSQL = m_sSQL + " partnersgroups.name AS [PartnerGroupName],"
            m_ColumnCounter += 1
        End If

        If pObjectName.InSELECT Then
            m_sSQL = m_sSQL + "objects.ID AS [LocationID], "
            m_ColumnCounter += 1
            m_sSQL = m_sSQL + "objects.Name AS [Object], "
            m_ColumnCounter += 1
        End If

        ' The aggregate always comes last. Example: with date and good name shown, UserName=1,
        ' Date=2, ItemID=3, GoodName=4, SaleSum=5, so m_ColumnCounter is 5 and the ORDER BY
        ' becomes "5 DESC".
        m_sSQL = m_sSQL + "SUM(operations.Qtty * operations.PriceOut) AS [SaleSum] "
        m_ColumnCounter += 1

        ' Cuts the last two characters when they contain a comma, so text ending in "x, " would
        ' end in "x".
        If (m_sSQL.Substring(m_sSQL.Length - 2)).Contains(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If
    End Sub

    ''' <summary>
    ''' Override GenerateFromStatemet
    ''' </summary>
    ''' 
    Protected Overrides Sub GenerateFromStatement()
        '---FROM clause
        If Config.Lot Then
            ' LEFT JOINs keep every operation even when its good, partner, object, user or lot row
            ' is missing. Those columns come back NULL and group together. Groups match on
            ' ABS(GroupID), so partners with GroupID -3 and 3 both link to group 3. Each join is
            ' nested in parentheses around the previous one.
            m_fSQL = " FROM (((((operations " _
                & " LEFT JOIN goods ON operations.GoodID=goods.ID) " _
                & " LEFT JOIN partners ON operations.PartnerID=partners.ID) " _
                & " LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID) " _
                & "LEFT JOIN objects ON operations.ObjectID=objects.ID) " _
                & " LEFT JOIN users ON operations.OperatorID=users.ID) " _
                & " LEFT JOIN lots ON lots.ID = operations.LotID "
        Else
            ' Same joins without lots, so none of the lot columns or filters may be used on this
            ' path.
            m_fSQL = " FROM ((((operations " _
            & " LEFT JOIN goods ON operations.GoodID=goods.ID) " _
            & " LEFT JOIN partners ON operations.PartnerID=partners.ID) " _
            & " LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID) " _
            & "LEFT JOIN objects ON operations.ObjectID=objects.ID) " _
            & " LEFT JOIN users ON operations.OperatorID=users.ID"
        End If

    End Sub

    ''' <summary>
    ''' Override GenerateWhereStatemet
    ''' </summary>
    Protected Overrides Sub GenerateWhereStatement()
        '---WHERE clause
        m_wSQL = " WHERE "
        ' Operations with PartnerID 0 are always left out of the totals.
        m_wSQL += "operations.PartnerID <> 0 AND "
        '---Date From
        If Not pDateFrom.Empty Then
            ' Dates go in as quoted literals, and both bounds are inclusive. Either bound alone
            ' gives an open-ended range.
            m_wSQL += "operations.Date >= '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
        End If
        '---Date To
        If Not pDateTo.Empty Then
            m_wSQL += "operations.Date <= '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "
        End If
        '---Good Code
        If Not pGoodCode.Empty Then
            ' The trailing % makes this a prefix match: "AB" matches "AB12" but not "XAB".
            m_wSQL += "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If
        '---Good Name
        If Not pGoodName.Empty Then
            m_wSQL += "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If
        '---GoodBarcode
        If Not pGoodBarCode.Empty Then
            ' Barcode1 and Barcode2 must start with the text, while Barcode3 has % on both sides
            ' and matches the text anywhere.
            m_wSQL += "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' " & _
                      "OR goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' " & _
                      "OR goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If
        '---GoodCatalog
        If Not pGoodCatalog.Empty Then
            m_wSQL += "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' " & _
                       "OR goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' " & _
                       "OR goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If
        '---Location
        If Not pObjectName.Empty Then
            m_wSQL = m_wSQL + "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND "
        End If
        '---Users
        If Not pUserName.Empty Then
            m_wSQL = m_wSQL + "users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "
        End If

        If Not pPartnerCompany.Empty Then
            m_wSQL = m_wSQL + "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
        End If
        If Not pPartnerGroup.Empty Then
            ' Filters on the group code only, even though the SELECT also shows the group name.
            m_wSQL = m_wSQL + " partnersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) & "%' AND "
        End If

        'РАБОТА С ПАРТИИ
        If Config.Lot Then
            ' Lot filters are applied only when Config.Lot is set, because only then is the lots
            ' table joined.
            If Not pOperationLot.Empty Then
                m_wSQL = m_wSQL + "operations.Lot LIKE '" & m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND "
            End If
            If Not pLotSerial.Empty Then
                m_wSQL = m_wSQL + " lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND "
            End If


            If Not pLotLocation.Empty Then
                m_wSQL = m_wSQL + " lots.Location LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND "
            End If
            ' The From and To bounds are added independently, so giving only one leaves the other
            ' side open.
            If Not pLotProductionDateFrom.Empty Then
                m_wSQL = m_wSQL + "lots.ProductionDate >= '" & m_dbApplication.ParseInputParameter(pLotProductionDateFrom.ParameterText, False) & "' AND "
            End If
            If Not pLotProductionDateTo.Empty Then
                m_wSQL = m_wSQL + "lots.ProductionDate <= '" & m_dbApplication.ParseInputParameter(pLotProductionDateTo.ParameterText, False) & "' AND "
            End If
            If Not pLotEndDateFrom.Empty Then
                m_wSQL = m_wSQL + "lots.EndDate >= '" & m_dbApplication.ParseInputParameter(pLotEndDateFrom.ParameterText, False) & "' AND "
            End If
            If Not pLotEndDateTo.Empty Then
                m_wSQL = m_wSQL + "lots.EndDate <= '" & m_dbApplication.ParseInputParameter(pLotEndDateTo.ParameterText, False) & "' AND "
            End If
        End If

        '---Finally...
        m_wSQL += "(operations.OperType = " & Telbebex.Common.CommonModule.TOperType.Sale & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ConsignationAccounting & ")"
        ' The clause before this limits rows to sale and consignation-accounting operations and
        ' ends without AND. The check removes the last four characters if they contain "AND".
        If (m_wSQL.Substring(m_wSQL.Length - 4)).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        End If

    End Sub

    ''' <summary>
    ''' Override GenerateGroupByStatement
    ''' </summary>
    Protected Overrides Sub GenerateGroupByStatement()
        '---GroupBy clause
        m_gSQL = " GROUP BY users.Name  "
        ' Every non-aggregate SELECT column must appear here under the same condition, or the
        ' grouped query fails. CodeSort is not listed, since it is computed from goods.Code, which
        ' is grouped whenever CodeSort is selected.
        If pDateFrom.InSELECT Then
            m_gSQL = m_gSQL & ", operations.Date"
        End If
        If pGoodCode.InSELECT Then
            m_gSQL = m_gSQL & ", goods.Code "
        End If
        If pGoodName.InSELECT Then
            m_gSQL = m_gSQL & ", goods.ID, goods.Name "
        End If
        If pGoodBarCode.InSELECT Then
            m_gSQL = m_gSQL + ", goods.Barcode1, goods.Barcode2, goods.Barcode3"
        End If
        If pGoodCatalog.InSELECT Then
            m_gSQL = m_gSQL + ", goods.Catalog1, goods.Catalog2, goods.Catalog3"
        End If
        ' Uses the same Config.Lot gate as the SELECT, so lot columns are grouped exactly when
        ' they are shown.
        If Config.Lot Then
            If pOperationLot.InSELECT Then
                m_gSQL = m_gSQL + ",operations.Lot "
            End If
            If pLotSerial.InSELECT Then
                m_gSQL = m_gSQL + ",lots.SerialNo "
            End If
            If pLotProductionDateFrom.InSELECT Then
                m_gSQL = m_gSQL + ",lots.ProductionDate "
            End If
            If pLotEndDateFrom.InSELECT Then
                m_gSQL = m_gSQL + ",lots.EndDate "
            End If
            If pLotLocation.InSELECT Then
                m_gSQL = m_gSQL + ",lots.Location "
            End If
        End If

        ' Groups by ID as well as name, so locations or partners with equal names give separate
        ' rows.
        If pObjectName.InSELECT Then
            m_gSQL = m_gSQL + ", objects.ID, objects.Name"
        End If
        If pPartnerCompany.InSELECT Then
            m_gSQL = m_gSQL + ", partners.ID, partners.Company"
        End If
        If pPartnerGroup.InSELECT Then
            m_gSQL = m_gSQL + ", partnersgroups.Code"
            m_gSQL = m_gSQL + ", partnersgroups.Name"
        End If
    End Sub

    ''' <summary>
    ''' Override GenerateOrderByStatement
    ''' </summary>
    Protected Overrides Sub GenerateOrderbyStatement()
        '---OrderBy clause
        m_oSQL = " ORDER BY "
        With pSortBy
            ' The sort choice is read as an integer from 0 to 5. Each choice that needs a
            ' particular column falls back to turnover order when that column is not shown,
            ' because a grouped query cannot sort by a column it did not group.
            Select Case CInt(.Parameter)
                Case 0 '---By "SaleSum"
                    ' m_ColumnCounter is SaleSum's position, so the highest turnover comes first
                    ' and ties are ordered by user name.
                    m_oSQL += m_ColumnCounter.ToString & " DESC, users.Name"
                Case 1 '---By "Good Name"
                    If pGoodName.InSELECT Then
                        ' Position 2 is CodeSort when a code is shown, otherwise Date if shown,
                        ' otherwise ItemID.
                        m_oSQL += " goods.Name, 2 "
                    Else
                        m_oSQL += m_ColumnCounter.ToString & " DESC, users.Name"
                    End If
                Case 2 '---By "Good Code"
                    ' Needs both columns: position 2 means CodeSort only when a code is shown, and
                    ' goods.Name must be grouped to sort by it.
                    If pGoodCode.InSELECT AndAlso pGoodName.InSELECT Then
                        m_oSQL += " 2, goods.Name "
                    Else
                        m_oSQL += m_ColumnCounter.ToString & " DESC, users.Name"
                    End If
                Case 3 '---By "Partner"
                    If pPartnerCompany.InSELECT Then
                        m_oSQL += "partners.Company "
                    Else
                        m_oSQL += m_ColumnCounter.ToString & " DESC, users.Name"
                    End If
                Case 4 '---By "Location"
                    If pObjectName.InSELECT Then
                        m_oSQL += "objects.Name "
                    Else
                        m_oSQL += m_ColumnCounter.ToString & " DESC, users.Name"
                    End If
                Case 5 '---By "UserName"
                    ' Rows are sorted by user first, then by turnover from highest to lowest
                    ' within each user.
                    m_oSQL += "users.Name, " & m_ColumnCounter.ToString & " DESC "
            End Select
        End With
    End Sub
End Class
