''' <summary>
''' Builds the SQL for a sales report over the operations table by overriding four generator steps
''' of the base DB layer, each filling its own string: the select list, the FROM clause with its
''' joins, the WHERE filters and the ORDER BY. Every step reads the same report parameter objects:
''' InSELECT decides whether a column is output, and Empty decides whether a filter applies. They
''' also read the shared Config switches for lots, code sorting and VAT prices. The lots table is
''' joined, selected and filtered only when Config.Lot is on, so all three steps must agree on that
''' switch. The order step relies on column 1 of the select list being CodeSort.
''' </summary>
Public Class OperationsReport_Sales_DBL : Inherits Telbebex.Reports.BaseClasses.BaseDBLayer

#Region " DBLayer Generator "

  Protected Overrides Sub GenerateSelectStatement()
    ' The counter and string are reset on each call so a repeated generation starts clean. Every
    ' appended fragment ends in a comma, and the trim at the end removes the last one.
    m_ColumnCounter = 0
    m_sSQL = "SELECT"


    ' Ако сортираме по код
    If Config.CodeSort Then
      ' CodeSort is always the first output column, and the ORDER BY step refers to it by position
      ' 1. With code sorting on, numeric codes sort by value: '0123' becomes 123 and '10' sorts
      ' after '9'. A non-numeric code such as 'A12' gets 0, which sorts before all positive
      ' numeric codes.
      m_sSQL += " CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort,"
    Else
      m_sSQL += " goods.Code AS CodeSort,"
    End If
    m_ColumnCounter += 1

    m_sSQL += " operations.Acct AS [Acct], operations.Date AS [Date],"
    m_ColumnCounter += 2

    m_sSQL += "operations.OperType AS [OperTypeInvisible], "
    m_ColumnCounter += 1

    ' SELECT goods
    ' >> code
    If pGoodCode.InSELECT Then
      m_sSQL += " goods.Code AS [Code],"
      m_ColumnCounter += 1
    End If

    ' >> id
    m_sSQL += " goods.ID AS [ItemID],"
    ' Goods, partner, object and user IDs are selected whatever the visibility flags say, so rows
    ' keep their keys even when the matching name columns are hidden.
    m_ColumnCounter += 1

    ' >> name
    m_sSQL += " goods.Name AS [GoodName],"
    m_ColumnCounter += 1

    ' >> barcode
    If pGoodBarCode.InSELECT Then
      m_sSQL += " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3],"
      m_ColumnCounter += 3
    End If

    ' >> catalog
    If pGoodCatalog.InSELECT Then
      m_sSQL += " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3],"
      m_ColumnCounter += 3
    End If

    ' SELECT goodsgroups
    ' >> code
    If pGoodGroup.InSELECT Then
      m_sSQL += " goodsgroups.Code AS [ItemGroupCode],"
      ' Group code and group name share one flag, so the counter rises by two together.
      m_ColumnCounter += 1

      ' >> name
      m_sSQL += " goodsgroups.name AS [GroupName],"
      m_ColumnCounter += 1
    End If


    'SELECT lots
    If Config.Lot Then
      ' >> id
      m_sSQL += " operations.LotID AS [LotID],"
      ' LotID is always selected when lots are enabled, independent of the lot visibility flags
      ' below.
      m_ColumnCounter += 1

      ' >> Lot 
      If pOperationLot.InSELECT Then
        m_sSQL += " operations.Lot AS [Lot],"
        m_ColumnCounter += 1
      End If

      ' >> serial
      If pLotSerial.InSELECT Then
        m_sSQL += " lots.SerialNo AS [SerialNo],"
        m_ColumnCounter += 1
      End If

      ' >> production date
      If pLotProductionDateFrom.InSELECT Then
        ' Visibility of the production and expiry date columns is taken from the From parameter of
        ' each date range.
        m_sSQL += " lots.ProductionDate AS [ProductionDate],"
        m_ColumnCounter += 1
      End If

      ' >> expiration date
      If pLotEndDateFrom.InSELECT Then
        m_sSQL += " lots.EndDate AS [EndDate],"
        m_ColumnCounter += 1
      End If

      ' >> location
      If pLotLocation.InSELECT Then
        m_sSQL += " lots.Location AS [Location],"
        m_ColumnCounter += 1
      End If
    End If
    ' SELECT partners
    ' >> id
    m_sSQL += " partners.ID AS [PartnerID],"
    m_ColumnCounter += 1

    ' >> company
    If pPartnerCompany.InSELECT Then
      m_sSQL += " partners.Company AS [Partner],"
      m_ColumnCounter += 1
    End If

    ' SELECT partnersgroups
    ' >> code
    If pPartnerGroup.InSELECT Then
      m_sSQL += " partnersgroups.Code AS [PartnerGroupCode],"
      m_ColumnCounter += 1

      ' >> name
      m_sSQL += " partnersgroups.name AS [PartnerGroupName],"
      m_ColumnCounter += 1
    End If

    ' SELECT objects
    ' >> id
    m_sSQL += " objects.ID AS [LocationID],"
    m_ColumnCounter += 1

    ' >> name
    If pObjectName.InSELECT Then
      m_sSQL += " objects.Name AS [Object],"
      m_ColumnCounter += 1
    End If

    ' SELECT users
    ' >> id
    m_sSQL += " users.ID AS [OperatorID],"
    m_ColumnCounter += 1

    ' >> name
    If pUserName.InSELECT Then
      m_sSQL += " users.Name AS [UserName],"
      m_ColumnCounter += 1
    End If

    ' SELECT quantity
    If pQuantity.InSELECT Then
      m_sSQL += " operations.Qtty AS [Qtty],"
      m_sSQL += " goods.Measure1 AS Measure1,"
      ' Measure1 travels with quantity and is counted with it as a second column.
      m_ColumnCounter += 2
    End If

    ' SELECT price
    Select Case CInt(pExtra.Parameter)
      ' pExtra sets the pricing detail: 0 gives sale figures only, 1 adds delivery figures, and 2
      ' adds profit as sale sum minus delivery sum. For Qtty 3, PriceOut 10 and PriceIn 7 that
      ' gives SaleSum 30, DeliverySum 21 and Profit 9. Any other value adds no price columns.
      Case 0
        m_sSQL += " operations.PriceOut AS [PriceOut], operations.VatOut AS [VATOut1], (operations.Qtty * operations.PriceOut) AS [SaleSum], (operations.Qtty * operations.VatOut) AS [VATOut],"
      Case 1
        m_sSQL += " operations.PriceOut AS [PriceOut], operations.VatOut AS [VATOut1], (operations.PriceOut * operations.Qtty) AS [SaleSum], (operations.VatOut * operations.Qtty) AS [VATOut], operations.PriceIn AS [PriceIn], (operations.VatIn) AS [VATIn1], (operations.PriceIn * operations.Qtty) AS [DeliverySum], (operations.Qtty * operations.VATIn) AS [VATIn],"
      Case 2
        m_sSQL += " operations.PriceOut AS [PriceOut], operations.VatOut AS [VATOut1], (operations.PriceOut * operations.Qtty) AS [SaleSum], (operations.VatOut * operations.Qtty) AS [VATOut], operations.PriceIn AS [PriceIn], (operations.VatIn) AS [VATIn1], (operations.PriceIn * operations.Qtty) AS [DeliverySum], (operations.Qtty * operations.VATIn) AS [VATIn], (operations.PriceOut * operations.Qtty) - (operations.PriceIn * operations.Qtty) AS [Profit],"
    End Select

    ' SELECT total
    If Not Config.VATPrice Then
      ' Total adds VatOut to PriceOut before multiplying by quantity, and is added only when
      ' Config.VATPrice is off. For example, Qtty 2, PriceOut 5 and VatOut 1 give 12.
      m_sSQL += " (operations.Qtty * (operations.PriceOut + operations.VatOut)) AS [Total],"
    End If
    m_ColumnCounter += 1

    ' SELECT note
    If pNote.InSELECT Then
      m_sSQL += " operations.Note,"
      m_ColumnCounter += 1
    End If

    If pOperationType.InSELECT Then
      ' The operationtype column name comes from Config.CultureAbbreviation(False) and is appended
      ' with no alias or comma.
      m_sSQL += " operationtype." & Config.CultureAbbreviation(False)
      m_ColumnCounter += 1
    End If

    ' SELECT trim
    If m_sSQL.Substring(m_sSQL.Length - 1).EndsWith(",") Then
      ' This drops the trailing comma left by the last appended column; otherwise the select list
      ' would end in a comma right before FROM.
      m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 1)
    End If
  End Sub

  Protected Overrides Sub GenerateFromStatement()
    ' Each LEFT JOIN is nested in parentheses around the previous ones, so the opening parentheses
    ' must match the joins that close with ')': seven here, six in the branch without lots. Using
    ' LEFT joins keeps operations that have no matching goods, partner, object, user or lot row.
    If Config.Lot Then
      m_fSQL = " FROM (((((((operations" & _
        " LEFT JOIN goods" & _
        " ON operations.GoodID=goods.ID) LEFT JOIN goodsgroups" & _
        " ON ABS(goods.GroupID) = goodsgroups.ID) LEFT JOIN partners" & _
        " ON operations.PartnerID=partners.ID) LEFT JOIN partnersgroups" & _
        " ON ABS(partners.GroupID) = partnersgroups.ID) LEFT JOIN objects" & _
        " ON operations.ObjectID=objects.ID) LEFT JOIN users" & _
        " ON operations.OperatorID=users.ID) LEFT JOIN operationtype" & _
        " ON operations.OperType = operationtype.ID) LEFT JOIN lots" & _
        " On lots.ID = operations.LotID"
    Else
      ' Groups are matched through ABS, so a good or partner with a negative GroupID still finds
      ' the group whose ID is its absolute value.
      m_fSQL = " FROM ((((((operations" & _
        " LEFT JOIN goods" & _
        " ON operations.GoodID=goods.ID) LEFT JOIN goodsgroups" & _
        " ON ABS(goods.GroupID) = goodsgroups.ID) LEFT JOIN partners" & _
        " ON operations.PartnerID=partners.ID) LEFT JOIN partnersgroups" & _
        " ON ABS(partners.GroupID) = partnersgroups.ID) LEFT JOIN objects" & _
        " ON operations.ObjectID=objects.ID) LEFT JOIN users" & _
        " ON operations.OperatorID=users.ID) LEFT JOIN operationtype" & _
        " ON operations.OperType = operationtype.ID"
    End If
  End Sub

  Protected Overrides Sub GenerateWhereStatement()
    ' Each filter appends ' AND' after its condition. The fixed condition at the end, which limits
    ' rows to operation types 2 and 16, closes the chain. The clause therefore never ends in a
    ' dangling AND, even when no filter is set.
    m_wSQL = " WHERE"

    ' Rows with PartnerID 0 are always excluded.
    m_wSQL += " operations.PartnerID <> 0 AND"

    ' ID -Docno
    If Not pDocNoFrom.Empty Then
      ' Document number bounds are inlined unquoted as numbers, while the date bounds below are
      ' quoted as text literals.
      m_wSQL += " operations.Acct >= " & pDocNoFrom.ParameterText & " AND"
    End If
    If Not pDocNoTo.Empty Then
      m_wSQL += " operations.Acct <= " & pDocNoTo.ParameterText & " AND"
    End If

    ' Date
    If Not pDateFrom.Empty Then
      m_wSQL += " operations.Date >= '" & pDateFrom.ParameterText & "' AND"
    End If
    If Not pDateTo.Empty Then
      m_wSQL += " operations.Date <= '" & pDateTo.ParameterText & "' AND"
    End If

    ' WHERE goods
    ' >> code
    If Not pGoodCode.Empty Then
      ' Text filters use prefix matching, so input 'AB' matches codes 'AB', 'AB1' and 'ABC'.
      m_wSQL += " goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND"
    End If
    ' >> name
    If Not pGoodName.Empty Then
      m_wSQL += " goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND"
    End If

    ' >> barcode
    If Not pGoodBarCode.Empty Then
      ' Barcode input is matched as a prefix of Barcode1 or Barcode2 but anywhere inside Barcode3.
      ' A match in any one of the three keeps the row.
      m_wSQL += "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
            "goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
            "goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
    End If

    ' >> catalog
    If Not pGoodCatalog.Empty Then
      m_wSQL += "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
            "goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
            "goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND"
    End If

    ' WHERE goodsgroup
    If Not pGoodGroup.Empty Then
      ' pGoodGroup.ParameterText is inserted as a whole expression and wrapped in parentheses, so
      ' any OR inside it binds before the surrounding ANDs.
      m_wSQL += " (" & pGoodGroup.ParameterText & ") AND"
    End If

    'WHERE lots
    If Config.Lot Then
      ' >> Lot
      If Not pOperationLot.Empty Then
        m_wSQL += " operations.Lot LIKE '" & m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND"
      End If

      ' >> serial
      If Not pLotSerial.Empty Then
        m_wSQL += " lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND"
      End If

      ' >> location
      If Not pLotLocation.Empty Then
        m_wSQL += " lots.Location LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND"
      End If

      ' >> manufacture date
      If Not pLotProductionDateFrom.Empty Then
        ' Each lot date bound applies on its own, so setting only a From or only a To value gives
        ' an open range.
        m_wSQL += " lots.ProductionDate >= '" & pLotProductionDateFrom.ParameterText & "' AND"
      End If
      If Not pLotProductionDateTo.Empty Then
        m_wSQL += " lots.ProductionDate <= '" & pLotProductionDateTo.ParameterText & "' AND"
      End If

      ' >> expiration date
      If Not pLotEndDateFrom.Empty Then
        m_wSQL += " lots.EndDate >= '" & pLotEndDateFrom.ParameterText & "' AND"
      End If
      If Not pLotEndDateTo.Empty Then
        m_wSQL += " lots.EndDate <= '" & pLotEndDateTo.ParameterText & "' AND"
      End If
    End If

    ' WHERE note
    If Not pNote.Empty Then
      m_wSQL += " operations.Note LIKE '" & m_dbApplication.ParseInputParameter(pNote.ParameterText, False) & "%' AND"
    End If

    ' WHERE partners
    ' >> company
    If Not pPartnerCompany.Empty Then
      m_wSQL += " partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND"
    End If

    ' >> partners group
    If Not pPartnerGroup.Empty Then
      m_wSQL += " partnersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) & "%' AND"
    End If

    ' WHERE objects
    ' >> name
    If Not pObjectName.Empty Then
      ' The object name has no trailing %, so a name passes only if it matches the pattern as a
      ' whole.
      m_wSQL += " objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "' AND"
    End If

    ' WHERE users
    ' >> name
    If Not pUserName.Empty Then
      m_wSQL += " users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND"
    End If

    ' WHERE quantity
    If Not pQuantity.Empty Then
      ' pQuantity.Sign supplies the comparison operator; for example, Sign '>' with text '5'
      ' yields 'operations.Qtty > 5 AND'.
      m_wSQL += " operations.Qtty " & pQuantity.Sign & " " & pQuantity.ParameterText & " AND"
    End If

    If Not pGoodPrice.Empty Then
      m_wSQL += " operations.PriceOut " & pGoodPrice.Sign & " " & pGoodPrice.ParameterText & " AND"
    End If
    ' WHERE operationType
    m_wSQL += " (operations.OperType = " & CStr(2) & " OR operations.OperType = " & CStr(16) & ")"

  End Sub

  Protected Overrides Sub GenerateOrderbyStatement()
    m_oSQL = " ORDER BY "

    ' Choices 2 and 3 pair position 1, the CodeSort column, with the goods name in opposite
    ' orders. Choices 4 to 6 add their column only when it is selected. For choice 4 with the
    ' company hidden, the result is ' ORDER BY  [Acct], [Date], operations.ID'.
    Select Case CInt(pSortBy.Parameter)
      Case 2
        m_oSQL += "goods.Name, 1,"
      Case 3
        m_oSQL += "1, goods.Name,"
      Case 4
        If pPartnerCompany.InSELECT Then
          m_oSQL += "partners.Company,"
        End If
      Case 5
        If pObjectName.InSELECT Then
          m_oSQL += "objects.Name,"
        End If
      Case 6
        If pUserName.InSELECT Then
          m_oSQL += "users.Name,"
        End If
    End Select

    ' Document number, date and operation ID finish every ordering except choice 0 as
    ' tie-breakers, so rows of one document stay together.
    m_oSQL += " [Acct], [Date], operations.ID"

    ' Choice 0 discards everything built above and orders by operation ID alone.
    If CInt(pSortBy.Parameter) = 0 Then
      m_oSQL = " ORDER BY operations.ID "
    End If

  End Sub
#End Region

End Class
