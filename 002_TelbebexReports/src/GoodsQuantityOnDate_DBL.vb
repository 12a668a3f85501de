Imports Telbebex.Common.CommonModule
Imports Telbebex.Data.Database
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Reports.Utils.General
Imports Telbebex.Resources

''' <summary>
''' Builds the SQL for a report of stock quantity and value per object and good as of a date. Each
''' Generate override fills one clause string inherited from BaseDBLayer: m_sSQL, m_fSQL, m_wSQL,
''' m_gSQL, m_hSQL or m_oSQL. They share the report parameters (the p-prefixed members) and Config,
''' so the lot and barcode columns added to SELECT are matched by the same conditions in GROUP BY.
''' </summary>
Public Class GoodsQuantityOnDate_DBL : Inherits BaseDBLayer

  ''' <summary>
  ''' Values of pExtra.Parameter. Modes 0 and 1 value stock at each good's current PriceIn. Modes 2
  ''' and 3 sum the PriceIn and VatIn stored on each operation. The WithSign modes keep negative
  ''' totals; the others wrap the sums in ABS.
  ''' </summary>
  Private Enum TReportType As Byte
    UsingCurrentPrices = 0
    UsingCurrentPricesWithSign = 1
    UsingRecalculatedPrices = 2
    UsingRecalculatedPricesWithSign = 3
  End Enum

  Public Sub New()
    MyBase.New()

  End Sub

#Region "    Generic report layout part overridden routines "

  ''' <summary>
  ''' Builds the select list. Each item ends with a comma except the last VATIn expression, so any
  ''' column added after VATIn needs a comma placed before it. pDateFrom.ParameterText must convert
  ''' to a date through CDate; the date is emitted as a literal column, not read from the data.
  ''' </summary>
  Protected Overrides Sub GenerateSelectStatement()
    Dim sSignatureVal As String
    Dim bWithSign As Boolean

    m_sSQL = "SELECT"

    '--- DATE
    m_sSQL &= " '" & CDate(pDateFrom.ParameterText).ToString("d", SystemDTFI) & "' AS [Date],"

    '--- LOCATION NAME
    m_sSQL &= " objgoods.OID AS LocationID, objgoods.OName AS [Object],"

    ' CODE SORT
    If Config.CodeSort Then
      ' Numeric codes are cast to float so they sort by value; codes "9", "10" and "A1" give 9, 10
      ' and 0, so non-numeric codes sort first. CodeSort is the fourth select column, which
      ' GenerateOrderbyStatement refers to by position.
      m_sSQL &= " CASE IsNumeric(objgoods.GCode) WHEN 1 THEN CAST(objgoods.GCode AS float) ELSE 0 END AS CodeSort,"
    Else
      m_sSQL &= " objgoods.GCode AS CodeSort,"
    End If

    '--- GOOD ID
    '--- GOOD CODE
    m_sSQL &= " objgoods.GID AS ItemID, objgoods.GCode AS Code,"

    '--- GOOD BARCODE
    If pGoodBarCode.InSELECT Then
      ' Any objgoods column selected here must also be added to GenerateGroupByStatement under the
      ' same condition, or the aggregate query fails.
      m_sSQL &= " objgoods.GBarcode1 AS Barcode1, objgoods.GBarcode2 AS Barcode2, objgoods.GBarcode3 AS Barcode3,"
    End If

    '--- GOOD CATALOG
    If pGoodCatalog.InSELECT Then
      m_sSQL &= " objgoods.GCatalog1 AS Catalog1, objgoods.GCatalog2 AS Catalog2, objgoods.GCatalog3 AS Catalog3,"
    End If

    '--- GOOD GROUP
    If pGoodGroup.InSELECT Then
      m_sSQL &= " objgoods.grCode AS [ItemGroupCode], objgoods.grName AS GroupName,"
    End If

    '--- GOOD NAME
    m_sSQL &= " objgoods.GName AS GoodName,"

    '--- LOT
    If Config.Lot Then
      '--- LOT ID
      If AtLeastOneLotFieldIsSelected() Then
        ' lots.ID is selected whenever any lot column is shown, so rows split per lot as well as
        ' per good. m_ColumnCounter goes up once for each lot column added here.
        m_sSQL &= "lots.ID AS LotID, "
        m_ColumnCounter += 1
      End If

      '--- LOT NO
      If pOperationLot.InSELECT Then
        ' The lot number comes from the operation row, while serial, dates and location come from
        ' the lots table joined on o.LotID.
        m_sSQL &= "o.Lot AS Lot, "
        m_ColumnCounter += 1
      End If

      '--- LOT SERIAL
      If pLotSerial.InSELECT Then
        m_sSQL &= "lots.SerialNo AS [SerialNo], "
        m_ColumnCounter += 1
      End If

      '--- LOT PRODUCTIONDATE
      If pLotProductionDateFrom.InSELECT Then
        m_sSQL &= "lots.ProductionDate AS [ProductionDate], "
        m_ColumnCounter += 1
      End If

      '--- LOT ENDDATE
      If pLotEndDateFrom.InSELECT Then
        m_sSQL &= "lots.EndDate AS [EndDate], "
        m_ColumnCounter += 1
      End If

      '--- LOT LOCATION
      If pLotLocation.InSELECT Then
        m_sSQL &= "lots.Location AS [Location], "
        m_ColumnCounter += 1
      End If
    End If
    ' If

    '--- GOOD MEASURES
    m_sSQL &= " objgoods.GMeasure AS Measure1,"

    '--- create signature
    sSignatureVal = String.Format("(CASE objgoods.GType WHEN {0} THEN 1 ELSE 0 END) ", 0)

    ' The signature sums one CASE term per GType and yields 1 for types 0, 1, 4, 6, 7, 8 and 12,
    ' and 0 for all others, because the terms for 2, 3 and 9 give 0 either way. Multiplying by it
    ' zeroes quantity and value for the other types. This is the same type list that pGoodType
    ' value 1 filters on.
    sSignatureVal &= String.Format("+ (CASE objgoods.GType WHEN {0} THEN 1 ELSE 0 END) ", 1)

    sSignatureVal &= String.Format("+ (CASE objgoods.GType WHEN {0} THEN 0 ELSE 0 END) ", 2)

    sSignatureVal &= String.Format("+ (CASE objgoods.GType WHEN {0} THEN 0 ELSE 0 END) ", 3)

    sSignatureVal &= String.Format("+ (CASE objgoods.GType WHEN {0} THEN 1 ELSE 0 END) ", 4)

    sSignatureVal &= String.Format("+ (CASE objgoods.GType WHEN {0} THEN 1 ELSE 0 END) ", 6)

    sSignatureVal &= String.Format("+ (CASE objgoods.GType WHEN {0} THEN 1 ELSE 0 END) ", 7)

    sSignatureVal &= String.Format("+ (CASE objgoods.GType WHEN {0} THEN 1 ELSE 0 END) ", 8)

    sSignatureVal &= String.Format("+ (CASE objgoods.GType WHEN {0} THEN 0 ELSE 0 END) ", 9)

    sSignatureVal &= String.Format("+ (CASE objgoods.GType WHEN {0} THEN 1 ELSE 0 END) ", 12)

    '--- GOOD QUANTITY
    m_sSQL &= " SUM(ISNULL(o.Qtty * o.Sign,0)) * (" & sSignatureVal & ") As Qtty, "

    ' Quantity is the signed sum of operation quantities, and ISNULL turns the NULL rows of goods
    ' without operations into 0. Example: a +10 operation and a 4-unit operation with Sign -1 give
    ' 6. Modes 0 and 1 are handled first; every other pExtra value falls to Case Else.
    Select Case CInt(pExtra.Parameter)
      Case TReportType.UsingCurrentPrices, TReportType.UsingCurrentPricesWithSign
        bWithSign = (CInt(pExtra.Parameter) = TReportType.UsingCurrentPricesWithSign)

        ' The current price is selected directly only in modes 0 and 1; ExpColumns derives a
        ' PriceIn column for the other modes.
        m_sSQL &= "objgoods.PriceIn, "

        ' With Config.VATPrice, PriceIn is treated as VAT-inclusive and VAT is taken out of the
        ' total: a total of 120 at VatValue 20 gives 120 - 120/1.2 = 20.
        If Config.VATPrice Then
          If bWithSign Then

            m_sSQL &= "SUM(ISNULL(o.Qtty * o.Sign,0)) * "

            m_sSQL &= "("

            m_sSQL &= sSignatureVal

            m_sSQL &= ")"

            m_sSQL &= " * objgoods.PriceIn As DeliverySum, "

            m_sSQL &= "SUM(ISNULL(o.Qtty * o.Sign,0)) * "

            m_sSQL &= "("

            m_sSQL &= sSignatureVal

            m_sSQL &= ")"

            m_sSQL &= " * objgoods.PriceIn - (SUM(ISNULL(o.Qtty * o.Sign,0)) * "
            m_sSQL &= "("
            m_sSQL &= sSignatureVal
            m_sSQL &= ")"
            m_sSQL &= " * objgoods.PriceIn / (1+(objgoods.VatValue / 100))) As VATIn "

          Else

            ' Same expressions as the signed branch, but each total is passed through ABS, so a
            ' stock of -5 at 10 shows a DeliverySum of 50.
            m_sSQL &= "ABS(SUM(ISNULL(o.Qtty * o.Sign,0)) * "

            m_sSQL &= "("

            m_sSQL &= sSignatureVal

            m_sSQL &= ")"

            m_sSQL &= " * objgoods.PriceIn) As DeliverySum, "

            m_sSQL &= "ABS(SUM(ISNULL(o.Qtty * o.Sign,0)) * "

            m_sSQL &= "("

            m_sSQL &= sSignatureVal

            m_sSQL &= ")"

            m_sSQL &= " * objgoods.PriceIn - (SUM(ISNULL(o.Qtty * o.Sign,0)) * "
            m_sSQL &= "("
            m_sSQL &= sSignatureVal
            m_sSQL &= ")"
            m_sSQL &= " * objgoods.PriceIn / (1+(objgoods.VatValue / 100)))) As VATIn "

          End If

        Else
          ' Without VATPrice, VAT is added on top of the net total: a total of 100 at VatValue 20
          ' gives VATIn 100 * 20 / 100 = 20.
          If bWithSign Then

            m_sSQL &= "SUM(ISNULL(o.Qtty * o.Sign,0)) * "

            m_sSQL &= "("

            m_sSQL &= sSignatureVal

            m_sSQL &= ")"

            m_sSQL &= " * objgoods.PriceIn As DeliverySum, "

            m_sSQL &= "SUM(ISNULL(o.Qtty * o.Sign,0)) * "

            m_sSQL &= "("

            m_sSQL &= sSignatureVal

            m_sSQL &= ")"

            m_sSQL &= " * objgoods.PriceIn * objgoods.VatValue / 100 As VATIn  "

          Else

            m_sSQL &= "ABS(SUM(ISNULL(o.Qtty * o.Sign,0)) * "

            m_sSQL &= "("

            m_sSQL &= sSignatureVal

            m_sSQL &= ")"

            m_sSQL &= " * objgoods.PriceIn) As DeliverySum, "

            m_sSQL &= "ABS(SUM(ISNULL(o.Qtty * o.Sign,0)) * "

            m_sSQL &= "("

            m_sSQL &= sSignatureVal

            m_sSQL &= ")"

            m_sSQL &= " * objgoods.PriceIn * objgoods.VatValue / 100) As VATIn  "

          End If
          ' If
        End If
        ' If
      Case Else
        ' Recalculated modes sum per-operation prices and do not apply the signature factor.
        ' OperType 37 counts unsigned and OperType 38 is subtracted through the second SUM; all
        ' other types count with their Sign. Example at PriceIn 10: type 37 qty 2 gives +20, type
        ' 38 qty 1 gives -10, and another type with qty 3 and Sign -1 gives -30, for a total of
        ' -20, or 20 with ABS.
        bWithSign = (CInt(pExtra.Parameter) = TReportType.UsingRecalculatedPricesWithSign)

        ' For the Caché database type the same arithmetic is written with SWITCH instead of CASE
        ' in the first SUM; the two branches must stay equivalent.
        If DBApplication.DatabaseType = Telbebex.Data.Database.DatabaseTypes.dbtCaché Then

          If bWithSign Then
            m_sSQL &= "SUM(SWITCH(o.OperType = 37, ISNULL(o.PriceIn * o.Qtty, 0), " _
                    & "o.OperType = 38, 0, True, ISNULL(o.PriceIn *o.Qtty*o.Sign, 0))) - " _
                    & "SUM(Case o.OperType When 38 Then ISNULL(o.PriceIn * o.Qtty, 0) Else 0 End) As DeliverySum,"
          Else
            m_sSQL &= "ABS(SUM(SWITCH(o.OperType = 37, ISNULL(o.PriceIn * o.Qtty, 0), " _
                    & "o.OperType = 38, 0, True, ISNULL(o.PriceIn *o.Qtty*o.Sign, 0))) - " _
                    & "SUM(Case o.OperType When 38 Then ISNULL(o.PriceIn * o.Qtty, 0) Else 0 End)) As DeliverySum,"
          End If

        Else

          If bWithSign Then

            m_sSQL &= "SUM(Case o.OperType When 37 Then ISNULL(o.PriceIn * o.Qtty, 0) " _
                    & "When 38 Then 0 Else ISNULL(o.PriceIn *o.Qtty*o.Sign, 0) End)- " _
                    & "SUM(Case o.OperType When 38 Then ISNULL(o.PriceIn * o.Qtty, 0) Else 0 " _
                    & "End) As DeliverySum,"
          Else
            m_sSQL &= "ABS(SUM(Case o.OperType When 37 Then ISNULL(o.PriceIn * o.Qtty, 0) " _
                    & "When 38 Then 0 Else ISNULL(o.PriceIn *o.Qtty*o.Sign, 0) End)- " _
                    & "SUM(Case o.OperType When 38 Then ISNULL(o.PriceIn * o.Qtty, 0) Else 0 " _
                    & "End)) As DeliverySum,"
          End If

        End If

        ' VATIn repeats the DeliverySum arithmetic on o.VatIn, with the same 37/38 handling and
        ' the same Caché split. It is the final select item, so it has no trailing comma.
        If DBApplication.DatabaseType = Telbebex.Data.Database.DatabaseTypes.dbtCaché Then
          If bWithSign Then
            m_sSQL &= "SUM(SWITCH(o.OperType = 37, ISNULL(o.VatIn * o.Qtty, 0), " _
                    & "o.Opertype = 38, 0, True, ISNULL(o.VatIn *o.Qtty*o.Sign, 0))) - " _
                    & "SUM(Case o.OperType When 38 Then ISNULL(o.VatIn * o.Qtty, 0) Else 0 " _
                    & "End) As VATIn"
          Else
            m_sSQL &= "ABS(SUM(SWITCH(o.OperType = 37, ISNULL(o.VatIn * o.Qtty, 0), " _
                    & "o.Opertype = 38, 0, True, ISNULL(o.VatIn *o.Qtty*o.Sign, 0))) - " _
                    & "SUM(Case o.OperType When 38 Then ISNULL(o.VatIn * o.Qtty, 0) Else 0 " _
                    & "End)) As VATIn"
          End If
        Else
          If bWithSign Then
            m_sSQL &= "SUM(Case o.OperType When 37 Then ISNULL(o.VatIn * o.Qtty, 0 ) " _
                    & "When 38 Then 0  Else ISNULL(o.VatIn *o.Qtty*o.Sign, 0) End)- " _
                    & "SUM(Case o.OperType When 38 Then ISNULL(o.VatIn * o.Qtty, 0) Else 0 " _
                    & "End) As VATIn"
          Else
            m_sSQL &= "ABS(SUM(Case o.OperType When 37 Then ISNULL(o.VatIn * o.Qtty, 0 ) " _
                    & "When 38 Then 0  Else ISNULL(o.VatIn *o.Qtty*o.Sign, 0) End)- " _
                    & "SUM(Case o.OperType When 38 Then ISNULL(o.VatIn * o.Qtty, 0) Else 0 " _
                    & "End)) As VATIn"
          End If
        End If
    End Select
    ' Select
  End Sub

  ''' <summary>
  ''' Modes 2 and 3 select no PriceIn, so one is computed client-side as DeliverySum / Qtty.
  ''' Example: 50 / 4 gives 12.5.
  ''' </summary>
  Protected Overrides Sub ExpColumns()
    If pExtra IsNot Nothing Then
      If CInt(pExtra.Parameter) > 1 Then
        Dim _PriceIn As New DataColumn("PriceIn")
        _PriceIn.DataType = System.Type.GetType("System.Double")
        _PriceIn.DefaultValue = 0I
        ' Qtty * Qtty > 1e-8 means |Qtty| > 0.0001, which avoids dividing by zero or near zero;
        ' such rows get a price of 0.
        _PriceIn.Expression = "IIF((Qtty * Qtty) > 0.00000001, DeliverySum / Qtty, 0)"

        m_arrExtraColumns = New DataColumn() {_PriceIn}
      End If
    End If
  End Sub

  Protected Overrides Sub GenerateFromStatement()
    ' Every table alias used in the other clauses (objgoods, o, lots) is defined by SubQuery.
    m_fSQL = " FROM " & SubQuery()
  End Sub

  ''' <summary>
  ''' Each filter appends a clause ending in " AND"; the tail is cut off at the end. The SQL is
  ''' built from text, and user-entered values are passed through ParseInputParameter before being
  ''' embedded.
  ''' </summary>
  Protected Overrides Sub GenerateWhereStatement()
    m_wSQL = " WHERE"

    '--- GOODS ONLY FROM SPECIFIC GROUP
    If pGoodGroup.EmptyGroup = False Then _
      m_wSQL &= " (" & pGoodGroup.ParameterText.Replace("goodsgroups.Code", "objgoods.grCode") & ") And"

    '--- GOODS WITH SPECIFIED CODE
    If pGoodCode.Empty = False Then _
      m_wSQL &= " objgoods.GCode Like '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND"

    '--- GOODS NAME 
    If pGoodName.Empty = False Then _
      m_wSQL &= " objgoods.GName LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND"

    '--- GOODS BARCODES
    If pGoodBarCode.Empty = False Then _
      m_wSQL &= " (objgoods.GBarcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR objgoods.GBarcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR objgoods.GBarcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND"

    '--- GOODS CATALOG
    If pGoodCatalog.Empty = False Then _
      m_wSQL &= " (objgoods.GCatalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR objgoods.GCatalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR objgoods.GCatalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND"

    '--- LOT
    If Config.Lot Then
      '--- LOT NO
      If pOperationLot.Empty = False Then _
        m_wSQL &= " o.Lot LIKE '" & m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND"

      '--- LOT SERIAL
      If pLotSerial.Empty = False Then _
        m_wSQL &= " lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND"

      '--- LOT LOCATION
      If pLotLocation.Empty = False Then _
        m_wSQL &= " lots.Location LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND"

      '--- LOT PRODUCTIONDATE FROM
      If pLotProductionDateFrom.Empty = False Then _
        m_wSQL &= " lots.ProductionDate >= '" & m_dbApplication.ParseInputParameter(pLotProductionDateFrom.ParameterText, False) & "' AND"

      '--- LOT PRODUCTIONDATE TO
      If pLotProductionDateTo.Empty = False Then _
        m_wSQL &= " lots.ProductionDate <= '" & m_dbApplication.ParseInputParameter(pLotProductionDateTo.ParameterText, False) & "' AND"

      '--- LOT ENDDATE FROM
      If pLotEndDateFrom.Empty = False Then _
        m_wSQL &= " lots.EndDate >= '" & m_dbApplication.ParseInputParameter(pLotEndDateFrom.ParameterText, False) & "' AND"

      '--- LOT ENDDATE TO
      If pLotEndDateTo.Empty = False Then _
        m_wSQL &= " lots.EndDate <= '" & m_dbApplication.ParseInputParameter(pLotEndDateTo.ParameterText, False) & "' AND"
    End If
    ' If

    '----- GOOD TYPE -----
    Select Case CInt(pGoodType.ParameterText)
      ' Value 1 limits the report to the same GType set the signature factor counts. Value 0 and
      ' any value not listed add no type filter.
      Case 1 '--- ALL GOODS
        m_wSQL &= String.Format(" objgoods.GType IN ({0}, {1}, {2}, {3}, {4}, {5}, {6}) AND " _
                                 , 0 _
                                 , 1 _
                                 , 6 _
                                 , 12 _
                                 , 4 _
                                 , 7 _
                                 , 8)
      Case 2 '---GOODS
        m_wSQL &= String.Format(" objgoods.GType = {0} AND ", 0)
      Case 3 '---MATERIALS
        m_wSQL &= String.Format(" objgoods.GType = {0} AND ", 1)
      Case 4 '---MENU
        m_wSQL &= String.Format(" objgoods.GType = {0} AND ", 4)
      Case 5 '---SERVICE
        m_wSQL &= String.Format(" objgoods.GType = {0} AND ", 2)
      Case 6 '--- AGENT SERVICE
        m_wSQL &= String.Format(" objgoods.GType = {0} AND ", 3)
      Case 7 '--- SPECIAL SERVICES
        m_wSQL &= String.Format(" objgoods.GType = {0} AND ", 9)
      Case 8 '--- REMARKS
        m_wSQL &= String.Format(" objgoods.GType = {0} AND ", 6)
      Case 9 '--- OUTSOURCING SERVICE
        m_wSQL &= String.Format(" objgoods.GType = {0} AND ", 7)
      Case 10 '--- PARENT STEEK
        m_wSQL &= String.Format(" objgoods.GType = {0} AND ", 8)
      Case 11 '--- CHILD STEEK
        m_wSQL &= String.Format(" objgoods.GType = {0} AND ", 12)
      Case 0 '--- EMPTY ARRAY
        ' do nothing
    End Select
    ' Select

    '--- OBJECT NAME
    If pObjectName.Empty = False Then
      ' The localized "all but disabled" resource text acts as a special value that hides deleted
      ' objects instead of matching by name.
      If pObjectName.ParameterText = Dictionary.GetResource("strAllButDisabledObjects") Then
        m_wSQL &= " objgoods.ODeleted <> -1 AND"
      Else
        m_wSQL &= " objgoods.OName LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND"
      End If
    Else
      ' With no object filter, deleted objects (ODeleted = -1) stay only on rows whose operation
      ' quantity is non-zero. This test is applied per joined row, before the totals are summed.
      m_wSQL &= " (objgoods.ODeleted <> -1 OR (objgoods.ODeleted = -1 AND o.Qtty <> 0)) AND"
    End If

    '--- EXTRA3
    Select Case CInt(pExtra3.Parameter)
      ' Values other than 1, 2 and 3 add no activity filter.
      Case 1 '--- ONLY ACTIVE GOODS
        m_wSQL &= " objgoods.Deleted = 0 AND"
      Case 2 '--- ONLY VERY USED OBJECTS
        m_wSQL &= " objgoods.Deleted = 0 AND objgoods.IsVeryUsed = -1 AND"
      Case 3 '--- ONLY INACTIVE OBJECTS
        m_wSQL &= " objgoods.Deleted = -1 AND"
    End Select

    '--- REMOVE UNNECESSARY " AND" AND " WHERE" 
    m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4) & " "
    ' The Substring removes the final four characters, the trailing " AND" of the last clause. If
    ' only " WHERE" had been written, it shrinks to " W ", which trims to "W" and is cleared.
    If m_wSQL.Trim = "W" Then _
      m_wSQL = String.Empty
  End Sub

  ''' <summary>
  ''' Groups by every non-aggregated select column. GType is included because the signature
  ''' expression reads it outside the SUM, and PriceIn and VatValue because the price expressions
  ''' multiply them after summing.
  ''' </summary>
  Protected Overrides Sub GenerateGroupByStatement()
    m_gSQL = "GROUP BY "

    '--- GOODS CODE 
    m_gSQL &= "objgoods.GCode, "

    '--- GOODS NAME 
    m_gSQL &= "objgoods.GName, "

    '--- LOT
    If Config.Lot Then
      '--- LOT ID
      If AtLeastOneLotFieldIsSelected() Then _
        m_gSQL &= "lots.ID, "

      '--- LOT NO
      If pOperationLot.InSELECT Then _
        m_gSQL &= "o.Lot, "

      '--- LOT SERIAL
      If pLotSerial.InSELECT Then _
        m_gSQL &= "lots.SerialNo, "

      '--- LOT PRODUCTIONDATE
      If pLotProductionDateFrom.InSELECT Then _
        m_gSQL &= "lots.ProductionDate, "

      '--- LOT ENDDATE
      If pLotEndDateFrom.InSELECT Then _
        m_gSQL &= "lots.EndDate, "

      '--- LOT LOCATION
      If pLotLocation.InSELECT Then _
        m_gSQL &= "lots.Location, "
    End If
    ' If

    '--- BARCODE
    If pGoodBarCode.InSELECT Then _
      m_gSQL &= "objgoods.GBarcode1, objgoods.GBarcode2, objgoods.GBarcode3, "

    '--- CATALOG
    If pGoodCatalog.InSELECT Then _
      m_gSQL &= "objgoods.GCatalog1, objgoods.GCatalog2, objgoods.GCatalog3, "

    '--- GOOD GROUPS
    If pGoodGroup.InSELECT Then _
      m_gSQL &= "objgoods.grCode, objgoods.grName, "

    ' GID keeps distinct goods that share a code and name in separate rows.
    m_gSQL &= "objgoods.GID, "
    m_gSQL &= "objgoods.GMeasure, objgoods.GType, "

    ' Always in order to calculate quantities (remove when NULL quantities are enabled)
    m_gSQL &= "objgoods.OID, objgoods.OName, objgoods.PriceIn, "

    ' The last item has no trailing comma, so any new group column must be added before this line
    ' with its comma.
    m_gSQL &= "objgoods.VatValue "
  End Sub

  Protected Overrides Sub GenerateHavingStatement()
    m_hSQL = String.Empty
    ' Compares the raw signed quantity, without the signature factor, using the operator held in
    ' pQuantity.Sign. The value is parsed and written in the invariant culture so the decimal
    ' separator is a dot: "2.5" with ">" becomes HAVING SUM(...)>2.5. Text that does not parse
    ' makes Double.Parse throw.
    If pQuantity.Empty = False Then _
      m_hSQL = "HAVING SUM(ISNULL(o.Qtty * o.Sign,0))" & pQuantity.Sign & Double.Parse(pQuantity.ParameterText, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
  End Sub

  Protected Overrides Sub GenerateOrderbyStatement()
    Select Case CInt(pSortBy.ParameterText)
      Case 0 'No Sorting
        m_oSQL = ""
      Case 1 ' By Name
        ' Ordinal 4 is the CodeSort column of the select list, so moving any of the first four
        ' select columns changes this ordering.
        m_oSQL = "ORDER BY objgoods.GName, 4 "
      Case 2 ' By Group
        ' Orders first by CodeSort (ordinal 4), then by good name.
        m_oSQL = "ORDER BY 4, objgoods.GName "
    End Select
    ' Select

  End Sub

#End Region

#Region "    Routines for generating the overridden routines text "

  ''' <summary>
  ''' Cross joins every object with every good, so each object lists all goods even without stock.
  ''' Goods are matched to their group by the absolute GroupID and to their VAT group by TaxGroup.
  ''' Operations are then left-joined by object and good, and lots by LotID.
  ''' </summary>
  Private Function SubQuery() As String
    Dim sBuf As String

    sBuf = "(" _
         & "(" _
         & "(" _
         & "SELECT" _
         & " obj.ID AS OID," _
         & " obj.Name as OName," _
         & " obj.Deleted as ODeleted," _
         & " g.Code AS GCode," _
         & " g.Barcode1 AS GBarcode1," _
         & " g.Barcode2 AS GBarcode2," _
         & " g.Barcode3 AS GBarcode3," _
         & " g.Catalog1 AS GCatalog1," _
         & " g.Catalog2 AS GCatalog2," _
         & " g.Catalog3 AS GCatalog3," _
         & "g.Type AS GType," _
         & " g.Name AS GName," _
         & " g.ID AS GID," _
         & " g.Measure1 AS GMeasure," _
         & " gr.Code AS grCode," _
         & " gr.Name AS grName," _
         & " g.PriceIn," _
         & " g.Deleted AS [Deleted]," _
         & " g.IsVeryUsed AS IsVeryUsed," _
         & " vg.VatValue" _
         & " FROM" _
         & " objects obj," _
         & " goods g," _
         & " goodsgroups gr," _
         & " vatgroups vg" _
         & " WHERE" _
         & " ABS(g.GroupID) = gr.ID AND g.TaxGroup = vg.ID" _
         & ") objgoods" _
         & " LEFT JOIN operations o" _
         & " ON (objgoods.OID = o.ObjectID AND objgoods.GID = o.GoodID"

    ' The date limit sits in the ON clause rather than in WHERE, so goods with no operations up to
    ' that date still appear, with NULL operation columns. Quantities therefore cover operations
    ' dated on or before pDateFrom.
    If Not pDateFrom.Empty Then sBuf &= " AND o.Date <= '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "'"

    sBuf &= ")" _
          & ") " _
          & " LEFT JOIN lots" _
          & " ON o.LotID = lots.ID" _
          & ")"

    Return sBuf
  End Function

  ''' <summary>
  ''' Decides whether lots.ID joins the SELECT and GROUP BY. It must list the same parameters whose
  ''' InSELECT adds lot columns in both methods.
  ''' </summary>
  Private Function AtLeastOneLotFieldIsSelected() As Boolean
    Return pOperationLot.InSELECT _
     Or pLotSerial.InSELECT _
     Or pLotProductionDateFrom.InSELECT _
     Or pLotEndDateFrom.InSELECT _
     Or pLotLocation.InSELECT
  End Function

#End Region

End Class
