''' <summary>
''' Displays Payments that are not paid by a selected date
''' </summary>
Public Class PaymentsDates_DBL
    Inherits BaseClasses.BaseDBLayer
    ''' <summary>
    ''' Builds the column list and counts each column in m_ColumnCounter, because the ORDER BY code
    ''' uses that count as a column position. With no optional columns there are five columns: Acct,
    ''' OperTypeInvisible, EndPayDate, DUEDOC and Remaining.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        m_ColumnCounter = 0
        m_sSQL = "SELECT payments.Acct AS [Acct], "
        m_ColumnCounter += 1

        m_sSQL &= "payments.OperType AS [OperTypeInvisible], "
        m_ColumnCounter += 1

        ' When included, the earliest payment date of each group is always the third column, which
        ' is what sort option 1 relies on.
        If pDateFrom.InSELECT Then
            m_sSQL &= "MIN(payments.Date) AS [Date], "
            m_ColumnCounter += 1
        End If
        m_sSQL &= "payments.EndDate AS [EndPayDate], "
        m_ColumnCounter += 1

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
            m_sSQL &= "partnersgroups.Name AS [PartnerGroupName], "
            m_ColumnCounter += 1
        End If

        If pObjectName.InSELECT Then
            m_sSQL &= "objects.ID AS [LocationID], "
            m_ColumnCounter += 1
            m_sSQL &= "objects.Name AS [Object], "
            m_ColumnCounter += 1
        End If
        If pOperationType.InSELECT Then

            m_sSQL &= "operationtype." + Config.CultureAbbreviation(False) + " AS [Operation], "
            m_ColumnCounter += 1
        End If

        ' DUEDOC adds only rows whose Mode is -1. Remaining negates Qtty*Mode. For example, a -1
        ' row of 100 and a Mode 1 row of 40 give DUEDOC 100 and Remaining 60. These two are always
        ' the last columns.
        m_sSQL &= " SUM(CASE payments.Mode WHEN - 1 THEN payments.Qtty ELSE 0 END) AS [DUEDOC] , SUM(payments.Qtty * payments.Mode * - 1) AS [Remaining], "
        m_ColumnCounter += 2
        ' Every fragment ends with ", ", so the comma after Remaining is cut off here.
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' The LEFT JOINs keep payments that have no matching partner, object or operation type.
        ' The group is matched on the absolute value of the partner's GroupID, so negative IDs
        ' find the same group.
        m_fSQL = " FROM (((payments  LEFT JOIN partners ON payments.PartnerID = partners.ID)  " +
                 "LEFT JOIN objects ON payments.ObjectID = objects.ID)  " +
                 "LEFT JOIN operationtype ON payments.OperType = operationtype.ID)  " +
                 "LEFT JOIN partnersgroups ON partnersgroups.ID = ABS(partners.GroupID)"
    End Sub

    Protected Overrides Sub GenerateWhereStatement()

        ' Advance operations are always excluded, and every optional filter is appended with AND.
        m_wSQL = " WHERE (NOT payments.OperType = " & Telbebex.Common.CommonModule.TOperType.Advance & ")"

        ' CLng raises an error if the document number text is not numeric.
        If Not pDocNoFrom.Empty Then m_wSQL += " AND payments.Acct >= " & CLng(pDocNoFrom.ParameterText)
        If Not pDocNoTo.Empty Then m_wSQL += " AND payments.Acct <= " & CLng(pDocNoTo.ParameterText)
        ' Text filters are prefix matches: the parameter text followed by the % wildcard.
        If Not pPartnerCompany.Empty Then m_wSQL += " AND partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%'"
        If Not pPartnerGroup.Empty Then m_wSQL += " AND partnersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) & "%'"
        If Not pObjectName.Empty Then m_wSQL += " AND objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%'"
        If Not pOperationType.Empty Then m_wSQL += " AND operationtype." + Config.CultureAbbreviation(False) + " LIKE '" & m_dbApplication.ParseInputParameter(pOperationType.ParameterText, False) & "%'"


        ' These bounds compare payments.EndDate with the parameter text as quoted literals.
        If Not pInvoiceNoFrom.Empty Then m_wSQL += " AND payments.EndDate  >= '" + m_dbApplication.ParseInputParameter(pInvoiceNoFrom.ParameterText, False) + "'"
        If Not pInvoiceNoTo.Empty Then m_wSQL += " AND payments.EndDate  <= '" + m_dbApplication.ParseInputParameter(pInvoiceNoTo.ParameterText, False) + "'"

    End Sub

    ''' <summary>
    ''' Produces one row per account, operation type and end date. Each optional column added in
    ''' SELECT must be repeated here under the same condition.
    ''' </summary>
    Protected Overrides Sub GenerateGroupByStatement()

        m_gSQL = " GROUP BY payments.Acct, OperType, payments.EndDate"
        If pPartnerCompany.InSELECT Then m_gSQL &= ", partners.ID, partners.Company, partners.CardNumber"
        If pPartnerGroup.InSELECT Then m_gSQL &= ", partnersgroups.Code, partnersgroups.Name"
        If pObjectName.InSELECT Then
            m_gSQL &= ", objects.ID"
            m_gSQL &= ", objects.Name"
        End If
        If pOperationType.InSELECT Then
            m_gSQL &= ", operationtype." + Config.CultureAbbreviation(False)
        End If

    End Sub

    ''' <summary>
    ''' The date range applies to the earliest payment date of each group, so it lives in HAVING.
    ''' Each date condition ends in " AND" for the trim below.
    ''' </summary>
    Protected Overrides Sub GenerateHavingStatement()
        m_hSQL = " HAVING "
        If Not pDateFrom.Empty Then
            m_hSQL &= " MIN(payments.Date) >= '" + m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) + "' AND"
        End If
        If Not pDateTo.Empty Then
            m_hSQL &= " MIN(payments.Date) <= '" + m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) + "' AND"
        End If
        If Not pExtra.Empty Then
            ' Option 1 keeps groups whose balance is at least 0.01 away from zero and whose end
            ' date is before today. Option 2 keeps all other groups. A balance of -0.005 counts as
            ' settled.
            Select Case CInt(pExtra.Parameter)
                Case 1
                    m_hSQL &= " ((Sum(payments.Qtty*payments.Mode)<=-0.01 OR Sum(payments.Qtty*payments.Mode)>=0.01) AND " +
                              "payments.EndDate < '" & Format(Date.Now, "yyyy-MM-dd") & "') "
                Case 2
                    m_hSQL &= " NOT ((Sum(payments.Qtty*payments.Mode)<=-0.01 OR Sum(payments.Qtty*payments.Mode)>=0.01) AND " +
                              "payments.EndDate < '" & Format(Date.Now, "yyyy-MM-dd") & "') "
            End Select
        End If
        ' If no condition was added, the HAVING clause is dropped entirely.
        If m_hSQL = " HAVING " Then m_hSQL = ""
        ' Removes the trailing " AND" (four characters) left when a date condition is the last
        ' one.
        If m_hSQL.Length > 0 AndAlso m_hSQL.Substring(m_hSQL.Length - 4).Contains("AND") Then
            m_hSQL = m_hSQL.Substring(0, m_hSQL.Length - 4)
        End If
    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()

        ' [Acct] is always the final key. If the chosen column is not selected, the results sort
        ' by Acct alone.
        m_oSQL = " ORDER BY "
        Select Case CInt(pSortBy.Parameter)
            Case 1
                If pDateFrom.InSELECT Then m_oSQL &= "3, "
            Case 2 : m_oSQL &= "payments.EndDate, "
            Case 3
                If pPartnerCompany.InSELECT Then m_oSQL &= "partners.Company, "
            Case 4
                If pOperationType.InSELECT Then m_oSQL &= "operationtype." + Config.CultureAbbreviation(False) + ", "
            ' Option 5 sorts by the DUEDOC position and option 6 by Remaining. In the five-column
            ' example those positions are 4 and 5.
            Case 5 : m_oSQL &= (m_ColumnCounter - 1) & ", "
            Case 6 : m_oSQL &= m_ColumnCounter & ", "
        End Select
        m_oSQL &= " [Acct]"

    End Sub


End Class
