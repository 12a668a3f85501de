#Region "   Imports"
Option Explicit On

Imports Telbebex.Common
Imports Telbebex.Reports.Resources

Imports Telbebex.Reports.BaseClasses
Imports Telbebex.CommonLibrary


#End Region

''' <summary>
''' Builds the SQL text for a report of consignment operations, either the customer side or the
''' supplier side depending on the flag passed to the constructor. Each override fills one fragment
''' of the query: columns into m_sSQL, joins into m_fSQL, conditions into m_wSQL and ordering into
''' m_oSQL. The report parameter objects (pGoodCode, pOperationType, pExtra and the rest) decide
''' which columns are selected and which conditions apply. The flag chooses between purchase and
''' sale prices, the alias of the document-number column, and which family of consignment operation
''' types is matched. Config.Lot must be read the same way in the select, from and where builders,
''' because only then is the lots table joined.
''' </summary>
Public Class OperationsReport_Consigments_DBL

    Inherits BaseDBLayer

    ''' <summary>
    ''' Set once in the constructor. True selects the supplier side (the Consign_Buy family of
    ''' operation types and PriceIn/VatIn); false selects the customer side (the Consignment family
    ''' and PriceOut/VatOut).
    ''' </summary>
    Dim m_isConsignBySupplier As Boolean

    Public Sub New(ByVal isConsignBySupplier As Boolean)
        m_isConsignBySupplier = isConsignBySupplier
    End Sub

#Region "   Generate Select Statement"

    Protected Overrides Sub GenerateSelectStatement()

        ' Reset on each call so that generating the query again does not add to an earlier count.
        Me.m_ColumnCounter = 0

        Me.m_sSQL = "SELECT"

        'CodeSort
        If Config.CodeSort Then
            ' With Config.CodeSort, numeric codes sort as numbers: "10" becomes 10.0 and sorts
            ' after "9", while every non-numeric code becomes 0 and sorts first. This is always
            ' the first column, which the ORDER BY builder refers to by position 1.
            Me.m_sSQL &= " CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort,"
        Else
            Me.m_sSQL &= " goods.Code AS CodeSort,"
        End If
        Me.m_ColumnCounter += 1

        'Acct
        Me.m_sSQL &= " operations.Acct AS [Acct], operations.SrcDocID AS [" & If(m_isConsignBySupplier, "ToConsignBySupplierNo", "ToConsignNo") & "], operations.Date AS [Date],"
        ' Three columns are added here: the account number, the source document ID (aliased
        ' ToConsignBySupplierNo or ToConsignNo according to the flag) and the date.
        Me.m_ColumnCounter += 3

        'OperTypeInvisible
        Me.m_sSQL &= " operations.OperType AS [OperTypeInvisible],"
        ' The operation type ID is selected whether or not pOperationType is shown.
        Me.m_ColumnCounter += 1

        'Code
        If pGoodCode.InSELECT Then
            Me.m_sSQL &= " goods.Code AS [Code],"
            Me.m_ColumnCounter += 1
        End If

        'ID
        Me.m_sSQL &= " goods.ID AS [ItemID],"
        ' The ID columns (ItemID, PartnerID, LocationID, OperatorID) are always selected, even
        ' when the matching name column is left out.
        Me.m_ColumnCounter += 1

        'Name
        Me.m_sSQL &= " goods.Name AS [GoodName],"
        Me.m_ColumnCounter += 1

        'Barcode1, Barcode2, Barcode3
        If pGoodBarCode.InSELECT Then
            Me.m_sSQL &= " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3],"
            Me.m_ColumnCounter += 3
        End If

        'Catalog1, Catalog2, Catalog3
        If pGoodCatalog.InSELECT Then
            Me.m_sSQL &= " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3],"
            Me.m_ColumnCounter += 3
        End If

        'ItemGroupCode, GroupName
        If pGoodGroup.InSELECT Then
            Me.m_sSQL &= " goodsgroups.Code AS [ItemGroupCode],"
            Me.m_ColumnCounter += 1
            Me.m_sSQL &= " goodsgroups.name AS [GroupName],"
            Me.m_ColumnCounter += 1
        End If

        ' Lot columns are only allowed when Config.Lot is on, because GenerateFromStatement joins
        ' the lots table only in that case.
        If Config.Lot Then
            'Lot
            If pOperationLot.InSELECT Then
                Me.m_sSQL &= " operations.Lot AS [Lot],"
                Me.m_ColumnCounter += 1
            End If

            'Serial No
            If pLotSerial.InSELECT Then
                Me.m_sSQL &= " lots.SerialNo AS [SerialNo],"
                Me.m_ColumnCounter += 1
            End If

            'ProductionDate
            If pLotProductionDateFrom.InSELECT Then
                ' The production date and end date columns depend on the InSELECT of their "From"
                ' range parameters.
                Me.m_sSQL &= " lots.ProductionDate AS [ProductionDate],"
                Me.m_ColumnCounter += 1
            End If

            'EndDate
            If pLotEndDateFrom.InSELECT Then
                Me.m_sSQL &= " lots.EndDate AS [EndDate],"
                Me.m_ColumnCounter += 1
            End If

            'Location
            If pLotLocation.InSELECT Then
                Me.m_sSQL &= " lots.Location AS [Location],"
                Me.m_ColumnCounter += 1
            End If
        End If
        'PartnerID
        Me.m_sSQL &= " partners.ID AS [PartnerID],"
        Me.m_ColumnCounter += 1

        'Partner
        If pPartnerCompany.InSELECT Then
            Me.m_sSQL &= " partners.Company AS [Partner],"
            Me.m_ColumnCounter += 1
        End If

        'PartnerGroupCode, PartnerGroupName
        If pPartnerGroup.InSELECT Then
            Me.m_sSQL &= " partnersgroups.Code AS [PartnerGroupCode],"
            Me.m_ColumnCounter += 1
            Me.m_sSQL &= " partnersgroups.name AS [PartnerGroupName],"
            Me.m_ColumnCounter += 1
        End If

        'LocationID
        Me.m_sSQL &= " objects.ID AS [LocationID],"
        Me.m_ColumnCounter += 1

        'Object
        If pObjectName.InSELECT Then
            Me.m_sSQL &= " objects.Name AS [Object],"
            Me.m_ColumnCounter += 1
        End If

        'OperatorID
        Me.m_sSQL &= " users.ID AS [OperatorID],"
        Me.m_ColumnCounter += 1

        'UserName
        If pUserName.InSELECT Then
            Me.m_sSQL &= " users.Name AS [UserName],"
            Me.m_ColumnCounter += 1
        End If

        'Qtty
        If pQuantity.InSELECT Then
            Me.m_sSQL &= " goods.Measure1 AS Measure1,"
            Me.m_sSQL &= " operations.Qtty AS [qtty],"
            ' Two columns are counted because Measure1 and qtty are always added together.
            Me.m_ColumnCounter += 2
        End If

        'Price + Sum
        Select Case CInt(pExtra.Parameter)
            ' pExtra picks the price columns. 0 gives one price set chosen by the flag; 1 gives
            ' both the sale and the delivery sets; 2 also adds Profit. For example, with Qtty 3,
            ' PriceOut 10 and PriceIn 7, SaleSum is 30, DeliverySum is 21 and Profit is 9.
            Case 0
                If (m_isConsignBySupplier) Then
                    Me.m_sSQL &= " operations.PriceIn AS [Price], operations.VatIn AS [VAT], (operations.Qtty * operations.PriceIn) AS [Sum], (operations.Qtty * operations.VatIn) AS [VAT1],"
                Else
                    Me.m_sSQL &= " operations.PriceOut AS [Price], operations.VatOut AS [VAT], (operations.Qtty * operations.PriceOut) AS [Sum], (operations.Qtty * operations.VatOut) AS [VAT1],"
                End If
            Case 1
                Me.m_sSQL &= " operations.PriceOut AS [PriceOut], operations.VatOut AS [VATOut1], (operations.PriceOut * operations.Qtty) AS [SaleSum], (operations.VatOut * operations.Qtty) AS [VATOut], operations.PriceIn AS [PriceIn], (operations.VatIn) AS [VATIn1], (operations.PriceIn * operations.Qtty) AS [DeliverySum], (operations.Qtty * operations.VATIn) AS [VATIn],"
            Case 2
                Me.m_sSQL &= " operations.PriceOut AS [PriceOut], operations.VatOut AS [VATOut1], (operations.PriceOut * operations.Qtty) AS [SaleSum], (operations.VatOut * operations.Qtty) AS [VATOut], operations.PriceIn AS [PriceIn], (operations.VatIn) AS [VATIn1], (operations.PriceIn * operations.Qtty) AS [DeliverySum], (operations.Qtty * operations.VATIn) AS [VATIn], (operations.PriceOut * operations.Qtty) - (operations.PriceIn * operations.Qtty) AS [Profit],"
        End Select

        'Total
        If (Not Config.VATPrice) Then
            ' Total is only added when prices exclude VAT, and it adds the VAT to each unit price.
            ' It uses purchase prices only for the supplier side with pExtra 0, and sale prices
            ' otherwise. For example, Qtty 2, PriceOut 5 and VatOut 1 give a Total of 12.
            If (m_isConsignBySupplier AndAlso CInt(pExtra.Parameter) = 0) Then
                Me.m_sSQL &= " (operations.Qtty * (operations.PriceIn + operations.VatIn)) AS [Total],"
            Else
                Me.m_sSQL &= " (operations.Qtty * (operations.PriceOut + operations.VatOut)) AS [Total],"
            End If
        End If
        Me.m_ColumnCounter += 1

        'Note
        If pNote.InSELECT Then
            Me.m_sSQL &= " operations.Note,"
            Me.m_ColumnCounter += 1
        End If

        'OperationType
        If pOperationType.InSELECT Then
            ' Selects the operationtype column whose name Config.CultureAbbreviation(False)
            ' supplies. It has no trailing comma because it is the last possible column.
            Me.m_sSQL &= " operationtype." & Config.CultureAbbreviation(False)
            Me.m_ColumnCounter += 1
        End If

        ' Remove the last comma
        If Me.m_sSQL.Substring(Me.m_sSQL.Length - 1).EndsWith(",") Then
            Me.m_sSQL = Me.m_sSQL.Substring(0, Me.m_sSQL.Length - 1)
        End If

    End Sub

#End Region

#Region "   Generate From Statement"

    ''' <summary>
    ''' Uses LEFT JOINs so that an operation still appears, with NULL columns, when its good,
    ''' partner, object, user or type row is missing. The nested parentheses open once for each join
    ''' after the first: seven with lots and six without. Group IDs are matched through ABS, so a
    ''' negative GroupID finds the same group as its positive value.
    ''' </summary>
    Protected Overrides Sub GenerateFromStatement()

        If Config.Lot Then
            Me.m_fSQL = " FROM (((((((operations " & " LEFT JOIN goods ON operations.GoodID=goods.ID) " & " LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID) " & " LEFT JOIN partners ON operations.PartnerID=partners.ID) " & " LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID)" & " LEFT JOIN objects ON operations.ObjectID=objects.ID) " & " LEFT JOIN users ON operations.OperatorID=users.ID) " & " LEFT JOIN operationtype ON operations.OperType = operationtype.ID) " & " LEFT JOIN lots On lots.ID = operations.LotID "
        Else
            Me.m_fSQL = " FROM ((((((operations " & " LEFT JOIN goods ON operations.GoodID=goods.ID) " & " LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID) " & " LEFT JOIN partners ON operations.PartnerID=partners.ID) " & " LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID)" & " LEFT JOIN objects ON operations.ObjectID=objects.ID) " & " LEFT JOIN users ON operations.OperatorID=users.ID) " & " LEFT JOIN operationtype ON operations.OperType = operationtype.ID "
        End If
    End Sub

#End Region

#Region "   Generate Where Statement"

    Protected Overrides Sub GenerateWhereStatement()

        ' Each condition ends with " AND". The operation-type condition at the end carries no AND
        ' and closes the chain, so it must stay last.
        Me.m_wSQL = " WHERE"

        ' Operations without a partner (PartnerID 0) are always excluded.
        Me.m_wSQL &= " operations.PartnerID <> 0 AND"

        'Doc No
        If CStr(Me.pOperationType.Parameter).Contains("0") OrElse CStr(Me.pOperationType.Parameter).Contains(CInt(OperType.Consign_Buy).ToString()) OrElse CStr(Me.pOperationType.Parameter).Contains(CInt(OperType.Consignment).ToString()) Then
            If (Not Me.pDocNoFrom.Empty) Then
                Me.m_wSQL &= " operations.SrcDocID >= " & Me.pDocNoFrom.ParameterText & " AND"
            End If
            If (Not Me.pDocNoTo.Empty) Then
                Me.m_wSQL &= " operations.SrcDocID <= " & Me.pDocNoTo.ParameterText & " AND"
            End If
        Else
            If (Not Me.pDocNoFrom.Empty) Then
                Me.m_wSQL &= " operations.Acct >= " & Me.pDocNoFrom.ParameterText & " AND"
            End If
            If (Not Me.pDocNoTo.Empty) Then
                Me.m_wSQL &= " operations.Acct <= " & Me.pDocNoTo.ParameterText & " AND"
            End If
        End If

        'Date
        If (Not Me.pDateFrom.Empty) Then
            ' Dates are inserted as quoted text taken from ParameterText.
            Me.m_wSQL &= " operations.Date >= '" & Me.pDateFrom.ParameterText & "' AND"
        End If

        If (Not Me.pDateTo.Empty) Then
            Me.m_wSQL &= " operations.Date <= '" & Me.pDateTo.ParameterText & "' AND"
        End If

        'Code
        If (Not Me.pGoodCode.Empty) Then
            ' Text filters pass through ParseInputParameter and match by prefix, because a % is
            ' appended only at the end.
            Me.m_wSQL &= " goods.Code LIKE '" & m_dbApplication.ParseInputParameter(Me.pGoodCode.ParameterText, False) & "%' AND"
        End If

        'Name
        If (Not Me.pGoodName.Empty) Then
            Me.m_wSQL &= " goods.Name LIKE '" & m_dbApplication.ParseInputParameter(Me.pGoodName.ParameterText, False) & "%' AND"
        End If

        'Barcode1, Barcode2, Barcode3
        If (Not Me.pGoodBarCode.Empty) Then
            ' A row matches if any of the three barcodes matches. Barcode3 also has a leading %,
            ' so it matches the text anywhere in the value, not only at the start.
            Me.m_wSQL &= " (goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(Me.pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(Me.pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(Me.pGoodBarCode.ParameterText, False) & "%') AND"
        End If

        'Catalog1, Catalog2, Catalog3
        If (Not Me.pGoodCatalog.Empty) Then
            Me.m_wSQL &= " (goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(Me.pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(Me.pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(Me.pGoodCatalog.ParameterText, False) & "%') AND"
        End If

        'GroupName
        If (Not Me.pGoodGroup.Empty) Then
            'GroupCode
            Me.m_wSQL &= " (" & Me.pGoodGroup.ParameterText & ") AND"
        End If

        ' Lot filters are added only when lots is joined, which is the same condition used in
        ' GenerateFromStatement.
        If Config.Lot Then

            'Lot
            If (Not Me.pOperationLot.Empty) Then
                Me.m_wSQL &= " operations.Lot LIKE '" & m_dbApplication.ParseInputParameter(Me.pOperationLot.ParameterText, False) & "%' AND"
            End If

            'SerialNO
            If (Not Me.pLotSerial.Empty) Then
                Me.m_wSQL &= " lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(Me.pLotSerial.ParameterText, False) & "%' AND"
            End If

            'Location
            If (Not Me.pLotLocation.Empty) Then
                Me.m_wSQL &= " lots.Location LIKE '" & m_dbApplication.ParseInputParameter(Me.pLotLocation.ParameterText, False) & "%' AND"
            End If

            'ProductionDateFrom ProductionDateTo
            If (Not pLotProductionDateFrom.Empty) Then
                Me.m_wSQL &= " lots.ProductionDate >= '" & Me.pLotProductionDateFrom.ParameterText & "' AND"
            End If
            If (Not Me.pLotProductionDateTo.Empty) Then
                Me.m_wSQL &= " lots.ProductionDate <= '" & Me.pLotProductionDateTo.ParameterText & "' AND"
            End If

            'EndDateFrom EndDateTo
            If (Not pLotEndDateFrom.Empty) Then
                Me.m_wSQL &= " lots.EndDate >= '" & Me.pLotEndDateFrom.ParameterText & "' AND"
            End If
            If (Not Me.pLotEndDateTo.Empty) Then
                Me.m_wSQL &= " lots.EndDate <= '" & Me.pLotEndDateTo.ParameterText & "' AND"
            End If

        End If

        'Note
        If (Not Me.pNote.Empty) Then
            Me.m_wSQL &= " operations.Note LIKE '" & m_dbApplication.ParseInputParameter(Me.pNote.ParameterText, False) & "%' AND"
        End If

        'Partner
        If (Not Me.pPartnerCompany.Empty) Then
            Me.m_wSQL &= " partners.Company LIKE '" & m_dbApplication.ParseInputParameter(Me.pPartnerCompany.ParameterText, False) & "%' AND"
        End If

        'Partner Group
        If (Not Me.pPartnerGroup.Empty) Then
            Me.m_wSQL &= " partnersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(Me.pPartnerGroup.ParameterText, False) & "%' AND"
        End If

        'Location
        If (Not Me.pObjectName.Empty) Then
            Me.m_wSQL &= " objects.Name LIKE '" & m_dbApplication.ParseInputParameter(Me.pObjectName.ParameterText, False) & "%' AND"
        End If

        'User Name
        If (Not Me.pUserName.Empty) Then
            Me.m_wSQL &= " users.Name LIKE '" & m_dbApplication.ParseInputParameter(Me.pUserName.ParameterText, False) & "%' AND"
        End If

        'Quantity 
        If (Not Me.pQuantity.Empty) Then
            ' The comparison operator comes from pQuantity.Sign. For example, a Sign of ">" and a
            ' value of 5 give "operations.Qtty > 5".
            Me.m_wSQL &= " operations.Qtty " & Me.pQuantity.Sign & " " & Me.pQuantity.ParameterText & " AND"
        End If

        'Price
        If Not pGoodPrice.Empty Then
            ' Compares PriceOut for operations whose sign is -1, and PriceIn for all others.
            Me.m_wSQL &= " CASE operations.sign WHEN -1 THEN operations.PriceOut ELSE operations.PriceIn END " & Me.pGoodPrice.Sign & " " & Me.pGoodPrice.ParameterText & " AND"
        End If

        'OperaionType
        Dim _oper As Integer
        ' A single integer selects exact type matching. Any other text is inserted as the contents
        ' of an IN list.
        If Integer.TryParse(Me.pOperationType.Parameter.ToString(), _oper) Then
            Select Case _oper
                ' 0 matches all three types (start, end and back) of the side chosen by the flag.
                ' Each enum value is concatenated as its number.
                Case 0 'All Consignments
                    Me.m_wSQL &= " (operations.OperType = " & If(m_isConsignBySupplier, OperType.Consign_Buy, OperType.Consignment) & " OR operations.OperType = " & If(m_isConsignBySupplier, OperType.Consign_BuyEnd, OperType.ConsignmentEnd) & " OR operations.OperType = " & If(m_isConsignBySupplier, OperType.Consign_BuyBack, OperType.ConsignmentBack) & ")"
                ' A type code from either side is mapped to the matching type of the side chosen
                ' by the flag. For example, with the flag true and _oper equal to Consignment, the
                ' filter uses Consign_Buy.
                Case OperType.Consignment, OperType.Consign_Buy 'To Consignment
                    Me.m_wSQL &= " operations.OperType = " & If(m_isConsignBySupplier, OperType.Consign_Buy, OperType.Consignment)
                Case OperType.ConsignmentEnd, OperType.Consign_BuyEnd
                    Me.m_wSQL &= " operations.OperType = " & If(m_isConsignBySupplier, OperType.Consign_BuyEnd, OperType.ConsignmentEnd)
                Case OperType.ConsignmentBack, OperType.Consign_BuyBack
                    Me.m_wSQL &= " operations.OperType = " & If(m_isConsignBySupplier, OperType.Consign_BuyBack, OperType.ConsignmentBack)
                Case Else
                    ' Any other integer is filtered exactly as given.
                    Me.m_wSQL &= " operations.OperType = " & _oper & " "
            End Select
        Else
            Me.m_wSQL &= " operations.Opertype IN (" & Me.pOperationType.Parameter.ToString() & ") "
        End If

    End Sub

#End Region

#Region "   Generate Having Statement"
    Protected Overrides Sub GenerateHavingStatement()
        'reserwed
    End Sub
#End Region

#Region "   Generate OrderBy Statement"

    ''' <summary>
    ''' pSortBy 2 sorts by name and then by the first column (CodeSort); 3 reverses that. Values 4
    ''' to 6 sort by partner, object or user, but only when that column is shown. Every choice is
    ''' then followed by Acct, Date and operations.ID, so other values such as 1 use just those
    ''' three.
    ''' </summary>
    Protected Overrides Sub GenerateOrderbyStatement()
        Me.m_oSQL = " ORDER BY "

        'Parameter

        Select Case CInt(Me.pSortBy.Parameter)
            Case 2
                Me.m_oSQL &= "goods.Name, 1,"
            Case 3
                Me.m_oSQL &= "1, goods.Name,"
            Case 4
                If pPartnerCompany.InSELECT() Then
                    Me.m_oSQL &= "partners.Company,"
                End If
            Case 5
                If pObjectName.InSELECT() Then
                    Me.m_oSQL &= "objects.Name,"
                End If
            Case 6
                If pUserName.InSELECT() Then
                    Me.m_oSQL &= "users.Name,"
                End If
        End Select
        Me.m_oSQL &= " [Acct], [Date], operations.ID"
        ' 0 throws away everything built above and sorts by operations.ID alone.
        If CInt(Me.pSortBy.Parameter) = 0 Then
            Me.m_oSQL = " ORDER BY operations.ID "
        End If

    End Sub

#End Region

#Region "   Expand Columns"

    Protected Overrides Sub ExpColumns()
        'Reserved
    End Sub


#End Region

#Region "   Properties"

#End Region

End Class
