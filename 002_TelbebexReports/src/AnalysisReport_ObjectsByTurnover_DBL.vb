Option Strict Off
Option Explicit On

Imports Telbebex.CommonLibrary
Imports Telbebex.DBLayer
Imports Telbebex.ReportsModule
Imports Telbebex.Reports.BaseClasses

#Region "AnalysisReport_ObjectsByTurnover_DBL"

'**********************************************************************************
'* Name: AnalysisReport_ObjectsByTurnover_DBL
'* Type: Class
'* Module: Reports
'* Description: This class is used to return proper recordsets of data for the report
'*  AnalysisReport_ObjectsByTurnover class in the Reports solution. All methods of this class are
'*  called from the AnalysisReport_ObjectsByTurnover class.
'**********************************************************************************

Public Class AnalysisReport_ObjectsByTurnover_DBL
	Inherits BaseDBLayer

	''' <summary>
	''' Builds the SQL pieces for a turnover report that sums sales value per object (location),
	''' with optional columns for goods, lots, partners and users chosen by each parameter's
	''' InSELECT flag. The select, from, where, group by and order by text are each kept in their
	''' own field. The group by method follows the same flags as the select method so each
	''' non-aggregated column is grouped. GenerateSelectStatement counts its columns in
	''' m_ColumnCounter, and GenerateOrderbyStatement uses that count as the ordinal of the SaleSum
	''' column, so the select must be built before the ordering. Filters are taken from parameter
	''' text passed through ParseInputParameter and joined with AND, and only sale and
	''' consignation-accounting operations are counted.
	''' </summary>
	Protected Overrides Sub GenerateSelectStatement()
		' The counter is reset because it is a running column ordinal; with no optional flags it
		' ends at 3 (LocationID, Object, SaleSum), so the later ORDER BY 3 DESC sorts on SaleSum.
		m_ColumnCounter = 0
		m_sSQL = "SELECT "

		'-------------------------------------------------
		m_sSQL += "objects.ID AS [LocationID], "
		m_ColumnCounter += 1
		m_sSQL += "objects.Name AS [Object], "
		m_ColumnCounter += 1
		'-------------------------------------------------

		If pGoodCode.InSELECT Then

			If Config.CodeSort = True Then
				' Numeric codes are cast to float so that, for example, code 10 sorts after 9
				' rather than before it; any code that is not numeric gets 0 and sorts first.
				m_sSQL += "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
			Else
				' Without numeric sorting the raw code text is used, so codes sort as strings.
				m_sSQL += "goods.Code AS CodeSort, "
			End If
			' CodeSort is counted once whichever branch built it, keeping the ordinal of SaleSum
			' correct.
			m_ColumnCounter += 1
		End If
		' Selecting the date also groups by it, so each object gets one row per operation date
		' instead of a single total.
		If pDateFrom.InSELECT Then
			m_sSQL += "operations.Date AS [Date], "
			m_ColumnCounter += 1
		End If
		'-------------------------------------------------
		If pGoodCode.InSELECT Then
			m_sSQL += "goods.Code AS [Code], "
			m_ColumnCounter += 1
		End If
		'-------------------------------------------------
		If pGoodName.InSELECT Then
			m_sSQL += "goods.ID AS [ItemID], "
			m_ColumnCounter += 1
			m_sSQL += "goods.Name AS [GoodName], "
			m_ColumnCounter += 1
		End If
		'-------------------------------------------------
		If pGoodBarCode.InSELECT Then
			' The three barcode columns add 3 to the counter in one step.
			m_sSQL += " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3], "
			m_ColumnCounter += 3
		End If
		'-------------------------------------------------
		If pGoodCatalog.InSELECT Then
			m_sSQL += " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3], "
			m_ColumnCounter += 3
		End If
		'-------------------------------------------------
		If Config.Lot = True Then
			If pOperationLot.InSELECT Then
				m_sSQL += "operations.Lot AS [Lot], "
				m_ColumnCounter += 1
			End If
			'-------------------------------------------------
			If pLotSerial.InSELECT Then
				m_sSQL += "lots.SerialNo AS [SerialNo], "
				m_ColumnCounter += 1
			End If
			'-------------------------------------------------
			If pLotProductionDateFrom.InSELECT Then
				m_sSQL += "lots.ProductionDate AS [ProductionDate], "
				m_ColumnCounter += 1
			End If
			'-------------------------------------------------
			If pLotEndDateFrom.InSELECT Then
				m_sSQL += "lots.EndDate AS [EndDate], "
				m_ColumnCounter += 1
			End If
			'-------------------------------------------------
			If pLotLocation.InSELECT Then
				m_sSQL += "lots.Location AS [Location], "
				m_ColumnCounter += 1
			End If
		End If
		'-------------------------------------------------
		If pPartnerCompany.InSELECT Then
			m_sSQL += "partners.ID AS [PartnerID], "
			m_ColumnCounter += 1
			m_sSQL += "partners.Company AS [Partner], "
			m_ColumnCounter += 1
		End If
		'-------------------------------------------------
		If pPartnerGroup.InSELECT Then
			m_sSQL += " partnersgroups.Code AS [PartnerGroupCode],"
			m_ColumnCounter += 1

			m_sSQL += " partnersgroups.name AS [PartnerGroupName],"
			m_ColumnCounter += 1
		End If
		'-------------------------------------------------
		If pUserName.InSELECT Then
			m_sSQL += "users.Name AS [UserName], "
			m_ColumnCounter += 1
		End If
		'-------------------------------------------------
		m_sSQL += "SUM(operations.Qtty * operations.PriceOut) AS [SaleSum] "
		' SaleSum is always appended last, so after this increment m_ColumnCounter equals its
		' position; for example, with only the good name selected the columns are LocationID,
		' Object, ItemID, GoodName, SaleSum, giving 5.
		m_ColumnCounter += 1
		If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
			m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
		End If
	End Sub

	Protected Overrides Sub GenerateFromStatement()

		If Config.Lot = True Then

			' Each join is wrapped in another parenthesis level so the chain nests one join at a
			' time; the lot branch adds one more level for the lots join. LEFT JOINs keep an
			' operation even when its good, partner, object, user or lot row is missing. Partner
			' groups are matched on the absolute GroupID, so a negative group ID finds the same
			' group as its positive value.
			m_fSQL = " FROM (((((operations  LEFT JOIN goods ON operations.GoodID=goods.ID) " _
							& " LEFT JOIN partners ON operations.PartnerID=partners.ID) " _
							& " LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID)" _
							& " LEFT JOIN objects ON operations.ObjectID=objects.ID) " _
							& " LEFT JOIN users ON operations.OperatorID=users.ID) " _
							& " LEFT JOIN lots ON lots.ID = operations.LotID "
		Else
			m_fSQL = " FROM ((((operations  LEFT JOIN goods ON operations.GoodID=goods.ID) " _
							& " LEFT JOIN partners ON operations.PartnerID=partners.ID) " _
							& " LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID)" _
							& " LEFT JOIN objects ON operations.ObjectID=objects.ID) " _
							& " LEFT JOIN users ON operations.OperatorID=users.ID"
		End If

	End Sub

	Protected Overrides Sub GenerateWhereStatement()
		' The WHERE clause is never empty, because the partner check and the operation type clause
		' are always added.
		m_wSQL = " WHERE "

		' Operations with PartnerID 0 are left out of the turnover.
		m_wSQL += "operations.PartnerID <> 0 AND "
		If pDateFrom.Empty = False Then
			' Dates are compared as quoted strings built from the parsed parameter text, and each
			' bound is added only when its parameter is not empty.
			m_wSQL += "operations.Date >= '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
		End If

		If pDateTo.Empty = False Then
			m_wSQL += "operations.Date <= '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "
		End If

		If pGoodCode.Empty = False Then
			m_wSQL += "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
		End If

		If pGoodName.Empty = False Then
			m_wSQL += "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
		End If

		If pGoodBarCode.Empty = False Then
			' The same barcode text is matched against all three fields; the first two need a
			' prefix match, while Barcode3 has a leading % and so matches the text anywhere in the
			' field.
			m_wSQL += "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " _
							& "goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " _
							& "goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
		End If

		If pGoodCatalog.Empty = False Then
			m_wSQL += "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " _
							& "goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " _
							& "goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
		End If

		If pObjectName.Empty = False Then
			m_wSQL += "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND "
		End If

		If pUserName.Empty = False Then
			m_wSQL += "users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "
		End If

		If pPartnerCompany.Empty = False Then
			m_wSQL += "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
		End If

		If pPartnerGroup.Empty = False Then
			m_wSQL += " partnersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) & "%' AND "
		End If

		If Config.Lot = True Then
			If pOperationLot.Empty = False Then
				m_wSQL += "operations.Lot LIKE '" & m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND "
			End If

			If pLotSerial.Empty = False Then
				m_wSQL += " lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND "
			End If

			If pLotLocation.Empty = False Then
				m_wSQL += " lots.Location LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND "
			End If

			If pLotProductionDateFrom.Empty = False Then
				m_wSQL += "lots.ProductionDate >= '" & m_dbApplication.ParseInputParameter(pLotProductionDateFrom.ParameterText, False) & "' AND "
			End If

			If pLotProductionDateTo.Empty = False Then
				m_wSQL += "lots.ProductionDate <= '" & m_dbApplication.ParseInputParameter(pLotProductionDateTo.ParameterText, False) & "' AND "
			End If

			If pLotEndDateFrom.Empty = False Then
				m_wSQL += "lots.EndDate >= '" & m_dbApplication.ParseInputParameter(pLotEndDateFrom.ParameterText, False) & "' AND "
			End If

			If pLotEndDateTo.Empty = False Then
				m_wSQL += "lots.EndDate <= '" & m_dbApplication.ParseInputParameter(pLotEndDateTo.ParameterText, False) & "' AND "
			End If
		End If
		' The two operation types are wrapped in parentheses so the OR does not combine with the
		' earlier ANDs; since this clause comes last, no AND is left trailing.
		m_wSQL += "(operations.OperType = " & Telbebex.Common.CommonModule.TOperType.Sale & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ConsignationAccounting & ")"

		If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
			m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
		End If
	End Sub

	''' <summary>
	''' Columns are added under the same flags as the select list. For example, selecting the
	''' partner adds both partners.ID and partners.Company, because the select list returns both.
	''' </summary>
	Protected Overrides Sub GenerateGroupByStatement()
		m_gSQL = " GROUP BY "
		If pPartnerCompany.InSELECT Then
			m_gSQL += "partners.ID, partners.Company, "
		End If
		If pPartnerGroup.InSELECT Then
			m_gSQL += "partnersgroups.Code, "
			m_gSQL += "partnersgroups.Name, "
		End If

		If pDateFrom.InSELECT Then
			m_gSQL += "operations.Date, "
		End If
		If pGoodCode.InSELECT Then
			m_gSQL += "goods.Code, "
		End If
		If pGoodName.InSELECT Then
			m_gSQL += "goods.ID, goods.Name, "
		End If
		If pGoodBarCode.InSELECT Then
			m_gSQL += "goods.Barcode1, goods.Barcode2, goods.Barcode3, "
		End If
		If pGoodCatalog.InSELECT Then
			m_gSQL += "goods.Catalog1, goods.Catalog2, goods.Catalog3, "
		End If
		If Config.Lot = True Then
			If pOperationLot.InSELECT Then
				m_gSQL += "operations.Lot, "
			End If
			If pLotSerial.InSELECT Then
				m_gSQL += "lots.SerialNo, "
			End If
			If pLotProductionDateFrom.InSELECT Then
				m_gSQL += "lots.ProductionDate, "
			End If
			If pLotEndDateFrom.InSELECT Then
				m_gSQL += "lots.EndDate, "
			End If
			If pLotLocation.InSELECT Then
				m_gSQL += "lots.Location, "
			End If
		End If
		If pUserName.InSELECT Then
			m_gSQL += "users.Name, "
		End If
		If pObjectName.InSELECT Then
			m_gSQL += "objects.ID, objects.Name, "
		End If
		' The trailing ", " left by the last column is removed.
		If m_gSQL.Substring(m_gSQL.Length - 2).Contains(",") Then
			m_gSQL = m_gSQL.Substring(0, m_gSQL.Length - 2)
		End If
		' When no flag added a column, the clause is dropped entirely so the statement does not
		' end in a bare GROUP BY.
		If m_gSQL = " GROUP BY " Then
			m_gSQL = ""
		End If
	End Sub

	''' <summary>
	''' No HAVING clause is used; all filtering is done in WHERE.
	''' </summary>
	Protected Overrides Sub GenerateHavingStatement()
	End Sub

	''' <summary>
	''' Each sort option falls back to SaleSum descending (by ordinal) and then object name when the
	''' columns it needs are not in the select list.
	''' </summary>
	Protected Overrides Sub GenerateOrderbyStatement()
		m_oSQL = " ORDER BY "
		Select Case CInt(pSortBy.Parameter)
			Case 0
				m_oSQL += m_ColumnCounter.ToString + " DESC, objects.Name"
			Case 1
				If pGoodName.InSELECT Then
					' The ordinal 2 refers to the Object column, so rows sort by good name and
					' then by object name.
					m_oSQL += " goods.Name, 2 "
				Else
					m_oSQL += m_ColumnCounter.ToString + " DESC, objects.Name"
				End If

			Case 2
				' Both flags are needed because the CodeSort alias exists only when the good code
				' is selected, and goods.Name is grouped only when the good name is selected.
				If pGoodCode.InSELECT AndAlso pGoodName.InSELECT Then
					m_oSQL += " CodeSort, goods.Name "
				Else
					m_oSQL += m_ColumnCounter.ToString + " DESC, objects.Name"
				End If

			Case 3
				If pPartnerCompany.InSELECT Then
					m_oSQL += "partners.Company "
				Else
					m_oSQL += m_ColumnCounter.ToString + " DESC, objects.Name"
				End If

			Case 4
				' Sorts by location first, with the highest turnover first within each location.
				m_oSQL += "objects.Name, " + m_ColumnCounter.ToString + " DESC"

			Case 5
				If pUserName.InSELECT Then
					m_oSQL += "users.Name "
				Else
					m_oSQL += m_ColumnCounter.ToString + " DESC, objects.Name"   ' If user not selected, set default sort
				End If

		End Select

	End Sub
	''' <summary>
	''' Left empty, so this step does nothing for this report.
	''' </summary>
	Protected Overrides Sub ExpColumns()
	End Sub
End Class

#End Region
