' Builds the SQL pieces for an income report over the payments table. Each BaseDBLayer override
' writes one fragment into its own field: select, from, where, group-by and order-by go into
' m_sSQL, m_fSQL, m_wSQL, m_gSQL and m_oSQL. The report's parameter objects drive every piece: a
' parameter's InSELECT flag adds its column to SELECT, GROUP BY and ORDER BY together, while a
' non-empty value adds a WHERE filter. GenerateSelectStatement must run before
' GenerateOrderbyStatement, because sort option 6 reads the m_ColumnCounter it leaves behind.
' ExpColumns adds a computed DataColumn that turns the summed amount into a signed value.
Imports System.Data
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Data

Public Class PaymentsReport_Incomes_DBL

    Inherits BaseDBLayer

    ' Generates SELECT statement
	Protected Overrides Sub GenerateSelectStatement()
		' Initialize the column counter
		m_ColumnCounter = 0

		' Start Select statement
		m_sSQL = "SELECT payments.Acct AS [Acct], "
		' m_ColumnCounter tracks the 1-based position of the last selected column; every append
		' below pairs with an increment, so the final count equals the position of InternalSum.
		m_ColumnCounter += 1

		' Add appropriate columns that are used as a criteria or will be shown in the report
		If pDateFrom.InSELECT Then
			m_sSQL &= "payments.Date AS [Date], "
			m_ColumnCounter += 1
		End If

		' Partner, group and object columns come from LEFT JOINs, so they are NULL for payments
		' without a matching row.
		If pPartnerCompany.InSELECT Then
			m_sSQL &= "partners.ID AS [PartnerID], "
			m_ColumnCounter += 1
			m_sSQL &= "partners.Company AS [Partner], "
			m_ColumnCounter += 1
			m_sSQL &= "partners.CardNumber AS [CardNumber], "
			m_ColumnCounter += 1
		End If

		If pPartnerGroup.InSELECT Then
			m_sSQL &= " partnersgroups.Code AS [PartnerGroupCode],"
			m_ColumnCounter += 1

			m_sSQL &= " partnersgroups.Name AS [PartnerGroupName],"
			m_ColumnCounter += 1
		End If


		If pObjectName.InSELECT Then
			m_sSQL &= " objects.ID AS [LocationID],"
			m_ColumnCounter += 1

			m_sSQL &= " objects.Name AS [Object],"
			m_ColumnCounter += 1
		End If

		If pUserName.InSELECT Then
			m_sSQL &= "users.Name AS [UserName], "
			m_ColumnCounter += 1
		End If

		If pTransactionNumber.InSELECT Then
			' The column header is a localized label read from the resource dictionary, so its
			' text varies with the language.
			m_sSQL &= "payments.TransactionNumber AS [" & Resources.Dictionary.GetResource("lblTransactionNo.Text") & "], "
			m_ColumnCounter += 1
		End If

		If pOperationType.InSELECT Then
			' Advance payments show the localized advance label; other rows show the operation
			' name from the operationtype column named by Config.CultureAbbreviation.
			m_sSQL &= "CASE payments.OperType WHEN " & Telbebex.Common.CommonModule.TOperType.Advance & " THEN '" & _
					  Resources.Dictionary.GetResource("strAdvancePayment") & "' ELSE operationtype." & _
					  Config.CultureAbbreviation(False) & " END AS [Operation], "
			m_ColumnCounter += 1
		End If

		If pExtra2.InSELECT Then
			m_sSQL &= "paymenttypes.Name AS [PaymentType], "
			m_ColumnCounter += 1
		End If

		' Invisible column that is used in a vb-expression to calculate payments incomes and expenses
		m_sSQL &= "payments.OperType AS [OperTypeInvisible], "
		m_ColumnCounter += 1

		' Invisible column that is used to check if we have expense or income
		m_sSQL &= "payments.Sign AS Sign, "
		m_ColumnCounter += 1

		' Quantity times Mode, summed per group; ExpColumns later reverses the sign of this total
		' when Sign is -1.
		m_sSQL &= "SUM(payments.Qtty * payments.Mode) AS [InternalSum] "
		m_ColumnCounter += 1

		' Remove last comma from the query
		If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
			m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
		End If

	End Sub

	' Generates FROM statement
	Protected Overrides Sub GenerateFromStatement()
		' LEFT JOINs keep every payment even when its partner, operation type, payment type,
		' object or user is absent. Partner groups match on ABS(partners.GroupID), so a negative
		' GroupID finds the same group as its positive value. The nested parentheses follow the
		' form Access needs for chained joins.
		m_fSQL = " FROM ((((((payments LEFT JOIN partners ON payments.PartnerID = partners.ID) " & _
				 "LEFT JOIN operationtype ON payments.OperType = operationtype.ID) LEFT JOIN paymenttypes ON payments.Type = paymenttypes.ID) " & _
				 "LEFT JOIN objects ON payments.ObjectID = objects.ID) LEFT JOIN users ON payments.UserID = users.ID) " & _
				 "LEFT JOIN partnersgroups ON partnersgroups.ID = ABS(partners.GroupID))"
	End Sub

	' Generates WHERE statement
	Protected Overrides Sub GenerateWhereStatement()
		' Start Where statement
		m_wSQL = " WHERE"

		' Each filter ends in AND, and the fixed income condition appended last closes the chain,
		' so WHERE never ends with a dangling AND. CLng raises an exception when the document
		' number text is not numeric.
		If Not pDocNoFrom.Empty Then
			m_wSQL &= " payments.Acct >= " & CLng(pDocNoFrom.ParameterText).ToString & " AND"
		End If

		If Not pDocNoTo.Empty Then
			m_wSQL &= " payments.Acct <= " & CLng(pDocNoTo.ParameterText).ToString & " AND"
		End If

		If Not pDateFrom.Empty Then
			m_wSQL &= " payments.Date >= '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND"
		End If

		If Not pDateTo.Empty Then
			m_wSQL &= " payments.Date <= '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND"
		End If

		' Add appropriate filters that are used as a criteria
		If Not pPartnerCompany.Empty Then
			' Name filters are prefix matches because the text is followed by %, so 'Ab' matches
			' 'Abc Ltd'.
			m_wSQL &= " partners.Company LIKE '" & _
					  m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & _
					  "%' AND"
		End If

		If Not pPartnerGroup.Empty Then
			m_wSQL &= " partnersgroups.Code LIKE '" & _
					  m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) & _
					  "%' AND"
		End If

		If Not pObjectName.Empty Then
			m_wSQL &= " objects.Name LIKE '" & _
					  m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & _
					  "%' AND"
		End If

		If Not pUserName.Empty Then
			m_wSQL &= " users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & _
					  "%' AND"
		End If

		If Not pTransactionNumber.Empty Then
			m_wSQL &= " payments.TransactionNumber LIKE '" & _
					  m_dbApplication.ParseInputParameter(pTransactionNumber.ParameterText, False) & _
					  "%' AND"
		End If

		If Not pOperationType.Empty Then
			m_wSQL &= " payments.OperType = " & CInt(pOperationType.ParameterText).ToString & " AND"
		End If

		' Payment type is filtered only for a positive id, so 0 or an empty value means every
		' payment type.
		If pExtra2.ParameterText <> String.Empty _
			AndAlso CInt(pExtra2.ParameterText) > 0 Then
			m_wSQL &= " paymenttypes.ID = " & CInt(pExtra2.ParameterText).ToString & " AND"
		End If

		' Check just Incomes and advance payments
		m_wSQL &= " (payments.Mode = 1 OR payments.OperType = " & Telbebex.Common.CommonModule.TOperType.Advance & ")"

	End Sub

	' Generates GROUP BY statement
	Protected Overrides Sub GenerateGroupByStatement()
		' Every non-aggregated SELECT expression needs a matching GROUP BY term. Each InSELECT
		' check here mirrors the one in GenerateSelectStatement, so adding a column there means
		' adding it here too.
		m_gSQL = " GROUP BY payments.Acct"

		If pDateFrom.InSELECT Then
			m_gSQL &= ", payments.Date"
		End If

		If pPartnerCompany.InSELECT Then
			m_gSQL &= ", partners.ID, partners.Company, partners.CardNumber"
		End If

		If pPartnerGroup.InSELECT Then
			m_gSQL &= ", partnersgroups.Code, partnersgroups.Name"
		End If

		If pObjectName.InSELECT Then
			m_gSQL &= ", objects.ID"
			m_gSQL &= ", objects.Name"
		End If

		If pUserName.InSELECT Then
			m_gSQL &= ", users.Name"
		End If

		If pTransactionNumber.InSELECT Then
			m_gSQL &= ", payments.TransactionNumber"
		End If

		If pOperationType.InSELECT Then
			' The culture-named operation column is grouped because the Operation CASE returns it
			' unaggregated.
			m_gSQL &= ", operationtype." & Config.CultureAbbreviation(False)
		End If

		If pExtra2.InSELECT Then
			m_gSQL &= ", payments.Type"
		End If

		' payments.Mode, payments.Qtty, paymenttypes.Name should be always added respectively to
		' get the right calculation
		m_gSQL &= ", payments.Mode, payments.Qtty, paymenttypes.Name, payments.Opertype, payments.Sign"
	End Sub


	''' <summary>
	''' Left empty: this report applies no filter on the summed amounts.
	''' </summary>
	Protected Overrides Sub GenerateHavingStatement()
	End Sub

	' Generates ORDER BY statement
	Protected Overrides Sub GenerateOrderbyStatement()
		Dim sortParam As Integer
		m_oSQL = " ORDER BY "
		' pSortBy picks the leading sort key. Options 1 to 5 add their key only when that column
		' is in SELECT, and [Acct] always follows as the final key.
		sortParam = CInt(pSortBy.Parameter)

		Select Case sortParam
			Case 1 ' by Date
				If pDateFrom.InSELECT Then
					m_oSQL &= "Date, "
				End If

			Case 2 ' by Partner company
				If pPartnerCompany.InSELECT Then
					m_oSQL &= "partners.Company, "
				End If

			Case 3 ' by Object name
				If pObjectName.InSELECT Then
					m_oSQL &= "objects.Name, "
				End If

			Case 4 ' by Operation type
				If pOperationType.InSELECT Then
					m_oSQL &= "operationtype." & Config.CultureAbbreviation(False) & ", "
				End If

			Case 5
				If pExtra2.InSELECT Then
					m_oSQL &= "payments.Type, "
				End If

			Case 6
				' Sorts by ordinal position, since m_ColumnCounter is the position of InternalSum.
				' With no optional columns the select holds Acct, OperTypeInvisible, Sign and
				' InternalSum, giving ORDER BY 4 DESC, [Acct].
				m_oSQL &= m_ColumnCounter & " DESC,"
		End Select
		m_oSQL &= " [Acct]"
	End Sub

	Protected Overrides Sub ExpColumns()
		Dim columnSum As New DataColumn("Sum")
		columnSum.DataType = Type.GetType("System.Double")
		columnSum.DefaultValue = 0
		' Rows with Sign = -1 show the negated total, so an InternalSum of 150 becomes a Sum of
		' -150.
		columnSum.Expression = "IIF(Sign = -1, -InternalSum, InternalSum)"

		' Add columns to an array
		Me.m_arrExtraColumns = New DataColumn() {columnSum}
	End Sub
End Class
