' Builds the SQL for a report that lists objects with their group, status, usage flag and price
' group. Each overridden Generate method of BaseDBLayer fills one clause string. Optional columns
' are added only for parameters whose InSELECT is set, and each non-empty filter parameter becomes
' a WHERE condition. Every fragment is appended with a trailing separator that the method's last
' step cuts off, so new fragments must keep that ending. CodeSort, Code and Object are selected
' first so that ORDER BY positions 1, 2 and 4 refer to them.
Imports Telbebex.Data.Database
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.CommonLibrary

Imports Telbebex.Resources
Imports Telbebex.DBSetup


Public Class ObjectsReport_DBL
    Inherits BaseDBLayer

    Public Sub New()
        ' Empty constructor
    End Sub

    Protected Overrides Sub GenerateSelectStatement()
        m_sSQL = "SELECT "
        If (Config.CodeSort) Then
            ' With Config.CodeSort on, numeric codes sort by value and all others get 0. So "12"
            ' yields 12.0 and sorts after "9", while "A5" yields 0 and falls to the front.
            m_sSQL += "CASE IsNumeric(objects.Code) WHEN 1 THEN CAST(objects.Code AS float) ELSE 0 END AS CodeSort, "
        Else
            ' Otherwise CodeSort is the code text itself, so sorting is alphabetical and "12"
            ' comes before "9".
            m_sSQL += "objects.Code AS CodeSort, "
        End If
        m_sSQL += "objects.Code, "
        m_sSQL += "objects.ID AS [LocationID], "
        m_sSQL += "objects.Name AS [Object], "
        m_sSQL += "objects.Name2 AS [Object2], "

        If (pObjectGroup.InSELECT) Then
            m_sSQL += " objectsgroups.Code AS [LocationGroupCode],"
            ' A GroupID of -1 shows a blank group name instead of the joined group's name.
            m_sSQL += "(CASE objects.GroupID "
            m_sSQL += "WHEN -1 THEN ' ' "
            m_sSQL += "ELSE objectsgroups.Name "
            m_sSQL += "END) AS GroupName, "
        End If

        If (pObjectIsVeryUsed.InSELECT) Then
            m_sSQL += "(CASE objects.Deleted"
            ' Status and usage labels come from localized resources and are written into the SQL
            ' as quoted literals. Deleted 0 means enabled, and IsVeryUsed -1 means yes.
            m_sSQL += " WHEN 0 THEN '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strStateEnabledLocation"), False) + "'"
            m_sSQL += " ELSE '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strStateDisabledLocation"), False) + "'"
            m_sSQL += " END) AS StatusColumn,"

            m_sSQL += "(CASE objects.IsVeryUsed "
            m_sSQL += "WHEN -1 THEN '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strYes"), False) + "' "
            m_sSQL += "ELSE '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strNot"), False) + "' "
            m_sSQL += "END) AS IsVeryUsed, "
        End If

        If (pExtra3.InSELECT) Then
            ' Access SQL has no CASE expression, so Switch is used instead; it returns the value
            ' paired with the first true condition. PriceGroup 0 to 9 map to strPrice1 to
            ' strPrice10 in both branches.
            If (DBApplication.DatabaseType = DatabaseTypes.MS_Access) Then
                m_sSQL += "Switch ("
                m_sSQL += "objects.PriceGroup=0, '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice1"), False) + "', "
                m_sSQL += "objects.PriceGroup=1, '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice2"), False) + "', "
                m_sSQL += "objects.PriceGroup=2, '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice3"), False) + "', "
                m_sSQL += "objects.PriceGroup=3, '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice4"), False) + "', "
                m_sSQL += "objects.PriceGroup=4, '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice5"), False) + "', "
                m_sSQL += "objects.PriceGroup=5, '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice6"), False) + "', "
                m_sSQL += "objects.PriceGroup=6, '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice7"), False) + "', "
                m_sSQL += "objects.PriceGroup=7, '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice8"), False) + "', "
                m_sSQL += "objects.PriceGroup=8, '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice9"), False) + "', "
                m_sSQL += "objects.PriceGroup=9, '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice10"), False)
                m_sSQL += "') AS PriceGroup, "

            Else
                m_sSQL += "(CASE objects.PriceGroup"
                m_sSQL += " WHEN 0 THEN '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice1"), False) + "'"
                m_sSQL += " WHEN 1 THEN '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice2"), False) + "'"
                m_sSQL += " WHEN 2 THEN '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice3"), False) + "'"
                m_sSQL += " WHEN 3 THEN '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice4"), False) + "'"
                m_sSQL += " WHEN 4 THEN '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice5"), False) + "'"
                m_sSQL += " WHEN 5 THEN '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice6"), False) + "'"
                m_sSQL += " WHEN 6 THEN '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice7"), False) + "'"
                m_sSQL += " WHEN 7 THEN '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice8"), False) + "'"
                m_sSQL += " WHEN 8 THEN '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice9"), False) + "'"
                m_sSQL += " WHEN 9 THEN '" + m_dbApplication.ParseInputParameter(Dictionary.GetResource("strPrice10"), False) + "'"
                m_sSQL += " END) AS PriceGroup, "
            End If
        End If

        ' Every column fragment ends with a comma and a space, so cutting the last two characters
        ' removes the dangling separator before FROM.
        m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2) + " "
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        m_fSQL = " FROM objects LEFT JOIN objectsgroups " & _
                " ON ABS(objects.GroupID) = objectsgroups.ID "
    End Sub


    Protected Overrides Sub GenerateWhereStatement()

        m_wSQL = "WHERE "

        If Not pObjectCode.Empty Then
            m_wSQL += " objects.Code LIKE '" & m_dbApplication.ParseInputParameter(pObjectCode.ParameterText, False) & "%' AND "
        End If

        If Not pObjectName.Empty Then
            m_wSQL += " objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND "
        End If

        If Not pExtra2.Empty Then
            m_wSQL += " objects.Name2 LIKE '" & m_dbApplication.ParseInputParameter(pExtra2.ParameterText, False) & "%' AND "
        End If

        If (Not pObjectGroup.EmptyGroup) Then
            m_wSQL += "objectsgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pObjectGroup.ParameterText, False) & "%' AND "
        End If

        ' A value of 0 leaves price group unfiltered. A value n above 0 selects stored PriceGroup
        ' n - 1, so 3 filters on PriceGroup = 2, which is shown as strPrice3.
        If (CType(pExtra3.ParameterText, Integer) > 0) Then
            m_wSQL += "objects.PriceGroup = " & CType(CType(pExtra3.ParameterText, Integer) - 1, String) & " AND "
        End If

        ' 1 keeps enabled objects, 2 keeps enabled objects marked as very used, and 3 keeps
        ' disabled ones. Any other value adds no condition.
        Select Case CType(pObjectIsVeryUsed.Parameter, Integer)
            Case 1
                m_wSQL += "objects.Deleted = 0 AND "
            Case 2
                m_wSQL += "objects.Deleted = 0 AND objects.IsVeryUsed = -1 AND "
            Case 3
                m_wSQL += "objects.Deleted = -1 AND "
        End Select

        ' Each condition ends with " AND ", which is five characters, and this cut removes them.
        ' With no conditions, "WHERE " becomes "W ", which the next check catches so that no WHERE
        ' clause is emitted.
        m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 5) + " "
        If (m_wSQL.Trim() = "W") Then
            m_wSQL = String.Empty
        End If
    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()

        ' Positions refer to select columns: 1 is CodeSort and 2 is Code.
        Select Case CType(pSortBy.Parameter, Integer)
            Case 0
                ' Column 4 is the object name. Sort values other than 0 and 1 leave m_oSQL
                ' unchanged.
                m_oSQL = " ORDER BY 4,1,2"
            Case 1
                ' CodeSort comes first and the raw code breaks ties. For example, non-numeric
                ' codes that share CodeSort 0 fall back to text order.
                m_oSQL = " ORDER BY 1,2"
        End Select
    End Sub

End Class
