Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Telbebex.CommonLibrary

''' <summary>
''' Builds the parts of one report query over operations rows whose OperType is 1 or 42. Report
''' parameters turn each optional output column and each filter on or off. Each Generate override
''' fills one of the inherited fields m_sSQL, m_fSQL, m_wSQL or m_oSQL. None of them reads another's
''' field, so they do not depend on each other's order.
''' </summary>
Public Class OperationsReport_Deliveries_DBL : Inherits Telbebex.Reports.BaseClasses.BaseDBLayer

#Region "Generating the select statement..."
    ''' <summary>
    ''' Appends column fragments to m_sSQL and counts the emitted columns in m_ColumnCounter. Each
    ''' fragment ends with a comma, so only the last trailing comma has to be cut at the end.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        ' The counter grows with +=, so it must be reset here; otherwise a second call would add
        ' to the previous count.
        m_ColumnCounter = 0

        m_sSQL = "SELECT"

        ' With CodeSort on, numeric codes become floats so they sort by value, and every
        ' non-numeric code becomes 0. For example, codes "9", "10" and "A1" give 9, 10 and 0.
        ' CodeSort is always the first column, which is what ordinal 1 in GenerateOrderbyStatement
        ' points at.
        If Config.CodeSort Then
            m_sSQL += " CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort,"
        Else
            m_sSQL += " goods.Code AS CodeSort,"
        End If
        m_ColumnCounter += 1

        ' This fragment ends with a comma and no space; the next fragment has no leading space and
        ' relies on that comma.
        m_sSQL += " " & "operations.Acct AS [Acct], operations.Date AS [Date],"
        m_ColumnCounter += 2

        ' Selected on every run, whatever the parameters are.
        m_sSQL += "operations.OperType AS [OperTypeInvisible], "
        m_ColumnCounter += 1

        ' InSELECT only decides whether a column is shown. Filtering is driven by Empty in
        ' GenerateWhereStatement, so a parameter can filter without being shown, and the reverse.
        If pGoodCode.InSELECT Then
            m_sSQL += " " & "goods.Code AS [Code],"
            m_ColumnCounter += 1
        End If

        ' The ID columns of goods, partners, objects and users are always selected, unlike their
        ' descriptive columns, which depend on InSELECT.
        m_sSQL += " " & "goods.ID AS [ItemID],"
        m_ColumnCounter += 1

        m_sSQL += " " & "goods.Name AS [GoodName],"
        m_ColumnCounter += 1

        ' Each of these options emits three columns at once, hence the += 3.
        If pGoodBarCode.InSELECT Then
            m_sSQL += " " & "goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3],"
            m_ColumnCounter += 3
        End If

        If pGoodCatalog.InSELECT Then
            m_sSQL += " " & "goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3],"
            m_ColumnCounter += 3
        End If

        ' The group code and group name are switched together by one parameter, and they count as
        ' two columns.
        If pGoodGroup.InSELECT Then
            m_sSQL += " " & "goodsgroups.Code AS [ItemGroupCode],"
            m_ColumnCounter += 1

            m_sSQL += " " & "goodsgroups.name AS [GroupName],"
            m_ColumnCounter += 1
        End If

        ' Lot columns are added only under Config.Lot. That matches GenerateFromStatement, which
        ' joins lots only in that case, so lots.* is never referenced without its join.
        If Config.Lot Then
            m_sSQL += " " & "operations.LotID AS [LotID],"
            m_ColumnCounter += 1

            If pOperationLot.InSELECT Then
                m_sSQL += " " & "operations.Lot AS [Lot],"
                m_ColumnCounter += 1
            End If

            If pLotSerial.InSELECT Then
                m_sSQL += " " & "lots.SerialNo AS [SerialNo],"
                m_ColumnCounter += 1
            End If

            ' The lot date columns are keyed on the From parameter's InSELECT. The matching To
            ' parameters only affect GenerateWhereStatement.
            If pLotProductionDateFrom.InSELECT Then
                m_sSQL += " " & "lots.ProductionDate AS [ProductionDate],"
                m_ColumnCounter += 1
            End If

            If pLotEndDateFrom.InSELECT Then
                m_sSQL += " " & "lots.EndDate AS [EndDate],"
                m_ColumnCounter += 1
            End If

            If pLotLocation.InSELECT Then
                m_sSQL += " " & "lots.Location AS [Location],"
                m_ColumnCounter += 1
            End If
        End If

        m_sSQL += " " & "partners.ID AS [PartnerID],"
        m_ColumnCounter += 1

        If pPartnerCompany.InSELECT Then
            m_sSQL += " " & "partners.Company AS [Partner],"
            m_ColumnCounter += 1
        End If

        If pPartnerGroup.InSELECT Then
            m_sSQL += " " & "partnersgroups.Code AS [PartnerGroupCode],"
            m_ColumnCounter += 1

            m_sSQL += " " & "partnersgroups.name AS [PartnerGroupName],"
            m_ColumnCounter += 1
        End If

        m_sSQL += " " & "objects.ID AS [LocationID],"
        m_ColumnCounter += 1

        If pObjectName.InSELECT Then
            m_sSQL += " " & "objects.Name AS [Object],"
            m_ColumnCounter += 1
        End If

        m_sSQL += " " & "users.ID AS [OperatorID],"
        m_ColumnCounter += 1

        If pUserName.InSELECT Then
            m_sSQL += " " & "users.Name AS [UserName],"
            m_ColumnCounter += 1
        End If

        ' Quantity is emitted together with the first unit of measure as two columns.
        If pQuantity.InSELECT Then
            m_sSQL += " " & "operations.Qtty AS [Qtty],"
            m_sSQL += " " & "goods.Measure1 AS Measure1,"
            m_ColumnCounter += 2
        End If

        ' pExtra picks the price block. 0 gives delivery prices and sums only. 1 adds sale prices
        ' and sums. 2 also adds DeliveryProfit, which is the sale sum minus the delivery sum. For
        ' example, Qtty 3, PriceOut 10 and PriceIn 7 give SaleSum 30, DeliverySum 21 and
        ' DeliveryProfit 9. Any other value adds no price columns. None of these branches changes
        ' m_ColumnCounter.
        Select Case CInt(pExtra.Parameter)
            Case 0
                m_sSQL += " operations.PriceIN AS [PriceIN], operations.VatIN AS [VATIn1], (operations.Qtty * operations.PriceIN) AS [deliverysum], (operations.Qtty * operations.VatIN) AS [VATIn],"
            Case 1
                m_sSQL += " operations.PriceOut AS [PriceOut], operations.VatOut AS [VATOut1], (operations.PriceOut * operations.Qtty) AS [SaleSum], (operations.VatOut * operations.Qtty) AS [VATOut], operations.PriceIn AS [PriceIn], (operations.VatIn) AS [VATIn1], (operations.PriceIn * operations.Qtty) AS [DeliverySum], (operations.Qtty * operations.VATIn) AS [VATIn],"
            Case 2
                m_sSQL += " operations.PriceOut AS [PriceOut], operations.VatOut AS [VATOut1], (operations.PriceOut * operations.Qtty) AS [SaleSum], (operations.VatOut * operations.Qtty) AS [VATOut], operations.PriceIn AS [PriceIn], (operations.VatIn) AS [VATIn1], (operations.PriceIn * operations.Qtty) AS [DeliverySum], (operations.Qtty * operations.VATIn) AS [VATIn], (operations.PriceOut * operations.Qtty) - (operations.PriceIn * operations.Qtty) AS [DeliveryProfit],"
        End Select

        ' When VATPrice is off, DeliveryTotal adds per-unit VAT to the price. For example, Qtty 2,
        ' PriceIN 10 and VatIN 2 give 2 * (10 + 2) = 24.
        If Config.VATPrice = False Then
            m_sSQL += " (operations.Qtty * (operations.PriceIN + operations.VatIN)) AS [DeliveryTotal],"
        End If

        ' This runs once whether or not the DeliveryTotal column above was appended.
        m_ColumnCounter += 1

        If pNote.InSELECT Then
            m_sSQL += " operations.Note,"
            m_ColumnCounter += 1
        End If

        ' Config.CultureAbbreviation(False) supplies the name of the operationtype column to show.
        ' This fragment has no trailing comma.
        If pOperationType.InSELECT Then
            m_sSQL += " operationtype." & Config.CultureAbbreviation(False)
            m_ColumnCounter += 1
        End If

        ' Removes the trailing comma left by whichever optional fragment came last, so the column
        ' list ends cleanly. m_sSQL always starts with "SELECT", so it is never empty here.
        If m_sSQL.Substring(m_sSQL.Length - 1).EndsWith(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 1)
        End If
    End Sub
#End Region

#Region "Generating the from statement..."
    ''' <summary>
    ''' Every LEFT JOIN keeps operations rows even when the goods, partner, object, user or type row
    ''' is missing. The group joins use ABS(GroupID), so a negative group ID still matches the group
    ''' with the positive ID.
    ''' </summary>
    Protected Overrides Sub GenerateFromStatement()
        If Config.Lot Then
            ' There are seven opening parentheses, and each of the first seven joins closes one;
            ' the final lots join is left unwrapped. Adding a join means adding both an opening
            ' and a closing parenthesis.
            m_fSQL = " FROM (((((((operations" & _
                                    " LEFT JOIN goods ON operations.GoodID=goods.ID)" & _
                                    " LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID)" & _
                                    " LEFT JOIN partners ON operations.PartnerID=partners.ID)" & _
                                    " LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID)" & _
                                    " LEFT JOIN objects ON operations.ObjectID=objects.ID)" & _
                                    " LEFT JOIN users ON operations.OperatorID=users.ID)" & _
                                    " LEFT JOIN operationtype ON operations.OperType = operationtype.ID)" & _
                                    " LEFT JOIN lots On lots.ID = operations.LotID"
        Else
            ' This is the same chain without the lots join, so there is one parenthesis fewer.
            m_fSQL = " FROM ((((((operations " & _
                                    " LEFT JOIN goods ON operations.GoodID=goods.ID)" & _
                                    " LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID)" & _
                                    " LEFT JOIN partners ON operations.PartnerID=partners.ID)" & _
                                    " LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID)" & _
                                    " LEFT JOIN objects ON operations.ObjectID=objects.ID)" & _
                                    " LEFT JOIN users ON operations.OperatorID=users.ID)" & _
                                    " LEFT JOIN operationtype ON operations.OperType = operationtype.ID"
        End If
    End Sub
