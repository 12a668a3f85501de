Imports Telbebex.Resources
Imports Telbebex.CommonControls
Imports Telbebex.CommonDatabase
Imports Telbebex.CommonSetup.Config


''' <summary>
''' Builds the clauses of an advance-payment report query from the report parameters, with one
''' override for each clause field: m_sSQL, m_fSQL, m_wSQL, m_gSQL, m_hSQL and m_oSQL. Only payments
''' with OperType 36 are included. The partner ID, partner name and a signed sum of amounts are
''' always selected. The InSELECT flags on pDocNoFrom, pDateFrom, pObjectName and pUserName decide
''' both which extra columns GenerateSelectStatement emits and which columns
''' GenerateGroupByStatement adds, so the two methods must change together or the grouped query
''' stops matching its select list.
''' </summary>
Public Class AdvancePaymentReport_DBL
    Inherits BaseClasses.BaseDBLayer

    ''' <summary>
    ''' Optional columns are each written with a trailing comma and the three fixed columns come
    ''' last, so the list never ends in a dangling comma. m_ColumnCounter counts the emitted
    ''' columns; with all four flags set it reaches 1+1+2+1+3 = 8.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        m_ColumnCounter = 0
        m_sSQL = "SELECT "

        If pDocNoFrom.InSELECT Then
            m_sSQL &= "p.Acct, "
            m_ColumnCounter += 1
        End If
        If pDateFrom.InSELECT Then
            m_sSQL &= "p.Date, "
            m_ColumnCounter += 1
        End If

        If pObjectName.InSELECT Then
            ' The object ID and name are both emitted under the same flag, so
            ' GenerateGroupByStatement has to group by both.
            m_sSQL &= "obj.ID AS [LocationID], "
            m_ColumnCounter += 1
            m_sSQL &= "obj.Name AS [Object], "
            m_ColumnCounter += 1
        End If

        If pUserName.InSELECT Then
            m_sSQL &= "users.Name AS [UserName], "
            m_ColumnCounter += 1
        End If

        ' Mode multiplies each Qtty, so rows with a negative Mode reduce the partner's sum instead
        ' of adding to it.
        m_sSQL &= "pr.ID as [PartnerID], " & _
                        "pr.Company as [Partner], " & _
                        "SUM(p.Qtty*p.Mode) as [sum] "
        m_ColumnCounter += 3

    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' Left joins keep payments that have no matching partner, object or user. Those columns
        ' come back null, and any LIKE filter on them then drops such rows.
        m_fSQL = "FROM (((payments as p " & _
                            "LEFT JOIN partners as pr ON p.PartnerID = pr.ID) " & _
                            "LEFT JOIN objects obj ON p.ObjectID = obj.ID) " & _
                            "LEFT JOIN users ON p.UserID = users.ID)"
    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        'omitted criteria must be ignored
        m_wSQL = " WHERE p.OperType = 36"

        'FromDocNo - ToDocNo
        If Not pDocNoFrom.Empty Then
            ' Val keeps only a leading number, so "12abc" becomes 12 and non-numeric text becomes
            ' 0. Only a number reaches the SQL.
            m_wSQL &= " AND p.Acct >= " & Val(pDocNoFrom.ParameterText)
            m_ColumnCounter += 1
        End If

        If Not pDocNoTo.Empty Then
            m_wSQL &= " AND p.Acct <= " & Val(pDocNoTo.ParameterText)
            m_ColumnCounter += 1
        End If

        'FromDate - ToDate
        If Not pDateFrom.Empty Then
            ' Dates are compared as quoted text, and single quotes are doubled so the literal
            ' stays closed.
            m_wSQL &= " AND p.Date  >= '" & Replace(pDateFrom.ParameterText, "'", "''") & "'"
        End If

        If Not pDateTo.Empty Then
            m_wSQL &= " AND p.Date  <= '" & Replace(pDateTo.ParameterText, "'", "''") & "'"
        End If

        'Partner
        If Not pPartnerCompany.Empty Then
            ' The appended % makes this a prefix match, so "Ac" matches "Acme".
            m_wSQL &= " AND pr.Company LIKE '" & _
                m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, _
                                                            False) & "%'"
        End If

        'Object
        If Not pObjectName.Empty Then
            m_wSQL &= " AND obj.Name LIKE '" & _
                m_dbApplication.ParseInputParameter(pObjectName.ParameterText, _
                                                    False) & "%'"
        End If

        'User
        If Not pUserName.Empty Then
            m_wSQL &= " AND users.Name LIKE '" & _
                m_dbApplication.ParseInputParameter(pUserName.ParameterText, _
                                                    False) & "%'"
        End If

        'Active
        If pExtra.ParameterText = "0" Then
            m_wSQL &= " AND p.Mode > 0"
        End If

    End Sub

    Protected Overrides Sub GenerateGroupByStatement()
        ' Every non-aggregated select column must appear here, so the same InSELECT checks used
        ' for the select list are repeated.
        m_gSQL = " GROUP BY pr.ID, pr.Company"
        If pDocNoFrom.InSELECT Then
            m_gSQL &= ", p.Acct"
        End If
        If pDateFrom.InSELECT Then
            m_gSQL &= ", p.Date"
        End If

        If pObjectName.InSELECT Then
            m_gSQL &= ", obj.ID"
            m_gSQL &= ", obj.Name"
        End If

        If pUserName.InSELECT Then
            m_gSQL &= ", users.Name"
        End If

    End Sub

    Protected Overrides Sub GenerateHavingStatement()
        'Having criteria if stated
        m_hSQL = String.Empty

        If Not pQuantity.Empty Then

            ' The invariant culture keeps a dot as the decimal separator. For example, Sign ">="
            ' with text "100" yields " HAVING SUM(p.Qtty*p.Mode) >= 100".
            m_hSQL = " HAVING SUM(p.Qtty*p.Mode) " & pQuantity.Sign & " " & _
                Val(pQuantity.ParameterText).ToString(System.Globalization.CultureInfo.InvariantCulture)

        End If

    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        ' The sort text is placed verbatim, so it must name columns available after grouping.
        m_oSQL = " ORDER BY " & pSortBy.ParameterText
    End Sub

End Class
