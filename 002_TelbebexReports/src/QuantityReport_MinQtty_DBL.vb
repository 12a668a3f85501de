Option Strict On
Imports System
Imports Telbebex.CommonDatabase
Imports Telbebex.CommonLibrary
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.CommonNomenclatures
Imports Nomenclatures.DB_Parameters

''' <summary>
''' Lists goods with their minimum quantity straight from the goods table, without store quantities
''' or objects. Groups are attached through a LEFT JOIN on the absolute GroupID.
''' </summary>
Public Class QuantityReport_MinQtty_DBL
    Inherits BaseDBLayer

    Protected Overrides Sub GenerateSelectStatement()
        m_ColumnCounter = 0

        m_sSQL = "SELECT "

        'CodeSort
        If Config.CodeSort Then
            ' Numeric codes are cast to float and non-numeric ones become 0, so codes sort by
            ' value when Config.CodeSort is set.
            m_sSQL &= "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
        Else
            m_sSQL &= "goods.Code AS CodeSort, "
        End If
        m_ColumnCounter += 1

        m_sSQL &= "goods.ID AS [ItemID], "
        m_ColumnCounter += 1

        m_sSQL &= "goods.Code AS [Code], " & _
                    "goods.Name AS [GoodName], "
        m_ColumnCounter += 2

        ''''''''''''''''''''''''''''''''''''''''''''
        'START BarCode
        If pGoodBarCode.InSELECT Then
            m_sSQL &= "goods.Barcode1 AS [Barcode1], " & _
                       "goods.Barcode2 AS [Barcode2], " & _
                       "goods.Barcode3 AS [Barcode3], "
            m_ColumnCounter += 3
        End If
        'END BarCode
        ''''''''''''''''''''''''''''''''''''''''''''

        ''''''''''''''''''''''''''''''''''''''''''''
        'START Catalog
        If pGoodCatalog.InSELECT Then
            m_sSQL &= "goods.Catalog1 AS [Catalog1], " & _
                       "goods.Catalog2 AS [Catalog2], " & _
                       "goods.Catalog3 AS [Catalog3], "
            m_ColumnCounter += 3
        End If
        'END Catalog
        ''''''''''''''''''''''''''''''''''''''''''''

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

        m_sSQL &= "goods.Measure1 AS Measure1, "

        m_sSQL &= "goods.MinQtty AS [MinQtty] "
        ' These two counted columns are Measure1 and MinQtty, so MinQtty is always the last column
        ' and its position equals the counter.
        m_ColumnCounter += 2

        ' This strips the last two characters when they contain a comma, such as a ", " left at
        ' the end of the list.
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        m_fSQL = " FROM " & _
                    "goods LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID "
    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        Dim ClosedDeleted As Integer

        ' Each optional filter appends " AND ". The two steps at the end remove the last connector
        ' or the whole clause.
        m_wSQL = " WHERE "

        'GoodCode
        If Not pGoodCode.Empty Then
            m_wSQL &= "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If

        'GoodObjectName
        If Not pGoodName.Empty Then
            m_wSQL &= "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If

        'GoodBarCode
        If Not pGoodBarCode.Empty Then
            m_wSQL &= "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                      "goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                      "goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If

        'GoodCatalog
        If Not pGoodCatalog.Empty Then
            m_wSQL &= "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                      "goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                       "goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If


        'Group
        If Not pGoodGroup.Empty Then
            ' The group parameter text is inserted verbatim as a condition, wrapped in parentheses
            ' so its ORs stay grouped.
            m_wSQL &= "(" & pGoodGroup.ParameterText & ") AND "
        End If

        'Closed & Deleted
        ClosedDeleted = CInt(pExtra3.Parameter)
        ' Code 1 means not deleted, and code 2 means not deleted and IsVeryUsed = -1. Code 3 means
        ' deleted only, and other values add nothing.
        Select Case ClosedDeleted
            Case 1
                m_wSQL &= " goods.Deleted = 0 AND "
            Case 2
                m_wSQL &= " goods.Deleted = 0 AND goods.IsVeryUsed = -1 AND "
            Case 3
                m_wSQL &= " goods.Deleted = -1 AND "
        End Select

        'Fix for empty WHERE
        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        ' With no filters, the text stays " WHERE ". Its last four characters "ERE " hold no AND,
        ' so only this check removes the clause.
        If m_wSQL = " WHERE " Then m_wSQL = String.Empty

    End Sub

    Protected Overrides Sub GenerateGroupByStatement()
        ' There is no aggregate, so grouping by the ID plus every selected column yields one row
        ' per good. The optional blocks must match the SELECT.
        m_gSQL = " GROUP BY goods.ID, goods.Code, goods.Name, "

        If pGoodBarCode.InSELECT Then
            m_gSQL &= "goods.Barcode1, goods.Barcode2, goods.Barcode3, "
        End If

        If pGoodCatalog.InSELECT Then
            m_gSQL &= "goods.Catalog1, goods.Catalog2, goods.Catalog3, "
        End If

        If pGoodGroup.InSELECT Then
            m_gSQL &= "goodsgroups.Code, goodsgroups.Name, "
        End If

        m_gSQL &= "goods.MinQtty, goods.Measure1 "
    End Sub

    ''' <summary>
    ''' Left empty because no aggregate is computed here, so no HAVING clause is built.
    ''' </summary>
    Protected Overrides Sub GenerateHavingStatement()

    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "
        'Order By Code
        Select Case CType(pSortBy.Parameter, Integer)
            Case 1
                m_oSQL &= "3, "
            Case 2
                m_oSQL &= CStr(m_ColumnCounter) & ", "
        End Select

        m_oSQL &= "1 "
    End Sub

    ''' <summary>
    ''' Left empty, so this report adds nothing in this step.
    ''' </summary>
    Protected Overrides Sub ExpColumns()

    End Sub
End Class