#End Region

#Region "Generating the where statement..."
    ''' <summary>
    ''' Each optional condition ends in " AND", and the fixed OperType condition at the end closes
    ''' the chain. This means no dangling AND remains, whichever filters are set. PartnerID &lt;&gt;
    ''' 0 drops rows that have no partner.
    ''' </summary>
    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = " WHERE operations.PartnerID <> 0 AND"

        ' The document-number bounds are inclusive and are inserted unquoted, as numbers, while
        ' the date bounds below are quoted.
        If pDocNoFrom.Empty = False Then m_wSQL += " " & "operations.Acct >= " & pDocNoFrom.ParameterText & " AND"
        If pDocNoTo.Empty = False Then m_wSQL += " " & "operations.Acct <= " & pDocNoTo.ParameterText & " AND"

        If pDateFrom.Empty = False Then m_wSQL += " " & "operations.Date >= '" & pDateFrom.ParameterText & "' AND"
        If pDateTo.Empty = False Then m_wSQL += " " & "operations.Date <= '" & pDateTo.ParameterText & "' AND"

        ' Text filters are prefix matches: the text returned by ParseInputParameter is followed by
        ' %.
        If pGoodCode.Empty = False Then m_wSQL += " " & "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND"
        If pGoodName.Empty = False Then m_wSQL += " " & "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND"

        ' A row matches if any one of its three barcodes matches. Barcode3 may match anywhere in
        ' the value because of its leading %, while the other two match only as a prefix. The
        ' fragment has no leading space and relies on the previous " AND".
        If pGoodBarCode.Empty = False Then
            m_wSQL += "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                         "goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                         "goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If

        If pGoodCatalog.Empty = False Then
            m_wSQL += "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                          "goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                          "goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND"
        End If

        ' The group parameter's text is inserted as a whole condition inside parentheses, so it
        ' has to be a complete boolean expression by itself.
        If pGoodGroup.Empty = False Then m_wSQL += " (" & pGoodGroup.ParameterText & ") AND"

        ' Lot filters are applied only under Config.Lot, the same condition under which lots is
        ' joined.
        If Config.Lot Then
            If pOperationLot.Empty = False Then m_wSQL += " " & "operations.Lot LIKE '" & m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND"
            If pLotSerial.Empty = False Then m_wSQL += " " & "lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND"
            If pLotLocation.Empty = False Then m_wSQL += " " & "lots.Location LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND"

            ' Each bound is added on its own. When both From and To are set, they form an
            ' inclusive range.
            If pLotProductionDateFrom.Empty = False Then m_wSQL += " " & "lots.ProductionDate >= '" & pLotProductionDateFrom.ParameterText & "' AND"
            If pLotProductionDateTo.Empty = False Then m_wSQL += " " & "lots.ProductionDate <= '" & pLotProductionDateTo.ParameterText & "' AND"

            If pLotEndDateFrom.Empty = False Then m_wSQL += " " & "lots.EndDate >= '" & pLotEndDateFrom.ParameterText & "' AND"
            If pLotEndDateTo.Empty = False Then m_wSQL += " " & "lots.EndDate <= '" & pLotEndDateTo.ParameterText & "' AND"
        End If

        If pNote.Empty = False Then m_wSQL += " " & "operations.Note LIKE '" & m_dbApplication.ParseInputParameter(pNote.ParameterText, False) & "%' AND"

        If pPartnerCompany.Empty = False Then m_wSQL += " " & "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND"
        If pPartnerGroup.Empty = False Then m_wSQL += " " & "partnersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) & "%' AND"

        If pObjectName.Empty = False Then m_wSQL += " " & "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND"

        If pUserName.Empty = False Then m_wSQL += " " & "users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND"

        ' Sign supplies the comparison operator. For example, Sign ">" with text "5" gives
        ' "operations.Qtty > 5".
        If pQuantity.Empty = False Then m_wSQL += " " & "operations.Qtty " & pQuantity.Sign & " " & pQuantity.ParameterText & " AND"
        If pGoodPrice.Empty = False Then m_wSQL += " " & "operations.PriceIn " & pGoodPrice.Sign & " " & pGoodPrice.ParameterText & " AND"

        ' This fixed last condition has no trailing AND, which closes every chain of " AND"
        ' fragments above.
        m_wSQL += " " & "(operations.OperType = " & CStr(1) & " OR operations.OperType = " & CStr(42) & ")"
    End Sub
#End Region

#Region "Generating the order by statement = and group by statement =..."
    ''' <summary>
    ''' Options 2 and 3 use ordinal 1, which is the CodeSort column. Options 4 to 6 add a sort key
    ''' only when that column is selected; otherwise only the keys appended below remain. Option 1
    ''' and unlisted values add nothing.
    ''' </summary>
    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "

        Select Case CInt(pSortBy.Parameter)
            Case 2 ' Order by name
                m_oSQL += "goods.Name, 1,"
            Case 3
                m_oSQL += "1, goods.Name,"
            Case 4 ' Order by Company
                If pPartnerCompany.InSELECT Then
                    m_oSQL += "partners.Company,"
                End If
            Case 5 ' Order by Object
                If pObjectName.InSELECT Then
                    m_oSQL += "objects.Name,"
                End If
            Case 6 ' Order by User
                If pUserName.InSELECT Then
                    m_oSQL += "users.Name,"
                End If
        End Select

        ' Acct, Date and the operation ID are appended after any chosen key, so rows within a key
        ' keep document order.
        m_oSQL += " " & "[Acct], [Date], operations.ID"

        ' Option 0 replaces the whole clause, discarding everything built above.
        If CInt(pSortBy.Parameter) = 0 Then m_oSQL = " ORDER BY operations.ID "
    End Sub
