Imports Telbebex.Reports.Parameters
Imports Telbebex.Reports.BaseClasses

#Region "CREDIT NOTES"
''' <summary>
''' Клас за генериране на команда SQL за 
''' Отчет по Кредитни Известия
''' </summary>
Public Class OperationsReport_CreditNotes_DBL
    Inherits BaseDBLayer


    ''' <summary>
    ''' Builds the column list in m_sSQL and counts the columns in m_ColumnCounter. Optional columns
    ''' follow each parameter's InSELECT flag. The ItemID, PartnerID, LocationID and OperatorID
    ''' columns, along with Acct, Date and the operation type, are added on every run.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()

        ' The method rebuilds the whole SELECT text, so the counter starts again from zero on each
        ' call.
        m_ColumnCounter = 0
        m_sSQL = "SELECT"

        ' CodeSort is always the first column, which is why GenerateOrderbyStatement can sort on
        ' position 1. With CodeSort on, a numeric code such as "0042" becomes 42 and sorts
        ' numerically, while every non-numeric code such as "A12" becomes 0 and groups together.
        If Config.CodeSort = True Then
            m_sSQL += " CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort,"
        Else
            ' Without CodeSort the raw text is used, so "10" sorts before "9".
            m_sSQL += " goods.Code AS CodeSort,"
        End If
        m_ColumnCounter += 1
        ' The [Acct] and [Date] aliases are the tie-breakers named in the ORDER BY clause.
        m_sSQL += " operations.Acct AS [Acct], operations.Date AS [Date],"
        m_ColumnCounter += 2
        m_sSQL += "operations.OperType AS [OperTypeInvisible], "
        m_ColumnCounter += 1

        If pGoodCode.InSELECT Then
            m_sSQL += " goods.Code AS [Code],"
            m_ColumnCounter += 1
        End If
        m_sSQL += " goods.ID AS [ItemID],"
        m_ColumnCounter += 1
        m_sSQL += " goods.Name AS [GoodName],"
        m_ColumnCounter += 1

        If pGoodBarCode.InSELECT Then
            m_sSQL += " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3],"
            m_ColumnCounter += 3
        End If

        If pGoodCatalog.InSELECT Then
            m_sSQL += " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3],"
            m_ColumnCounter += 3
        End If

        If pGoodGroup.InSELECT Then
            m_sSQL += " goodsgroups.Code AS [ItemGroupCode],"
            m_ColumnCounter += 1
            m_sSQL += " goodsgroups.name AS [GroupName],"
            m_ColumnCounter += 1
        End If

        'ЛОТ В операции
        If Config.Lot Then
            ' Lot columns are added only in Lot mode because the lots table is joined only then in
            ' GenerateFromStatement; outside that mode, lots.* would name a table missing from
            ' FROM.
            If pOperationLot.InSELECT Then
                m_sSQL += " operations.Lot AS [Lot],"
                m_ColumnCounter += 1
            End If

            If pLotSerial.InSELECT Then
                m_sSQL += " lots.SerialNo AS [SerialNo],"
                m_ColumnCounter += 1
            End If

            ' The production-date and end-date columns are switched on by the "From" parameters'
            ' InSELECT; the matching "To" parameters only filter in the WHERE clause.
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

        'ПАРТНЬОР
        m_sSQL += " partners.ID AS [PartnerID],"
        m_ColumnCounter += 1

        If pPartnerCompany.InSELECT Then
            m_sSQL += " partners.Company AS [Partner],"
            m_ColumnCounter += 1
        End If

        If pPartnerGroup.InSELECT Then
            m_sSQL += " partnersgroups.Code AS [PartnerGroupCode],"
            m_ColumnCounter += 1
            m_sSQL += " partnersgroups.name AS [PartnerGroupName],"
            m_ColumnCounter += 1
        End If

        'ОБЕКТ
        m_sSQL += " objects.ID AS [LocationID],"
        m_ColumnCounter += 1

        If pObjectName.InSELECT Then
            m_sSQL += " objects.Name AS [Object],"
            m_ColumnCounter += 1
        End If

        'ПОТРЕБИТЕЛ
        m_sSQL += " users.ID AS [OperatorID],"
        m_ColumnCounter += 1

        If pUserName.InSELECT Then
            m_sSQL += " users.Name AS [UserName],"
            m_ColumnCounter += 1
        End If

        If pQuantity.InSELECT Then
            m_sSQL += " operations.Qtty AS [Qtty],"
            m_sSQL += " goods.Measure1 AS Measure1,"
            m_ColumnCounter += 2
        End If

        ' pExtra picks the price column set. ExcludeBuyPrices gives sale price and VAT with
        ' per-line totals, for example Qtty 3 and PriceOut 2.50 give Sum 7.50. IncludeBuyPrices
        ' also adds purchase price, purchase VAT and their totals. Any other value adds no price
        ' columns.
        Select Case CInt(pExtra.Parameter)
            Case OperationsSelectedColumns.ExcludeBuyPrices  'Изведи с продажни  цена, без покупни цени
                m_sSQL += " operations.PriceOut AS [Price], operations.VatOut AS [VAT], (operations.Qtty * operations.PriceOut) AS [Sum], (operations.Qtty * operations.VatOut) AS [VAT1],"
            Case OperationsSelectedColumns.IncludeBuyPrices
                m_sSQL += " operations.PriceOut AS [PriceOut], operations.VatOut AS [VATOut1], (operations.PriceOut * operations.Qtty) AS [SaleSum], (operations.VatOut * operations.Qtty) AS [VATOut], operations.PriceIn AS [PriceIn], (operations.VatIn) AS [VATIn1], (operations.PriceIn * operations.Qtty) AS [DeliverySum], (operations.Qtty * operations.VATIn) AS [VATIn],"
        End Select

        ' Total is the line value including VAT and is added only when VATPrice is False. For
        ' example, Qtty 2, PriceOut 10 and VatOut 2 give 2 * (10 + 2) = 24.
        If Config.VATPrice = False Then
            m_sSQL += " (operations.Qtty * (operations.PriceOut + operations.VatOut)) AS [Total],"
        End If
        m_ColumnCounter += 1
        If pNote.InSELECT Then
            m_sSQL += " operations.Note,"
            m_ColumnCounter += 1
        End If

        If pOperationType.InSELECT Then
            ' The column name comes from Config.CultureAbbreviation(False), so the operation type
            ' text is read from a column chosen by culture. No comma is appended here.
            m_sSQL += " operationtype." & Config.CultureAbbreviation(False)
            m_ColumnCounter += 1
        End If


        ' Removes the comma left by the last appended column. When the operation type column came
        ' last, the text ends without a comma and nothing is removed.
        If m_sSQL.Substring(m_sSQL.Length - 1).EndsWith(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 1)
        End If

    End Sub


    ''' <summary>
    ''' operations is the driving table, and each LEFT JOIN keeps an operation even when its good,
    ''' partner, object, user or type row is missing. Group tables are matched on ABS(GroupID), so a
    ''' negative group ID finds the same group row as its positive value.
    ''' </summary>
    Protected Overrides Sub GenerateFromStatement()
        If Config.Lot Then
            m_fSQL = " FROM (((((((operations LEFT JOIN goods ON operations.GoodID=goods.ID) LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID) LEFT JOIN partners ON operations.PartnerID=partners.ID) LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID)" & _
                " LEFT JOIN objects ON operations.ObjectID=objects.ID) LEFT JOIN users ON operations.OperatorID=users.ID) LEFT JOIN operationtype ON operations.OperType = operationtype.ID) LEFT JOIN lots On lots.ID = operations.LotID"
        Else
            ' This is the same join chain without lots, so it needs one fewer opening parenthesis.
            m_fSQL = " FROM ((((((operations " & _
                " LEFT JOIN goods ON operations.GoodID=goods.ID) LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID)" & _
                " LEFT JOIN partners ON operations.PartnerID=partners.ID) LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID)" & _
                " LEFT JOIN objects ON operations.ObjectID=objects.ID) LEFT JOIN users ON operations.OperatorID=users.ID) LEFT JOIN operationtype ON operations.OperType = operationtype.ID"
        End If

    End Sub


    ''' <summary>
    ''' Every appended condition ends with " AND", and the closing OperType condition completes the
    ''' chain, so no trailing AND has to be trimmed. The opening PartnerID &lt;&gt; 0 test drops
    ''' operations that have no partner.
    ''' </summary>
    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = " WHERE operations.PartnerID <> 0 AND"
        If pDocNoFrom.Empty = False Then
            ' Document number bounds are inserted without quotes, so they compare as numbers; date
            ' bounds are quoted.
            m_wSQL += " operations.Acct >= " & pDocNoFrom.ParameterText & " AND"
        End If
        If pDocNoTo.Empty = False Then
            m_wSQL += " operations.Acct <= " & pDocNoTo.ParameterText & " AND"
        End If
        If pDateFrom.Empty = False Then
            m_wSQL += " operations.Date >= '" & pDateFrom.ParameterText & "' AND"
        End If
        If pDateTo.Empty = False Then
            m_wSQL += " operations.Date <= '" & pDateTo.ParameterText & "' AND"
        End If
        If pGoodCode.Empty = False Then
            ' Text filters are prefix matches through LIKE 'text%', so "AB" finds "ABC". The input
            ' first passes through ParseInputParameter.
            m_wSQL += " goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND"
        End If
        If pGoodName.Empty = False Then
            m_wSQL += " goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND"
        End If
        If pGoodBarCode.Empty = False Then
            ' Barcode1 and Barcode2 must start with the text, while Barcode3 may contain it
            ' anywhere. The parentheses keep the ORs from mixing with the surrounding ANDs.
            m_wSQL += "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) + "%' OR " & _
                      "goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) + "%' OR " & _
                      "goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) + "%') AND "
        End If
        If pGoodCatalog.Empty = False Then
            m_wSQL += "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) + "%' OR " & _
                      "goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) + "%' OR " & _
                      "goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) + "%') AND"
        End If
        If pGoodGroup.Empty = False Then
            ' The good group parameter already carries a full condition, which is wrapped in
            ' parentheses.
            m_wSQL += " (" & pGoodGroup.ParameterText & ") AND"
        End If

        'Конструира част за ЛОТ
        If Config.Lot Then
            If pOperationLot.Empty = False Then
                m_wSQL += " operations.Lot LIKE '" & m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) + "%' AND"
            End If

            If pLotSerial.Empty = False Then
                m_wSQL += " lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) + "%' AND"
            End If

            If pLotLocation.Empty = False Then
                m_wSQL += " lots.Location LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) + "%' AND"
            End If

            If pLotProductionDateFrom.Empty = False Then
                m_wSQL += " lots.ProductionDate >= '" & pLotProductionDateFrom.ParameterText & "' AND"
            End If
            If pLotProductionDateTo.Empty = False Then
                m_wSQL += " lots.ProductionDate <= '" & pLotProductionDateTo.ParameterText & "' AND"
            End If
            If pLotEndDateFrom.Empty = False Then
                m_wSQL += " lots.EndDate >= '" & pLotEndDateFrom.ParameterText & "' AND"
            End If
            If pLotEndDateTo.Empty = False Then
                m_wSQL += " lots.EndDate <= '" & pLotEndDateTo.ParameterText & "' AND"
            End If
        End If

        If pNote.Empty = False Then
            m_wSQL += " operations.Note LIKE '" & m_dbApplication.ParseInputParameter(pNote.ParameterText, False) + "%' AND"
        End If
        If pPartnerCompany.Empty = False Then
            m_wSQL += " partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND"
        End If
        If pPartnerGroup.Empty = False Then
            m_wSQL += " partnersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) & "%' AND"
        End If

        If pObjectName.Empty = False Then
            m_wSQL += " objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND"
        End If
        If pUserName.Empty = False Then
            m_wSQL += " users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND"
        End If

        If pQuantity.Empty = False Then
            ' pQuantity.Sign supplies the comparison operator, so Sign ">" with text "5" yields
            ' "operations.Qtty > 5".
            m_wSQL += " operations.Qtty " & pQuantity.Sign & " " & pQuantity.ParameterText & " AND"
        End If
        If pGoodPrice.Empty = False Then
            m_wSQL += " operations.PriceOut " & pGoodPrice.Sign & " " & pGoodPrice.ParameterText & " AND"
        End If

        ' Restricts the report to credit note operations. Because this condition comes last, it
        ' closes the final " AND".
        m_wSQL += " operations.OperType = " & Telbebex.Common.CommonModule.TOperType.CreditNote
    End Sub


    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY"

        ' Code and Name sort on position 1, the CodeSort column. Partner, Object and User add
        ' their column only when it is selected; otherwise sorting falls straight to Acct, Date
        ' and ID.
        Select Case CInt(pSortBy.Parameter)
            Case OperationsSortBy.Code
                m_oSQL += " 1, goods.Name,"

            Case OperationsSortBy.Name
                m_oSQL += " goods.Name, 1,"

            Case OperationsSortBy.Partner
                If pPartnerCompany.InSELECT Then
                    m_oSQL += " partners.Company,"
                End If

            Case OperationsSortBy.Object
                If pObjectName.InSELECT Then
                    m_oSQL += " objects.Name,"
                End If

            Case OperationsSortBy.User
                If pUserName.InSELECT Then
                    m_oSQL += " users.Name,"
                End If

        End Select

        ' These tie-breakers follow any chosen sort so that the row order is fixed.
        m_oSQL += " [Acct], [Date], operations.ID"
        ' Sorting by Number discards everything built above and orders only by operation ID.
        If CInt(pSortBy.Parameter) = OperationsSortBy.Number Then
            m_oSQL = " ORDER BY operations.ID"
        End If
    End Sub
End Class

#End Region
