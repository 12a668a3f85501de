Imports Telbebex.Reports.BaseClasses
Public Class OperationsReport_Revisions_Old_DBL
    Inherits BaseDBLayer

    Protected Overrides Sub GenerateSelectStatement()
        ' Restarted at zero so the count covers only the columns emitted by this call.
        m_ColumnCounter = 0

        m_sSQL = "SELECT"
        ' With CodeSort on, numeric codes are cast to float so they sort by value: "9" comes
        ' before "10", where string order would put "10" first. Non-numeric codes all become 0 and
        ' sort first. Otherwise the raw code is used. This first column is what ORDER BY position
        ' 1 refers to.
        If Config.CodeSort Then
            m_sSQL += " CASE IsNumeric(g.Code) WHEN 1 THEN CAST(g.Code AS float) ELSE 0 END AS CodeSort,"
        Else
            m_sSQL += " g.Code AS CodeSort,"
        End If
        m_ColumnCounter += 1

        m_sSQL += " o1.Acct AS [Acct], o1.Date AS [Date],"
        m_ColumnCounter += 2
        ' The operation type is selected under a name ending in Invisible, and the counter still
        ' counts it as a column.
        m_sSQL += "o1.OperType AS [OperTypeInvisible], "
        m_ColumnCounter += 1

        If pGoodCode.InSELECT Then
            m_sSQL += " g.Code AS [Code],"
            m_ColumnCounter += 1
        End If

        m_sSQL += " g.ID AS [ItemID],"
        m_ColumnCounter += 1
        m_sSQL += " g.Name AS [GoodName],"
        m_ColumnCounter += 1
        If pGoodBarCode.InSELECT Then
            m_sSQL += " g.Barcode1 AS [Barcode1], g.Barcode2 AS [Barcode2], g.Barcode3 AS [Barcode3],"
            m_ColumnCounter += 3
        End If
        If pGoodCatalog.InSELECT Then
            m_sSQL += " g.Catalog1 AS [Catalog1], g.Catalog2 AS [Catalog2], g.Catalog3 AS [Catalog3],"
            m_ColumnCounter += 3
        End If
        If pGoodGroup.InSELECT Then
            m_sSQL += " goodsgroups.Code AS [ItemGroupCode],"
            m_ColumnCounter += 1
            m_sSQL += " goodsgroups.name AS [GroupName],"
            m_ColumnCounter += 1
        End If

        If Config.Lot Then
            If pOperationLot.InSELECT Then
                m_sSQL += " o1.Lot AS [Lot],"
                m_ColumnCounter += 1
            End If
            If pLotSerial.InSELECT Then
                m_sSQL += " lots.SerialNo AS [SerialNo],"
                m_ColumnCounter += 1
            End If
            If pLotProductionDateFrom.InSELECT Then
                m_sSQL += " lots.ProductionDate AS [ProductionDate],"
                m_ColumnCounter += 1
            End If
            If pLotEndDateFrom.InSELECT Then
                m_sSQL += " lots.EndDate AS [EndDate],"
                m_ColumnCounter += 1
            End If
            If pLotLocation.InSELECT Then
                m_sSQL += " lots.Location AS [Location],"
                m_ColumnCounter += 1
            End If
        End If
        m_sSQL += " objects.ID AS [LocationID],"
        m_ColumnCounter += 1
        If pObjectName.InSELECT Then
            m_sSQL += " objects.Name AS [Object],"
            m_ColumnCounter += 1
        End If
        m_sSQL += " users.ID AS [OperatorID],"
        m_ColumnCounter += 1
        If pUserName.InSELECT Then
            m_sSQL += " users.Name AS [UserName],"
            m_ColumnCounter += 1
        End If

        ' The offset links each o1 row to its partner o2 row: the partner has the same OperType,
        ' Acct and GoodID and an ID higher by this offset. For example, with offset 1, row 500
        ' pairs with row 501.
        Dim iOffSet As Integer = Config.GetAutoIncrementOffset(Me.DBReplication)
        Dim sAddRight2 As String = String.Format(" (SELECT Qtty FROM operations o2 WHERE o2.OperType = o1.OperType AND o2.Acct = o1.Acct AND o1.GoodID = o2.GoodID AND o2.ID = o1.ID + {0} AND o2.SrcDocID = 2)",
                                                iOffSet)

        ' o1 holds the stock quantity with its sign reversed, so it is negated for display. For
        ' example, o1.Qtty = -10 and o2.Qtty = 12 give QttyInStock 10, countedqtty 12 and
        ' difference 2.
        If pQuantity.InSELECT Then
            m_sSQL += "(-o1.Qtty) AS [QttyInStock],"
            m_sSQL += "o2.Qtty AS [countedqtty],"
            m_sSQL += "(o1.Qtty + o2.Qtty) AS [difference],"
            m_ColumnCounter += 3
        End If

        ' pExtra picks the price columns. Case 0 gives a single price set, chosen by
        ' RevisionPaymentType. Cases 1 and 2 give both sale and purchase sets. Any other value
        ' adds no price columns.
        Select Case CInt(pExtra.Parameter)
            Case 0
                If Config.RevisionPaymentType = Setup.Configuration.TRevisionPaymentType.rptPurchase Then
                    ' Sum and VAT1 are worked out on the difference, not the counted quantity. For
                    ' example, a difference of 2 at PriceIn 3 gives Sum 6.
                    m_sSQL += " o2.PriceIn AS [Price],(o1.Qtty + o2.Qtty)*o2.PriceIn AS [Sum],(o1.Qtty + o2.Qtty)*o2.VatIn AS [VAT1],"
                Else
                    m_sSQL += " o2.PriceOut AS [Price],(o1.Qtty + o2.Qtty)*o2.PriceOut AS [Sum],(o1.Qtty + o2.Qtty)*o2.VatOut AS [VAT1],"
                End If
            Case 1, 2 'purchase & sale(VATPrice)
                m_sSQL += " o2.PriceOut AS [PriceOut], o2.VatOut AS [VATOut1],"
                m_sSQL += "(o1.Qtty + o2.Qtty)*o2.PriceOut AS [SaleSum],(o1.Qtty + o2.Qtty)*o2.VatOut AS [VATOut],"

                m_sSQL += " o2.PriceIn AS [PriceIn], (o2.VatIn) AS [VATIn1],"
                m_sSQL += "(o1.Qtty + o2.Qtty)*o2.PriceIn AS [DeliverySum],(o1.Qtty + o2.Qtty)*o2.VatIn AS [VATIn],"

                ' Profit is the sale sum minus the delivery sum on the difference. For example, a
                ' difference of 2, PriceOut 5 and PriceIn 3 give (10 - 6) = 4.
                If CInt(pExtra.Parameter) = 2 Then 'Profit
                    m_sSQL += " ((o1.Qtty + o2.Qtty)*o2.PriceOut - (o1.Qtty + o2.Qtty)*o2.PriceIn)  AS [Profit],"
                End If
        End Select

        ' Total adds VAT onto the unit price, so it is only emitted when prices are not already
        ' VAT-inclusive. The price side follows the same RevisionPaymentType switch as case 0.
        If Not Config.VATPrice Then
            If Config.RevisionPaymentType = Setup.Configuration.TRevisionPaymentType.rptPurchase Then
                m_sSQL += " (o1.Qtty + o2.Qtty)*(o2.PriceIn + o2.VatIn) AS [Total],"
            Else
                m_sSQL += " (o1.Qtty + o2.Qtty)*(o2.PriceOut + o2.VatOut) AS [Total],"
            End If
        End If
        m_ColumnCounter += 1
        If pNote.InSELECT Then
            m_sSQL += " o1.Note,"
            m_ColumnCounter += 1
        End If

        ' Each fragment ends with a comma so the next one can follow. The final trailing comma is
        ' removed here so the column list stays valid SQL.
        If m_sSQL.Substring(m_sSQL.Length - 1).EndsWith(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 1)
        End If
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' This uses the same offset as GenerateSelectStatement, so the o1/o2 pairing agrees
        ' between the SELECT and the FROM.
        Dim iOffSet As Integer = Config.GetAutoIncrementOffset(Me.DBReplication)
        ' The lots join is only added when lots are enabled. The lot columns and filters are
        ' guarded by the same Config.Lot flag, so they never refer to a missing alias.
        If Config.Lot Then
            ' The joins are nested in parentheses, one level per join. The group join uses
            ' ABS(g.GroupID), so a negative group ID still matches its group.
            m_fSQL = " FROM (((((operations o1 LEFT JOIN operations o2 ON o1.OperType = o2.OperType AND o1.Acct = o2.Acct AND o2.ID = (o1.ID + " & iOffSet & ")) LEFT JOIN goods g ON o1.GoodID = g.ID) LEFT JOIN goodsgroups ON ABS(g.GroupID) = goodsgroups.ID) LEFT JOIN objects ON o1.ObjectID = objects.ID) LEFT JOIN users ON o1.OperatorID = users.ID) LEFT JOIN lots On lots.ID = o1.LotID"
        Else
            m_fSQL = " FROM ((((operations o1 LEFT JOIN operations o2 ON o1.OperType = o2.OperType AND o1.Acct = o2.Acct AND o2.ID = (o1.ID + " & iOffSet & ")) LEFT JOIN goods g ON o1.GoodID = g.ID) LEFT JOIN goodsgroups ON ABS(g.GroupID) = goodsgroups.ID) LEFT JOIN objects ON o1.ObjectID = objects.ID) LEFT JOIN users ON o1.OperatorID = users.ID"
        End If
    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        ' o1 is limited to rows with a non-zero partner, OperType 4 and SrcDocID 1. Because
        ' o2.SrcDocID = 2 is tested here too, rows whose LEFT JOIN found no o2 partner are
        ' dropped.
        m_wSQL = " WHERE o1.PartnerID <> 0 AND o1.OperType = 4 AND o1.SrcDocID = 1 AND o2.SrcDocID = 2"
        If pDocNoFrom.Empty = False Then
            ' Document number bounds are added unquoted, as numbers. Date bounds below are wrapped
            ' in quotes.
            m_wSQL += " AND o1.Acct >= " & pDocNoFrom.ParameterText
        End If
        If pDocNoTo.Empty = False Then
            m_wSQL += " AND o1.Acct <= " & pDocNoTo.ParameterText
        End If
        If pDateFrom.Empty = False Then
            m_wSQL += " AND o1.Date >= '" & pDateFrom.ParameterText & "'"
        End If
        If pDateTo.Empty = False Then
            m_wSQL += "  AND o1.Date <= '" & pDateTo.ParameterText & "'"
        End If
        If pGoodCode.Empty = False Then
            ' Text filters pass through ParseInputParameter and end in a trailing %, so they match
            ' values that start with the entered text.
            m_wSQL += " AND g.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%'"
        End If
        If pGoodName.Empty = False Then
            m_wSQL += " AND g.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%'"
        End If
        If pGoodBarCode.Empty = False Then
            ' Barcode1 and Barcode2 are matched as prefixes, while Barcode3 has a leading % as
            ' well and matches the text anywhere in the value. Any one of the three matching is
            ' enough.
            m_wSQL += " AND (g.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " _
            + "g.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " _
            + "g.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%')"
        End If
        If pGoodCatalog.Empty = False Then
            m_wSQL += " AND (g.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR g.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR g.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%')"
        End If
        If pGoodGroup.Empty = False Then
            ' The group parameter text is inserted as-is, inside parentheses, as a complete
            ' condition.
            m_wSQL += " AND (" & pGoodGroup.ParameterText & ")"
        End If
        ' Lot filters apply only when lots are enabled, because the lots alias exists only in that
        ' case.
        If Config.Lot Then
            If pOperationLot.Empty = False Then
                m_wSQL += " AND o1.Lot LIKE '" & m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%'"
            End If
            If pLotSerial.Empty = False Then
                m_wSQL += " AND lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%'"
            End If
            If pLotLocation.Empty = False Then
                m_wSQL += " AND lots.Location LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%'"
            End If
            If pLotProductionDateFrom.Empty = False Then
                m_wSQL += " AND lots.ProductionDate >= '" & pLotProductionDateFrom.ParameterText & "'"
            End If
            If pLotProductionDateTo.Empty = False Then
                m_wSQL += " AND lots.ProductionDate <= '" & pLotProductionDateTo.ParameterText & "'"
            End If
            If pLotEndDateFrom.Empty = False Then
                m_wSQL += " AND lots.EndDate >= '" & pLotEndDateFrom.ParameterText & "'"
            End If
            If pLotEndDateTo.Empty = False Then
                m_wSQL += " AND lots.EndDate <= '" & pLotEndDateTo.ParameterText & "'"
            End If
        End If
        If pNote.Empty = False Then
            m_wSQL += " AND o1.Note LIKE '" & m_dbApplication.ParseInputParameter(pNote.ParameterText, False) & "%'"
        End If
        If pObjectName.Empty = False Then
            m_wSQL += " AND objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%'"
        End If
        If pUserName.Empty = False Then
            m_wSQL += " AND users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%'"
        End If
        If pQuantity.Empty = False Then
            ' The negated o1.Qtty is compared, which is the same value shown as QttyInStock. The
            ' comparison operator comes from pQuantity.Sign.
            m_wSQL += " AND -o1.Qtty " & pQuantity.Sign & " " & pQuantity.ParameterText
        End If
        If Not pExtraRestrict.Empty Then
            ' This filters on the counted quantity from the o2 row.
            m_wSQL += " AND o2.Qtty " & pExtraRestrict.Sign & " " & pExtraRestrict.ParameterText
        End If
        If Not pExtraRestrict2.Empty Then
            ' This filters on the difference, the same expression shown in the difference column.
            m_wSQL += " AND (o1.Qtty + o2.Qtty) " & pExtraRestrict2.Sign & " " & pExtraRestrict2.ParameterText
        End If
    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "

        ' The sort choice puts keys in front of a fixed tie-breaker. The bare 1 refers to the
        ' first SELECT column, CodeSort. Options 4 and 5 add their name column only when that
        ' column is selected. Other values add nothing here.
        Select Case CInt(pSortBy.Parameter)
            Case 2 'Наименование артикуля
                m_oSQL += "g.Name, 1,"
            Case 3  'Код по номенклатурен номер
                m_oSQL += "1, g.Name,"
            Case 4 'Обект
                If pObjectName.InSELECT Then
                    m_oSQL += "objects.Name,"
                End If
            Case 5 'Оператор
                If pUserName.InSELECT Then
                    m_oSQL += "users.Name,"
                End If
        End Select

        ' Document number, date and ID always end the list, so rows with equal leading keys still
        ' come out in a fixed order.
        m_oSQL += " o1.[Acct], o1.[Date], o1.ID"
        ' Sort option 0 replaces everything built above with plain ID order.
        If CInt(pSortBy.Parameter) = 0 Then
            m_oSQL = " ORDER BY o1.ID"
        End If
    End Sub
End Class
