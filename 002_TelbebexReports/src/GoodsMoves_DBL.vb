Imports Telbebex.Reports.BaseClasses

''' <summary>
'''       ЗАПОЛНЯВАНЕ ИЗХОДНИЯ ЗАПИС ЗА ОТЧЕТА В ТАБЛИЦА.
''' </summary>
Public Class GoodsMoves_DBL
  Inherits BaseDBLayer
  ''' <summary>
  ''' Builds the pieces of one aggregate SQL query that totals goods movements per item, and
  ''' optionally per object, item group and lot. The select, from, where, group-by and order-by
  ''' fragments are written into m_sSQL, m_fSQL, m_wSQL, m_gSQL and m_oSQL. The InSELECT flags of
  ''' the report parameters decide which optional columns appear. The same flags drive
  ''' GenerateGroupByStatement, so the two lists must stay in step or the grouped query fails.
  ''' Config.Lot guards the lots join, the lot columns and the lot filters alike, so the lots table
  ''' is only referenced when it is joined.
  ''' </summary>
  Sub New()
  End Sub


#Region "Изграждане на SQL изказите"

  ''' <summary>
  ''' Every added column also increments m_ColumnCounter; barcode and catalog add three at once.
  ''' With no optional columns the count grows by 29. The first column is always CodeSort, which the
  ''' ORDER BY refers to by position 1.
  ''' </summary>
  Protected Overrides Sub GenerateSelectStatement()
    m_sSQL = "SELECT "

    ' With numeric sorting, non-numeric codes become 0. Codes "10", "9", "A1" sort as A1, 9, 10
    ' instead of the text order 10, 9, A1.
    If Config.CodeSort Then
      m_sSQL &= "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
    Else
      m_sSQL &= "goods.Code AS CodeSort, "
    End If

    m_ColumnCounter += 1

    If pObjectName.InSELECT Then
      m_sSQL &= "objects.ID AS [LocationID], "
      m_ColumnCounter += 1

      m_sSQL &= "objects.Name AS [Object], "
      m_ColumnCounter += 1
    End If

    m_sSQL &= "goods.Code AS Code, "
    m_ColumnCounter += 1

    m_sSQL &= "goods.ID AS ItemID, "
    m_ColumnCounter += 1

    m_sSQL &= "goods.Name AS GoodName, "
    m_ColumnCounter += 1

    If pGoodGroup.InSELECT Then
      m_sSQL &= " goodsgroups.Code AS [ItemGroupCode],"
      m_ColumnCounter += 1

      m_sSQL &= "goodsgroups.Name AS GroupName, "
      m_ColumnCounter += 1
    End If

    If pGoodBarCode.InSELECT Then
      m_sSQL &= "goods.BarCode1 AS Barcode1, goods.BarCode2 AS Barcode2, goods.BarCode3 AS Barcode3, "
      m_ColumnCounter += 3
    End If

    If pGoodCatalog.InSELECT Then
      m_sSQL &= "goods.Catalog1 AS Catalog1, goods.Catalog2 AS Catalog2, goods.Catalog3 AS Catalog3, "
      m_ColumnCounter += 3
    End If

    If Config.Lot Then
      If pOperationLot.InSELECT Then
        m_sSQL &= "operations.Lot AS Lot, "
        m_ColumnCounter += 1
      End If

      If pLotSerial.InSELECT Then
        m_sSQL &= "lots.SerialNo AS [SerialNo], "
        m_ColumnCounter += 1
      End If

      ' The column is included according to the From parameter's InSELECT flag;
      ' GenerateGroupByStatement tests the same flag.
      If pLotProductionDateFrom.InSELECT Then
        m_sSQL &= "lots.ProductionDate AS [ProductionDate], "
        m_ColumnCounter += 1
      End If

      If pLotEndDateFrom.InSELECT Then
        m_sSQL &= "lots.EndDate AS [EndDate], "
        m_ColumnCounter += 1
      End If

      If pLotLocation.InSELECT Then
        m_sSQL &= "lots.Location AS [Location], "
        m_ColumnCounter += 1
      End If
    End If

    m_sSQL &= "goods.Measure1 AS Measure1, "
    m_ColumnCounter += 1

    ' Net quantity: each row's Qtty counts with its Sign, so incoming and outgoing movements
    ' cancel.
    m_sSQL &= "SUM(operations.Qtty * operations.Sign) AS Qtty,"
    m_ColumnCounter += 1

    ' ISNULL turns rows without a quantity into 0 before summing. The net value is taken as
    ' positive: a net -5 at PriceIn 2 gives 10. goods.PriceIn sits outside the aggregate, which is
    ' why GenerateGroupByStatement lists it.
    m_sSQL &= "ABS(SUM(ISNULL(operations.Qtty * operations.Sign,0)) * goods.PriceIn) AS DeliverySum,"
    m_ColumnCounter += 1

    ' Each per-type column adds raw Qtty, ignoring Sign, only for rows of one operation type;
    ' every other row adds 0.
    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.Delivery & " THEN operations.Qtty ELSE 0 END) AS DeliveryQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.Sale & " THEN operations.Qtty ELSE 0 END) AS SaleQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.Waste & " THEN operations.Qtty ELSE 0 END) AS WasteQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.WriteOut & " THEN operations.Qtty ELSE 0 END) AS WriteOutQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.Revision & " THEN operations.Qtty ELSE 0 END) AS RevisionQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.TransferIn & " THEN operations.Qtty ELSE 0 END) AS TransferInQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.TransferOut & " THEN operations.Qtty ELSE 0 END) AS TransferOutQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.GiveOnTrust & " THEN operations.Qtty ELSE 0 END) AS GiveQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.AcctOnTrust & " THEN operations.Qtty ELSE 0 END) AS AcctQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE Opertype WHEN " & OperationType.ReturnByCustomer & " THEN operations.Qtty ELSE 0 END) AS ReturnQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.GiveBySupplier & " THEN operations.Qtty ELSE 0 END) AS GiveBySupplierQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.AcctBySupplier & " THEN operations.Qtty ELSE 0 END) AS AcctBySupplierQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE Opertype WHEN " & OperationType.ReturnBySupplier & " THEN operations.Qtty ELSE 0 END) AS ReturnBySupplierQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.ProduceIN & " THEN operations.Qtty  ELSE 0 END) as ProduceInQtty,"
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.ProduceOut & " THEN operations.Qtty  ELSE 0 END) as ProduceOutQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.ComplexProduceIN & " THEN operations.Qtty  ELSE 0 END) as ComplexProduceInQtty,"
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.ComplexProduceOUT & " THEN operations.Qtty  ELSE 0 END) as ComplexProduceOutQtty, "
    m_ColumnCounter += 1

    ' Debit and credit rows are scaled by ABS(Sign), so a row with Sign 0 adds nothing, while Sign
    ' 1 or -1 adds the full Qtty.
    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.DebitGoods & " THEN operations.Qtty * ABS(operations.Sign)  ELSE 0 END) as DebitQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.CreditGoods & " THEN operations.Qtty * ABS(operations.Sign)  ELSE 0 END) as CreditQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.Refund & " THEN operations.Qtty ELSE 0 END) AS RefundQtty, "
    m_ColumnCounter += 1

    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.DebitNote & " THEN operations.Qtty ELSE 0 END) AS ReceivedDebitNoteQtty, "
    m_ColumnCounter += 1

    ' The last column has no trailing comma, so the trim below leaves this fragment unchanged.
    m_sSQL &= "SUM(CASE operations.Opertype WHEN " & OperationType.CreditNote & " THEN operations.Qtty ELSE 0 END) AS ReceivedCreditNoteQtty "
    m_ColumnCounter += 1

    ' Removes a trailing ", " if one is present, so the list can be extended without tracking
    ' which column comes last.
    If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
      m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
    End If

  End Sub


  ''' <summary>
  ''' Groups are matched on ABS(goods.GroupID), so a goods row with a negative GroupID still finds
  ''' its group.
  ''' </summary>
  Protected Overrides Sub GenerateFromStatement()
    If Config.Lot Then
      m_fSQL = " FROM (((operations " & _
                       " LEFT JOIN goods ON operations.GoodID = goods.ID) " & _
                       " LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID) " & _
                       " LEFT JOIN objects ON operations.ObjectID = objects.ID) " & _
                       " LEFT JOIN lots ON lots.ID = operations.LotID "
    Else
      m_fSQL = " FROM ((operations " & _
                       " LEFT JOIN goods ON operations.GoodID = goods.ID) " & _
                       " LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID) " & _
                       " LEFT JOIN objects ON operations.ObjectID = objects.ID "
    End If
  End Sub


  ''' <summary>
  ''' The where clause always starts with the PartnerID condition. Each active filter appends "...
  ''' AND ", and the trim at the end removes the final AND. At least one condition therefore always
  ''' remains.
  ''' </summary>
  Protected Overrides Sub GenerateWhereStatement()
    m_wSQL = " WHERE operations.PartnerID <> 0 AND "

    If Not pDateFrom.Empty Then
      ' pDateFrom.Sign supplies the comparison operator, and the date text is placed inside
      ' quotes.
      m_wSQL &= "operations.Date" & pDateFrom.Sign & " '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
    End If

    If Not pDateTo.Empty Then
      m_wSQL &= "operations.Date " & pDateTo.Sign & " '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "
    End If

    If Not pGoodCode.Empty Then
      ' Code and name filters are prefix matches: the entered text is followed by %.
      m_wSQL &= "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
    End If

    If Not pGoodName.Empty Then
      m_wSQL &= "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
    End If

    If Not pGoodBarCode.Empty Then
      m_wSQL &= "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
    End If

    If Not pGoodCatalog.Empty Then
      m_wSQL &= "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
    End If

    ' The object name filter adds no wildcard, so the name must match the entered pattern as
    ' given.
    If Not pObjectName Is Nothing AndAlso Not pObjectName.Empty Then
      m_wSQL &= "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "' AND "
    End If

    If Not pGoodGroup.EmptyGroup Then
      ' The group condition text is inserted as is. The parentheses keep any OR inside it from
      ' breaking the surrounding AND chain.
      m_wSQL &= "(" & pGoodGroup.ParameterText & ") AND "
    End If

    If Config.Lot Then
      If Not pOperationLot.Empty Then
        m_wSQL &= "operations.Lot LIKE '" & m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND "
      End If

      If Not pLotSerial.Empty Then
        m_wSQL &= " lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND "
      End If

      If Not pLotLocation.Empty Then
        m_wSQL &= " lots.Location LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND "
      End If

      If Not pLotProductionDateFrom.Empty Then
        m_wSQL &= "lots.ProductionDate >= '" & m_dbApplication.ParseInputParameter(pLotProductionDateFrom.ParameterText, False) & "' AND "
      End If

      If Not pLotProductionDateTo.Empty Then
        m_wSQL &= "lots.ProductionDate <= '" & m_dbApplication.ParseInputParameter(pLotProductionDateTo.ParameterText, False) & "' AND "
      End If

      If Not pLotEndDateFrom.Empty Then
        m_wSQL &= "lots.EndDate >= '" & m_dbApplication.ParseInputParameter(pLotEndDateFrom.ParameterText, False) & "' AND "
      End If

      If Not pLotEndDateTo.Empty Then
        m_wSQL &= "lots.EndDate <= '" & m_dbApplication.ParseInputParameter(pLotEndDateTo.ParameterText, False) & "' AND "
      End If
    End If

    ' CInt raises an exception if ParameterText is not numeric. Case 1 allows seven goods types,
    ' cases 2–11 allow one type each, and 0 or any other value adds no type filter.
    Select Case CInt(pGoodType.ParameterText)
      Case 1 '    Всичко 
        m_wSQL &= String.Format(" goods.Type IN ({0}, {1}, {2}, {3}, {4}, {5}, {6}) AND ", GoodsType.Product, GoodsType.Material, GoodsType.Container, GoodsType.mtTrademark, GoodsType.ComplexGood, GoodsType.Fuel, GoodsType.Taxes)
      Case 2 '    Стока
        m_wSQL &= String.Format(" goods.Type = {0} AND ", GoodsType.Product)
      Case 3 '    Материал 
        m_wSQL &= String.Format(" goods.Type = {0} AND ", GoodsType.Material)
      Case 4 '    Комплекси
        m_wSQL &= String.Format(" goods.Type = {0} AND ", GoodsType.ComplexGood)
      Case 5 '    Опаковчни  
        m_wSQL &= String.Format(" goods.Type = {0} AND ", GoodsType.Packing)
      Case 6 '    Стоки на консигнация 
        m_wSQL &= String.Format(" goods.Type = {0} AND ", GoodsType.Commission)
      Case 7 '    Временни
        m_wSQL &= String.Format(" goods.Type = {0} AND ", GoodsType.Temporary)
      Case 8 '	  Контейнери
        m_wSQL &= String.Format(" goods.Type = {0} AND ", GoodsType.Container)
      Case 9 '	  Гориво
        m_wSQL &= String.Format(" goods.Type = {0} AND ", GoodsType.Fuel)
      Case 10 '	  Задължителни такси
        m_wSQL &= String.Format(" goods.Type = {0} AND ", GoodsType.Taxes)
      Case 11 ' Марки 
        m_wSQL &= String.Format(" goods.Type = {0} AND ", GoodsType.mtTrademark)
      Case 0
    End Select

    ' Drops the last four characters when they are "AND ". For example, "...PartnerID <> 0 AND "
    ' becomes "...PartnerID <> 0 ".
    If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
      m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
    End If

  End Sub


  ''' <summary>
  ''' The non-aggregated select columns must all appear here. The fixed goods columns and PriceIn
  ''' are always listed, and each optional block mirrors the InSELECT test used in
  ''' GenerateSelectStatement.
  ''' </summary>
  Protected Overrides Sub GenerateGroupByStatement()
    m_gSQL = " GROUP BY goods.Code, goods.ID, goods.Name, goods.Measure1, "

    If pGoodBarCode.InSELECT Then
      m_gSQL &= "goods.Barcode1, goods.Barcode2, goods.Barcode3, "
    End If

    If pGoodCatalog.InSELECT Then
      m_gSQL &= "goods.Catalog1, goods.Catalog2, goods.Catalog3, "
    End If

    If pGoodGroup.InSELECT Then
      m_gSQL &= "goodsgroups.Code, goodsgroups.Name, "
    End If

    m_gSQL &= "goods.PriceIn, "

    If pObjectName.InSELECT Then
      m_gSQL &= "objects.ID, "
      m_gSQL &= "objects.Name, "
    End If

    If Config.Lot Then
      If pOperationLot.InSELECT Then
        m_gSQL &= "operations.Lot, "
      End If

      If pLotSerial.InSELECT Then
        m_gSQL &= "lots.SerialNo, "
      End If

      ' Tests the ProductionDateFrom flag, matching the select side.
      If pLotProductionDateFrom.InSELECT Then
        m_gSQL &= "lots.ProductionDate, "
      End If

      If pLotEndDateFrom.InSELECT Then
        m_gSQL &= "lots.EndDate, "
      End If

      If pLotLocation.InSELECT Then
        m_gSQL &= "lots.Location, "
      End If
    End If

    ' Every branch ends with ", ", so the trim always applies and removes the final separator.
    If m_gSQL.Substring(m_gSQL.Length - 2).Contains(",") Then
      m_gSQL = m_gSQL.Substring(0, m_gSQL.Length - 2)
    End If

  End Sub


  ''' <summary>
  ''' Position 1 is the CodeSort column, so ByCode ordering follows the numeric or text rule chosen
  ''' in GenerateSelectStatement. Any other sort value leaves m_oSQL as it was.
  ''' </summary>
  Protected Overrides Sub GenerateOrderbyStatement()
    Select Case CInt(pSortBy.Parameter)
      Case SortBy.ByName
        m_oSQL = " ORDER BY goods.Name, 1  "
      Case SortBy.ByCode
        m_oSQL = " ORDER BY 1, goods.Name "
    End Select
  End Sub
#End Region

End Class
