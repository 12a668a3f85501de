' Builds the SQL text of a report that totals quantity, delivery value (Qtty × PriceIN) and input
' VAT per partner, across delivery and supplier-consignment operations. Each overridden generate
' method fills its own clause field: m_sSQL, m_fSQL, m_wSQL, m_gSQL or m_oSQL. Every method reads
' the same report parameters. InSELECT decides which columns are shown, grouped and sortable, and
' Empty decides which filters are added. Config.Lot switches the lot columns, the lots join and
' the lot filters together. The SELECT and GROUP BY lists must stay in step, so that every shown
' column is either grouped or summed.
Imports Telbebex.CommonLibrary
Imports Telbebex.Common.Utilities

Public Class GeneralOperationsReport_PartnersDeliveries_DBL
    Inherits BaseClasses.BaseDBLayer

    Protected Overrides Sub GenerateSelectStatement()
        ' The counter restarts with the text, and it counts only the non-aggregate columns,
        ' because the three sums at the end are never added to it.
        m_ColumnCounter = 0
        m_sSQL = "SELECT "
        'ID of Partner
        m_sSQL += " partners.ID AS [PartnerID], " : m_ColumnCounter += 1
        'Partner
        m_sSQL += " partners.Company AS [Partner], " : m_ColumnCounter += 1

        ' CodeSort is added only when the code column is shown. It then always sits third, right
        ' after the two partner columns, which is what the positional ORDER BY 3 relies on.
        If pGoodCode.InSELECT Then
            If Config.CodeSort Then
                ' With numeric sorting, codes such as "10" and "9" order as 9, 10 rather than as
                ' text. Any non-numeric code becomes 0 and sorts together with real zeros.
                m_sSQL += "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
            Else
                m_sSQL += "goods.Code AS CodeSort, "
            End If
            m_ColumnCounter += 1
        End If

        If pDateFrom.InSELECT Then
            m_sSQL += "operations.Date AS [Date], " : m_ColumnCounter += 1
        End If

        'Code column
        If pGoodCode.InSELECT Then
            m_sSQL += "goods.Code AS [Code], " : m_ColumnCounter += 1
        End If
        'Name Column
        If pGoodName.InSELECT Then
            ' The goods ID is selected and grouped alongside the name, so two goods sharing a name
            ' stay on separate rows.
            m_sSQL += "goods.ID AS [ItemID], " : m_ColumnCounter += 1
            m_sSQL += "goods.Name AS [GoodName], " : m_ColumnCounter += 1
        End If

        'Barcode1 Column,Barcode2 Column,Barcode3 Column
        If pGoodBarCode.InSELECT Then
            m_sSQL += " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3], "
            m_ColumnCounter += 3
        End If
        If pGoodCatalog.InSELECT Then
            m_sSQL += " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3], "
            m_ColumnCounter += 3
        End If
        ' Lot columns are only valid when Config.Lot is set, because only then does
        ' GenerateFromStatement join the lots table.
        If Config.Lot Then
            'Operation Lot
            If pOperationLot.InSELECT Then
                m_sSQL += "operations.Lot AS Lot, " : m_ColumnCounter += 1
            End If
            If pLotSerial.InSELECT Then
                m_sSQL += "lots.SerialNo AS [SerialNo], " : m_ColumnCounter += 1
            End If
            If pLotProductionDateFrom.InSELECT Then
                m_sSQL += "lots.ProductionDate AS [ProductionDate], " : m_ColumnCounter += 1
            End If
            If pLotEndDateFrom.InSELECT Then
                m_sSQL += "lots.EndDate AS [EndDate], " : m_ColumnCounter += 1
            End If
            If pLotLocation.InSELECT Then
                m_sSQL += "lots.Location AS [Location], " : m_ColumnCounter += 1
            End If
        End If

        'Object Name
        If pObjectName.InSELECT Then
            ' As with goods, the object ID keeps objects with equal names apart.
            m_sSQL += "objects.ID AS [LocationID], " : m_ColumnCounter += 1
            m_sSQL += "objects.Name AS [Object], " : m_ColumnCounter += 1
        End If

        'User Name
        If pUserName.InSELECT Then
            m_sSQL += "users.Name AS [UserName], " : m_ColumnCounter += 1
        End If

        ' The operation type name comes from a culture-specific column chosen by
        ' Config.CultureAbbreviation and is selected without an alias. It is also grouped, so each
        ' partner's totals are split between the two operation types.
        m_sSQL += "operationtype." & Config.CultureAbbreviation(False) + ", " : m_ColumnCounter += 1

        ' Measure1 is shown when either code or name is shown, and GROUP BY uses the same
        ' condition for it.
        If pGoodCode.InSELECT Or pGoodName.InSELECT Then
            m_sSQL += "goods.Measure1 AS Measure1, " : m_ColumnCounter += 1
        End If
        'Quantity 
        m_sSQL += " SUM(operations.Qtty) AS [Qtty], " & _
                  "SUM(operations.Qtty * operations.PriceIN) AS [DeliverySum], " & _
                  "SUM(operations.Qtty * operations.VatIN) AS [VATIn1] "

        ' Strips a trailing comma and space, checking only the last two characters. The text
        ' currently ends with the VATIn1 alias, so this matters only if an optional column ends
        ' the list.
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
    End Sub

    Protected Overrides Sub GenerateFromStatement()

        If Config.Lot Then
            ' Each chained join is wrapped in one more bracket opened at the front, so five
            ' brackets cover six joins here and four cover five below. LEFT JOINs keep operations
            ' whose related row is missing, with NULLs in its columns.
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
        m_wSQL = " WHERE "
        ' Operations with partner 0 are excluded, so every row belongs to a real partner.
        m_wSQL += "operations.PartnerID <> 0 AND "

        ' Date bounds are compared as quoted text produced by ParseInputParameter. They filter
        ' even when the date column is not shown.
        If Not pDateFrom.Empty Then m_wSQL += "operations.Date >= '" + m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) + "' AND "
        If Not pDateTo.Empty Then m_wSQL += "operations.Date <= '" + m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) + "' AND "

        ' Text filters are prefix matches: "AB" matches any code starting with AB.
        If Not pGoodCode.Empty Then m_wSQL += "goods.Code LIKE '" + m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) + "%' AND "
        If Not pGoodName.Empty Then m_wSQL += "goods.Name LIKE '" + m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) + "%' AND "
        ' Barcode3 is matched anywhere in the value, while Barcode1 and Barcode2 are matched only
        ' at the start.
        If Not pGoodBarCode.Empty Then m_wSQL += "(goods.Barcode1 LIKE '" + m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) + "%' OR " +
                                                  "goods.Barcode2 LIKE '" + m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) + "%' OR " +
                                                  "goods.Barcode3 LIKE '%" + m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) + "%') AND "

        If Not pGoodCatalog.Empty Then m_wSQL += "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " &
                                                  "goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " &
                                                  "goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "

        If Not pObjectName.Empty Then m_wSQL += "objects.Name LIKE '" + m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) + "%' AND "

        If Not pUserName.Empty Then m_wSQL += "users.Name LIKE '" + m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) + "%' AND "

        If Not pPartnerCompany.Empty Then m_wSQL += "partners.Company LIKE '" + m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) + "%' AND "

        ' Lot filters reference the lots table, so they follow the same Config.Lot switch as the
        ' join.
        If Config.Lot Then
            If Not pOperationLot.Empty Then m_wSQL += "operations.Lot LIKE '" + m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) + "%' AND "
            If Not pLotSerial.Empty Then m_wSQL += " lots.SerialNo LIKE '" + m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) + "%' AND "
            If Not pLotLocation.Empty Then m_wSQL += " lots.Location LIKE '" + m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) + "%' AND "
            If Not pLotProductionDateFrom.Empty Then m_wSQL += "lots.ProductionDate >= '" + m_dbApplication.ParseInputParameter(pLotProductionDateFrom.ParameterText, False) + "' AND "
            If Not pLotProductionDateTo.Empty Then m_wSQL += "lots.ProductionDate <= '" + m_dbApplication.ParseInputParameter(pLotProductionDateTo.ParameterText, False) + "' AND "
            If Not pLotEndDateFrom.Empty Then m_wSQL += "lots.EndDate >= '" + m_dbApplication.ParseInputParameter(pLotEndDateFrom.ParameterText, False) + "' AND "
            If Not pLotEndDateTo.Empty Then m_wSQL += "lots.EndDate <= '" + m_dbApplication.ParseInputParameter(pLotEndDateTo.ParameterText, False) + "' AND "
        End If

        ' This condition is always appended last, so every filter above can end with " AND "
        ' safely.
        m_wSQL += "(operations.OperType = " & Telbebex.Common.CommonModule.TOperType.Delivery & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ReceiveConsignationBySupplier & ")"

        ' Removes a trailing " AND" by checking the last four characters. After the bracketed type
        ' condition the text ends in ")", so nothing is removed.
        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)

    End Sub

    Protected Overrides Sub GenerateGroupByStatement()
        ' Partner ID and company are always grouped. Each optional column below uses the same
        ' condition as in GenerateSelectStatement; with only the name shown, for example, the
        ' grouped columns are partners.ID, partners.Company, goods.ID, goods.Name, goods.Measure1
        ' and the operation type.
        m_gSQL = " GROUP BY partners.ID, partners.Company "

        If pDateFrom.InSELECT Then m_gSQL += ", operations.Date"
        If pGoodCode.InSELECT Then m_gSQL += ", goods.Code"
        If pGoodName.InSELECT Then m_gSQL += ", goods.ID, goods.Name"
        If pGoodBarCode.InSELECT Then m_gSQL += ", goods.Barcode1, goods.Barcode2, goods.Barcode3"
        If pGoodCatalog.InSELECT Then m_gSQL += ", goods.Catalog1, goods.Catalog2, goods.Catalog3"
        If pObjectName.InSELECT Then m_gSQL += ", objects.ID, objects.Name"
        If pUserName.InSELECT Then m_gSQL += ", users.Name"
        If Config.Lot Then
            If pOperationLot.InSELECT Then m_gSQL += ", operations.Lot "
            If pLotSerial.InSELECT Then m_gSQL += ", lots.SerialNo "
            If pLotProductionDateFrom.InSELECT Then m_gSQL += ", lots.ProductionDate "
            If pLotEndDateFrom.InSELECT Then m_gSQL += ", lots.EndDate "
            If pLotLocation.InSELECT Then m_gSQL += ", lots.Location "
        End If
        ' The CodeSort expression is derived only from goods.Code, so grouping goods.Code covers
        ' it.
        If pGoodCode.InSELECT Or pGoodName.InSELECT Then m_gSQL += ", goods.Measure1"

        m_gSQL += ", operationtype." & Config.CultureAbbreviation(False)
    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()

        m_oSQL = " ORDER BY "

        ' Each choice adds a key only when its column is shown; otherwise, and for values with no
        ' case such as 3, the rows sort by partner company alone.
        Select Case CInt(pSortBy.Parameter)
            ' Newest dates come first.
            Case 0 : If pDateFrom.InSELECT Then m_oSQL += " operations.Date DESC, "
            ' Orders by the third SELECT column by position, so adding or moving a column ahead
            ' of it changes what this sorts on.
            Case 1 : If pGoodCode.InSELECT Then m_oSQL += " 3, "
            Case 2 : If pGoodName.InSELECT Then m_oSQL += "goods.Name, "
            Case 4 : If pObjectName.InSELECT Then m_oSQL += "objects.Name, "
            Case 5 : If pUserName.InSELECT Then m_oSQL += "users.Name, "
        End Select
        ' Company is always the final key, so it breaks ties within whichever key was chosen
        ' above.
        m_oSQL += " partners.Company "
    End Sub

End Class
