Imports Telbebex.Reports.BaseClasses
''' <summary>
''' Builds the cash book report query from the report parameters, with one method each for the
''' SELECT, FROM, WHERE and ORDER BY parts; the ORDER BY numbers depend on which optional columns
''' the SELECT part includes.
''' </summary>
Public Class CashBook_DBL
    Inherits BaseDBLayer
    Protected Overrides Sub GenerateSelectStatement()
        ' m_ColumnCounter counts the columns placed in the SELECT list, and Date and Description
        ' are always counted as two.
        m_ColumnCounter = 0
        m_sSQL = "SELECT cashbook.Date AS [Date], [Desc] AS [Description], "
        m_ColumnCounter += 2
        If pQuantity.InSELECT Then
            ' Incoming shows Profit only on rows whose Sign is 1 and 0 on the rest; a row with
            ' Sign -1 and Profit 50 gives Incoming 0 and Expense 50.
            m_sSQL &= " (CASE Sign WHEN 1 THEN Profit ELSE 0 END) AS [Incoming], "
            m_ColumnCounter += 1
        End If
        If pGoodPrice.InSELECT Then
            m_sSQL &= " (CASE Sign WHEN -1 THEN Profit ELSE 0 END) AS [Expense], "
            m_ColumnCounter += 1
        End If
        If pExtra.InSELECT Then
            ' Maps OperType 1 to 10 to text taken from the resource dictionary and quoted into the
            ' SQL; any other OperType has no WHEN branch, so Type comes back NULL.
            m_sSQL &= " CASE cashbook.OperType  "
            m_sSQL &= " WHEN 1 THEN CAST('" & Resources.Dictionary.GetResource("strExpence1") & "' AS varchar) "
            m_sSQL &= " WHEN 2 THEN CAST('" & Resources.Dictionary.GetResource("strExpence2") & "' AS varchar) "
            m_sSQL &= " WHEN 3 THEN CAST('" & Resources.Dictionary.GetResource("strExpence3") & "' AS varchar) "
            m_sSQL &= " WHEN 4 THEN CAST('" & Resources.Dictionary.GetResource("strExpence4") & "' AS varchar) "
            m_sSQL &= " WHEN 5 THEN CAST('" & Resources.Dictionary.GetResource("strExpence5") & "' AS varchar) "
            m_sSQL &= " WHEN 6 THEN CAST('" & Resources.Dictionary.GetResource("strExpence6") & "' AS varchar) "
            m_sSQL &= " WHEN 7 THEN CAST('" & Resources.Dictionary.GetResource("strExpence7") & "' AS varchar) "
            m_sSQL &= " WHEN 8 THEN CAST('" & Resources.Dictionary.GetResource("strExpence8") & "' AS varchar) "
            m_sSQL &= " WHEN 9 THEN CAST('" & Resources.Dictionary.GetResource("strExpence9") & "' AS varchar) "
            m_sSQL &= " WHEN 10 THEN CAST('" & Resources.Dictionary.GetResource("strAdvancePayment") & "' AS varchar) "
            m_sSQL &= " END AS [Type], "
            m_ColumnCounter += 1
        End If
        If pObjectName.InSELECT Then
            ' Each of these optional parts adds two columns, so the counter is raised once per
            ' column.
            m_sSQL &= " objects.ID AS [LocationID], "
            m_ColumnCounter += 1
            m_sSQL &= " objects.Name AS [ObjectName], "
            m_ColumnCounter += 1
        End If
        If pObjectGroup.InSELECT Then
            m_sSQL &= "objectsgroups.Code AS [LocationGroupCode], "
            m_ColumnCounter += 1
            m_sSQL &= "objectsgroups.Name AS [GroupObjectname], "
            m_ColumnCounter += 1
        End If

        If pUserName.InSELECT Then
            m_sSQL &= "users.Name AS [username], "
            m_ColumnCounter += 1
        End If

        ' Every column fragment ends with ", ", so the last two characters are cut off. With no
        ' optional columns, this also removes the comma after Description.
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If
    End Sub
    Protected Overrides Sub GenerateFromStatement()
        ' LEFT JOINs keep cashbook rows that have no matching object, group or user; the columns
        ' from the missing tables come back NULL.
        m_fSQL = " FROM ((cashbook LEFT JOIN objects ON cashbook.ObjectID = objects.ID) "
        ' ABS lets a negative objects.GroupID match the group with the positive ID, so -4 joins
        ' group 4.
        m_fSQL &= " LEFT JOIN objectsgroups ON ABS(objects.GroupID) = objectsgroups.ID) "
        m_fSQL &= " LEFT JOIN users ON cashbook.UserID = users.ID"
    End Sub
    Protected Overrides Sub GenerateWhereStatement()
        Dim incomeFilter As String = ""
        Dim expenseFilter As String = ""

        ' Each condition is added with a trailing " AND ", and the last one is trimmed at the end
        ' of the method.
        m_wSQL = " WHERE "
        If Not pDateFrom.Empty Then
            m_wSQL = m_wSQL & " cashbook.Date  >= '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
        End If
        If Not pDateTo.Empty Then
            m_wSQL = m_wSQL & " cashbook.Date  <= '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "
        End If
        If Not pGoodDescription.Empty Then
            ' The % added after the text makes this a prefix match, unlike the object name and
            ' user name filters, which match only the wildcards present in the text.
            m_wSQL = m_wSQL & " [Desc] LIKE '" & m_dbApplication.ParseInputParameter(pGoodDescription.ParameterText, False) & "%' AND "
        End If

        If Not pQuantity.Empty Then
            ' pQuantity.Sign is placed between the column and the value, so ">" with "100" gives
            ' "cashbook.Profit>100 AND cashbook.Sign=1".
            incomeFilter = " (cashbook.Profit" & pQuantity.Sign & pQuantity.ParameterText & " AND cashbook.Sign=1) "
        End If
        If Not pGoodPrice.Empty Then
            expenseFilter = " (cashbook.Profit" & pGoodPrice.Sign & pGoodPrice.ParameterText & " AND cashbook.Sign=-1) "
        End If
        ' When both filters are set, they are joined with OR, because one row cannot have Sign 1
        ' and Sign -1 at the same time, and AND would match no rows.
        If incomeFilter <> "" And expenseFilter <> "" Then
            m_wSQL &= " (" & incomeFilter & " OR " & expenseFilter & ") AND "
        Else
            If incomeFilter <> "" Then
                m_wSQL &= incomeFilter & " AND "
            End If
            If expenseFilter <> "" Then
                m_wSQL &= expenseFilter & " AND "
            End If
        End If

        If Not pObjectName.Empty Then
            m_wSQL = m_wSQL & " objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "' AND "
        End If
        ' This filter is checked with EmptyGroup, not Empty.
        If Not pObjectGroup.EmptyGroup Then
            m_wSQL = m_wSQL & " objectsgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pObjectGroup.ParameterText, False) & "%' AND "
        End If
        If Not pUserName.Empty Then
            m_wSQL = m_wSQL & " users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "' AND "
        End If

        ' Values outside 1 to 10 add no OperType condition, so every type is listed.
        Select Case CInt(pExtra.ParameterText)
            Case 1
                m_wSQL &= " cashbook.OperType = 1 AND "
            Case 2
                m_wSQL &= " cashbook.OperType = 2 AND "
            Case 3
                m_wSQL &= " cashbook.OperType = 3 AND "
            Case 4
                m_wSQL &= " cashbook.OperType = 4 AND "
            Case 5
                m_wSQL &= " cashbook.OperType = 5 AND "
            Case 6
                m_wSQL &= " cashbook.OperType = 6 AND "
            Case 7
                m_wSQL &= " cashbook.OperType = 7 AND "
            Case 8
                m_wSQL &= " cashbook.OperType = 8 AND "
            Case 9
                m_wSQL &= " cashbook.OperType = 9 AND "
            Case 10
                m_wSQL &= " cashbook.OperType = 10 AND "
        End Select

        ' The string ends in "AND ", so removing the last four characters drops the final
        ' connector.
        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        End If
        ' If no filter was added, the clause is cleared so the query has no bare WHERE.
        If m_wSQL = " WHERE " Then
            m_wSQL = String.Empty
        End If
    End Sub
    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "

        ' Sorting uses column positions in the SELECT list; if the chosen column is not selected,
        ' only the final sort on column 1 (Date) is applied.
        Select Case CInt(pSortBy.Parameter)
            Case 1
                m_oSQL = m_oSQL & " 2, "
            Case 2
                ' Incoming follows Date and Description; Expense follows Incoming when it is
                ' selected; Type follows both.
                If pQuantity.InSELECT Then
                    m_oSQL = m_oSQL & " 3, "
                End If
            Case 3
                If pGoodPrice.InSELECT Then
                    ' Expense is at position 3, or at 4 when Incoming comes before it.
                    m_oSQL = m_oSQL & CStr(3 + If(pQuantity.InSELECT, 1, 0)) & ", "
                End If
            Case 4
                If pObjectName.InSELECT Then
                    ' The object name is sorted by its expression, not by its position.
                    m_oSQL = m_oSQL & "objects.Name, "
                End If
            Case 5
                If pExtra.InSELECT Then
                    ' Type follows Incoming and Expense; with both selected it is at 3+1+1 = 5.
                    m_oSQL = m_oSQL & CStr(3 + If(pQuantity.InSELECT, 1, 0) + If(pGoodPrice.InSELECT, 1, 0)) & ", "
                End If
        End Select

        ' Each branch leaves a trailing ", ", and Date as column 1 closes the list, so the result
        ' is, for example, " ORDER BY  2,  1 ".
        m_oSQL = m_oSQL & " 1 "
    End Sub
End Class
