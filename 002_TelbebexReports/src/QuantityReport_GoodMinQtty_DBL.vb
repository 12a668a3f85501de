Option Strict On
Imports System
Imports System.Globalization
Imports Telbebex.CommonDatabase
Imports Telbebex.CommonLibrary
Imports Telbebex.Reports.BaseClasses

''' <summary>
''' Lists goods whose stored quantity is at or below their minimum quantity. An inner derived table
''' pairs every good with every object. Groups and store rows are LEFT JOINed to it, and store
''' quantity is summed per good in the GROUP BY.
''' </summary>
Public Class QuantityReport_GoodMinQtty_DBL
    Inherits BaseDBLayer

    Protected Overrides Sub GenerateSelectStatement()
        m_ColumnCounter = 0

        ' Both PartnerID and LocationID are the constant 1 and are counted as two columns.
        m_sSQL = "SELECT " & _
                    "1 AS [PartnerID], " & _
                    "1 AS [LocationID],"

        m_ColumnCounter += 2


        ' When Config.CodeSort is set, numeric codes are cast to float and non-numeric codes
        ' become 0, so codes sort by value, with "10" after "9". Otherwise the raw text code is
        ' used.
        If Config.CodeSort Then
            m_sSQL &= "CASE IsNumeric(goodsobjects.GoodCode) WHEN 1 THEN CAST(goodsobjects.GoodCode AS float) ELSE 0 END AS CodeSort, "
        Else
            m_sSQL &= "goodsobjects.GoodCode AS CodeSort, "
        End If

        m_ColumnCounter += 1

        If pObjectName.InSELECT Then
            m_sSQL &= "goodsobjects.ObjectName AS ObjectName, "
            m_ColumnCounter += 1
        End If

        ''''''''''''''''''''''''''''''''''''''''''''
        'START Group
        If pGoodGroup.InSELECT Then
            m_sSQL &= " goodsgroups.Code AS [ItemGroupCode],"
            m_ColumnCounter += 1

            m_sSQL &= "goodsgroups.Name AS GroupName, "
            m_ColumnCounter += 1
        End If
        'END Group
        ''''''''''''''''''''''''''''''''''''''''''''

        m_sSQL &= "goodsobjects.GoodID AS [ItemID], " & _
                    "goodsobjects.GoodCode AS Code, " & _
                    "goodsobjects.GoodName AS GoodName,"

        m_ColumnCounter += 3

        ''''''''''''''''''''''''''''''''''''''''''''
        'START BarCode
        If pGoodBarCode.InSELECT Then
            m_sSQL &= "goodsobjects.GoodBarcode1 AS Barcode1, " & _
               "goodsobjects.GoodBarcode2 AS Barcode2, " & _
               "goodsobjects.GoodBarcode3 AS Barcode3, "

            m_ColumnCounter += 3
        End If
        'END BarCode
        ''''''''''''''''''''''''''''''''''''''''''''

        ''''''''''''''''''''''''''''''''''''''''''''
        'START Catalog
        If pGoodCatalog.InSELECT Then
            m_sSQL &= "goodsobjects.GoodCatalog1 AS Catalog1, " & _
               "goodsobjects.GoodCatalog2 AS Catalog2, " & _
               "goodsobjects.GoodCatalog3 AS Catalog3, "

            m_ColumnCounter += 3
        End If
        'END Catalog
        ''''''''''''''''''''''''''''''''''''''''''''

        m_sSQL &= "goodsobjects.GoodMeasure1 AS Measure1, "

        ' Goods with no matching store rows get NULL from the LEFT JOIN. ISNULL turns that into 0,
        ' so those goods still count as being under their minimum.
        m_sSQL &= "ISNULL(SUM(store.Qtty), 0) AS Qtty, " & _
                    "goodsobjects.MinQtty AS MinQtty "

        ' These three counted columns are Measure1, Qtty and MinQtty.
        m_ColumnCounter += 3

        ' This drops the last two characters when they contain a comma, such as a trailing ", "
        ' left by an optional column block.
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' The inner query is wrapped as a derived table aliased goodsobjects. Groups join on the
        ' absolute GroupID. Store rows join on both ObjectID and GoodID, so each quantity belongs
        ' to one good at one object.
        m_fSQL = " FROM " & _
                    "(((" & InnerSQL() & ") goodsobjects LEFT JOIN goodsgroups ON ABS(goodsobjects.GroupID) = goodsgroups.ID) " & _
                    "LEFT JOIN store ON goodsobjects.ObjectID = store.ObjectID AND goodsobjects.GoodID = store.GoodID) "
    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        Dim ClosedDeleted As Integer

        ' Every optional filter ends in " AND ". The unconditional MinQtty > 0 test appended last
        ' closes the chain, so the clause is never empty and never ends with a connector.
        m_wSQL = " WHERE "

        'Group
        If Not pGoodGroup.Empty Then
            ' The group parameter text is inserted as a ready-made condition, wrapped in
            ' parentheses so its own ORs stay grouped.
            m_wSQL &= "(" & pGoodGroup.ParameterText & ") AND "
        End If

        'GoodCode
        If Not pGoodCode.Empty Then
            m_wSQL &= "goodsobjects.GoodCode LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If

        'GoodObjectName
        If Not pGoodName.Empty Then
            m_wSQL &= "goodsobjects.GoodName LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If

        'GoodBarCode
        If Not pGoodBarCode.Empty Then
            ' A match in any of the three barcodes qualifies. Barcode3 also has a leading
            ' wildcard, so the text may appear anywhere in it.
            m_wSQL &= "(goodsobjects.GoodBarcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                      "goodsobjects.GoodBarcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                      "goodsobjects.GoodBarcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If

        'GoodCatalog
        If Not pGoodCatalog.Empty Then
            m_wSQL &= "(goodsobjects.GoodCatalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                      "goodsobjects.GoodCatalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                       "goodsobjects.GoodCatalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If

        'Object
        If Not pObjectName.Empty Then
            m_wSQL &= "goodsobjects.ObjectName LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND "
        End If

        'Closed & Deleted
        ClosedDeleted = CInt(pExtra3.Parameter)
        ' Code 1 keeps non-deleted goods, and code 2 also requires IsVeryUsed = -1. Code 3 keeps
        ' only deleted goods, and any other value adds no condition.
        Select Case ClosedDeleted
            Case 1
                m_wSQL &= " goodsobjects.Deleted = 0 AND "
            Case 2
                m_wSQL &= " goodsobjects.Deleted = 0 AND goodsobjects.IsVeryUsed = -1 AND "
            Case 3
                m_wSQL &= " goodsobjects.Deleted = -1 AND "
        End Select

        'Minimal quantity
        m_wSQL &= "goodsobjects.MinQtty > 0 "

    End Sub

    Protected Overrides Sub GenerateGroupByStatement()
        ' Every non-aggregated selected column must be listed here, so each optional block mirrors
        ' its InSELECT branch in the SELECT. When ObjectName is not selected, a good's quantities
        ' from all objects are summed into one row.
        m_gSQL = " GROUP BY goodsobjects.GoodID, goodsobjects.GoodName, goodsobjects.GoodCode, "

        If pObjectName.InSELECT Then
            m_gSQL &= "goodsobjects.ObjectName, "
        End If

        If pGoodBarCode.InSELECT Then
            m_gSQL &= "goodsobjects.GoodBarcode1, " & _
                       "goodsobjects.GoodBarcode2, " & _
                       "goodsobjects.GoodBarcode3, "
        End If

        If pGoodCatalog.InSELECT Then
            m_gSQL &= "goodsobjects.GoodCatalog1, " & _
                         "goodsobjects.GoodCatalog2, " & _
                          "goodsobjects.GoodCatalog3, "
        End If

        If pGoodGroup.InSELECT Then
            m_gSQL &= "goodsgroups.Code, goodsgroups.Name, "
        End If

        m_gSQL &= "goodsobjects.MinQtty, goodsobjects.GoodMeasure1 "

    End Sub

    Protected Overrides Sub GenerateHavingStatement()

        ' The row is kept when the total is at or below MinQtty. Any extra quantity condition is
        ' added after the trailing AND.
        m_hSQL = " HAVING ISNULL(SUM(store.Qtty), 0) <= goodsobjects.MinQtty  AND "

        If Not pQuantity.Empty Then
            ' The value is reparsed and reprinted in invariant culture so the SQL always uses a
            ' dot decimal. For example, Sign ">=" with text "5.50" yields "ISNULL(SUM(store.Qtty),
            ' 0) >= 5.50".
            m_hSQL &= "ISNULL(SUM(store.Qtty), 0) " & pQuantity.Sign & " " & Decimal.Parse(pQuantity.ParameterText, NumberStyles.Float, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
        End If

        ' With no quantity filter, the clause ends in "AND ". Cutting four characters removes it,
        ' leaving the MinQtty comparison alone.
        If m_hSQL.Substring(m_hSQL.Length - 4).Contains("AND") Then m_hSQL = m_hSQL.Substring(0, m_hSQL.Length - 4)

    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        ' Sort 0 uses the CodeSort alias and 1 uses the good name. Sort 2 uses the object name
        ' only when it is selected. Column position 1 is always appended, so the clause never ends
        ' with a comma.
        m_oSQL = " ORDER BY "

        Select Case CType(pSortBy.Parameter, Integer)
            Case 0
                m_oSQL &= "CodeSort, "
            Case 1
                m_oSQL &= "goodsobjects.GoodName, "
            Case 2
                If pObjectName.InSELECT Then
                    m_oSQL &= "goodsobjects.ObjectName, "
                End If
        End Select

        m_oSQL &= "1 "
    End Sub

    Protected Overrides Sub ExpColumns()

    End Sub

    ''' <summary>
    ''' Combines the inner SELECT and FROM into the subquery used by GenerateFromStatement.
    ''' </summary>
    Private Function InnerSQL() As String
        InnerSQL = InnerSelectStatement() & InnerFromStatement()
    End Function

    Private Function InnerSelectStatement() As String
        Return "SELECT " & _
               "objects.ID AS ObjectID, " & _
               "objects.Name AS ObjectName, " & _
               "goods.ID AS GoodID, " & _
               "goods.GroupID AS GroupID, " & _
               "goods.Name AS GoodName, " & _
               "goods.MinQtty AS MinQtty, " & _
               "goods.Code AS GoodCode, " & _
               "goods.Barcode1 AS GoodBarcode1, " & _
               "goods.Barcode2 AS GoodBarcode2, " & _
               "goods.Barcode3 AS GoodBarcode3, " & _
               "goods.Catalog1 AS GoodCatalog1, " & _
               "goods.Catalog2 AS GoodCatalog2, " & _
               "goods.Catalog3 AS GoodCatalog3, " & _
               "goods.Measure1 AS GoodMeasure1, " & _
               "goods.Deleted AS [Deleted], " & _
               "goods.IsVeryUsed AS IsVeryUsed"
    End Function

    Private Function InnerFromStatement() As String
        ' The comma join has no condition, so every good is paired with every object. This gives a
        ' row per pair even when no store record exists.
        Return " FROM " & _
               "goods, objects"
    End Function

End Class
