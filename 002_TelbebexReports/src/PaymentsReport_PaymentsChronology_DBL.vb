' Builds a non-aggregated SQL query that lists payment rows one by one with their signed amount.
' Partner, group, location, user, transaction number, operation and payment type columns are added
' only when those parameters are marked for the select list. Every lookup table is left-joined, so
' a payment row is kept even when its partner or another reference is absent. The filters apply
' ranges and prefix matches, and the ordering puts an optional chosen column ahead of document
' number and mode.
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Resources
Imports Telbebex.Data

Public Class PaymentsReport_PaymentsChronology_DBL
	Inherits BaseDBLayer

	Protected Overrides Sub GenerateSelectStatement()
		m_ColumnCounter = 0

		' Acct is always the first column; m_ColumnCounter counts each column added after it.
		m_sSQL = "SELECT payments.Acct AS [Acct], "
		m_ColumnCounter += 1

		If (pDateFrom.InSELECT) Then
			m_sSQL += "payments.Date AS [Date], "
			m_ColumnCounter += 1
		End If

		If (pPartnerCompany.InSELECT) Then
			m_sSQL += "partners.ID AS [PartnerID], "
			m_ColumnCounter += 1
			m_sSQL += "partners.Company AS [Partner], "
			m_ColumnCounter += 1
			m_sSQL += "partners.CardNumber AS [CardNumber], "
			m_ColumnCounter += 1
		End If

		If (pPartnerGroup.InSELECT) Then
			m_sSQL += " partnersgroups.Code AS [PartnerGroupCode],"
			m_ColumnCounter += 1
			m_sSQL += " partnersgroups.Name AS [PartnerGroupName],"
			m_ColumnCounter += 1
		End If

		If (pObjectName.InSELECT) Then
			m_sSQL += " objects.ID AS [LocationID],"
			m_ColumnCounter += 1
			m_sSQL += " objects.Name AS [Object],"
			m_ColumnCounter += 1
		End If

		If (pUserName.InSELECT) Then
			m_sSQL += "users.Name AS [UserName], "
			m_ColumnCounter += 1
		End If

		If (pTransactionNumber.InSELECT) Then
			' The column header is taken from a localized resource string.
			m_sSQL += "payments.TransactionNumber AS [" + Dictionary.GetResource("lblTransactionNo.Text") + "], "
			m_ColumnCounter += 1
		End If

		If (pOperationType.InSELECT) Then
			m_sSQL += "payments.OperType AS [OperTypeInvisible], "
			m_ColumnCounter += 1
			' Operation type 36 is labelled with the strAdvancePayment resource text; every other
			' type takes the operationtype name column for the current culture.
			m_sSQL += "CASE payments.OperType WHEN " + CStr(36) + " THEN '" + Dictionary.GetResource("strAdvancePayment") + "' ELSE operationtype." & Config.CultureAbbreviation(False) & " END AS [Operation], "
			m_ColumnCounter += 1
		End If

		If (pExtra2.InSELECT) Then
			m_sSQL += "paymenttypes.Name AS [PaymentType], "
		End If

		' Mode supplies the sign, so a Qtty of 50 with Mode -1 is listed as -50. This last column
		' has no trailing comma, and the check below looks at the final two characters for a
		' leftover ", ".
		m_sSQL += "payments.Qtty * payments.Mode AS [Sum]"
		If (m_sSQL.Substring(m_sSQL.Length - 2).Contains(",")) Then
			m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
		End If
	End Sub

	Protected Overrides Sub GenerateFromStatement()
		' Access requires parentheses around each join when several are chained. The group is
		' matched on ABS(partners.GroupID), as in the by-partners query.
		m_fSQL = " FROM ((((((payments LEFT JOIN partners ON payments.PartnerID = partners.ID) LEFT JOIN operationtype ON payments.OperType = operationtype.ID) LEFT JOIN paymenttypes ON payments.Type = paymenttypes.ID) LEFT JOIN objects ON payments.ObjectID = objects.ID) LEFT JOIN users ON payments.UserID = users.ID) LEFT JOIN partnersgroups ON partnersgroups.ID = ABS(partners.GroupID))"
	End Sub

	Protected Overrides Sub GenerateWhereStatement()
		' Rows with Mode 0 are excluded, and each filter below is added only when its parameter is
		' set.
		m_wSQL = " WHERE payments.Mode <> 0"

		If (Not pDocNoFrom.Empty) Then
			m_wSQL += " AND payments.Acct >= " & CLng(pDocNoFrom.ParameterText).ToString()
		End If

		If (Not pDocNoTo.Empty) Then
			m_wSQL += " AND payments.Acct <= " & CLng(pDocNoTo.ParameterText).ToString()
		End If

		If (Not pDateFrom.Empty) Then
			' Each payment row is filtered by its own date, not by the date of a header row.
			m_wSQL += " AND payments.Date >= '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "'"
		End If

		If (Not pDateTo.Empty) Then
			m_wSQL += " AND payments.Date <= '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "'"
		End If

		If (Not pPartnerCompany.Empty) Then
			m_wSQL += " AND partners.Company LIKE '" + m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) + "%'"
		End If

		If (Not pPartnerGroup.Empty) Then
			m_wSQL += " AND partnersgroups.Code LIKE '" + m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) + "%'"
		End If

		If (Not pObjectName.Empty) Then
			m_wSQL += " AND objects.Name LIKE '" + m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) + "%'"
		End If

		If (Not pUserName.Empty) Then
			m_wSQL += " AND users.Name LIKE '" + m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) + "%'"
		End If

		If (Not pTransactionNumber.Empty) Then
			m_wSQL += " AND payments.TransactionNumber LIKE '" + m_dbApplication.ParseInputParameter(pTransactionNumber.ParameterText, False) + "%'"
		End If

		If (Not pOperationType.Empty) Then
			m_wSQL += " AND payments.OperType = " & CInt(pOperationType.ParameterText).ToString()
		End If

		' pExtra2 is tested by its text rather than Empty. A positive value restricts the rows to
		' that payment type, and type 1 also keeps only rows with Mode 1. Zero or a negative value
		' adds nothing.
		If (pExtra2.ParameterText <> String.Empty) Then
			If (CInt(pExtra2.ParameterText) > 0) Then
				If (CInt(pExtra2.ParameterText) = 1) Then
					m_wSQL += " AND paymenttypes.ID = " + CInt(pExtra2.ParameterText).ToString() + " AND payments.Mode = 1"
				Else
					m_wSQL += " AND paymenttypes.ID = " + CInt(pExtra2.ParameterText).ToString()
				End If
			End If
		End If
	End Sub

	Protected Overrides Sub GenerateOrderbyStatement()
		m_oSQL = " ORDER BY "

		' If the chosen column is not selected, or the choice is 0 or above 5, only the fixed
		' [Acct], [Mode] ordering remains.
		Select Case (CInt(pSortBy.Parameter))
			Case 1
				If (pDateFrom.InSELECT) Then
					m_oSQL += "Date, "
				End If

			Case 2
				If (pPartnerCompany.InSELECT) Then
					m_oSQL += "partners.Company, "
				End If

			Case 3
				If (pObjectName.InSELECT) Then
					m_oSQL += "objects.Name, "
				End If

			Case 4
				If (pOperationType.InSELECT) Then
					m_oSQL += "operationtype." & Config.CultureAbbreviation(False) & ", "
				End If

			Case 5
				If (pExtra2.InSELECT) Then
					m_oSQL += "payments.Type, "
				End If

		End Select

		' Always appended, so within any chosen grouping the rows appear by document number and
		' then by mode.
		m_oSQL += " [Acct], [Mode]"
	End Sub

	''' <summary>
	''' Adds no computed columns to the result.
	''' </summary>
	Protected Overrides Sub ExpColumns()
	End Sub
End Class