#End Region

End Class
''' <summary>
''' Lists documents: one row per operation type, document number, date, object and partner, each
''' with the document's total value summed from its operation rows.
''' </summary>
Public Class OperationsReport_DocumentsList : Inherits Telbebex.Reports.BaseClasses.BaseDBLayer

#Region "Generating the select statement..."
    Protected Overrides Sub GenerateSelectStatement()

        m_ColumnCounter = 0

        ' Fields:
        m_sSQL = "SELECT "
        ' Each OperType listed in the CASE branches adds Qtty times either PriceInFinal or
        ' PriceOutFinal, and any other type adds 0. For example, a type-2 document with rows 2 × 5
        ' and 1 × 3 sums to 13. The column positions are: 1 OperTypeInvisible, 2 Acct, 3 Date, 4
        ' LocationID, 5 Object, 6 PartnerID, 7 Partner, 8 Sum, then the type name.
        m_sSQL += "o.OperType AS [OperTypeInvisible], " & _
                  "o.Acct AS [Acct], " & _
                  "o.Date AS [Date], " & _
                  "obj.ID AS [LocationID], " & _
                  "obj.Name AS [Object], " & _
                  "prt.ID AS [PartnerID], " & _
                  "prt.Company AS [Partner], " & _
                  "SUM(CASE OperType WHEN 1 THEN Qtty * PriceInFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 2 THEN o.Qtty * o.PriceOutFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 3 THEN o.Qtty * o.PriceInFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 4 THEN o.Qtty * o.PriceInFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 6 THEN o.Qtty * o.PriceInFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 8 THEN o.Qtty * o.PriceInFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 11 THEN o.Qtty * o.PriceInFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 12 THEN o.Qtty * o.PriceInFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 13 THEN o.Qtty * o.PriceOutFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 14 THEN o.Qtty * o.PriceOutFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 15 THEN o.Qtty * o.PriceOutFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 16 THEN o.Qtty * o.PriceOutFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 17 THEN o.Qtty * o.PriceOutFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 41 THEN o.Qtty * o.PriceInFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 42 THEN o.Qtty * o.PriceInFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 43 THEN o.Qtty * o.PriceInFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 19 THEN o.Qtty * o.PriceOutFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 25 THEN o.Qtty * o.PriceInFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 26 THEN o.Qtty * o.PriceOutFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 27 THEN o.Qtty * o.PriceOutFinal ELSE 0 END) + " & _
                  "SUM(CASE OperType WHEN 34 THEN o.Qtty * o.PriceOutFinal ELSE 0 END) AS [Sum], " & _
                  "ot." & Config.CultureAbbreviation(False)

    End Sub
