' Builds the SQL for a report that sums operation quantities for each item and location, with one
' summed column per day or per month of the chosen period. Each Generate override fills one
' fragment field (m_sSQL, m_fSQL, m_wSQL, m_gSQL, m_oSQL) from the shared report parameters and
' Config flags. The date-range parameters set both the period columns and the WHERE filter. The
' optional goods and lot columns in SELECT are matched by the same conditions in GROUP BY, so the
' two must be changed together.
Imports System.Globalization

Public Class OperationsPeriod_DBL
	Inherits BaseClasses.BaseDBLayer

#Region "Methods"

	Protected Overrides Sub GenerateSelectStatement()
		m_sSQL = "SELECT "

		' Each fixed or optional column bumps m_ColumnCounter; the per-period SUM columns added
		' further down are not counted.
		m_sSQL += "objects.ID AS [LocationID], " : m_ColumnCounter += 1
		m_sSQL += "objects.Name AS [Object], " : m_ColumnCounter += 1
		'Sortirane na kod
		If Config.CodeSort Then
			' CodeSort holds the code's numeric value, so "9" gives 9 and "10" gives 10, and any
			' non-numeric code gives 0; without CodeSort it is the plain text code.
			m_sSQL += "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
		Else
			m_sSQL += "goods.Code AS CodeSort, "
		End If
		m_ColumnCounter += 1
		m_sSQL += "goods.Code AS Code, " : m_ColumnCounter += 1
		m_sSQL += "goods.ID AS ItemID, " : m_ColumnCounter += 1
		m_sSQL += "goods.Name AS GoodName, " : m_ColumnCounter += 1
		' Barcodes and catalogs add three columns each, so the counter grows by three.
		If pGoodBarCode.InSELECT Then m_sSQL += "goods.BarCode1 AS Barcode1, goods.BarCode2 AS Barcode2, goods.BarCode3 AS Barcode3, " : m_ColumnCounter += 3
		If pGoodCatalog.InSELECT Then m_sSQL += "goods.Catalog1 AS Catalog1, goods.Catalog2 AS Catalog2, goods.Catalog3 AS Catalog3, " : m_ColumnCounter += 3

		If pExtra IsNot Nothing Then
			If pExtra.InSELECT Then m_sSQL += "operations.Lot AS Lot, " : m_ColumnCounter += 1
			If pLotSerial.InSELECT Then m_sSQL += "lots.SerialNo AS [SerialNo], " : m_ColumnCounter += 1
			If pLotProductionDateFrom.InSELECT Then m_sSQL += "lots.ProductionDate AS [ProductionDate], " : m_ColumnCounter += 1
			If pLotEndDateFrom.InSELECT Then m_sSQL += "lots.EndDate AS [EndDate], " : m_ColumnCounter += 1
			If pLotLocation.InSELECT Then m_sSQL += "lots.Location AS [Location], " : m_ColumnCounter += 1
		End If

		Dim Day As DateTime
		Dim Month As DateTime

		' A ParameterText of 1 gives one SUM column per calendar day from DateFrom through DateTo
		' inclusive, and any other value falls to monthly columns; a three-day range yields three
		' columns.
		If CInt(pExtra2.ParameterText) = 1 Then
			Day = CDate(pDateFrom.Parameter)
			While (Day <= CDate(pDateTo.Parameter))

				' The alias is the day formatted in the current UI culture, so column names vary
				' with the user's language.
				Dim s2 As String = Day.ToString("dd_MMM_yyyy", CultureInfo.CurrentUICulture.DateTimeFormat)
				' A row counts toward a day only when its day, month and year all match, so the
				' same day number in another month adds nothing.
				m_sSQL += "SUM(CASE WHEN DAY(operations.Date) = " & Day.Day & " AND MONTH(operations.Date) = " & Day.Month & " AND YEAR(operations.Date) = " & Day.Year & " THEN (operations.Qtty ) ELSE 0 END) AS [" & s2 & "], "
				Day = Day.AddDays(1)

			End While
		Else
			' Starting at the first of DateFrom's month keeps a partial first month; from the 15th
			' of one month to the 3rd of the next gives two columns, because the first of the next
			' month is still on or before the end date.
			Month = New DateTime(CDate(pDateFrom.Parameter).Year, CDate(pDateFrom.Parameter).Month, 1)
			While (Month <= CDate(pDateTo.Parameter))

				Dim s2 As String = Month.ToString("MMMM_yyyy", CultureInfo.CurrentUICulture.DateTimeFormat)
				m_sSQL += "SUM(CASE WHEN MONTH(operations.Date) = " & Month.Month & " AND YEAR(operations.Date) = " & Month.Year & " THEN operations.Qtty ELSE 0 END) AS " & s2 & ", "
				Month = Month.AddMonths(1)

			End While
		End If

		' Removes the ", " left after the last column so the list ends cleanly before FROM.
		If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
	End Sub

	'All Operations
	Protected Overrides Sub GenerateFromStatement()

		' The joins start from goods with LEFT JOINs, and lots is joined only when Config.Lot is
		' set, which the lot filters and lot grouping also test.
		If Config.Lot Then
			m_fSQL = " FROM ((((goods" & _
					 " LEFT JOIN operations ON goods.ID = operations.GoodID)" & _
					 " LEFT JOIN users ON operations.UserID = users.ID)" & _
					 " LEFT JOIN objects ON operations.ObjectID = objects.ID)" & _
					 " LEFT JOIN partners ON operations.PartnerID = partners.ID)" & _
					 " LEFT JOIN lots On lots.ID = operations.LotID" & _
					 " "
		Else
			m_fSQL = " FROM ((((goods" & _
					 " LEFT JOIN operations ON goods.ID = operations.GoodID)" & _
					 " LEFT JOIN users ON operations.UserID = users.ID)" & _
					 " LEFT JOIN objects ON operations.ObjectID = objects.ID)" & _
					 " LEFT JOIN partners ON operations.PartnerID = partners.ID)" & _
					 " "
		End If

	End Sub

	Protected Overrides Sub GenerateWhereStatement()
		m_wSQL = "WHERE "

		' Values 0 to 3 each pick one operation type, and any other value adds no type filter, so
		' all types are summed.
		Select Case CInt(pOperationType.Parameter)
			Case 0 : m_wSQL += "operations.OperType = " & Telbebex.Common.CommonModule.TOperType.Delivery & " AND "
			Case 1 : m_wSQL += "operations.OperType = " & Telbebex.Common.CommonModule.TOperType.Sale & " AND "
			Case 2 : m_wSQL += "operations.OperType = " & Telbebex.Common.CommonModule.TOperType.Revision & " AND "
			Case 3 : m_wSQL += "operations.OperType = " & Telbebex.Common.CommonModule.TOperType.Waste & " AND "
		End Select

		' Sign supplies the comparison operator chosen for the parameter, and the date text goes
		' through ParseInputParameter before it is quoted.
		If Not pDateFrom.Empty Then m_wSQL += "operations.Date" & pDateFrom.Sign & " '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
		If Not pDateTo.Empty Then m_wSQL += "operations.Date " & pDateTo.Sign & " '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "
		If Not pGoodCode.Empty Then m_wSQL += "goods.Code LIKE '" + m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) + "%' AND "
		If Not pGoodName.Empty Then m_wSQL += "goods.Name LIKE '" + m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) + "%' AND "
		' Barcode1 and Barcode2 are matched by prefix, and Barcode3 is matched anywhere within the
		' value.
		If Not pGoodBarCode.Empty Then m_wSQL += "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
		If Not pGoodCatalog.Empty Then m_wSQL += "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "

		If Not pUserName.Empty Then m_wSQL += "users.Name LIKE '" + m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) + "%' AND "
		If Not pPartnerCompany.Empty Then m_wSQL += "partners.Company LIKE '" + m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) + "%' AND "
		' Unlike the other text filters, the object name has no trailing wildcard, so it must
		' match the whole name.
		If Not pObjectName.Empty Then m_wSQL += "objects.Name LIKE '" + m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) + "' AND "
		If Config.Lot Then
			If Not pExtra.Empty Then m_wSQL += "operations.Lot LIKE '" & m_dbApplication.ParseInputParameter(pExtra.ParameterText, False) & "%' AND "
			If Not pLotSerial.Empty Then m_wSQL += " lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND "
			If Not pLotLocation.Empty Then m_wSQL += " lots.Location LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND "
			If Not pLotProductionDateFrom.Empty Then m_wSQL += "lots.ProductionDate >= '" + m_dbApplication.ParseInputParameter(pLotProductionDateFrom.ParameterText, False) + "' AND "
			If Not pLotProductionDateTo.Empty Then m_wSQL += "lots.ProductionDate <= '" + m_dbApplication.ParseInputParameter(pLotProductionDateTo.ParameterText, False) + "' AND "
			If Not pLotEndDateFrom.Empty Then m_wSQL += "lots.EndDate >= '" + m_dbApplication.ParseInputParameter(pLotEndDateFrom.ParameterText, False) + "' AND "
			If Not pLotEndDateTo.Empty Then m_wSQL += "lots.EndDate <= '" + m_dbApplication.ParseInputParameter(pLotEndDateTo.ParameterText, False) + "' AND "
		End If

		' Drops the final "AND " left by the last filter that was added.
		If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
		' With no filters left, the clause becomes empty rather than a bare WHERE.
		If m_wSQL = "WHERE " Then m_wSQL = String.Empty

	End Sub

	''' <summary>
	''' Every non-aggregated column in SELECT must appear here, so each row is one item at one
	''' location, plus its lot data when those columns are shown.
	''' </summary>
	Protected Overrides Sub GenerateGroupByStatement()
		m_gSQL = " GROUP BY "

		m_gSQL += "goods.ID, "
		m_gSQL += "goods.Code, "
		m_gSQL += "goods.Name, "
		If pGoodBarCode.InSELECT Then m_gSQL += "goods.Barcode1, goods.Barcode2, goods.Barcode3, "
		If pGoodCatalog.InSELECT Then m_gSQL += "goods.Catalog1, goods.Catalog2, goods.Catalog3, "
		If Config.Lot Then
			If pExtra.InSELECT Then m_gSQL += "operations.Lot, "
			If pLotSerial.InSELECT Then m_gSQL += "lots.SerialNo, "
			If pLotProductionDateFrom.InSELECT Then m_gSQL += "lots.ProductionDate, "
			If pLotEndDateFrom.InSELECT Then m_gSQL += "lots.EndDate, "
			If pLotLocation.InSELECT Then m_gSQL += "lots.Location, "
		End If
		m_gSQL += "objects.ID, "
		m_gSQL += "objects.Name "

	End Sub

	Protected Overrides Sub GenerateOrderbyStatement()

		' Position 2 in the select list is the Object column, so option 1 sorts by item name and
		' then location, and option 2 sorts by location and then item name; any other value leaves
		' m_oSQL unchanged.
		Select Case CInt(pSortBy.Parameter)
			Case 0 : m_oSQL = "ORDER BY goods.ID "
			Case 1 : m_oSQL = "ORDER BY goods.Name, 2 "
			Case 2 : m_oSQL = "ORDER BY 2, goods.Name "
		End Select

	End Sub

#End Region

End Class
