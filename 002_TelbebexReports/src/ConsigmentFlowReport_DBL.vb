Imports System.Globalization
Imports Telbebex.Common
Imports Telbebex.Reports.BaseClasses

Public Class ConsigmentFlowReport_DBL
    Inherits BaseDBLayer

    ''' <summary>
    ''' Chooses between two sets of operation-type codes (41, 42, 43 versus 15, 16, 17) and between
    ''' the incoming and outgoing price columns. Every generated clause reads it, so SELECT, WHERE
    ''' and HAVING always use the same codes.
    ''' </summary>
    Private m_isConsignBySupplier As Boolean

    ''' <summary>
    ''' The flag is fixed for the object's lifetime, so a report that needs both variants needs two
    ''' instances.
    ''' </summary>
    Public Sub New(ByVal isConsignBySupplier As Boolean)
        m_isConsignBySupplier = isConsignBySupplier
    End Sub

    Protected Overrides Sub GenerateSelectStatement()
        ' The counter is rebuilt on every run, and GenerateOrderbyStatement computes ordinal sort
        ' positions from it. Those positions are only right after this method has run for the
        ' current parameters.
        m_ColumnCounter = 0
        m_sSQL = "SELECT"
        ' With CodeSort on, numeric codes become floats so that "10" sorts after "9". Any
        ' non-numeric code gets 0 and so sorts ahead of all positive numeric codes. Otherwise the
        ' raw code text is used.
        If Config.CodeSort Then
            m_sSQL &= " CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code as float) ELSE 0 END AS CodeSort,"
        Else
            m_sSQL &= " goods.Code AS CodeSort,"
        End If
        m_ColumnCounter += 1

        ' Each optional column is added only when its parameter is marked for output. Every such
        ' column must also appear under the same flag in GenerateGroupByStatement, or the grouped
        ' query fails.
        If pDocNoFrom.InSELECT Then
            m_sSQL &= " operations.SrcDocID AS [Acct],"
            m_ColumnCounter += 1
        End If

        If pDateFrom.InSELECT Then
            m_sSQL &= " operations.Date AS [Date],"
            m_ColumnCounter += 1
        End If

        If pPartnerCompany.InSELECT Then
            m_sSQL &= " partners.ID AS PartnerID,"
            m_ColumnCounter += 1
            m_sSQL &= " partners.Company AS Partner,"
            m_ColumnCounter += 1
        End If


        ' Code, ID and name are always selected and always grouped, so each result row is one item
        ' within whatever optional columns are shown.
        m_sSQL &= " goods.Code AS Code,"
        m_ColumnCounter += 1
        m_sSQL &= " goods.ID AS ItemID,"
        m_ColumnCounter += 1
        m_sSQL &= " goods.Name AS GoodName,"
        m_ColumnCounter += 1

        If pGoodBarCode.InSELECT Then
            m_sSQL &= " goods.Barcode1 AS Barcode1, goods.Barcode2 AS Barcode2, goods.Barcode3 AS Barcode3,"
            m_ColumnCounter += 3
        End If
        If pGoodCatalog.InSELECT Then
            m_sSQL &= " goods.Catalog1 AS Catalog1, goods.Catalog2 AS Catalog2, goods.Catalog3 AS Catalog3,"
            m_ColumnCounter += 3
        End If

        ' The Lot column is unconditional once lots are enabled, which matches
        ' GenerateFromStatement joining the lots table only in that case.
        If Config.Lot Then
            m_sSQL &= " operations.Lot AS Lot,"
            m_ColumnCounter += 1
            If pLotSerial.InSELECT Then
                m_sSQL &= " lots.SerialNo AS [SerialNo],"
                m_ColumnCounter += 1
            End If
            If pLotProductionDateFrom.InSELECT Then
                m_sSQL &= " lots.ProductionDate AS [ProductionDate],"
                m_ColumnCounter += 1
            End If
            If pLotEndDateFrom.InSELECT Then
                m_sSQL &= " lots.EndDate AS [EndDate],"
                m_ColumnCounter += 1
            End If
            If pLotLocation.InSELECT Then
                m_sSQL &= " lots.Location AS [Location],"
                m_ColumnCounter += 1
            End If
        End If

        ' The amount expression is only text spliced into the SUMs below; it adds no column of its
        ' own.
        Dim price As String
        ' When Config.VATPrice is set, the amount is price times quantity alone; otherwise the
        ' per-unit VAT times quantity is added. The supplier variant reads PriceIn and VatIN, the
        ' other reads PriceOut and VatOUT.
        If Config.VATPrice = True Then
            price = If(m_isConsignBySupplier, "operations.PriceIn*Qtty", "PriceOut*Qtty")
        Else
            price = If(m_isConsignBySupplier, "operations.PriceIn*Qtty+operations.VatIN*Qtty", "PriceOut*Qtty+VatOUT*Qtty")
        End If
        ' This increment has no column, so after the method the counter is one more than the
        ' number of selected columns, and the ORDER BY offsets rely on exactly that. Example: with
        ' no optional columns, report type 0 selects 13 columns (CodeSort, Code, ItemID, GoodName,
        ' Measure1 and eight sums) while the counter reaches 14, and 14 minus 8 gives 6, the first
        ' quantity column.
        m_ColumnCounter += 1

        If pUserName.InSELECT Then
            m_sSQL &= " users.Name AS UserName,"
            m_ColumnCounter += 1
        End If

        If pObjectName.InSELECT Then
            m_sSQL &= " objects.ID AS LocationID,"
            m_ColumnCounter += 1
            m_sSQL &= " objects.Name AS ObjectName,"
            m_ColumnCounter += 1
        End If

        ' Measure1 is the last non-aggregate column; everything after it is a sum, which is what
        ' lets the sort offsets count back from the end.
        m_sSQL &= " goods.Measure1 AS Measure1,"
        m_ColumnCounter += 1

        ' Report type 0 returns all four quantity and amount pairs, while types 1 to 4 each return
        ' a single pair: given, accounted, returned or remaining. Every case adds its pairs as the
        ' last columns of the SELECT.
        Select Case CInt(pExtra.Parameter)
            Case 0
                m_sSQL &= "SUM(CASE operations.OperType " &
                    "WHEN " & If(m_isConsignBySupplier, 41, 15) & " THEN Qtty ELSE 0 END) AS GiveBySupplierQtty, "
                m_sSQL &= "SUM(CASE operations.OperType " &
                    "WHEN " & If(m_isConsignBySupplier, 41, 15) & " THEN " & price & " ELSE 0 END) AS GiveBySupplierSUM, "
                m_ColumnCounter += 2

                m_sSQL &= "SUM(CASE operations.OperType " &
                    "WHEN " & If(m_isConsignBySupplier, 42, 16) & " THEN Qtty ELSE 0 END) AS AcctQtty, "
                m_sSQL &= "SUM(CASE operations.OperType " &
                    "WHEN " & If(m_isConsignBySupplier, 42, 16) & " THEN " & price & " ELSE 0 END) AS AcctSUM, "
                m_ColumnCounter += 2

                m_sSQL &= "SUM(CASE operations.OperType " &
                    "WHEN " & If(m_isConsignBySupplier, 43, 17) & " THEN Qtty ELSE 0 END) AS ReturnQtty, "
                m_sSQL &= "SUM(CASE operations.OperType " &
                    "WHEN " & If(m_isConsignBySupplier, 43, 17) & " THEN " & price & " ELSE 0 END) AS ReturnSUM, "
                m_ColumnCounter += 2

                ' Remaining is computed as given minus accounted minus returned. Example: 10
                ' given, 3 accounted and 2 returned leave 5. The last column carries no trailing
                ' comma because the FROM part follows it.
                m_sSQL &= "SUM(CASE operations.OperType " &
                    "WHEN " & If(m_isConsignBySupplier, 41, 15) & " THEN Qtty ELSE 0 END) " &
                    "- SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 42, 16) & " THEN Qtty ELSE 0 END) " &
                    "- SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 43, 17) & " THEN Qtty ELSE 0 END) AS RestQtty, "
                m_sSQL &= "SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 41, 15) & " THEN " & price & " ELSE 0 END) " &
                    "- SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 42, 16) & " THEN " & price & " ELSE 0 END) " &
                    "- SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 43, 17) & " THEN " & price & " ELSE 0 END) AS RestSUM  "
                m_ColumnCounter += 2

            ' Types 1 to 3 each pick out a single operation code through the CASE, so rows of the
            ' other two codes in the same group add 0.
            Case 1
                m_sSQL &= "SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 41, 15) & " THEN Qtty ELSE 0 END) AS GiveQtty, "
                m_sSQL &= "SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 41, 15) & " THEN " & price & " ELSE 0 END) AS GiveSUM"
                m_ColumnCounter += 2

            Case 2
                m_sSQL &= "SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 42, 16) & " THEN Qtty ELSE 0 END) AS AcctQtty, "
                m_sSQL &= "SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 42, 16) & " THEN " & price & " ELSE 0 END) AS AcctSUM"
                m_ColumnCounter += 2

            Case 3
                m_sSQL &= "SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 43, 17) & " THEN Qtty ELSE 0 END) AS ReturnQtty, "
                m_sSQL &= "SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 43, 17) & " THEN " & price & " ELSE 0 END) AS ReturnSUM"
                m_ColumnCounter += 2

            Case 4
                m_sSQL &= "SUM(CASE operations.OperType " &
                    "WHEN " & If(m_isConsignBySupplier, 41, 15) & " THEN Qtty ELSE 0 END) " &
                    "- SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 42, 16) & " THEN Qtty ELSE 0 END) " &
                    "- SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 43, 17) & " THEN Qtty ELSE 0 END) AS RestQtty, "
                m_sSQL &= "SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 41, 15) & " THEN " & price & " ELSE 0 END) " &
                    "- SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 42, 16) & " THEN " & price & " ELSE 0 END) " &
                    "- SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 43, 17) & " THEN " & price & " ELSE 0 END) AS RestSUM  "
                m_ColumnCounter += 2

        End Select
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' All joins are LEFT JOINs, so an operation stays in the result even when its partner,
        ' item, user or location row is missing; the joined columns then come back null.
        If Config.Lot Then
            m_fSQL = " FROM ((((operations LEFT JOIN partners ON operations.PartnerID = partners.ID) " &
                "LEFT JOIN goods ON operations.GoodID = goods.ID) " &
                "LEFT JOIN users ON operations.OperatorID = users.ID) " &
                " LEFT JOIN objects ON operations.ObjectID = objects.ID) " &
                " LEFT JOIN lots ON lots.ID = operations.LotID "
        Else
            m_fSQL = " FROM (((operations LEFT JOIN partners ON operations.PartnerID = partners.ID) " &
                "LEFT JOIN goods ON operations.GoodID = goods.ID) " &
                "LEFT JOIN users ON operations.OperatorID = users.ID) " &
                " LEFT JOIN objects ON operations.ObjectID = objects.ID  "
        End If
    End Sub

    ''' <summary>
    ''' Each filter ends with " AND ", and the closing operation-type list has none, so the clause
    ''' stays well formed whichever filters are empty. Rows whose PartnerID is 0 are always
    ''' excluded.
    ''' </summary>
    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = "WHERE operations.PartnerID <> 0 AND "
        ' Text filters go through ParseInputParameter and are matched as prefixes by the trailing
        ' %, so "AB" finds "ABC" but not "XAB".
        If Not pGoodCode.Empty Then
            m_wSQL = m_wSQL & "goods.Code LIKE '" & _
                m_dbReplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If

        If Not pGoodName.Empty Then
            m_wSQL = m_wSQL & "goods.Name LIKE '" & _
                m_dbReplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If

        ' Barcode1 and Barcode2 are matched as prefixes, while Barcode3 also has a leading % and
        ' so matches the text anywhere within it.
        If Not pGoodBarCode.Empty Then
            m_wSQL = m_wSQL & "(goods.Barcode1 LIKE '" & _
                m_dbReplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode2 LIKE '" &
                m_dbReplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode3 LIKE '%" &
                m_dbReplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If

        If Not pGoodCatalog.Empty Then
            m_wSQL = m_wSQL & "(goods.Catalog1 LIKE '" & _
                m_dbReplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog2 LIKE '" &
                m_dbReplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog3 LIKE '" &
                m_dbReplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If

        ' Lot filters are applied only when lots are enabled, since the lots table is joined only
        ' then.
        If Config.Lot Then
            If Not pOperationLot.Empty Then
                m_wSQL = m_wSQL & "operations.Lot LIKE '" & _
                    m_dbReplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND "
            End If
            If Not pLotSerial.Empty Then
                m_wSQL = m_wSQL & " lots.SerialNo LIKE '" & _
                    m_dbReplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND "
            End If
            If Not pLotLocation.Empty Then
                m_wSQL = m_wSQL & " lots.Location LIKE '" & _
                    m_dbReplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND "
            End If
            ' Date filters are not parsed; their text is inserted as a quoted literal with any
            ' single quote doubled, so the database interprets the format. Both bounds are
            ' inclusive.
            If Not pLotProductionDateFrom.Empty Then
                m_wSQL &= "lots.ProductionDate >= '" & Replace(pLotProductionDateFrom.ParameterText, "'", "''") & "' AND "
            End If
            If Not pLotProductionDateTo.Empty Then
                m_wSQL &= "lots.ProductionDate <= '" & Replace(pLotProductionDateTo.ParameterText, "'", "''") & "' AND "
            End If
            If Not pLotEndDateFrom.Empty Then
                m_wSQL &= "lots.EndDate >= '" & Replace(pLotEndDateFrom.ParameterText, "'", "''") & "' AND "
            End If
            If Not pLotEndDateTo.Empty Then
                m_wSQL &= "lots.EndDate <= '" & Replace(pLotEndDateTo.ParameterText, "'", "''") & "' AND "
            End If
        End If

        If Not pUserName.Empty Then
            m_wSQL = m_wSQL & "users.Name LIKE '" & _
                m_dbReplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "
        End If
        If Not pObjectName.Empty Then
            m_wSQL = m_wSQL & "objects.Name LIKE '" & _
                m_dbReplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND "
        End If

        If Not pPartnerCompany.Empty Then
            m_wSQL = m_wSQL & "partners.Company LIKE '" & _
                m_dbReplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
        End If
        ' Document numbers are filtered only when the text parses as a Long; anything else drops
        ' that bound without notice. The parsed number is written unquoted, and the same variable
        ' serves both bounds.
        Dim docNo As Long
        If Not pDocNoFrom.Empty AndAlso Long.TryParse(pDocNoFrom.ParameterText, docNo) Then
            m_wSQL &= "operations.SrcDocID >= " & docNo.ToString() & " AND "
        End If
        If Not pDocNoTo.Empty AndAlso Long.TryParse(pDocNoTo.ParameterText, docNo) Then
            m_wSQL &= "operations.SrcDocID <= " & docNo.ToString() & " AND "
        End If

        If Not pDateFrom.Empty Then
            m_wSQL &= "operations.Date >= '" & Replace(pDateFrom.ParameterText, "'", "''") & "' AND "
        End If
        If Not pDateTo.Empty Then
            m_wSQL &= "operations.Date <= '" & Replace(pDateTo.ParameterText, "'", "''") & "' AND "
        End If

        ' Restricting rows to the three codes of the chosen variant keeps other operation types
        ' out of the groups. Without it, an item with only other operations would still produce a
        ' row of zero sums.
        m_wSQL &= "operations.OperType IN (" & If(m_isConsignBySupplier, 41, 15) & "," &
            If(m_isConsignBySupplier, 42, 16) & "," &
            If(m_isConsignBySupplier, 43, 17) & ") "
    End Sub

    ''' <summary>
    ''' This must mirror GenerateSelectStatement, listing each plain column selected there under the
    ''' same flags. The list ends with GoodID and no comma, so every optional part above can end
    ''' with one.
    ''' </summary>
    Protected Overrides Sub GenerateGroupByStatement()
        m_gSQL = "GROUP BY"
        If pDateFrom.InSELECT Then
            m_gSQL &= " operations.Date,"
        End If
        If pDocNoFrom.InSELECT Then
            m_gSQL &= " operations.SrcDocID,"
        End If
        If Config.Lot Then
            m_gSQL &= " operations.Lot,"
            If pLotSerial.InSELECT Then
                m_gSQL &= " lots.SerialNo,"
            End If
            If pLotProductionDateFrom.InSELECT Then
                m_gSQL &= " lots.ProductionDate,"
            End If
            If pLotEndDateFrom.InSELECT Then
                m_gSQL &= " lots.EndDate,"
            End If
            If pLotLocation.InSELECT Then
                m_gSQL &= " lots.Location,"
            End If
        End If

        If pGoodBarCode.InSELECT Then
            m_gSQL = m_gSQL & " goods.Barcode1,  goods.Barcode2, goods.Barcode3,"
        End If
        If pGoodCatalog.InSELECT Then
            m_gSQL = m_gSQL & " goods.Catalog1,  goods.Catalog2, goods.Catalog3,"
        End If

        If pPartnerCompany.InSELECT Then
            m_gSQL = m_gSQL & " partners.ID, partners.Company, operations.PartnerID,"
        End If
        If pUserName.InSELECT Then
            m_gSQL = m_gSQL & " users.Name,"
        End If

        If pObjectName.InSELECT Then
            m_gSQL = m_gSQL & " objects.ID, objects.Name,"
        End If

        ' Measure1 and the item columns are always grouped because they are always selected.
        m_gSQL = m_gSQL & " goods.Measure1,"
        m_gSQL = m_gSQL & " goods.Code, goods.ID, goods.Name, GoodID"
    End Sub

    Protected Overrides Sub GenerateHavingStatement()
        ' The HAVING prefix holds the same quantity expression that the chosen report type
        ' selects, so the quantity filter acts on the shown quantity. For types 0 and 4, that is
        ' the remaining quantity.
        Dim sPart As String = ""
        sPart = " HAVING "
        Select Case CInt(pExtra.Parameter)
            Case 0, 4
                sPart &= "SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 41, 15) & " THEN Qtty ELSE 0 END) " &
                    "- SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 42, 16) & " THEN Qtty ELSE 0 END) " &
                    "- SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 43, 17) & " THEN Qtty ELSE 0 END)"
            Case 1
                sPart &= "SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 41, 15) & " THEN Qtty ELSE 0 END)"
            Case 2
                sPart &= "SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 42, 16) & " THEN Qtty ELSE 0 END)"
            Case 3
                sPart &= "SUM(CASE operations.OperType WHEN " & If(m_isConsignBySupplier, 43, 17) & " THEN Qtty ELSE 0 END)"
        End Select

        ' m_hSQL stays empty, giving no HAVING clause, when no quantity is entered or the text
        ' fails MINumericParse.
        m_hSQL = String.Empty
        If Not pQuantity.Empty Then
            Dim sQuantity As String
            sQuantity = pQuantity.ParameterText
            Dim dQuantity As Double = 0
            If MINumericParse(sQuantity, dQuantity) Then
                ' The value is written with the "R" round-trip format and the invariant culture,
                ' so the decimal separator is always a point whatever the user's locale. The
                ' operator comes from pQuantity.Sign, and no spaces are added: a sign of ">" and
                ' 2.5 make the clause end in ")>2.5".
                m_hSQL = sPart & pQuantity.Sign & dQuantity.ToString("R", CultureInfo.InvariantCulture)
            End If
        End If

    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        ' A report type other than 0 (all) selects only its own quantity and sum, so each quantity
        ' sort falls on that quantity column.
        If CInt(pExtra.Parameter) <> 0 AndAlso CInt(pSortBy.Parameter) >= 2 Then m_oSQL = " ORDER BY " & (m_ColumnCounter - 2).ToString : Exit Sub
        ' With report type 0, sort values 2 to 5 pick the given, accounted, returned and remaining
        ' quantity in that order. The offsets 8, 6, 4 and 2 count back from the counter over the
        ' eight trailing sum columns.
        Select Case CInt(pSortBy.Parameter)
            ' Sort values 0 and 1 use fixed ordinals rather than the counter, so they refer to
            ' whatever column sits at that position. Adding a column ahead of them changes what
            ' they sort by.
            Case 0
                If (pDateFrom.InSELECT) Then
                    m_oSQL = " ORDER BY 2,1 "
                Else
                    m_oSQL = " ORDER BY 1 "
                End If
            Case 1
                If (pDateFrom.InSELECT) Then
                    m_oSQL = " ORDER BY 4,1 "
                Else
                    m_oSQL = " ORDER BY 3 "
                End If
            Case 2
                m_oSQL = " ORDER BY " & (m_ColumnCounter - 8).ToString
            Case 3
                m_oSQL = " ORDER BY " & (m_ColumnCounter - 6).ToString
            Case 4
                m_oSQL = " ORDER BY " & (m_ColumnCounter - 4).ToString
            Case 5
                m_oSQL = " ORDER BY " & (m_ColumnCounter - 2).ToString
        End Select
    End Sub
End Class
