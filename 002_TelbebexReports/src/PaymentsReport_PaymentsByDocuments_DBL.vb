' Builds a per-document payments report. An inner subquery picks the document rows of payments
' (Mode = -1) within the date range and joins them back to all payment rows sharing the same Acct
' and OperType. From these it totals what is due, what remains and, optionally, how it was paid.
' The BaseDBLayer overrides write the pieces into m_sSQL, m_fSQL, m_wSQL, m_gSQL, m_hSQL and
' m_oSQL, and GenerateFromStatement pulls in the subquery built by InnerSQL. ExpColumns then
' splits the paid amount into Incoming and Expense columns by Sign.
Imports System.Data
Imports Telbebex.Data
Imports Telbebex.Reports.BaseClasses

Public Class PaymentsReport_PaymentsByDocuments_DBL

    Inherits BaseDBLayer

    ' Generates SELECT statement
	Protected Overrides Sub GenerateSelectStatement()
		' Initialize the column counter
		m_ColumnCounter = 0

		' Start Select statement
		m_sSQL = "SELECT paymheader.Acct AS [Acct], "
		m_ColumnCounter += 1

		' OperTypeInvisible and Sign are always columns 2 and 3, which fixes Date at position 4
		' for the ordinal sort in GenerateOrderbyStatement.
		m_sSQL &= "paymheader.OperType AS [OperTypeInvisible], "
		m_ColumnCounter += 1

		m_sSQL &= "paymdetail.Sign AS [Sign], "
		m_ColumnCounter += 1

		' Add appropriate columns that are used as a criteria or will be shown in the report
		If pDateFrom.InSELECT Then
			m_sSQL &= "paymheader.Date AS [Date], "
			m_ColumnCounter += 1
		End If

		If pPartnerCompany.InSELECT Then
			m_sSQL &= "p.ID AS [PartnerID], "
			m_ColumnCounter += 1
			m_sSQL &= "p.Company AS [Partner], "
			m_ColumnCounter += 1
			m_sSQL &= "p.CardNumber AS [CardNumber], "
			m_ColumnCounter += 1
		End If

		If pPartnerGroup.InSELECT Then
			m_sSQL &= " pg.Code AS [PartnerGroupCode],"
			m_ColumnCounter += 1

			m_sSQL &= " pg.Name AS [PartnerGroupName],"
			m_ColumnCounter += 1
		End If

		If pObjectName.InSELECT Then
			m_sSQL &= " obj.ID AS [LocationID],"
			m_ColumnCounter += 1

			m_sSQL &= " obj.Name AS [Object],"
			m_ColumnCounter += 1
		End If

		If pUserName.InSELECT Then
			m_sSQL &= "u.Name AS [UserName], "
			m_ColumnCounter += 1
		End If

		If pTransactionNumber.InSELECT Then
			m_sSQL &= "paymdetail.TransactionNumber AS [" & Resources.Dictionary.GetResource("lblTransactionNo.Text") & "], "
			m_ColumnCounter += 1
		End If

		If pOperationType.InSELECT Then
			m_sSQL &= "ot." & Config.CultureAbbreviation(False) & " AS [Operation],"
			m_ColumnCounter += 1
		End If

		' DUEDOC sums the document (Mode -1) rows, and Remaining sums Qtty*Mode negated, i.e. due
		' minus paid. A document of 100 with one Mode 1 payment of 30 gives DUEDOC 100 and
		' Remaining 100 - 30 = 70.
		m_sSQL &= " SUM(CASE paymdetail.Mode WHEN - 1 THEN paymdetail.Qtty ELSE 0 END) AS [DUEDOC], " & _
			"SUM(paymdetail.Qtty * paymdetail.Mode * - 1) AS [Remaining],"
		m_ColumnCounter += 2

		If pExtra2.InSELECT Then

			' For positive method values, PaymentMethod times Mode hits 1, 2 or 3 only on a
			' payment row (Mode 1) of that method. A document row (Mode -1) gives a negative
			' product and falls to 0. For example, method 2 with Mode 1 gives 2 and counts as
			' Bank.
			m_sSQL &=
				" SUM(CASE (pt.PaymentMethod) * paymdetail.Mode WHEN 1 THEN paymdetail.Qtty ELSE 0 END)" & _
				" AS [Cash], SUM(CASE (pt.PaymentMethod) * paymdetail.Mode WHEN 2 THEN paymdetail.Qtty ELSE 0 END)" & _
				" AS [Bank], SUM(CASE (pt.PaymentMethod) * paymdetail.Mode WHEN 3 THEN paymdetail.Qtty ELSE 0 END)" & _
				" AS [POS],"

			' The Other column (methods 4 and 5) is written per database: SWITCH for Access,
			' nested IF for MySQL and a two-branch CASE otherwise, all giving the same totals.
			Select Case m_dbApplication.DatabaseType
				Case Database.DatabaseTypes.Access
					m_sSQL &= " SUM(SWITCH((pt.PaymentMethod * paymdetail.Mode) = 4, paymdetail.Qtty, " & _
							  "(pt.PaymentMethod * paymdetail.Mode) = 5, paymdetail.Qtty, TRUE, 0)) AS Other,"

				Case Database.DatabaseTypes.MySQL
					m_sSQL &= " SUM(IF(pt.PaymentMethod * paymdetail.Mode = 4, paymdetail.Qtty, " & _
							  "IF(pt.PaymentMethod * paymdetail.Mode = 5, paymdetail.Qtty, 0))) AS [Other],"

				Case Else
					m_sSQL &= " SUM(CASE (pt.PaymentMethod) * paymdetail.Mode " & _
							  "WHEN 4 THEN paymdetail.Qtty WHEN 5 THEN paymdetail.Qtty ELSE 0 END) AS [Other],"

			End Select
			' Four columns were added: Cash, Bank, POS and Other.
			m_ColumnCounter += 4
		End If

		' Remove last comma from the query
		If m_sSQL.Substring(m_sSQL.Length - 1).Contains(",") Then
			m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 1)
		End If

	End Sub

	' Generates FROM statement
	Protected Overrides Sub GenerateFromStatement()
		' The comma-separated FROM, with its join conditions in WHERE, acts as inner joins. A
		' document missing its partner, group, object, user, payment type or operation type is
		' therefore left out of the report.
		m_fSQL = " FROM (" & InnerSQL() & ") paymheader, payments paymdetail, paymenttypes pt, partners p, " & _
				 "partnersgroups pg, objects obj, users u, operationtype ot"
	End Sub

	' Generates WHERE statement
	Protected Overrides Sub GenerateWhereStatement()
		' Start Where statement
		m_wSQL = " WHERE paymheader.OperType = paymdetail.OperType AND paymheader.Acct = paymdetail.Acct" & _
				 " AND paymheader.PartnerID = p.ID AND paymheader.ObjectID = obj.ID AND paymheader.UserID = u.ID" & _
				 " AND paymdetail.Type = pt.ID AND ABS(p.GroupID) = pg.ID" & _
				 " AND paymheader.OperType = ot.ID" & _
				 " AND paymheader.OperType <> " & Telbebex.Common.CommonModule.TOperType.Advance

		' The fixed WHERE part above is never empty and already excludes advance payments, so each
		' filter below is appended with a leading AND.
		If Not pDocNoFrom.Empty Then
			m_wSQL &= " AND paymheader.Acct >= " & CLng(pDocNoFrom.ParameterText).ToString
		End If

		If Not pDocNoTo.Empty Then
			m_wSQL &= " AND paymheader.Acct <= " & CLng(pDocNoTo.ParameterText).ToString
		End If

		' Add appropriate filters that are used as a criteria
		If Not pPartnerCompany.Empty Then
			' Prefix match: the parameter text followed by %.
			m_wSQL &= " AND p.Company LIKE '" & _
					  m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & _
					  "%'"
		End If

		If Not pPartnerGroup.Empty Then
			m_wSQL &= " AND pg.Code LIKE '" & m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) & _
					  "%'"
		End If

		If Not pObjectName.Empty Then
			m_wSQL &= " AND obj.Name LIKE '" & _
					  m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & _
					  "%'"
		End If

		If Not pUserName.Empty Then
			m_wSQL &= " AND u.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & _
					  "%'"
		End If

		If Not pTransactionNumber.Empty Then
			m_wSQL &= " AND paymdetail.TransactionNumber LIKE '" & _
					  m_dbApplication.ParseInputParameter(pTransactionNumber.ParameterText, False) & _
					  "%'"
		End If

		If Not pOperationType.Empty Then
			m_wSQL &= " AND paymheader.OperType = " & CInt(pOperationType.ParameterText).ToString
		End If

	End Sub

	' Generates GROUP BY statement
	Protected Overrides Sub GenerateGroupByStatement()
		' Acct, OperType and Sign are always selected and so always grouped; paymheader.Date is
		' grouped even when the Date column is not selected.
		m_gSQL = " GROUP BY paymheader.Acct, paymheader.OperType, paymheader.Date, paymdetail.Sign"


		If pPartnerCompany.InSELECT Then
			m_gSQL &= ", p.ID, p.Company, p.CardNumber"
		End If

		If pPartnerGroup.InSELECT Then
			m_gSQL &= ", pg.Code, pg.Name"
		End If

		If pObjectName.InSELECT Then
			m_gSQL &= ", obj.ID, obj.Name"
		End If

		If pUserName.InSELECT Then
			m_gSQL &= ", u.Name"
		End If

		If pTransactionNumber.InSELECT Then
			m_gSQL &= ", paymdetail.TransactionNumber"
		End If

		If pOperationType.InSELECT Then
			m_gSQL &= ", ot." & Config.CultureAbbreviation(False)
		End If
	End Sub


	Protected Overrides Sub GenerateHavingStatement()

		' Start Having statement
		m_hSQL = " HAVING"

		' Add filters that are used for the extra criteria
		If Not pExtra.Empty Then
			' SUM(Qtty*Mode) is the negated remaining balance, and the 0.01 band treats small
			' residues as zero. Option 1 keeps documents owing at least 0.01 either way, while
			' option 2 keeps those within 0.01, e.g. a remaining 0.004.
			Select Case CInt(pExtra.Parameter)
				Case 1 ' With non-zero remaining sum
					m_hSQL &= " SUM(paymdetail.Qtty * paymdetail.Mode) <= -0.01 OR SUM(paymdetail.Qtty * paymdetail.Mode) >=0.01"
				Case 2 ' With zero remaining sum
					m_hSQL &= " SUM(paymdetail.Qtty * paymdetail.Mode) >= -0.01 AND SUM(paymdetail.Qtty * paymdetail.Mode) <= 0.01"
			End Select

		End If

		' Without an extra option the bare keyword would be invalid SQL, so the clause is dropped
		' entirely.
		If m_hSQL = " HAVING" Then m_hSQL = ""
	End Sub

	' Generates ORDER BY statement
	Protected Overrides Sub GenerateOrderbyStatement()
		Dim sortParam As Integer

		m_oSQL = " ORDER BY"
		' Only the leading key depends on pSortBy; paymheader.Acct always ends the list, and an
		' unlisted value leaves just that key.
		sortParam = CInt(pSortBy.Parameter)

		Select Case sortParam
			Case 1 ' by Date
				If pDateFrom.InSELECT Then
					' Ordinal position: Date is 4th after the three fixed columns.
					m_oSQL &= " 4,"
				End If

			Case 2 ' by Partner company
				If pPartnerCompany.InSELECT Then
					m_oSQL &= " p.Company,"
				End If

			Case 3 ' by Object name
				If pObjectName.InSELECT Then
					m_oSQL &= " obj.Name,"
				End If

			Case 4 ' by Operation type
				If pOperationType.InSELECT Then
					m_oSQL &= " ot." & Config.CultureAbbreviation(False) & ","
				End If

			Case 5 ' by Due
				' DUEDOC and Remaining are aggregate aliases that are always selected, so these
				' options need no InSELECT check.
				m_oSQL &= " [DUEDOC],"

			Case 6 ' by Remaining
				m_oSQL &= " [Remaining],"

		End Select

		m_oSQL &= " paymheader.Acct"
	End Sub

	Protected Overrides Sub ExpColumns()
		Dim columnIncome As New DataColumn("Incoming")
		Dim columnExpense As New DataColumn("Expense")

		columnIncome.DataType = Type.GetType("System.Double")
		columnExpense.DataType = Type.GetType("System.Double")

		columnIncome.DefaultValue = 0
		columnExpense.DefaultValue = 0

		' DUEDOC minus Remaining is the amount paid against the document. It goes to Expense when
		' Sign is -1 and to Incoming otherwise, so due 100 and remaining 70 put 30 in one of the
		' two columns.
		columnIncome.Expression = "IIF(Sign = -1, 0, DUEDOC - Remaining)"
		columnExpense.Expression = "IIF(Sign = -1, DUEDOC - Remaining, 0)"

		' Add column to an array
		Me.m_arrExtraColumns = New DataColumn() {columnIncome, columnExpense}
	End Sub

	Private Function InnerSQL() As String

		' The subquery text is its SELECT plus its WHERE, and it becomes the paymheader derived
		' table in GenerateFromStatement.
		Return InnerSelectAndFromStatement() & InnerWhereStatement()

	End Function

	Private Function InnerSelectAndFromStatement() As String
		Dim columnCounter As Integer = 0
		Dim qINselect As String

		' Header rows supply the document's date, partner, object and user, and the outer query
		' joins to these rather than to the detail rows' own values.
		qINselect = "SELECT Acct, OperType, [Date], PartnerID, ObjectID, UserID FROM payments"
		columnCounter += 6

		Return qINselect
	End Function


	Private Function InnerWhereStatement() As String
		Dim qINwhere As String

		' Only document rows (Mode -1) form headers, and the date range applies to them alone.
		' Payment rows dated outside the range therefore still count toward a document dated
		' inside it.
		qINwhere = " WHERE  [Mode] = -1"


		If Not pDateFrom.Empty Then
			qINwhere &= " AND [Date] >= '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "'"
		End If

		If Not pDateTo.Empty Then
			qINwhere &= " AND [Date] <= '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "'"
		End If

		Return qINwhere
	End Function

End Class