#End Region

#Region "Generating the from statement..."
    ''' <summary>
    ''' The derived table fixes the prices used in the Sum column. When VATPrice is off, VAT is
    ''' added, so PriceIn 10 and VatIn 2 give a PriceInFinal of 12. When VATPrice is on, both format
    ''' arguments stay empty and prices are used as stored.
    ''' </summary>
    Protected Overrides Sub GenerateFromStatement()
        Dim vatInValue As String = String.Empty
        Dim vatOutValue As String = String.Empty

        If Config.VATPrice = False Then
            vatInValue = " + VatIn"
            vatOutValue = " + VatOut"
        End If
        ' The comma-separated tables form a cross product. Only the conditions in
        ' GenerateWhereStatement pair the rows up.
        m_fSQL = String.Format(" FROM (SELECT Acct, [Date], PartnerID, ObjectID, OperType, Qtty, PriceIn{0} AS PriceInFinal, PriceOut{1} AS PriceOutFinal FROM operations) o, objects obj, partners prt, operationtype ot",
                               vatInValue, vatOutValue)
    End Sub
#End Region

#Region "Generating the where statement..."
    ''' <summary>
    ''' The four equality conditions act as inner joins, so operations without a matching object,
    ''' partner or type row drop out.
    ''' </summary>
    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = " WHERE"
        m_wSQL += " o.PartnerID <> 0 AND o.ObjectID = obj.ID AND o.PartnerID = prt.ID AND o.OperType = ot.ID"

        Dim op As Integer
        ' For a numeric parameter, 0 keeps every type below 1000, five listed types also pull in
        ' their paired type, and any other number matches exactly. Non-numeric text is placed
        ' directly into IN(...), so "1,2" becomes IN(1,2).
        If Integer.TryParse(pOperationType.Parameter.ToString(), op) Then
            Select Case op
                Case 0 ' All Operations
                    m_wSQL += " AND o.Opertype < 1000 "
                Case OperationType.op_InventoryInitial
                    m_wSQL += " AND (o.OperType = " & CStr(OperationType.op_InventoryInitial) & " OR o.OperType = " & CStr(OperationType.op_InventoryAdd) & ")"
                Case OperationType.op_InventoryAbsence
                    m_wSQL += " AND (o.OperType = " & CStr(OperationType.op_InventoryAbsence) & " OR o.OperType = " & CStr(OperationType.op_InventorySubstract) & ")"
                Case OperationType.op_Repair
                    m_wSQL += " AND (o.OperType = " & CStr(OperationType.op_Repair) & " OR o.OperType = " & CStr(OperationType.op_RepairWarranty) & ")"
                Case OperationType.op_SurplusOfGoods
                    m_wSQL += " AND (o.OperType = " & CStr(OperationType.op_SurplusOfGoods) & " OR o.OperType = " & CStr(OperationType.op_SurplusOfGoodsWarranty) & ")"
                Case OperationType.op_LackOfGoods
                    m_wSQL += " AND (o.OperType = " & CStr(OperationType.op_LackOfGoods) & " OR o.OperType = " & CStr(OperationType.op_LackOfGoodsWarranty) & ")"
                Case Else
                    m_wSQL += " AND o.OperType = " & op & " "
            End Select
        Else
            m_wSQL += " AND o.Opertype IN(" & pOperationType.Parameter.ToString() & ") "
        End If

        ' The base condition is already complete, so each optional filter here starts with " AND"
        ' instead of ending with one.
        If pDocNoFrom.Empty = False Then m_wSQL += " AND o.Acct >= " & pDocNoFrom.ParameterText
        If pDocNoTo.Empty = False Then m_wSQL += " AND o.Acct <= " & pDocNoTo.ParameterText

        If pDateFrom.Empty = False Then m_wSQL += " AND o.Date >= '" & pDateFrom.ParameterText & "'"
        If pDateTo.Empty = False Then m_wSQL += " AND o.Date <= '" & pDateTo.ParameterText & "'"

        If pObjectName.Empty = False Then m_wSQL += " AND obj.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%'"
        If pPartnerCompany.Empty = False Then m_wSQL += " AND prt.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%'"
    End Sub
#End Region

#Region "Generating the group by statement..."
    ''' <summary>
    ''' Lists every non-aggregated select column, including the localized type name, so it must
    ''' change together with GenerateSelectStatement.
    ''' </summary>
    Protected Overrides Sub GenerateGroupByStatement()
        m_gSQL = " GROUP BY o.OperType, o.Acct, o.Date, obj.ID, obj.Name, prt.ID, prt.Company, ot." & Config.CultureAbbreviation(False)
    End Sub
#End Region

#Region "Generating the order by statement..."
    ''' <summary>
    ''' The ordinals refer to select-list positions. For example, option 1 sorts by Date, then
    ''' PartnerID, then OperTypeInvisible, and option 4 sorts by Partner, then Acct, then PartnerID.
    ''' </summary>
    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "

        Select Case CInt(pSortBy.Parameter)
            Case 0
                m_oSQL += "2, 1"
            Case 1
                m_oSQL += "3, 6, 1"
            Case 2
                m_oSQL += "4, 6, 1"
            Case 3
                m_oSQL += "5, 6, 1"
            Case 4
                m_oSQL += "7, 2, 6"
        End Select
    End Sub
#End Region

End Class
