Imports Telbebex.Reports.Parameters
Imports Telbebex.Reports.BaseClasses

''' <summary>
''' Клас за генериране на команда SQL за 
''' Отчет по Потребители
''' </summary>
Public Class UsersReport_DBL
    Inherits BaseDBLayer


    ''' <summary>
    ''' Съставя SELECT частта на командата
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        ' Each column is appended with a trailing ", ", which the final Substring strips.
        m_sSQL = "SELECT "

        ' CodeSort is column 1 and users.Code is column 2; GenerateOrderbyStatement sorts on these
        ' positions.
        If Config.CodeSort Then
            m_sSQL += "CASE IsNumeric(users.Code) WHEN 1 THEN CAST(users.Code AS float) ELSE 0 END AS CodeSort, "
        Else
            m_sSQL += "users.Code AS CodeSort, "
        End If

        m_sSQL += "users.Code, "
        m_sSQL += "users.Name AS UserName, "
        m_sSQL += "users.Name2 AS UserName2, "

        If pUserGroup.InSELECT Then
            ' A GroupID of -1 shows a blank group name instead of the joined group's name.
            m_sSQL += "(CASE users.GroupID "
            m_sSQL += "WHEN -1 THEN ' ' "
            m_sSQL += "ELSE usersgroups.Name "
            m_sSQL += "END) AS GroupName, "
        End If

        ' This one flag adds two columns: status text from Deleted (0 shows enabled, anything else
        ' disabled) and IsVeryUsed (-1 shows yes, anything else no). All labels come from the
        ' resource dictionary.
        If pUserIsVeryUsed.InSELECT Then
            m_sSQL += "(CASE users.Deleted"
            m_sSQL += " WHEN 0 THEN '" & Resources.Dictionary.GetResource("strStateEnabledUser") & "'"
            m_sSQL += " ELSE '" & Resources.Dictionary.GetResource("strStateDisabledUser") & "'"
            m_sSQL += " END) AS StatusColumn,"

            m_sSQL += "(CASE users.IsVeryUsed "
            m_sSQL += "WHEN -1 THEN '" & Resources.Dictionary.GetResource("strYes") & "' "
            m_sSQL += "ELSE '" & Resources.Dictionary.GetResource("strNot") & "' "
            m_sSQL += "END) AS IsVeryUsed, "
        End If

        If pUserLevel.InSELECT Then
            ' Stored levels 0 to 3 are shifted to 1 to 4 to pick a label, for example UserLevel 2
            ' becomes 3, which is strAdmin. Any other stored value gives NULL.
            m_sSQL += "(CASE users.UserLevel+1 "
            m_sSQL += "WHEN 1 THEN '" & Resources.Dictionary.GetResource("strOperator") & "' "
            m_sSQL += "WHEN 2 THEN '" & Resources.Dictionary.GetResource("strManager") & "' "
            m_sSQL += "WHEN 3 THEN '" & Resources.Dictionary.GetResource("strAdmin") & "' "
            m_sSQL += "WHEN 4 THEN '" & Resources.Dictionary.GetResource("strOwner") & "' "
            m_sSQL += "END) AS UserLevel, "
        End If

        If pExtra3.InSELECT Then ' Карта №
            m_sSQL += "users.CardNumber, "
        End If

        If pUserObject.InSELECT Then 'Обект
            ' The Object and registration column headers take their alias text from resources.
            m_sSQL += "objects.Name AS [" & Resources.Dictionary.GetResource("strObject") & "], "
        End If

        If pUserCompany.InSELECT Then 'Регистрация
            m_sSQL += "registration.Company AS [" & Resources.Dictionary.GetResource("lblRegObject.Text") & "], "
        End If

        ' Strips the last ", " and leaves a space before FROM. Code, Name and Name2 are always
        ' present, so there is always text to cut.
        m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2) + " "

    End Sub


    ''' <summary>
    ''' Състави FROM частта на командата
    ''' </summary>
    Protected Overrides Sub GenerateFromStatement()

        ' The Access branch joins configuration twice under aliases, one per key. A null Value
        ' becomes -1 through IIF, and the key test sits inside the objects and registration join
        ' conditions.
        If DBApplication.DatabaseType = Telbebex.Data.Database.DatabaseTypes.MSAcces Then
            m_fSQL = " FROM ((((users LEFT JOIN usersgroups ON ABS(users.GroupID) = usersgroups.ID) " & _
                       "LEFT JOIN configuration AS config1 ON config1.UserID = users.ID) LEFT JOIN configuration AS config2 ON config2.UserID = users.ID) LEFT JOIN objects ON (objects.ID = IIF(Isnull(config1.Value), -1, CInt(config1.Value)) AND config1.[Key] = 'configkey47')) LEFT JOIN registration ON (registration.ID = IIF(Isnull(config2.Value), -1, CInt(config2.Value)) AND config2.[Key] = 'configkey49') "
        Else
            ' Other databases look up each user's configuration value with a scalar subquery
            ' inside the join condition.
            m_fSQL = " FROM (users LEFT JOIN usersgroups ON ABS(users.GroupID) = usersgroups.ID) " & _
                       " LEFT JOIN objects ON objects.ID = (SELECT configuration.Value FROM configuration WHERE configuration.[Key] = 'configkey47' AND configuration.UserID = users.ID) " & _
                       "LEFT JOIN registration ON registration.ID = (SELECT configuration.Value FROM configuration WHERE configuration.[Key] = 'configkey49' AND configuration.UserID = users.ID) "
        End If
    End Sub


    ''' <summary>
    ''' Състави WHERE частта на командата
    ''' </summary>
    Protected Overrides Sub GenerateWhereStatement()
        ' Each condition ends with " AND " (five characters), which is trimmed after the last
        ' condition.
        m_wSQL = "WHERE "
        If pUserCode.Empty = False Then
            m_wSQL += " users.Code LIKE '" & _
                m_dbApplication.ParseInputParameter(pUserCode.ParameterText, False) & "%' AND "
        End If
        If pUserName.Empty = False Then
            m_wSQL += " users.Name LIKE '" & _
                m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "
        End If
        If pExtra2.Empty = False Then
            m_wSQL += " users.Name2 LIKE '" & _
                m_dbApplication.ParseInputParameter(pExtra2.ParameterText, False) & "%' AND "
        End If
        If pUserGroup.EmptyGroup = False Then
            m_wSQL += "usersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pUserGroup.ParameterText, False) & "%' AND "
        End If
        ' Level filter values 1 to 4 map to stored levels 0 to 3. Any other value adds no level
        ' condition.
        Select Case CInt(pUserLevel.ParameterText)
            Case 1
                m_wSQL += "users.UserLevel = 0 AND "
            Case 2
                m_wSQL += "users.UserLevel = 1 AND "
            Case 3
                m_wSQL += "users.UserLevel = 2 AND "
            Case 4
                m_wSQL += "users.UserLevel = 3 AND "
        End Select
        If pExtra3.Empty = False Then
            m_wSQL += "users.CardNumber LIKE '" & _
                m_dbApplication.ParseInputParameter(pExtra3.ParameterText, False) & "%' AND "
        End If
        ' Unfiltered still keeps only users with Deleted = 0. IsOftenUsed also requires IsVeryUsed
        ' = -1, and IncludeLockedGoods keeps only users with Deleted = -1.
        Select Case CInt(pUserIsVeryUsed.Parameter)
            Case UserSelectedColumns.Unfiltered
                m_wSQL += "users.Deleted = 0 AND "
            Case UserSelectedColumns.IsOftenUsed
                m_wSQL += "users.Deleted = 0 AND users.IsVeryUsed = -1 AND "
            Case UserSelectedColumns.IncludeLockedGoods
                m_wSQL += "users.Deleted = -1 AND "
        End Select

        ' ############# ОБЕКТ ############
        If DBApplication.DatabaseType = Telbebex.Data.Database.DatabaseTypes.MSAcces Then
            ' The object filter is skipped when the parameter is the localized "All" text or
            ' blank. Otherwise it is an exact name match against the joined objects table.
            If Not (pUserObject.ParameterText = Resources.Dictionary.GetResource("strAll") Or pUserObject.ParameterText.Trim = "") Then
                m_wSQL += "objects.Name = '" & m_dbApplication.ParseInputParameter(pUserObject.ParameterText, False) & "' AND "
            End If
        Else
            ' Outside Access, the object filter goes through the configuration rows for the object
            ' key instead of the joined table.
            If Not (pUserObject.ParameterText = Resources.Dictionary.GetResource("strAll") Or pUserObject.ParameterText.Trim = "") Then
                m_wSQL += "users.ID IN (SELECT configuration.UserID FROM configuration WHERE configuration.[Key] = 'configkey47' AND configuration.Value IN (SELECT obj.ID FROM objects AS obj WHERE obj.Name = '" & m_dbApplication.ParseInputParameter(pUserObject.ParameterText, False) & "')) AND "
            End If
        End If

        ' ############# ФИРМА РЕГИСТРАЦИЯ ############
        If DBApplication.DatabaseType = Telbebex.Data.Database.DatabaseTypes.MSAcces Then
            If Not (pUserCompany.ParameterText = Resources.Dictionary.GetResource("strAll") Or pUserCompany.ParameterText.Trim = "") Then
                m_wSQL += "registration.Company = '" & m_dbApplication.ParseInputParameter(pUserCompany.ParameterText, False) & "' AND "
            End If
        Else
            If Not (pUserCompany.ParameterText = Resources.Dictionary.GetResource("strAll") Or pUserCompany.ParameterText.Trim = "") Then
                m_wSQL += "users.ID IN (SELECT configuration.UserID FROM configuration WHERE configuration.[Key] = 'configkey49' AND configuration.Value IN (SELECT reg.ID FROM registration AS reg WHERE reg.Company = '" & m_dbApplication.ParseInputParameter(pUserCompany.ParameterText, False) & "')) AND "
            End If
        End If

        ' Cuts the final " AND ". With no conditions, "WHERE " (six characters) becomes "W " here.
        m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 5) + " "

        ' That leftover "W" means no filter was added, so the WHERE clause is dropped completely.
        If m_wSQL.Trim = "W" Then m_wSQL = ""
    End Sub

    ''' <summary>
    ''' Състава ORDER BY частта на командата
    ''' </summary>
    Protected Overrides Sub GenerateOrderbyStatement()
        ' Sort value 0 orders by name, 1 by code (positions 1 and 2), and 2 by access level. Any
        ' other value leaves m_oSQL unassigned here.
        Select Case CInt(pSortBy.ParameterText)
            Case 0                              'Сортирай по Име
                m_oSQL = "ORDER BY users.Name, 1, 2, users.UserLevel"
            Case 1                              'Сортирай по Код
                m_oSQL = "ORDER BY 1, 2, users.Name, users.UserLevel"
            Case 2                              'Сортирай по ниво на достъп
                m_oSQL = "ORDER BY users.UserLevel, users.Name, 1, 2"
        End Select


    End Sub

End Class
