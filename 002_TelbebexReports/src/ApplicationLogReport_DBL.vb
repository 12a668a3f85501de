Option Strict On
Imports System
Imports Telbebex.CommonDatabase
Imports Telbebex.CommonLibrary
Imports Telbebex.Reports.BaseClasses

''' <summary>
''' Assembles the application log report query by filling the base layer's SELECT, FROM, WHERE and
''' ORDER BY fragments from the report parameters. User names come through a LEFT JOIN, so log rows
''' with no matching user still appear.
''' </summary>
Public Class ApplicationLogReport_DBL
    Inherits BaseDBLayer

    Protected Overrides Sub GenerateSelectStatement()

        ' Time and message are always selected, so the counter starts at 2 and grows by one for
        ' each optional column.
        m_sSQL = "SELECT al.UserRealTime, al.Message"
        m_ColumnCounter = 2

        If (pUserName.InSELECT) Then
            m_sSQL &= ", u.Name AS [UserName]"
            m_ColumnCounter += 1
        End If

        If (pExtra2.InSELECT) Then
            m_sSQL &= ", al.MessageSource"
            m_ColumnCounter += 1
        End If

    End Sub

    Protected Overrides Sub GenerateFromStatement()
        m_fSQL = " FROM applicationlog al LEFT JOIN users u ON al.UserID = u.ID "
    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        ' Each active filter adds its condition followed by " AND ". The final step below either
        ' drops the whole clause or cuts off the last connector.
        m_wSQL = "WHERE "

        ' ot 
        If Not pDateFrom.Empty() Then
            m_wSQL &= "al.UserRealTime >= '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & "' AND "
        End If

        ' do 
        If Not pDateTo.Empty() Then
            ' " 23:59:59" is appended to the end-date text so that entries from any time on the
            ' last day are included.
            m_wSQL &= "al.UserRealTime <= '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & " 23:59:59' AND "
        End If

        If Not pExtra.Empty Then
            m_wSQL &= "al.Message LIKE '" & m_dbApplication.ParseInputParameter(pExtra.ParameterText, False) & "%' AND "
        End If

        If Not pUserName.Empty Then
            m_wSQL &= " u.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "
        End If

        If Not pExtra2.Empty Then
            ' MessageSource gets no wildcard, so it matches the whole value exactly, unlike the
            ' prefix matches above.
            m_wSQL &= "al.MessageSource LIKE '" & m_dbApplication.ParseInputParameter(pExtra2.ParameterText, False) & "' AND "
        End If

        If m_wSQL = "WHERE " Then
            m_wSQL = String.Empty
        Else
            ' This removes the four characters "AND ", so "WHERE al.Message LIKE 'x%' AND "
            ' becomes "WHERE al.Message LIKE 'x%' " with its separating space kept.
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        End If
    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        ' Sort code 1 orders by time, 2 by user name, and 3 by message. Any other value orders by
        ' source. Every branch except the first uses time as the tiebreaker.
        Select Case CInt(pSortBy.ParameterText)
            Case 1
                m_oSQL = " ORDER BY al.UserRealTime"
            Case 2
                m_oSQL = " ORDER BY u.Name, al.UserRealTime"
            Case 3
                m_oSQL = " ORDER BY al.Message, al.UserRealTime"
            Case Else
                m_oSQL = " ORDER BY al.MessageSource, al.UserRealTime"
        End Select
    End Sub
End Class
