Imports Telbebex.CommonModule
Imports Telbebex.DBEngine
Imports Telbebex.Reports.BaseClasses
''' <summary>
''' Builds the SQL text for a sales report that totals sale value and VAT per document, goods line,
''' location, partner and optionally user, with the columns and filters taken from the inherited
''' report parameters. Each Generate method fills its own fragment: m_sSQL, m_fSQL, m_wSQL, m_gSQL
''' and m_oSQL. The GROUP BY adds goods, location and user columns under the same InSELECT
''' conditions as the SELECT, so every non-aggregated column is grouped. GenerateSelectStatement
''' sets m_ColumnCounter, which the ORDER BY reads for the total sort, so the SELECT has to be
''' generated before the ORDER BY.
''' </summary>
Public Class DocumentsBySumReport_SellsBySum_DBL : Inherits BaseDBLayer
    Public Sub New()
    End Sub

#Region "Generate SELECT"

    Protected Overrides Sub GenerateSelectStatement()
        ' Counts every output column so that the ORDER BY can refer to the Sum column by its
        ' position.
        m_ColumnCounter = 0
        m_sSQL = "SELECT "
        Dim addID As Boolean

        If pGoodCode.InSELECT Then
            If Config.CodeSort Then
                ' Non-numeric codes sort as 0, so "12" sorts as 12.0 and "A5" as 0. When goods
                ' codes are selected, CodeSort is always column 1, and sort option 2 relies on
                ' that.
                m_sSQL += "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
            Else
                m_sSQL += "goods.Code AS CodeSort, " 'Because sorting must be by Code and not the concatination of PrefixID and Code
            End If
            m_ColumnCounter += 1
        End If

        m_sSQL += "operations.Acct, operations.Date AS [Date], "
        m_ColumnCounter += 2

        m_sSQL += "operations.OperType AS [OperTypeInvisible], "
        m_ColumnCounter += 1

        If pGoodCode.InSELECT Then
            m_sSQL += "goods.Code AS [Code], "
            m_ColumnCounter += 1
            ' The goods ID is added whenever code or name is shown, and GROUP BY adds goods.ID
            ' under the same condition.
            addID = True
        End If

        If pGoodName.InSELECT Then
            m_sSQL += "goods.Name AS [GoodName], "
            m_ColumnCounter += 1
            addID = True
        End If

        If addID Then
            'Add goods.ID, because it's the primary key
            '------------------------------------------
            m_sSQL += "goods.ID AS [ItemID], "
            m_ColumnCounter += 1
            '------------------------------------------
        End If

        If pGoodBarCode.InSELECT Then
            m_sSQL += " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3], "
            m_ColumnCounter += 3
        End If

        If pGoodCatalog.InSELECT Then
            m_sSQL += " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3], "
            m_ColumnCounter += 3
        End If

        m_sSQL += " objects.ID AS [LocationID],"
        m_ColumnCounter += 1
        If pObjectName.InSELECT Then
            m_sSQL += "objects.Name AS [Object], "
            m_ColumnCounter += 1
        End If

        m_sSQL += "partners.ID AS [PartnerID], "
        m_ColumnCounter += 1

        m_sSQL += "partners.Company AS [Partner], "
        m_ColumnCounter += 1

        If pUserName.InSELECT Then
            m_sSQL += "users.Name AS [UserName], "
            m_ColumnCounter += 1
        End If

        ' Sum and VATOut are always the last two columns. With no optional columns, the list is
        ' Acct, Date, OperTypeInvisible, LocationID, PartnerID, Partner, Sum and VATOut, so
        ' m_ColumnCounter is 8 and Sum is column 7.
        m_sSQL += "SUM(operations.Qtty * operations.PriceOut) AS [Sum], SUM(operations.Qtty * operations.VatOut) AS [VATOut] "
        m_ColumnCounter += 2

        ' Trims only when the last two characters hold a comma. The final fragment above ends with
        ' a space and no comma, so nothing is removed here.
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2) 'trim(,' ')
        End If
    End Sub
#End Region

#Region "Generate FROM"

    Protected Overrides Sub GenerateFromStatement()
        ' goods is the left side of every join, so the user, location and partner columns come
        ' from the operation row.
        m_fSQL = "FROM ((((goods LEFT JOIN operations ON goods.ID = operations.GoodID) LEFT JOIN objects ON objects.ID = operations.ObjectID) LEFT JOIN users ON operations.OperatorID = users.ID) LEFT JOIN partners ON operations.PartnerID = partners.ID) "
    End Sub
#End Region

#Region "Generate WHERE"

    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = " WHERE "
        ' Each filter ends with " AND " so that the next one can follow. Sign supplies the
        ' comparison operator. Each value passes through ParseInputParameter before it is placed
        ' between quotes.
        If Not pDateFrom.Empty Then
            m_wSQL += "operations.Date " & pDateFrom.Sign & " '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
        End If
        If Not pDateTo.Empty Then
            m_wSQL += "operations.Date " & pDateTo.Sign & " '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & "' AND "
        End If
        If Not pGoodCode.Empty Then
            ' The trailing % makes this a prefix match on the code.
            m_wSQL += "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If
        If Not pGoodName.Empty Then
            m_wSQL += "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If
        If Not pGoodBarCode.Empty Then
            ' Barcode1 and Barcode2 are matched by prefix, while Barcode3 is matched anywhere in
            ' the value because of its leading %.
            m_wSQL += "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If
        If Not pGoodCatalog.Empty Then
            m_wSQL += "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If
        If Not pObjectName.Empty Then
            m_wSQL += "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND "
        End If
        If Not pPartnerCompany.Empty Then
            m_wSQL += "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
        End If
        If Not pUserName.Empty Then
            m_wSQL += "users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "
        End If

        ' This condition is always appended, so the WHERE clause is never left empty. Only rows
        ' with OperType 2 or 16 are counted.
        m_wSQL += "(operations.OperType = 2 OR operations.OperType = 16) AND "

        ' Removes the last four characters, "AND ", leaving the clause ending in a space.
        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4) 'trim("AND")
        End If
    End Sub
#End Region

#Region "Generate GROUP BY"

    Protected Overrides Sub GenerateGroupByStatement()
        Dim addID As Boolean
        ' These columns are always selected and not aggregated, so they are always grouped. Any
        ' column added to the SELECT must also be added here.
        m_gSQL = " GROUP BY operations.Acct, partners.ID, partners.Company, objects.ID, operations.Date, operations.OperType"
        If pGoodCode.InSELECT Then
            m_gSQL += ", goods.Code"
            addID = True
        End If


        If pGoodName.InSELECT Then
            m_gSQL += ", goods.Name"
            addID = True
        End If

        If addID Then
            m_gSQL += ", goods.ID"
        End If

        If pGoodBarCode.InSELECT Then
            m_gSQL += ", goods.Barcode1, goods.Barcode2, goods.Barcode3"
        End If

        If pGoodCatalog.InSELECT Then
            m_gSQL += ", goods.Catalog1, goods.Catalog2, goods.Catalog3"
        End If

        If pObjectName.InSELECT Then
            m_gSQL += ", objects.Name"
        End If

        If pUserName.InSELECT Then
            m_gSQL += ", users.Name"
        End If
    End Sub
#End Region

#Region "Generate HAVING"

    Protected Overrides Sub GenerateHavingStatement()
    End Sub
#End Region

#Region "Generate ORDER BY"

    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "
        ' If the value matches no case, or the chosen column is not shown, the ordering falls back
        ' to operations.Acct alone.
        Select Case CInt(pSortBy.Parameter)
            Case 1 'Date
                m_oSQL += "operations.Date, "
            Case 2
                If pGoodCode.InSELECT Then
                    ' Position 1 is CodeSort only when goods codes are selected, which is why this
                    ' is guarded by the same InSELECT check.
                    m_oSQL += "1, " 'We already sort by code on the GoodID (which is the first column)
                End If
            Case 3
                If pGoodName.InSELECT Then
                    m_oSQL += "goods.Name, "
                End If
            Case 4
                If pObjectName.InSELECT Then
                    m_oSQL += "objects.Name, "
                End If
            Case 5
                m_oSQL += "partners.Company, "
            Case 6
                If pUserName.InSELECT Then
                    m_oSQL += "users.Name, "
                End If
            Case 7 'Total
                ' Using the counter from the SELECT, 8 columns give "7, ", which sorts by the Sum
                ' column. This depends on GenerateSelectStatement having run first.
                m_oSQL += m_ColumnCounter - 1 & ", "
        End Select
        ' Acct is always the last sort key. It also completes the clause after the trailing ", "
        ' left by any of the cases above.
        m_oSQL += "operations.Acct "
    End Sub
#End Region

End Class
