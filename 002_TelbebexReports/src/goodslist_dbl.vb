' Lists all goods with code, sort key, ID and name; only the select, from and order-by fragments
' are filled.
Imports Telbebex.Reports.BaseClasses

Public Class GoodsList_DBL
    Inherits BaseDBLayer

#Region " SQL Query Construction "
    Protected Overrides Sub GenerateSelectStatement()
        m_sSQL = "SELECT Code, "
        If Config.CodeSort Then
            ' Numeric codes sort by value, so "9" precedes "10"; non-numeric codes get 0 and come
            ' first.
            m_sSQL &= "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
        Else
            m_sSQL &= "goods.Code AS CodeSort, "
        End If

        m_sSQL &= " ID AS ItemID, "
        m_sSQL &= " Name AS GoodName "

        ' Counts the four selected columns: Code, CodeSort, ItemID, GoodName.
        m_ColumnCounter = 4
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        m_fSQL = "FROM goods "
    End Sub

    Protected Overrides Sub GenerateWhereStatement()
    End Sub

    Protected Overrides Sub GenerateGroupByStatement()
    End Sub

    Protected Overrides Sub GenerateHavingStatement()
    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        ' Column 2 is CodeSort; Code breaks ties, e.g. among non-numeric codes all keyed 0.
        m_oSQL = "ORDER BY 2, Code"
    End Sub

    Protected Overrides Sub ExpColumns()
    End Sub

#End Region

End Class
