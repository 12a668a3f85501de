' Builds an aggregated SQL query that totals, per partner and document type, how much was due and
' how much remains unpaid, and can split the payments by payment method. The query's FROM clause
' wraps a subquery of due rows (Mode -1), which serves as a document header and is matched to
' every payment row of the same document. GenerateOrderbyStatement reads m_ColumnCounter, so its
' ordinals are correct only after GenerateSelectStatement has set it. ExpColumns adds computed
' Incoming and Expense columns to the result table.
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Resources
Imports Telbebex.Data.Database

Public Class PaymentsReport_PaymentsByPartners_DBL
	Inherits BaseDBLayer

	Protected Overrides Sub GenerateSelectStatement()
		' m_ColumnCounter holds the 1-based position of the last selected column, and each
		' optional block below adds to it, so the ORDER BY ordinals stay aligned with the select
		' list.
		m_ColumnCounter = 0

		m_sSQL = "SELECT"
		m_sSQL += " paymheader.OperType AS [OperTypeInvisible],"
		m_ColumnCounter += 1
		m_sSQL += " paymdetail.Sign AS [Sign],"
		m_ColumnCounter += 1
		m_sSQL += " p.ID AS [PartnerID],"
		m_ColumnCounter += 1
		m_sSQL += " p.Company AS [Partner],"
		m_ColumnCounter += 1
		m_sSQL += " p.CardNumber AS [CardNumber],"
		m_ColumnCounter += 1

		If (pPartnerGroup.InSELECT) Then
			m_sSQL += " pg.Code AS [PartnerGroupCode],"
			m_ColumnCounter += 1
			m_sSQL += " pg.Name AS [PartnerGroupName],"
			m_ColumnCounter += 1
		End If

		If (pObjectName.InSELECT) Then
			m_sSQL += " obj.ID AS [LocationID],"
			m_ColumnCounter += 1
			m_sSQL += " obj.Name AS [Object],"
			m_ColumnCounter += 1
		End If

		If (pUserName.InSELECT) Then
			m_sSQL += " u.Name AS [UserName],"
			m_ColumnCounter += 1
		End If

		If (pOperationType.InSELECT) Then
			m_sSQL += "ot." + Config.CultureAbbreviation(False) + " AS [Operation],"
			m_ColumnCounter += 1
		End If

		' Mode -1 marks an amount due. Example: a due of 100 and a payment of 60 (Mode 1) give
		' DUEDOC 100 and Remaining 100*(-1)*(-1) + 60*1*(-1) = 40.
		m_sSQL += " SUM(CASE paymdetail.Mode WHEN - 1 THEN paymdetail.Qtty ELSE 0 END) AS DUEDOC, " & _
				  "SUM(paymdetail.Qtty * paymdetail.Mode * - 1) AS Remaining,"
		m_ColumnCounter += 2

		If (pExtra2.InSELECT) Then
			' PaymentMethod times Mode equals 1, 2 or 3 only on rows with Mode 1, so due rows give
			' negative products and fall into none of these sums.
			m_sSQL += " SUM(CASE (pt.PaymentMethod) * paymdetail.Mode WHEN 1 THEN paymdetail.Qtty ELSE 0 END) AS Cash, " & _
					  "SUM(CASE (pt.PaymentMethod) * paymdetail.Mode WHEN 2 THEN paymdetail.Qtty ELSE 0 END) AS Bank, " & _
					  "SUM(CASE (pt.PaymentMethod) * paymdetail.Mode WHEN 3 THEN paymdetail.Qtty ELSE 0 END) AS POS,"

			' Methods 4 and 5 are both summed into Other; Access SQL has no CASE, so it uses
			' SWITCH, and MySQL uses nested IF.
			Select Case (m_dbApplication.DatabaseType)
				Case DatabaseTypes.DBT_Access
					m_sSQL += " SUM(SWITCH((pt.PaymentMethod * paymdetail.Mode) = 4, paymdetail.Qtty, " & _
							          "(pt.PaymentMethod * paymdetail.Mode) = 5, paymdetail.Qtty, TRUE, 0)) AS Other,"

				Case DatabaseTypes.DBT_MySql
					m_sSQL += " SUM(IF(pt.PaymentMethod * paymdetail.Mode = 4, paymdetail.Qtty, " & _
							  "IF(pt.PaymentMethod * paymdetail.Mode = 5, paymdetail.Qtty, 0))) AS [Other],"

				Case Else
					m_sSQL += " SUM(CASE (pt.PaymentMethod) * paymdetail.Mode WHEN 4 THEN paymdetail.Qtty " & _
							            "WHEN 5 THEN paymdetail.Qtty ELSE 0 END) AS [Other],"
			End Select

			' Counts Cash, Bank, POS and Other.
			m_ColumnCounter += 4
		End If

		' Every appended fragment ends in a comma, so the last one is stripped to leave a valid
		' select list.
		If (m_sSQL.Substring(m_sSQL.Length - 1).Contains(",")) Then
			m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 1)
		End If
	End Sub

	Protected Overrides Sub GenerateFromStatement()
		' The tables are comma-separated and joined in the WHERE clause, so these are inner joins:
		' a document whose partner, group, location, user or operation row is missing is left out.
		m_fSQL = " FROM (" + Me.InnerSQL() + ") paymheader, payments paymdetail, paymenttypes pt," & _
				  " partners p, partnersgroups pg, objects obj, users u, operationtype ot"
	End Sub

	Protected Overrides Sub GenerateWhereStatement()
		' Matching OperType and Acct attaches every payment row of a document to its header row
		' from the subquery.
		m_wSQL = " WHERE paymheader.OperType = paymdetail.OperType AND " + _
				  		"paymheader.Acct = paymdetail.Acct AND " + _
				  		"paymheader.PartnerID = p.ID AND " + _
				  		"paymheader.ObjectID = obj.ID AND " + _
				  		"paymheader.UserID = u.ID AND " + _
				  		"paymdetail.Type = pt.ID AND " + _
				 		"ABS(p.GroupID) = pg.ID AND " + _
				 		"paymheader.OperType = ot.ID AND " + _
				 		"paymdetail.Mode <> 0"

		If (Not pDocNoFrom.Empty) Then
			' The document-number bounds go through CLng, so text that is not a number throws here
			' and never reaches the SQL.
			m_wSQL += " AND paymheader.Acct >= " & CLng(pDocNoFrom.ParameterText).ToString()
		End If

		If (Not pDocNoTo.Empty) Then
			m_wSQL += " AND paymheader.Acct <= " & CLng(pDocNoTo.ParameterText).ToString()
		End If

		If (Not pPartnerCompany.Empty) Then
			' Text filters are prefix matches: the value passes through ParseInputParameter and is
			' followed by the % wildcard.
			m_wSQL += " AND p.Company LIKE '" + m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) + "%'"
		End If

		If (Not pPartnerGroup.Empty) Then
			m_wSQL += " AND pg.Code LIKE '" + m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) + "%'"
		End If

		If (Not pObjectName.Empty) Then
			m_wSQL += " AND obj.Name LIKE '" + m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) + "%'"
		End If

		If (Not pUserName.Empty) Then
			m_wSQL += " AND u.Name LIKE '" + m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) + "%'"
		End If

		If (Not pOperationType.Empty) Then
			m_wSQL += " AND paymheader.OperType = " & CInt(pOperationType.ParameterText).ToString()
		End If
	End Sub

	Protected Overrides Sub GenerateGroupByStatement()
		m_gSQL = " GROUP BY"
		' The five columns that are always selected; each optional block mirrors one in
		' GenerateSelectStatement, so every non-aggregate column is grouped.
		m_gSQL += " paymheader.OperType, paymdetail.Sign, p.ID, p.Company, p.CardNumber"

		If (pObjectName.InSELECT) Then
			m_gSQL += ", obj.ID, obj.Name"
		End If

		If (pPartnerGroup.InSELECT) Then
			m_gSQL += ", pg.Code, pg.Name"
		End If

		If (pUserName.InSELECT) Then
			m_gSQL += ", u.Name"
		End If

		If (pOperationType.InSELECT) Then
			m_gSQL += ", ot." & Config.CultureAbbreviation(False)
		End If
	End Sub

	Protected Overrides Sub GenerateHavingStatement()
		' Choice 1 keeps groups whose signed balance is at least 0.01 from zero, and choice 2
		' keeps those within 0.01 of it, so a balance such as 0.004 counts as settled.
		m_hSQL = " HAVING"
		If (Not pExtra.Empty) Then
			Select Case (CInt(pExtra.Parameter))
				Case 1
					m_hSQL += " SUM(paymdetail.Qtty * paymdetail.Mode) <= -0.01 OR SUM(paymdetail.Qtty * paymdetail.Mode) >=0.01"

				Case 2
					m_hSQL += " SUM(paymdetail.Qtty * paymdetail.Mode) >= -0.01 AND SUM(paymdetail.Qtty * paymdetail.Mode) <= 0.01"

			End Select
		End If

		' If no condition was added, the bare keyword would be invalid SQL, so the clause is
		' dropped.
		If (m_hSQL = " HAVING") Then
			m_hSQL = ""
		End If
	End Sub

	Protected Overrides Sub GenerateOrderbyStatement()
		m_oSQL = " ORDER BY "

		' The ordinals point at the last two counted columns. With no optional columns
		' m_ColumnCounter is 7, so choice 0 gives ORDER BY p.Company, 6, 7, which sorts by DUEDOC
		' and then Remaining. Choice 1 without the location column, and any unlisted choice, fall
		' through to the two ordinals alone.
		Select Case (CInt(pSortBy.Parameter))
			Case 0
				m_oSQL += "p.Company, "

			Case 1
				If (pObjectName.InSELECT) Then
					m_oSQL += "obj.Name"

					Exit Sub
				End If

			Case 2
				If (pOperationType.InSELECT) Then
					m_oSQL += "ot." & Config.CultureAbbreviation(False) & ", "
				End If

			Case 3
				' Choices 3 and 4 sort by one ordinal only.
				m_oSQL += CStr(m_ColumnCounter - 1)

				Exit Sub

			Case 4
				m_oSQL += CStr(m_ColumnCounter)

				Exit Sub
		End Select

		m_oSQL += CStr(m_ColumnCounter - 1) + ", " + CStr(m_ColumnCounter)
	End Sub

	Protected Overrides Sub ExpColumns()
		' The DataTable evaluates these expressions. Rows with Sign -1 put DUEDOC - Remaining, the
		' paid amount (100 - 40 = 60 in the example above), under Expense; all other rows put it
		' under Incoming.
		Dim incomingCol As New System.Data.DataColumn("Incoming")
		incomingCol.DataType = System.Type.GetType("System.Double")
		incomingCol.DefaultValue = 0
		incomingCol.Expression = "IIF(Sign = -1, 0, DUEDOC - Remaining)"

		Dim expensesCol As New System.Data.DataColumn("Expense")
		expensesCol.DataType = System.Type.GetType("System.Double")
		expensesCol.DefaultValue = 0
		expensesCol.Expression = "IIF(Sign = -1, DUEDOC - Remaining, 0)"

		m_arrExtraColumns = {incomingCol, expensesCol}
	End Sub

	Private Function InnerSQL() As String
		' Returns the header subquery that is placed in the FROM clause.
		Return InnerSelectAndFromStatement() & InnerWhereStatement()
	End Function

	Private Function InnerSelectAndFromStatement() As String
		Dim l_ColumnCounter As Integer = 0
		Dim sSQL As String = "SELECT Acct, OperType, [Date], PartnerID, ObjectID, UserID " & _
							 "FROM payments"
		l_ColumnCounter += 6

		Return sSQL
	End Function

	Private Function InnerWhereStatement() As String
		' Only due rows become headers, and the date range is applied here. Documents are
		' therefore picked by the date of their due row, while all of their payments are still
		' counted.
		Dim wSQL As String = " WHERE  [Mode] = -1"

		If (Not pDateFrom.Empty) Then
			wSQL += " AND [Date] >= '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "'"
		End If

		If (Not pDateTo.Empty) Then
			wSQL += " AND [Date] <= '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "'"
		End If

		Return wSQL
	End Function
End Class
