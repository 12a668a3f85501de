Imports MIS = Telbebex.Setup
Imports P = Telbebex.Reports.OperationsReport_Revisions

''' <summary>
''' Builds the SQL text for a report of stock revision operations: one row per goods item with the
''' quantity counted, the difference booked and the stock before the revision, plus optional price,
''' VAT and profit columns. GenerateFromStatement makes a derived table named fin that joins
''' operations to goods, groups, locations, users and optionally lots, and computes a running stock
''' figure per row. GenerateSelectStatement, GenerateWhereStatement and GenerateOrderbyStatement
''' refer only to fin's columns, so a column must exist in fin before the other three methods can
''' select, filter or sort on it. The report's parameter objects decide which optional columns and
''' filters appear, and MIS.Config switches the lot, code-sort, VAT and payment-type variants.
''' </summary>
Public Class OperationsReport_Revisions_DBL
    Inherits BaseClasses.BaseDBLayer

    Protected Overrides Sub GenerateSelectStatement()
        ' The select list is rebuilt from scratch on every call, and m_ColumnCounter tallies the
        ' columns appended alongside it.
        m_ColumnCounter = 0
        m_sSQL = "SELECT"

        ' CodeSort comes first and is always present, because GenerateOrderbyStatement sorts on it
        ' for both the name and code orderings.
        m_sSQL &= " fin.CodeSort," : m_ColumnCounter += 1
        m_sSQL &= " fin.Acct AS [Acct],"
        m_ColumnCounter += 1
        m_sSQL &= " fin.Date AS [Date],"
        m_ColumnCounter += 1
        m_sSQL &= " fin.PartnerID AS [PartnerID]," : m_ColumnCounter += 1
        m_sSQL &= " fin.OperTypeInvisible AS [OperTypeInvisible]," : m_ColumnCounter += 1

        ' Each optional column is appended only when its parameter is marked for the select list;
        ' its filter in GenerateWhereStatement is independent of that flag.
        If pGoodCode.InSELECT Then
            m_sSQL &= " fin.GoodCode AS [Code],"
            m_ColumnCounter += 1
        End If

        m_sSQL &= " fin.ItemID AS [ItemID],"
        m_ColumnCounter += 1
        m_sSQL &= " fin.GoodName AS [GoodName],"
        m_ColumnCounter += 1

        If pGoodBarCode.InSELECT Then
            m_sSQL &= " fin.Barcode1 AS [Barcode1], fin.Barcode2 AS [Barcode2], fin.Barcode3 AS [Barcode3],"
            m_ColumnCounter += 3
        End If
        If pGoodCatalog.InSELECT Then
            m_sSQL &= " fin.Catalog1 AS [Catalog1], fin.Catalog2 AS [Catalog2], fin.Catalog3 AS [Catalog3],"
            m_ColumnCounter += 3
        End If
        If pGoodGroup.InSELECT Then
            m_sSQL &= " fin.ItemGroupCode AS [ItemGroupCode]," : m_ColumnCounter += 1
            m_sSQL &= " fin.GroupName AS [GroupName],"
            m_ColumnCounter += 1
        End If
        ' Lot columns exist in fin only when MIS.Config.Lot is set, so they must be selected under
        ' the same switch.
        If MIS.Config.Lot Then
            If pOperationLot.InSELECT Then
                m_sSQL &= " fin.Lot AS [Lot],"
                m_ColumnCounter += 1
            End If
            If pLotSerial.InSELECT Then
                m_sSQL &= " fin.SerialNo AS [SerialNo],"
                m_ColumnCounter += 1
            End If
            If pLotProductionDateFrom.InSELECT Then
                m_sSQL &= " fin.ProductionDate AS [ProductionDate],"
                m_ColumnCounter += 1
            End If
            If pLotEndDateFrom.InSELECT Then
                m_sSQL &= " fin.EndDate AS [EndDate],"
                m_ColumnCounter += 1
            End If
            If pLotLocation.InSELECT Then
                m_sSQL &= " fin.Location AS [Location],"
                m_ColumnCounter += 1
            End If
        End If

        m_sSQL &= " fin.LocationID AS [LocationID]," : m_ColumnCounter += 1

        If pObjectName.InSELECT Then
            m_sSQL &= " fin.ObjectName AS [Object],"
            m_ColumnCounter += 1
        End If

        m_sSQL &= " fin.OperatorID AS [OperatorID]," : m_ColumnCounter += 1

        If pUserName.InSELECT Then
            m_sSQL &= " fin.UserName AS [UserName],"
            m_ColumnCounter += 1
        End If

        ' Stock before the revision is counted minus difference, e.g. CountedQtty 12 and
        ' Difference 5 give -(5 - 12) = 7; a null running sum is treated as 0.
        m_sSQL &= " -(fin.Difference - ISNULL(fin.CountedQtty, 0)) AS [QttyInStock]," : m_ColumnCounter += 1
        m_sSQL &= " ISNULL(fin.CountedQtty, 0) AS [CountedQtty],"
        m_ColumnCounter += 1
        m_sSQL &= " fin.Difference AS [Difference],"
        m_ColumnCounter += 1

        ' The chosen sale option decides which price, VAT and sum columns follow, and another
        ' option value adds none of them.
        Select Case CInt(pExtra.Parameter)
            Case P.TRevSaleOptions.WithProfit
                ' RevisionPaymentType 0 values the difference at purchase prices, and any other
                ' value uses sale prices.
                If MIS.Config.RevisionPaymentType = 0 Then
                    m_sSQL &= " fin.PriceIn AS [Price],"
                    m_sSQL &= " fin.Difference * fin.PriceIn AS [Sum],"
                    m_sSQL &= " fin.Difference * fin.VatIn AS [VAT1],"
                Else
                    m_sSQL &= " fin.PriceOut AS [Price], "
                    m_sSQL &= " fin.Difference * fin.PriceOut AS [Sum],"
                    m_sSQL &= " fin.Difference * fin.VatOut AS [VAT1],"
                End If

            ' Both sales options show the sale side and the purchase side together, and only Sales
            ' adds Profit as difference times (PriceOut - PriceIn), e.g. 3 × (10 - 7) = 9.
            Case P.TRevSaleOptions.SalesWithoutProfit, P.TRevSaleOptions.Sales
                m_sSQL &= " fin.PriceOut AS [PriceOut],"
                m_sSQL &= " fin.VatOut AS [VATOut1],"
                m_sSQL &= " fin.Difference * fin.PriceOut AS [SaleSum],"
                m_sSQL &= " fin.Difference * fin.VatOut AS [VATOut],"
                m_sSQL &= " fin.PriceIn AS [PriceIn],"
                m_sSQL &= " fin.VatIn AS [VATIn1],"
                m_sSQL &= " fin.Difference * fin.PriceIn AS [DeliverySum],"
                m_sSQL &= " fin.Difference * fin.VatIn AS [VATIn],"
                If CInt(pExtra.Parameter) = P.TRevSaleOptions.Sales Then
                    m_sSQL &= " fin.Difference * (fin.PriceOut - fin.PriceIn)  AS [Profit],"
                End If
        End Select

        ' Total is added only when prices exclude VAT, and it then adds the VAT of the side chosen
        ' by RevisionPaymentType.
        If Not MIS.Config.VATPrice Then
            If MIS.Config.RevisionPaymentType = 0 Then
                m_sSQL &= " fin.Difference * (fin.PriceIn + fin.VatIn) AS [Total],"
            Else
                m_sSQL &= " fin.Difference * (fin.PriceOut + fin.VatOut) AS [Total],"
            End If
        End If
        m_ColumnCounter += 1
        If pNote.InSELECT Then
            m_sSQL &= " fin.Note,"
            m_ColumnCounter += 1
        End If

        ' Every column is appended with a trailing comma, so the last one is trimmed here to leave
        ' a valid list.
        If m_sSQL.Substring(m_sSQL.Length - 1).EndsWith(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 1)
        End If
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' The FROM clause wraps a full inner SELECT aliased fin, which is why the outer clauses
        ' can use aliases such as GoodName and CountedQtty in WHERE and ORDER BY.
        m_fSQL = vbNewLine & " FROM (SELECT"
        ' With CodeSort enabled, numeric codes sort by value and all other codes sort as 0, e.g.
        ' "0012" gives 12 and "A12" gives 0; otherwise the raw code text is used.
        If MIS.Config.CodeSort Then
            m_fSQL &= " CASE IsNumeric(g.Code) WHEN 1 THEN CAST(g.Code AS float) ELSE 0 END AS CodeSort,"
        Else
            m_fSQL &= " g.Code AS CodeSort,"
        End If
        m_fSQL &= " o1.ID, "
        m_fSQL &= " o1.Acct AS [Acct],"
        m_fSQL &= " o1.Date AS [Date],"
        m_fSQL &= " o1.PartnerID, "
        m_fSQL &= " o1.OperType AS [OperTypeInvisible],"
        m_fSQL &= " g.Code AS [GoodCode],"
        m_fSQL &= " g.ID AS [ItemID],"
        m_fSQL &= " g.Name AS [GoodName],"
        m_fSQL &= " g.Barcode1 AS [Barcode1], g.Barcode2 AS [Barcode2], g.Barcode3 AS [Barcode3],"
        m_fSQL &= " g.Catalog1 AS [Catalog1], g.Catalog2 AS [Catalog2], g.Catalog3 AS [Catalog3],"
        m_fSQL &= " goodsgroups.Code AS [ItemGroupCode],"
        m_fSQL &= " goodsgroups.name AS [GroupName],"
        ' These lot columns and the lots join further down are both controlled by MIS.Config.Lot
        ' and must change together.
        If MIS.Config.Lot Then
            m_fSQL &= " o1.Lot AS [Lot],"
            m_fSQL &= " lots.SerialNo AS [SerialNo],"
            m_fSQL &= " lots.ProductionDate AS [ProductionDate],"
            m_fSQL &= " lots.EndDate AS [EndDate],"
            m_fSQL &= " lots.Location AS [Location],"
        End If
        m_fSQL &= " objects.ID AS [LocationID],"
        m_fSQL &= " objects.Name AS [ObjectName],"
        m_fSQL &= " users.ID AS [OperatorID],"
        m_fSQL &= " users.Name AS [UserName],"
        ' CountedQtty is the signed sum of quantities for the same item, location and lot on or
        ' before this operation's date, so it can include the operation's own row; with lots
        ' enabled the lot text must match as well.
        m_fSQL &= String.Format(" (SELECT" & vbCrLf &
            vbTab & "            SUM(ostock.Qtty*ostock.Sign)" & vbCrLf &
            "            FROM" & vbCrLf &
            vbTab & "            operations ostock" & vbCrLf &
            "            WHERE 1=1" & vbCrLf &
            vbTab & "            AND ostock.GoodID = o1.GoodID" & vbCrLf &
            vbTab & "            {0}" & vbCrLf &
            vbTab & "            AND ostock.ObjectID = o1.ObjectID" & vbCrLf &
            vbTab & "            AND ostock.LotID = o1.LotID" & vbCrLf &
            vbTab & "            AND ostock.Date <= o1.Date) AS [CountedQtty],", IIf(MIS.Config.Lot, "AND ostock.Lot = o1.Lot", ""))

        ' Difference is the operation's own quantity, and the select list derives the stock before
        ' the revision and the sums from it.
        m_fSQL &= " o1.Qtty AS [Difference],"
        m_fSQL &= " o1.PriceIn,"
        m_fSQL &= " o1.VatIn,"
        m_fSQL &= " o1.PriceOut,"
        m_fSQL &= " o1.VatOut,"
        m_fSQL &= " o1.Note"
        ' All joins are LEFT joins, so an operation is kept even when its item, group, location,
        ' user or lot row is absent, and the joined columns are then null.
        If MIS.Config.Lot Then
            ' Groups are joined on ABS(g.GroupID), so a negative group id still finds its group.
            m_fSQL &= " FROM ((((operations o1 LEFT JOIN goods g ON o1.GoodID = g.ID) LEFT JOIN goodsgroups ON ABS(g.GroupID) = goodsgroups.ID) LEFT JOIN objects ON o1.ObjectID = objects.ID) LEFT JOIN users ON o1.OperatorID = users.ID) LEFT JOIN lots On lots.ID = o1.LotID"
        Else
            m_fSQL &= " FROM (((operations o1 LEFT JOIN goods g ON o1.GoodID = g.ID) LEFT JOIN goodsgroups ON ABS(g.GroupID) = goodsgroups.ID) LEFT JOIN objects ON o1.ObjectID = objects.ID) LEFT JOIN users ON o1.OperatorID = users.ID"
        End If
        m_fSQL &= ") fin"
    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        ' Only operations with a nonzero PartnerID and OperType 4 are reported, and every optional
        ' filter below is ANDed onto this base condition.
        m_wSQL = " WHERE fin.PartnerID <> 0 AND fin.OperTypeInvisible = 4"
        ' Document number bounds are compared unquoted, so they are written as numeric
        ' comparisons, whereas dates are wrapped in quotes.
        If Not pDocNoFrom.Empty Then
            m_wSQL &= " AND fin.Acct >= " & pDocNoFrom.ParameterText
        End If
        If Not pDocNoTo.Empty Then
            m_wSQL &= " AND fin.Acct <= " & pDocNoTo.ParameterText
        End If
        If Not pDateFrom.Empty Then
            m_wSQL &= " AND fin.Date >= '" & pDateFrom.ParameterText & "'"
        End If
        If Not pDateTo.Empty Then
            m_wSQL &= "  AND fin.Date <= '" & pDateTo.ParameterText & "'"
        End If
        ' Text filters go through ParseInputParameter and end in "%", making them prefix matches:
        ' "AB" matches "ABC1" but not "XAB".
        If Not pGoodCode.Empty Then
            m_wSQL &= " AND fin.GoodCode LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%'"
        End If
        If Not pGoodName.Empty Then
            m_wSQL &= " AND fin.GoodName LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%'"
        End If
        If Not pGoodBarCode.Empty Then
            ' A barcode filter passes if any of the three barcodes matches, and Barcode3 is
            ' matched anywhere in the value rather than as a prefix.
            m_wSQL &= " AND (fin.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%'"
            m_wSQL &= " OR fin.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%'"
            m_wSQL &= " OR fin.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%')"
        End If
        If Not pGoodCatalog.Empty Then
            m_wSQL &= " AND (fin.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%'"
            m_wSQL &= " OR fin.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%'"
            m_wSQL &= " OR fin.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%')"
        End If
        If Not pGoodGroup.Empty Then
            ' The group parameter is a ready-made condition on goodsgroups.Code, and it is renamed
            ' here to fin.ItemGroupCode because the outer query sees only fin.
            m_wSQL &= " AND (" & pGoodGroup.ParameterText.Replace("goodsgroups.Code", "fin.ItemGroupCode") & ")"
        End If
        ' Lot filters apply only with lots enabled, because their columns exist in fin only then.
        If MIS.Config.Lot Then
            If Not pOperationLot.Empty Then
                m_wSQL &= " AND fin.Lot LIKE '" & m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%'"
            End If
            If Not pLotSerial.Empty Then
                m_wSQL &= " AND fin.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%'"
            End If
            If Not pLotLocation.Empty Then
                m_wSQL &= " AND fin.Location LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%'"
            End If
            If Not pLotProductionDateFrom.Empty Then
                m_wSQL &= " AND fin.ProductionDate >= '" & pLotProductionDateFrom.ParameterText & "'"
            End If
            If Not pLotProductionDateTo.Empty Then
                m_wSQL &= " AND fin.ProductionDate <= '" & pLotProductionDateTo.ParameterText & "'"
            End If
            If Not pLotEndDateFrom.Empty Then
                m_wSQL &= " AND fin.EndDate >= '" & pLotEndDateFrom.ParameterText & "'"
            End If
            If Not pLotEndDateTo.Empty Then
                m_wSQL &= " AND fin.EndDate <= '" & pLotEndDateTo.ParameterText & "'"
            End If
        End If
        If Not pNote.Empty Then
            m_wSQL &= " AND fin.Note LIKE '" & m_dbApplication.ParseInputParameter(pNote.ParameterText, False) & "%'"
        End If
        If Not pObjectName.Empty Then
            m_wSQL &= " AND fin.ObjectName LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%'"
        End If
        If Not pUserName.Empty Then
            m_wSQL &= " AND fin.UserName LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%'"
        End If
        ' These comparisons take their operator from the parameter's Sign, e.g. Sign ">" and value
        ' 0 give "fin.Difference > 0".
        If Not pQuantity.Empty Then
            m_wSQL &= " AND -(fin.Difference - fin.CountedQtty) " & pQuantity.Sign & " " & pQuantity.ParameterText
        End If
        If Not pExtraRestrict.Empty Then
            m_wSQL &= " AND fin.CountedQtty " & pExtraRestrict.Sign & " " & pExtraRestrict.ParameterText
        End If
        If Not pExtraRestrict2.Empty Then
            m_wSQL &= " AND fin.Difference " & pExtraRestrict2.Sign & " " & pExtraRestrict2.ParameterText
        End If
    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        ' A sort key can leave the prefix empty, and the fixed Acct, Date, ID tail always
        ' completes the clause.
        m_oSQL = " ORDER BY "
        Select Case CInt(pSortBy.Parameter)
            Case P.TReportFinancialSortBy.Name
                m_oSQL &= "fin.GoodName, fin.CodeSort,"
            Case P.TReportFinancialSortBy.Code
                m_oSQL &= "fin.CodeSort, fin.GoodName,"
            ' Sorting by location or user applies only when that column is also selected;
            ' otherwise the order falls back to document, date and id.
            Case P.TReportFinancialSortBy.Object
                If pObjectName.InSELECT Then
                    m_oSQL &= "fin.ObjectName,"
                End If
            Case P.TReportFinancialSortBy.OperatorID
                If pUserName.InSELECT Then
                    m_oSQL &= "fin.UserName,"
                End If
        End Select
        m_oSQL &= " fin.Acct, fin.Date, fin.ID"
        ' Date sorting replaces everything built above with a sort on fin.ID alone.
        If CInt(pSortBy.Parameter) = P.TReportFinancialSortBy.Date Then
            m_oSQL = " ORDER BY fin.ID"
        End If
    End Sub

    Public Sub New()
    End Sub

End Class
