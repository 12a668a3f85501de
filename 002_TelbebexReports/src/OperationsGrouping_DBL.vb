Imports System.Data.Odbc
Imports Telbebex.Common
Imports Telbebex.Common.Language
Imports Telbebex.DBUtils
Imports Telbebex.Setup

''' <summary>
''' Builds a grouped SQL summary of the operations table for a report, one clause per overridden
''' method, each stored in its own string field (m_sSQL, m_fSQL, m_wSQL, m_gSQL, m_hSQL, m_oSQL).
''' The report parameters decide which descriptive columns appear: a parameter whose InSELECT is set
''' adds columns to SELECT and the same columns to GROUP BY. Non-empty parameters add filters to
''' WHERE or HAVING. The operation type parameter chooses both the OperType filter and whether
''' amounts use the In or the Out price and VAT fields. SELECT must be generated before ORDER BY,
''' because numeric sort positions are computed from m_ColumnCounter, which SELECT advances once per
''' column it emits.
''' </summary>
Public Class OperationsGrouping_DBL
  Inherits Telbebex.Reports.BaseClasses.BaseDBLayer

  Public Sub New()
  End Sub


  ''' <summary>
  '''     Generates the SQL SELECT statement part
  ''' </summary>
  Protected Overrides Sub GenerateSelectStatement()
    ' RestrictionField and VATRestrictionField hold the operations column names for price and VAT,
    ' chosen from the operation type below; _unionType marks the purchase-side types and switches
    ' the result aliases.
    Dim RestrictionField As String = ""
    Dim VATRestrictionField As String = ""
    Dim _unionType As Boolean = False

    m_sSQL = "SELECT "

    ' The goods block emits four columns (ItemID, Name, CodeSort, Code), which is why the counter
    ' grows by 1 and then by 3 rather than once per line.
    If (Me.pGoodName.InSELECT) Then
      m_sSQL &= "goods.ID as [ItemID], goods.Name, "
      ' With Config.CodeSort on, numeric codes sort as floats and every non-numeric code gets 0,
      ' so "10" sorts after "9". Otherwise the code string itself is the sort key, putting "10"
      ' before "9".
      If (Config.CodeSort) Then ' numeric sorting
        m_sSQL &= "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
      Else ' literal sorting
        m_sSQL &= "goods.Code AS CodeSort, "
      End If
      m_ColumnCounter += 1
      m_sSQL &= " goods.Code, "
      m_ColumnCounter += 3
    End If


    If (Me.pGoodGroup.InSELECT) Then
      m_sSQL &= " goodsgroups.Code AS [ItemGroupCode],"
      m_ColumnCounter += 1
      m_sSQL &= "goodsgroups.Name AS GroupGoodName, "
      m_ColumnCounter += 1
    End If

    If (Me.pPartnerCompany.InSELECT) Then
      m_sSQL &= "partners.ID AS PartnerID, "
      m_ColumnCounter += 1
      m_sSQL &= "partners.Company AS Partner, "
      m_ColumnCounter += 1
    End If

    If (Me.pPartnerGroup.InSELECT) Then
      m_sSQL &= " partnersgroups.Code AS [PartnerGroupCode],"
      m_ColumnCounter += 1
      m_sSQL &= "partnersgroups.Name AS GroupPartnerName, "
      m_ColumnCounter += 1
    End If

    If (Me.pObjectName.InSELECT) Then
      ' Both the location name and its ID are emitted, so the counter advances by 2.
      m_sSQL &= "objects.Name AS ObjectName, operations.ObjectID AS LocationID, "
      m_ColumnCounter += 2
    End If

    If (Me.pObjectGroup.InSELECT) Then
      m_sSQL &= " objectsgroups.Code AS [LocationGroupCode],"
      m_ColumnCounter += 1
      m_sSQL &= "objectsgroups.Name AS GroupObjectName, "
      m_ColumnCounter += 1
    End If

    If (Me.pUserName.InSELECT) Then
      m_sSQL &= "users.Name AS UserName, "
      m_ColumnCounter += 1
    End If

    If (Me.pUserGroup.InSELECT) Then
      m_sSQL &= "usersgroups.Name AS GroupUserName, "
      m_ColumnCounter += 1
    End If

    ' Measure1 comes after the group and user columns, so it sits just before the aggregate
    ' columns; GROUP BY lists it in the same place.
    If (Me.pGoodName.InSELECT) Then
      m_sSQL &= "goods.Measure1 AS Measure1, "
      m_ColumnCounter += 1
    End If

    ' Qtty is always emitted, so the SELECT list is never empty and the trailing-comma trim at the
    ' end always has a ", " to remove.
    m_sSQL &= " SUM(operations.Qtty) AS Qtty, "
    m_ColumnCounter += 1

    ' pOperationType.ParameterText must convert to an integer, or CType raises an exception. Codes
    ' 0, 3, 4, 5, 11, 12 and 13 price with PriceIn/VatIn; codes 1, 6–10 and 14–17 price with
    ' PriceOut/VatOut.
    Select Case CType(pOperationType.ParameterText, Integer)
      Case 0, 3, 4, 5, 11, 12, 13 : ' Incoming
        RestrictionField = "PriceIn"
        VATRestrictionField = "VatIn"
        _unionType = True
      Case 1, 6, 7, 8, 9, 10, 14, 15, 16, 17 : ' Outgoing
        RestrictionField = "PriceOut"
        VATRestrictionField = "VatOut"
      Case 2 ' Inventory
        ' Revisions (code 2) take their price side from the configured revision payment type, so
        ' the same report values a stock count at purchase price or at selling price.
        Select Case Config.RevisionPaymentType
          Case Setup.Configuration.TRevisionPaymentType.PurchasePrice
            RestrictionField = "PriceIn"
            VATRestrictionField = "VatIn"
            _unionType = True
          Case Setup.Configuration.TRevisionPaymentType.SellingPrice
            RestrictionField = "PriceOut"
            VATRestrictionField = "VatOut"
        End Select
    End Select

    ' Purchase-side results are named deliverysum and vatin1, sales-side results Sum and VAT1, so
    ' readers of the result see different column names for each side.
    If (_unionType) Then
      ' For code 0 this emits SUM((operations.Qtty * operations.PriceIn)) AS [deliverysum] and
      ' SUM((operations.Qtty * operations.VatIn)) AS [vatin1].
      m_sSQL &= " SUM((operations.Qtty * operations." & RestrictionField & ")) AS [deliverysum], " & " SUM((operations.Qtty * operations." & VATRestrictionField & ")) AS [vatin1], "
    Else
      m_sSQL &= " SUM((operations.Qtty * operations." & RestrictionField & ")) AS [Sum], " & " SUM((operations.Qtty * operations." & VATRestrictionField & ")) AS [VAT1], "
    End If
    m_ColumnCounter += 2
    ' When Config.VATPrice is off, a third amount column adds price and VAT per unit before
    ' multiplying by quantity. When it is on, only two amount columns exist, and the ORDER BY
    ' offsets depend on that difference.
    If Not Config.VATPrice Then
      If (_unionType) Then
        m_sSQL &= " SUM((operations.Qtty * (operations." & RestrictionField & " + operations." & VATRestrictionField & "))) AS [deliverytotal], "
      Else
        m_sSQL &= " SUM((operations.Qtty * (operations." & RestrictionField & " + operations." & VATRestrictionField & "))) AS [Total], "
      End If
      m_ColumnCounter += 1
    End If

    ' remove last comma
    m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2) & " "
  End Sub

  ''' <summary>
  '''     Generates the SQL FROM statement part
  ''' </summary>
  Protected Overrides Sub GenerateFromStatement()
    ' Every join is a LEFT JOIN, so operations whose goods, partner, location or user rows are
    ' missing are still summed, with NULL names. Group tables are matched on ABS(GroupID), so a
    ' negative GroupID finds the same group as its positive value. Each join is wrapped in
    ' parentheses around the previous one.
    m_fSQL = " FROM ((((((((operations " & _
        " LEFT JOIN operationtype ON operations.Opertype=operationtype.ID) " & _
        " LEFT JOIN goods ON operations.GoodID=goods.ID) " & _
        " LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID) " & _
        " LEFT JOIN partners ON operations.PartnerID=partners.ID) " & _
        " LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID) " & _
        " LEFT JOIN objects ON operations.ObjectID=objects.ID) " & _
        " LEFT JOIN objectsgroups ON ABS(objects.GroupID) = objectsgroups.ID) " & _
        " LEFT JOIN users ON operations.OperatorID=users.ID) " & _
        " LEFT JOIN usersgroups ON ABS(users.GroupID) = usersgroups.ID "
  End Sub

  ''' <summary>
  '''     Generates the SQL WHERE statement part
  ''' </summary>
  Protected Overrides Sub GenerateWhereStatement()
    m_wSQL = "WHERE "
    ' PartnerID <> 0 is always added, which excludes operations without a partner. It also means
    ' each later filter can simply end with " AND ".
    m_wSQL &= "operations.PartnerID <> 0 AND "

    ' Document numbers and dates are inserted as the parameter text: numbers unquoted and dates in
    ' single quotes, so their text must already be in a form the database accepts.
    If Not (Me.pDocNoFrom.Empty) Then
      m_wSQL &= "operations.Acct >= " & Me.pDocNoFrom.ParameterText & " AND "
    End If

    If Not (Me.pDocNoTo.Empty) Then
      m_wSQL &= "operations.Acct <= " & Me.pDocNoTo.ParameterText & " AND "
    End If

    If Not (Me.pDateFrom.Empty) Then
      m_wSQL &= "operations.Date >= '" & Me.pDateFrom.ParameterText & "' AND "
    End If

    If Not (Me.pDateTo.Empty) Then
      m_wSQL &= "operations.Date <= '" & Me.pDateTo.ParameterText & "' AND "
    End If

    ' Name filters are prefix matches: the text goes through ParseInputParameter and gets a
    ' trailing %, so "Mil" matches both "Milk" and "Millet".
    If Not (Me.pGoodName.Empty) Then
      m_wSQL &= "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(Me.pGoodName.ParameterText, False) & "%' AND "
    End If

    If Not (Me.pPartnerCompany.Empty) Then
      m_wSQL &= "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(Me.pPartnerCompany.ParameterText, False) & "%' AND "
    End If

    If Not (Me.pObjectName.Empty) Then
      m_wSQL &= "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(Me.pObjectName.ParameterText, False) & "%' AND "
    End If

    If Not (Me.pUserName.Empty) Then
      m_wSQL &= "users.Name LIKE '" & m_dbApplication.ParseInputParameter(Me.pUserName.ParameterText, False) & "%' AND "
    End If

    ' The goods-group parameter text is inserted as a complete condition inside parentheses,
    ' unlike the other group filters, which prefix-match on the group Code.
    If Not (Me.pGoodGroup.EmptyGroup) Then
      m_wSQL &= "(" & Me.pGoodGroup.ParameterText & ") AND "
    End If

    If Not (Me.pPartnerGroup.EmptyGroup) Then
      m_wSQL &= "partnersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(Me.pPartnerGroup.ParameterText, False) & "%' AND "
    End If

    If Not (Me.pObjectGroup.EmptyGroup) Then
      m_wSQL &= "objectsgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(Me.pObjectGroup.ParameterText, False) & "%' AND "
    End If

    If Not (Me.pUserGroup.EmptyGroup) Then
      m_wSQL &= "usersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(Me.pUserGroup.ParameterText, False) & "%' AND "
    End If

    ' Codes 0 and 1 each select two document types: purchase plus production income, or sale plus
    ' production outcome. Every other listed code selects a single OperType, and codes outside
    ' 0–17 add no type filter.
    Select Case CType(Me.pOperationType.ParameterText, Integer)
      Case 0 ' %(ALL INCOMINGS)
        m_wSQL &= "operations.OperType IN (" & CType(ePrimaryDocumentType.Purchase, Integer).ToString & "," & CType(ePrimaryDocumentType.ProductionIncome, Integer).ToString & ") AND "
      Case 1 ' %(ALL OUTGOINGS)
        m_wSQL &= "operations.OperType IN (" & CType(ePrimaryDocumentType.Sale, Integer).ToString & "," & CType(ePrimaryDocumentType.ProductionOutcome, Integer).ToString & ") AND "
      Case 2 ' Revision
        m_wSQL &= "operations.OperType=" & CType(ePrimaryDocumentType.Revision, Integer).ToString & " AND "
      Case 3 ' Waste
        m_wSQL &= "operations.OperType=" & CType(TOperType.Waste, Integer).ToString & " AND "
      Case 4 ' Write-off
        m_wSQL &= "operations.OperType=" & CType(TOperType.WriteOut, Integer).ToString & " AND "
      Case 5 ' Requests
        m_wSQL &= "operations.OperType=" & CType(TOperType.Request, Integer).ToString & " AND "
      Case 6 ' Offers
        m_wSQL &= "operations.OperType=" & CType(TOperType.Offer, Integer).ToString & " AND "
      Case 7 ' Proformas
        m_wSQL &= "operations.OperType=" & CType(TOperType.ProformaInvoice, Integer).ToString & " AND "
      Case 8 ' Consignments given
        m_wSQL &= "operations.OperType=" & CType(TOperType.Consignation, Integer).ToString & " AND "
      Case 9 ' Consignment accounting
        m_wSQL &= "operations.OperType=" & CType(TOperType.ConsignationAccounting, Integer).ToString & " AND "
      Case 10 ' Consignment returns
        m_wSQL &= "operations.OperType=" & CType(TOperType.ReturnConsignation, Integer).ToString & " AND "
      Case 11 ' Consignments from suppliers
        m_wSQL &= "operations.OperType=" & CType(TOperType.ConsignationBySupplier, Integer).ToString & " AND "
      Case 12 ' Supplier consignment accounting
        m_wSQL &= "operations.OperType=" & CType(TOperType.ReceiveConsignationBySupplier, Integer).ToString & " AND "
      Case 13 ' Supplier consignment returns
        m_wSQL &= "operations.OperType=" & CType(TOperType.ReceiveConsignationReturnBySupplier, Integer).ToString & " AND "
      Case 14 ' Orders
        m_wSQL &= "operations.OperType=" & CType(TOperType.Order, Integer).ToString & " AND "
      Case 15 ' Claims
        m_wSQL &= "operations.OperType=" & CType(TOperType.Refund, Integer).ToString & " AND "
      Case 16 ' Debit notes
        m_wSQL &= "operations.OperType=" & CType(TOperType.DebitNote, Integer).ToString & " AND "
      Case 17 ' Credit notes
        m_wSQL &= "operations.OperType=" & CType(TOperType.CreditNote, Integer).ToString & " AND "
    End Select

    ' Trimming the last four characters removes the final "AND " and leaves one trailing space,
    ' which separates this clause from the next.
    If (m_wSQL = "WHERE ") Then
      ' No item selected for filtering
      m_wSQL = String.Empty
    Else
      ' remove last "AND " from selection!
      m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
    End If

  End Sub

  ''' <summary>
  '''     Generates the SQL GROUP BY statement part
  ''' </summary>
  Protected Overrides Sub GenerateGroupByStatement()
    ' GROUP BY mirrors the SELECT blocks, because every non-aggregate column in SELECT must appear
    ' here. It also groups on the operations keys goodID, PartnerID, ObjectID and OperatorID,
    ' which the select list does not show.
    m_gSQL = "GROUP BY "
    If Me.pGoodName.InSELECT Then
      m_gSQL &= " goods.ID, goods.Name, goods.Code, operations.goodID, "
    End If

    If Me.pGoodGroup.InSELECT Then
      m_gSQL &= "goodsgroups.Code, goodsgroups.Name, "
    End If

    If Me.pPartnerCompany.InSELECT Then
      m_gSQL &= "partners.ID, partners.Company, operations.PartnerID, "
    End If

    If Me.pPartnerGroup.InSELECT Then
      m_gSQL &= "partnersgroups.Code, partnersgroups.Name, "
    End If

    If Me.pObjectName.InSELECT Then
      m_gSQL &= "objects.Name, operations.ObjectID, "
    End If

    If Me.pObjectGroup.InSELECT Then
      m_gSQL &= "objectsgroups.Code, objectsgroups.Name, "
    End If

    If Me.pUserName.InSELECT Then
      m_gSQL &= "users.Name, operations.OperatorID, "
    End If

    If Me.pUserGroup.InSELECT Then
      m_gSQL &= "usersgroups.Name, "
    End If

    If Me.pGoodName.InSELECT Then
      m_gSQL &= "goods.Measure1, "
    End If

    ' With no descriptive column selected, the clause becomes a single space and the query returns
    ' one totals row over all matching operations.
    If m_gSQL = "GROUP BY " Then
      m_gSQL = " "
    Else
      m_gSQL = m_gSQL.Substring(0, m_gSQL.Length - 2) & " "
    End If
  End Sub

  ''' <summary>
  '''     Generates the SQL HAVING statement part - if there are any restrictions
  ''' </summary>
  Protected Overrides Sub GenerateHavingStatement()
    ' HAVING needs only the price field, chosen by the same operation-type mapping as in
    ' GenerateSelectStatement; the two Select Case blocks have to be kept in step.
    Dim RestrictionField As String = ""
    m_hSQL = " HAVING "
    Select Case CType(Me.pOperationType.ParameterText, Integer)
      Case 0, 3, 4, 5, 11, 12, 13 : ' Incoming
        RestrictionField = "PriceIn"
      Case 1, 6, 7, 8, 9, 10, 14, 15, 16, 17 : ' Outgoing
        RestrictionField = "PriceOut"
      Case 2 ' Inventory
        Select Case Config.RevisionPaymentType
          Case Setup.Configuration.TRevisionPaymentType.PurchasePrice
            RestrictionField = "PriceIn"
          Case Setup.Configuration.TRevisionPaymentType.SellingPrice
            RestrictionField = "PriceOut"
        End Select
    End Select

    ' Quantity
    If Not (Me.pQuantity.Empty) Then
      ' Sign and text are concatenated directly: a Sign of ">=" and text "10" yield
      ' SUM(operations.Qtty) >=10.
      m_hSQL &= "  SUM(operations.Qtty) " & Me.pQuantity.Sign & Me.pQuantity.ParameterText & " AND "
    End If

    ' Total
    If (Not Me.pExtraRestrict.Empty) Then
      ' The amount restriction compares the price-only sum without VAT, which matches the
      ' deliverysum or Sum column rather than the total.
      m_hSQL &= "  SUM((operations.Qtty * operations." & RestrictionField & "))" & Me.pExtraRestrict.Sign & " " & Me.pExtraRestrict.ParameterText & " AND "
    End If


    ' As in WHERE, an unused clause collapses to a single space, and a used one loses its final
    ' "AND ".
    If (m_hSQL = " HAVING ") Then
      ' No item selected for filtering
      m_hSQL = " "
    Else
      ' remove last "AND " from selection!
      m_hSQL = m_hSQL.Substring(0, m_hSQL.Length - 4)
    End If
  End Sub

  ''' <summary>
  '''     Generates the SQL ORDER BY statement part
  ''' </summary>
  Protected Overrides Sub GenerateOrderbyStatement()
    m_oSQL = " ORDER BY "
    ' Codes 0–3 sort by a name only when that name's column is selected; otherwise only the
    ' tie-breaker below orders the rows.
    Select Case CType(Me.pSortBy.ParameterText, Integer)
      Case 0 ' Goods
        If Me.pGoodName.InSELECT Then
          m_oSQL &= " goods.name, "
        End If
      Case 1 ' Partner
        If Me.pPartnerCompany.InSELECT Then
          m_oSQL &= " partners.Company, "
        End If
      Case 2 ' Location
        If Me.pObjectName.InSELECT Then
          m_oSQL &= " objects.name, "
        End If
      Case 3 ' User
        If Me.pUserName.InSELECT Then
          m_oSQL &= " users.name, "
        End If
      ' Codes 4 and 5 sort by column position counted back from m_ColumnCounter. With only goods
      ' selected and VATPrice off, SELECT has 9 columns, so a counter starting from zero ends at
      ' 9: 9 - 3 = 6 is Qtty and 9 - 2 = 7 is Sum. With VATPrice on there is no Total column, so 8
      ' - 2 and 8 - 1 name the same two columns.
      Case 4 ' Pcs
        If Config.VATPrice = True Then
          m_oSQL &= " " & (m_ColumnCounter - 2).ToString & ", "
        Else
          m_oSQL &= " " & (m_ColumnCounter - 3).ToString & ", "
        End If
      Case 5 ' Amount
        If Config.VATPrice = True Then
          m_oSQL &= " " & (m_ColumnCounter - 1).ToString & ", "
        Else
          m_oSQL &= " " & (m_ColumnCounter - 2).ToString & ", "
        End If
    End Select

    ' MIN(operations.ID) is always appended, ordering ties by the earliest operation in each group
    ' and giving the trim below a real ", " to remove.
    m_oSQL &= " MIN(operations.ID), "

    If (m_oSQL = " ORDER BY ") Then
      ' No item selected for sorting
      m_oSQL = " "
    Else
      ' remove last comma from selection
      m_oSQL = m_oSQL.Substring(0, m_oSQL.Length - 2)
    End If
  End Sub


End Class
