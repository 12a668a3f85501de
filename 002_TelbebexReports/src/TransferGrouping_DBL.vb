''' <summary>
''' Builds a grouped transfer summary query. An inner derived table lists one row per transfer
''' operation with its source location, item and prices. The outer query groups those rows by
''' source, destination and item to total quantities and amounts. The destination of each transfer
''' comes from correlated subqueries built by InnerSQL. These find the internal-transfer operation
''' that shares the same document number (Acct) as opFrom. The overridden Generate methods fill the
''' base layer's SQL fragments, and the outer and inner select builders both add to the same
''' m_ColumnCounter; row filters go inside the derived table, while quantity and delivery-sum limits
''' go into HAVING on the totals.
''' </summary>
Public Class TransferGrouping_DBL
    Inherits BaseClasses.BaseDBLayer

    ''' <summary>
    ''' Every outer column is read from the derived table alias trans, so the names used here must
    ''' match the aliases set in InnerFROMSelectStatement; the sums are taken over the groups
    ''' defined in GenerateGroupByStatement.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        m_sSQL = "SELECT "
        m_sSQL &= "trans.LocationFromID, " : m_ColumnCounter += 1
        m_sSQL &= "trans.ObjectFrom, " : m_ColumnCounter += 1
        m_sSQL &= "trans.LocationToID, " : m_ColumnCounter += 1
        m_sSQL &= "trans.ObjectTo, " : m_ColumnCounter += 1
        m_sSQL &= "trans.GoodCode AS Code, trans.ItemID, trans.GoodName, " : m_ColumnCounter += 2
        m_sSQL &= "trans.GoodMeasure AS Measure1, " : m_ColumnCounter += 1
        m_sSQL &= "SUM(trans.Qtty) AS Qtty, " : m_ColumnCounter += 1

        ' Delivery value and VAT are summed line by line as quantity times unit price, so a group
        ' with rows of 2 at 10 and 3 at 12 gives deliverysum 20 + 36 = 56.
        m_sSQL &= "SUM((trans.Qtty * trans.PriceIn)) AS [deliverysum], SUM((trans.Qtty * trans.VATIn)) AS [VATin], " : m_ColumnCounter += 2

        ' A gross delivery total (purchase price plus VAT, times quantity) is added only when
        ' Config.VATPrice is off.
        If (Not Config.VATPrice) Then
            m_sSQL &= "SUM((trans.Qtty * (trans.PriceIn + trans.VATIn))) AS [deliveryTotal], " : m_ColumnCounter += 1
        End If

        ' Every appended piece ends with a comma and a space, so the last two characters are
        ' dropped to remove the final separator before FROM follows.
        If (m_sSQL.Substring(m_sSQL.Length - 2).Contains(",")) Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' The whole inner query, filters included, becomes a derived table aliased trans; the
        ' outer WHERE is empty because all row filters are applied inside it.
        m_fSQL = "FROM (" & InnerFROM() & ") trans "
    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = String.Empty
    End Sub

    ''' <summary>
    ''' Grouping lists every non-aggregated column of the outer select, so a new plain column added
    ''' in GenerateSelectStatement must also be added here.
    ''' </summary>
    Protected Overrides Sub GenerateGroupByStatement()
        m_gSQL = "GROUP BY "
        m_gSQL &= "trans.LocationFromID, trans.ObjectFrom, trans.LocationToID, trans.ObjectTo, trans.GoodCode, trans.ItemID, trans.GoodName, trans.GoodMeasure"
    End Sub

    Protected Overrides Sub GenerateHavingStatement()
        ' Each condition ends with ' AND '. If any condition was added, the last four characters
        ' are cut; with none, the clause collapses to a single space. Example: only pQuantity set,
        ' with sign '>' and text 5, gives ' HAVING SUM(trans.Qtty) >5 '.
        m_hSQL = " HAVING "

        If (Not pQuantity.Empty) Then
            m_hSQL &= "SUM(trans.Qtty) " & pQuantity.Sign & pQuantity.ParameterText & " AND "
        End If

        If (Not pExtraRestrict.Empty) Then
            ' The extra restriction limits the summed delivery value (quantity times purchase
            ' price) of each group.
            m_hSQL &= "  SUM((trans.Qtty * trans.PriceIn))" & pExtraRestrict.Sign & " " & pExtraRestrict.ParameterText & " AND "
        End If

        If (m_hSQL <> " HAVING ") Then
            m_hSQL = m_hSQL.Substring(0, m_hSQL.Length - 4)
        Else
            m_hSQL = " "
        End If
    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "
        ' The sort choice maps to an ordinal position in the outer select list: 0 sorts by column
        ' 7 (GoodName), 1 by column 2 (ObjectFrom), and 2 by column 4 (ObjectTo).
        Dim v As Integer = pSortBy.ParameterText

        Select Case v

            Case 0
                m_oSQL &= "7"

            Case 1
                m_oSQL &= "2"

            Case 2
                m_oSQL &= "4"

        End Select
    End Sub

    ''' <summary>
    ''' Concatenates the select, from and where parts into the derived-table text that
    ''' GenerateFromStatement wraps in parentheses.
    ''' </summary>
    Private Function InnerFROM() As String

        Return InnerFROMSelectStatement() & _
               InnerFROMFromStatement() & _
               InnerFROMWhereStatement()
    End Function

    Private Function InnerFROMSelectStatement() As String

        InnerFROMSelectStatement = "SELECT " & _
                                       "obFrom.ID AS LocationFromID, " & _
                                       "obFrom.Name AS ObjectFrom, "
        m_ColumnCounter += 1

        ' Two correlated subqueries give the destination's ID and name. They reference opFrom from
        ' this query, so they only work where operations is aliased opFrom.
        InnerFROMSelectStatement &= "(" & _
                                        InnerSQL(True) & _
                                    ") AS LocationToID, "
        m_ColumnCounter += 1

        InnerFROMSelectStatement &= "(" & _
                                        InnerSQL(False) & _
                                    ") AS ObjectTo, "
        m_ColumnCounter += 1

        InnerFROMSelectStatement &= "goods.Code AS GoodCode, " & _
                                    "goods.ID AS ItemID, " & _
                                    "goods.Name AS GoodName, "
        m_ColumnCounter += 2

        InnerFROMSelectStatement &= "goods.Measure1 AS GoodMeasure, " & _
                                    "opFrom.Qtty AS Qtty, "
        m_ColumnCounter += 2


        InnerFROMSelectStatement &= "opFrom.PriceIn AS PriceIn, "
        m_ColumnCounter += 1

        InnerFROMSelectStatement &= "opFrom.VatIn AS VATIn, "
        m_ColumnCounter += 1

        InnerFROMSelectStatement &= "(opFrom.PriceIn * opFrom.Qtty) AS [DeliverySum], "
        m_ColumnCounter += 1

        InnerFROMSelectStatement &= "(opFrom.VATIn * opFrom.Qtty) AS [VAT1] "
        m_ColumnCounter += 1

    End Function

    Private Function InnerFROMFromStatement() As String

        ' Tables are joined by comma, and their join conditions sit in InnerFROMWhereStatement, so
        ' that clause must always keep them.
        InnerFROMFromStatement = "FROM operations opFrom, objects obFrom, goods, users "

    End Function

    Private Function InnerFROMWhereStatement() As String

        InnerFROMWhereStatement = " WHERE"

        ' The fixed join list ends with ' AND ', so the trim at the end always has a trailing AND
        ' to remove, even when no optional filter is set.
        InnerFROMWhereStatement &= " opFrom.OperType = " & OperType.Transfer & _
                                   " AND opFrom.objectID = obFrom.ID" & _
                                   " AND opFrom.GoodID = goods.ID" & _
                                   " AND opFrom.OperatorID = users.ID" & _
                                   " AND "

        ' Date bounds are written as quoted literals and document-number bounds unquoted, each
        ' using the comparison operator supplied by the parameter's Sign.
        If (Not pDateFrom.Empty) Then

            InnerFROMWhereStatement &= "opFrom.Date" & pDateFrom.Sign & _
                                            " '" & pDateFrom.ParameterText & "' AND "

        End If

        If (Not pDateTo.Empty) Then

            InnerFROMWhereStatement &= "opFrom.Date " & pDateTo.Sign & _
                                            " '" & pDateTo.ParameterText & "' AND "

        End If

        If (Not pDocNoFrom.Empty) Then

            InnerFROMWhereStatement &= "opFrom.Acct " & pDocNoFrom.Sign & _
                                            " " & pDocNoFrom.ParameterText & " AND "

        End If

        If (Not pDocNoTo.Empty) Then

            InnerFROMWhereStatement &= "opFrom.Acct " & pDocNoTo.Sign & _
                                            " " & pDocNoTo.ParameterText & " AND "

        End If

        ' Text filters are prefix matches: the entered text passes through ParseInputParameter and
        ' a trailing % is appended, so 'Bo' matches 'Box' and 'Bolt'.
        If (Not pGoodName.Empty) Then

            InnerFROMWhereStatement &= "goods.Name LIKE '" & _
                                            m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "

        End If

        If (Not pUserName.Empty) Then

            InnerFROMWhereStatement &= "users.Name LIKE '" & _
                                            m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "
        End If


        If (Not pObjectFrom.Empty) Then

            InnerFROMWhereStatement &= "obFrom.Name LIKE '" & _
                                            m_dbApplication.ParseInputParameter(pObjectFrom.ParameterText, False) & "%' AND "

        End If

        ' InnerSQL itself adds the pObjectTo name test, so this keeps only transfers whose
        ' internal-transfer destination name fits the filter. Without a match the subquery yields
        ' NULL and the row is dropped.
        If (Not pObjectTo.Empty) Then

            InnerFROMWhereStatement &= "NOT (" & InnerSQL(False) & ") IS NULL AND "

        End If

        ' Removes the final ' AND ' left by whichever condition came last; with no optional
        ' filters, this cuts it off the fixed join list.
        If (InnerFROMWhereStatement.Substring(InnerFROMWhereStatement.Length - 4).Contains("AND")) Then
            InnerFROMWhereStatement = InnerFROMWhereStatement.Substring(0, InnerFROMWhereStatement.Length - 4)
        End If

    End Function

    ''' <summary>
    ''' Builds the correlated destination lookup: internal-transfer operations with the same Acct as
    ''' the enclosing opFrom row, joined to their object. isObjectID picks ID or Name.
    ''' </summary>
    Private Function InnerSQL(Optional ByVal isObjectID As Boolean = False) As String

        Return InnerSelectStatement(isObjectID) & _
               InnerFromStatement() & _
               InnerWhereStatement()
    End Function

    Private Function InnerSelectStatement(ByVal isObjectID As Boolean) As String

        Dim SelectTarget As String

        If (isObjectID) Then

            SelectTarget = "SELECT DISTINCT obTo.ID"

        Else

            SelectTarget = "SELECT DISTINCT obTo.Name"

        End If

        Return SelectTarget

    End Function

    Private Function InnerFromStatement() As String

        Return " FROM operations opTo, objects obTo"

    End Function

    Private Function InnerWhereStatement() As String

        Dim WhereStatement As String

        WhereStatement = " WHERE opTo.OperType = " & OperType.InternalTransfer & _
                            " AND opTo.Acct = opFrom.Acct" & _
                            " AND obTo.ID = opTo.ObjectID"

        ' Putting the destination name filter here makes both the selected destination columns and
        ' the WHERE existence test respect it.
        If (Not pObjectTo.Empty) Then
            WhereStatement &= " AND obTo.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectTo.ParameterText, False) & "%' "
        End If

        Return WhereStatement

    End Function

End Class
