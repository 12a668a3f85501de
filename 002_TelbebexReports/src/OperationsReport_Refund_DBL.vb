Imports System.Globalization

Public Class OperationsReport_Refund_DBL
	Inherits BaseClasses.BaseDBLayer

	''' <summary>
	''' Parses the text as a decimal in invariant culture and writes it back the same way, so only a
	''' number with a period as decimal separator reaches the SQL. Text that is not a number makes
	''' Decimal.Parse throw instead of producing a clause. NumberStyles.Float accepts an exponent,
	''' so "1e2" becomes "100", but it rejects thousands separators such as "1,000".
	''' </summary>
	Private Shared Function NumericLiteral(ByVal text As String) As String
		Return Decimal.Parse(text, NumberStyles.Float, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
	End Function

	Protected Overrides Sub GenerateSelectStatement()
		' The counter is reset along with the string, so calling this method again starts a fresh
		' column list instead of adding to the previous one.
		m_ColumnCounter = 0
		m_sSQL = "SELECT"

		' CodeSort is always the first column, and the ORDER BY ordinal "1" refers to it. With
		' Config.CodeSort, numeric codes are cast to float, so "9" sorts before "10", and any
		' non-numeric code becomes 0 and sorts first. Without it, the raw text sorts "10" before
		' "9".
		If Config.CodeSort Then
			m_sSQL &= " CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort,"
		Else
			m_sSQL &= " goods.Code AS CodeSort,"
		End If
		m_ColumnCounter += 1

		' Acct and Date are always selected because GenerateOrderbyStatement refers to them by
		' their aliases [Acct] and [Date].
		m_sSQL &= " operations.Acct AS [Acct], operations.Date AS [Date],"
		m_ColumnCounter += 2

		m_sSQL &= "operations.OperType AS [OperTypeInvisible], "
		m_ColumnCounter += 1

		If pGoodCode.InSELECT Then
			m_sSQL &= " goods.Code AS [Code],"
			m_ColumnCounter += 1
		End If
		' The ID columns (ItemID, PartnerID, LocationID, OperatorID) are added whatever the
		' visibility flags say. Only the descriptive columns next to them depend on InSELECT.
		m_sSQL &= " goods.ID AS [ItemID],"
		m_ColumnCounter += 1

		m_sSQL &= " goods.Name AS [GoodName],"
		m_ColumnCounter += 1

		If pGoodBarCode.InSELECT Then
			m_sSQL &= " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3],"
			m_ColumnCounter += 3
		End If

		If pGoodCatalog.InSELECT Then
			m_sSQL &= " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3],"
			m_ColumnCounter += 3
		End If

		If pGoodGroup.InSELECT Then
			m_sSQL &= " goodsgroups.Code AS [ItemGroupCode],"
			m_ColumnCounter += 1
			m_sSQL &= " goodsgroups.name AS [GroupName],"
			m_ColumnCounter += 1
		End If

		' Lot columns are added only under Config.Lot because the lots table is joined in
		' GenerateFromStatement only in that case. Without the join, a reference to lots would
		' fail.
		If Config.Lot Then
			If pOperationLot.InSELECT Then
				m_sSQL &= " operations.Lot AS [Lot],"
				m_ColumnCounter += 1
			End If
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
		m_sSQL &= " partners.ID AS [PartnerID],"
		m_ColumnCounter += 1
		If pPartnerCompany.InSELECT Then
			m_sSQL &= " partners.Company AS [Partner],"
			m_ColumnCounter += 1
		End If
		If pPartnerGroup.InSELECT Then
			m_sSQL &= " partnersgroups.Code AS [PartnerGroupCode],"
			m_ColumnCounter += 1
			m_sSQL &= " partnersgroups.name AS [PartnerGroupName],"
			m_ColumnCounter += 1
		End If

		m_sSQL &= " objects.ID AS [LocationID],"
		m_ColumnCounter += 1
		If pObjectName.InSELECT Then
			m_sSQL &= " objects.Name AS [Object],"
			m_ColumnCounter += 1
		End If

		m_sSQL &= " users.ID AS [OperatorID],"
		m_ColumnCounter += 1
		If pUserName.InSELECT Then
			m_sSQL &= " users.Name AS [UserName],"
			m_ColumnCounter += 1
		End If

		If pQuantity.InSELECT Then
			m_sSQL &= " operations.Qtty AS [Qtty],"
			m_sSQL &= " goods.Measure1 AS Measure1,"
			m_ColumnCounter += 2
		End If

		' pExtra picks the price block. A value other than 0, 1 or 2 adds no price columns. Mode 2
		' adds Profit as Qtty*PriceOut minus Qtty*PriceIn, so 3 units at 10 out and 7 in give 30 −
		' 21 = 9.
		Select Case CType(pExtra.Parameter, Integer)
			Case 0 ' Price and sum
				m_sSQL &= " operations.PriceOut AS [Price],  operations.VatOut AS [VAT],  (operations.Qtty * operations.PriceOut) AS [Sum], (operations.Qtty * operations.VatOut) AS [VAT1],"
			Case 1 ' Prices In and Out
				m_sSQL &= " operations.PriceOut AS [PriceOut], operations.VatOut AS [VATOut1], (operations.PriceOut * operations.Qtty) AS [SaleSum], (operations.VatOut * operations.Qtty) AS [VATOut], operations.PriceIn AS [PriceIn], (operations.VatIn) AS [VATIn1], (operations.PriceIn * operations.Qtty) AS [DeliverySum], (operations.Qtty * operations.VATIn) AS [VATIn],"
			Case 2 ' Prices and Profit
				m_sSQL &= " operations.PriceOut AS [PriceOut], operations.VatOut AS [VATOut1], (operations.PriceOut * operations.Qtty) AS [SaleSum], (operations.VatOut * operations.Qtty) AS [VATOut], operations.PriceIn AS [PriceIn], (operations.VatIn) AS [VATIn1],  (operations.PriceIn * operations.Qtty) AS [DeliverySum], (operations.Qtty * operations.VATIn) AS [VATIn], (operations.PriceOut * operations.Qtty) - (operations.PriceIn * operations.Qtty) AS [Profit],"
		End Select

		If Not Config.VATPrice Then
			' Total is added only when prices exclude VAT. It adds VAT per unit before
			' multiplying, so 2 units at 10 with VAT 2 give 2 × (10 + 2) = 24.
			m_sSQL &= " (operations.Qtty * (operations.PriceOut + operations.VatOut)) AS [Total],"
		End If
		m_ColumnCounter += 1

		If pNote.InSELECT Then
			m_sSQL &= " operations.Note,"
			m_ColumnCounter += 1
		End If
		If pOperationType.InSELECT Then
			' The operation type column is named by Config.CultureAbbreviation(False). It is
			' appended without a trailing comma because it is the last possible column.
			m_sSQL &= " operationtype." & Config.CultureAbbreviation(False)
			m_ColumnCounter += 1
		End If

		' Remove trailing comma
		If m_sSQL.Substring(m_sSQL.Length - 1).EndsWith(",") Then
			' Only the final character is checked. When the operation type column ends the list,
			' there is no comma and the string is left as it is.
			m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 1)
		End If
	End Sub

	''' <summary>
	''' Every join is a LEFT JOIN, so an operation with no matching good, partner, object or user
	''' still appears, with NULL in those columns. Each join is wrapped in its own parentheses.
	''' Group joins use ABS(GroupID), so a negative group ID matches the same group row as its
	''' positive value.
	''' </summary>
	Protected Overrides Sub GenerateFromStatement()
		If Config.Lot Then
			m_fSQL = " FROM (((((((operations LEFT JOIN goods ON operations.GoodID=goods.ID) " &
				"LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID) " &
				"LEFT JOIN partners ON operations.PartnerID=partners.ID) " &
				"LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID) " &
				"LEFT JOIN objects ON operations.ObjectID=objects.ID) " &
				"LEFT JOIN users ON operations.OperatorID=users.ID) " &
				"LEFT JOIN operationtype ON operations.OperType = operationtype.ID) " &
				"LEFT JOIN lots On lots.ID = operations.LotID"
		Else
			m_fSQL = " FROM ((((((operations " &
				" LEFT JOIN goods ON operations.GoodID=goods.ID) " &
				"LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID) " &
				"LEFT JOIN partners ON operations.PartnerID=partners.ID) " &
				"LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID) " &
				"LEFT JOIN objects ON operations.ObjectID=objects.ID) " &
				"LEFT JOIN users ON operations.OperatorID=users.ID) " &
				"LEFT JOIN operationtype ON operations.OperType = operationtype.ID"
		End If
	End Sub

	Protected Overrides Sub GenerateWhereStatement()
		' Each filter appends "condition AND". The fixed refund condition at the end closes the
		' chain, so no trailing AND has to be removed.
		m_wSQL = " WHERE"

		' Operations whose PartnerID is 0 are always excluded.
		m_wSQL &= " operations.PartnerID <> 0 AND"

		If Not pDocNoFrom.Empty Then
			' Document number bounds go through NumericLiteral, so a non-numeric bound throws
			' instead of being placed in the query.
			m_wSQL &= " operations.Acct >= " & NumericLiteral(pDocNoFrom.ParameterText) & " AND"
		End If
		If Not pDocNoTo.Empty Then
			m_wSQL &= " operations.Acct <= " & NumericLiteral(pDocNoTo.ParameterText) & " AND"
		End If
		If Not pDateFrom.Empty Then
			m_wSQL &= " operations.Date >= '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND"
		End If
		If Not pDateTo.Empty Then
			m_wSQL &= " operations.Date <= '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND"
		End If
		If Not pGoodCode.Empty Then
			' The text filters put a % only after the parameter, which makes them prefix matches:
			' "AB" matches the code "ABC" but not "XAB".
			m_wSQL &= " goods.Code LIKE '" & (m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND")
		End If
		If Not pGoodName.Empty Then
			m_wSQL &= " goods.Name LIKE '" & (m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND")
		End If
		If Not pGoodBarCode.Empty Then
			' The three barcode tests are joined with OR inside parentheses. This way the AND that
			' follows applies to the whole group and not only to the last field.
			m_wSQL &= "(goods.Barcode1 LIKE '" & (m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode2 LIKE '" & (m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode3 LIKE '%" & (m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND ")))
		End If
		If Not pGoodCatalog.Empty Then
			m_wSQL &= "(goods.Catalog1 LIKE '" & (m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog2 LIKE '" & (m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog3 LIKE '" & (m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND")))
		End If
		If Not pGoodGroup.Empty Then
			' The group parameter text is used as a complete SQL condition. The parentheses keep
			' any OR inside it from spreading into the other AND terms.
			m_wSQL &= " (" & pGoodGroup.ParameterText & ") AND"
		End If
		' Lot filters are added only under Config.Lot, for the same reason as the lot columns: the
		' lots join exists only then.
		If Config.Lot Then
			If Not pOperationLot.Empty Then
				m_wSQL &= " operations.Lot LIKE '" & (m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND")
			End If
			If Not pLotSerial.Empty Then
				m_wSQL &= " lots.SerialNo LIKE '" & (m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND")
			End If
			If Not pLotLocation.Empty Then
				m_wSQL &= " lots.Location LIKE '" & (m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND")
			End If
			If Not pLotProductionDateFrom.Empty Then
				m_wSQL &= " lots.ProductionDate >= '" & m_dbApplication.ParseInputParameter(pLotProductionDateFrom.ParameterText, False) & "' AND"
			End If
			If Not pLotProductionDateTo.Empty Then
				m_wSQL &= " lots.ProductionDate <= '" & m_dbApplication.ParseInputParameter(pLotProductionDateTo.ParameterText, False) & "' AND"
			End If
			If Not pLotEndDateFrom.Empty Then
				m_wSQL &= " lots.EndDate >= '" & m_dbApplication.ParseInputParameter(pLotEndDateFrom.ParameterText, False) & "' AND"
			End If
			If Not pLotEndDateTo.Empty Then
				m_wSQL &= " lots.EndDate <= '" & m_dbApplication.ParseInputParameter(pLotEndDateTo.ParameterText, False) & "' AND"
			End If
		End If
		If Not pNote.Empty Then
			m_wSQL &= " operations.Note LIKE '" & (m_dbApplication.ParseInputParameter(pNote.ParameterText, False) & "%' AND")
		End If

		If Not pPartnerCompany.Empty Then
			m_wSQL &= " partners.Company LIKE '" & (m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND")
		End If
		If Not pPartnerGroup.Empty Then
			m_wSQL &= " partnersgroups.Code LIKE '" & (m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) & "%' AND")
		End If
		If Not pObjectName.Empty Then
			' There is no % here, so the object name must match the whole field unless the
			' parameter text contains wildcards itself.
			m_wSQL &= " objects.Name LIKE '" & (m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "' AND")
		End If
		If Not pUserName.Empty Then
			m_wSQL &= " users.Name LIKE '" & (m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND")
		End If
		If Not pQuantity.Empty Then
			' The comparison operator comes from pQuantity.Sign. A sign of ">" and text "5"
			' produce "operations.Qtty > 5".
			m_wSQL &= " operations.Qtty " & pQuantity.Sign & " " & NumericLiteral(pQuantity.ParameterText) & " AND"
		End If
		If Not pGoodPrice.Empty Then
			m_wSQL &= " operations.PriceOut " & pGoodPrice.Sign & " " & NumericLiteral(pGoodPrice.ParameterText) & " AND"
		End If
		' The refund type is concatenated as its numeric enum value. This term is always present
		' and completes the last AND.
		m_wSQL &= " (operations.OperType = " & Telbebex.Common.CommonModule.TOperType.Refund & ")"
	End Sub

	Protected Overrides Sub GenerateOrderbyStatement()
		' The sort key chosen by pSortBy goes first, then Acct, Date and operations.ID always
		' follow as tie-breakers.
		m_oSQL = " ORDER BY "

		Select Case CType(pSortBy.Parameter, Integer)
			Case 2 ' Sort by name
				' "1" is the ordinal of the CodeSort column. Case 2 sorts by name and then code,
				' and case 3 sorts by code and then name.
				m_oSQL &= "goods.Name, 1,"
			Case 3
				m_oSQL &= "1, goods.Name,"
			Case 4 ' Sort by partner
				' The partner, object and operator sorts are added only when that name column is
				' selected. Otherwise the order falls back to the tie-breakers alone, as it does
				' for any value not listed.
				If pPartnerCompany.InSELECT Then
					m_oSQL &= "partners.Company,"
				End If
			Case 5 ' Sort by object
				If pObjectName.InSELECT Then
					m_oSQL &= "objects.Name,"
				End If
			Case 6 ' Sort by operator
				If pUserName.InSELECT Then
					m_oSQL &= "users.Name,"
				End If
		End Select

		m_oSQL &= " [Acct], [Date], operations.ID"

		' Sort value 0 replaces everything built above, so the rows come back ordered by
		' operations.ID only.
		If CType(pSortBy.Parameter, Integer) = 0 Then
			m_oSQL = " ORDER BY operations.ID "
		End If
	End Sub
End Class
