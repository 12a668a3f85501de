Imports Telbebex.Common

''' <summary>
''' Lists every item with its group. Deciding which items are duplicates is left to
''' DublicatedNomenclatures_PostProcessor.
''' </summary>
Public Class DublicatedNomeclatures_DBL
    Inherits BaseClasses.BaseDBLayer

    '''<summary>
    ''' Builds the 1st part of the SQL statement
    ''' </summary><remarks></remarks>
    Protected Overrides Sub GenerateSelectStatement()

        m_sSQL = "SELECT g.ID as [ItemID], g.Name as [GoodName], g.Name2 as [goodname2], gg.Name as [groupgoodname],  "
        m_sSQL += "g.Code, "
        m_sSQL += "g.Barcode1, g.Barcode2, g.Barcode3"
        m_ColumnCounter = 7

    End Sub

    ''' <summary>
    ''' Generates the 2nd part of SQL statement
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub GenerateFromStatement()

        ' Matching on ABS(GroupID) lets a negative group ID find its group, so -5 joins to group
        ' 5.
        m_fSQL = " FROM goods g LEFT JOIN goodsgroups gg ON (g.GroupID = gg.ID OR ABS(g.GroupID) = gg.ID)"


    End Sub

    ''' <summary>
    ''' Generates the 3rd part of SQL statement
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub GenerateWhereStatement()
        ' Always true, so the base class gets a valid WHERE clause with no filters.
        m_wSQL = " WHERE 1=1 "
    End Sub

    Protected Overrides Sub GenerateGroupByStatement()

    End Sub
    Protected Overrides Sub GenerateHavingStatement()

    End Sub

    ''' <summary>
    ''' Generates the 4th part of SQL statement
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub GenerateOrderbyStatement()
        ' Sorts by column position: ItemID, GoodName, goodname2, groupgoodname.
        m_oSQL = " ORDER BY 1,2,3,4"
    End Sub

    Protected Overrides Sub ExpColumns()

    End Sub

End Class
