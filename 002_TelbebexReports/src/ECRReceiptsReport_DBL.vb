' Builds the SQL for the fiscal receipts report from the ecrreceipts table, with the user name and
' operation type joined in. Optional columns and filters follow the parameter flags, and numeric
' filters pass through NumberParameter. ORDER BY refers to columns by position, so it depends on
' the order in which GenerateSelectStatement emits them. Receipts are limited to the listed
' receipt types and to operation types below 1000, with type 2 left out when Config.isRegulation18
' is set.
Imports System.Globalization
Imports Telbebex.Reports.BaseClasses

''' <summary>
''' Създава SQL заявка за Отчет Фискални бонове
''' </summary>
''' <remarks></remarks>
Public Class ECRReceiptsReport_DBL
    Inherits BaseDBLayer
    ''' <summary>
    ''' Генерира SELECT statement за Отчет Фискални бонове
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub GenerateSelectStatement()
        m_ColumnCounter = 3
        m_sSQL = "SELECT ecrreceipts.ReceiptID as [ReceiptNumber], ecrreceipts.ReceiptDate as [userrealtime],"

        If pExtra2.InSELECT Then
            ' Receipt type codes 1 to 7 become localized labels in the SQL; other codes give NULL.
            m_sSQL += " CASE ecrreceipts.ReceiptType" & _
                        " WHEN 1 THEN '" & Resources.Dictionary.GetResource("strTaxReceipt") & "'" & _
                        " WHEN 2 THEN '" & Resources.Dictionary.GetResource("strServiceReceipt") & "'" & _
                        " WHEN 3 THEN '" & Resources.Dictionary.GetResource("strRefund") & "'" & _
                        " WHEN 4 THEN '" & Resources.Dictionary.GetResource("strPayIn") & "'" & _
                        " WHEN 5 THEN '" & Resources.Dictionary.GetResource("strPayOut") & "'" & _
                        " WHEN 6 THEN '" & Resources.Dictionary.GetResource("strZReport") & "'" & _
                        " WHEN 7 THEN '" & Resources.Dictionary.GetResource("strXReport") & "'" & _
                        " END as [Type],"
            m_ColumnCounter += 1
        End If

        If pExtra.InSELECT Then
            m_sSQL += " ecrreceipts.ECRID as [ecrserial],"
            m_ColumnCounter += 1
        End If

        m_sSQL += " ecrreceipts.Acct AS [Acct],"

        If pOperationType.InSELECT Then
            ' The operationtype column is chosen by Config.CultureAbbreviation(False) and keeps
            ' that name in the result.
            m_sSQL += " operationtype." + Config.CultureAbbreviation(False) + ","
            m_ColumnCounter += 1
        End If

        If pUserName.InSELECT Then
            m_sSQL += " users.Name as [UserName],"
            m_ColumnCounter += 1
        End If

        If pExtra3.InSELECT Then
            m_sSQL += " ecrreceipts.Description,"
            m_ColumnCounter += 1
        End If

        m_sSQL += " ecrreceipts.Total"

    End Sub
    ''' <summary>
    ''' Генерира FROM Statement за на Отчет Фискални бонове
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub GenerateFromStatement()
        m_fSQL = " FROM (ecrreceipts LEFT JOIN users ON users.ID = ecrreceipts.UserID)" & _
                 " LEFT JOIN operationtype ON operationtype.ID = ecrreceipts.OperType"
    End Sub
    ''' <summary>
    ''' Генерира WHERE Statement за Отчет Фискални бонове
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub GenerateWhereStatement()
        ' 1=1 lets every filter start with " AND " whether or not an earlier one was added.
        m_wSQL = " WHERE 1=1 "
        If Not pDocNoFrom.Empty Then m_wSQL += " AND ecrreceipts.Acct >= " & NumberParameter(pDocNoFrom.ParameterText)
        If Not pDocNoTo.Empty Then m_wSQL += " AND ecrreceipts.Acct <= " & NumberParameter(pDocNoTo.ParameterText)
        ' The date and time fields are joined with a space into one quoted literal, so each bound
        ' carries the time text after the date.
        If Not pDateFrom.Empty Then m_wSQL += " AND ecrreceipts.ReceiptDate >= '" & m_dbApplication.ParseInputParameter(pDateFrom.ParameterText, False) & " " & m_dbApplication.ParseInputParameter(pTimeFrom.ParameterText, False) & "'"
        If Not pDateTo.Empty Then m_wSQL += " AND ecrreceipts.ReceiptDate <= '" & m_dbApplication.ParseInputParameter(pDateTo.ParameterText, False) & " " & m_dbApplication.ParseInputParameter(pTimeTo.ParameterText, False) & "'"
        ' Here the invoice number fields filter on ReceiptID, and both bounds are inclusive.
        If Not pInvoiceNoFrom.Empty Then m_wSQL += " AND ecrreceipts.ReceiptID >= " & NumberParameter(pInvoiceNoFrom.ParameterText)
        If Not pInvoiceNoTo.Empty Then m_wSQL += " AND ecrreceipts.ReceiptID <= " & NumberParameter(pInvoiceNoTo.ParameterText)
        If Not pExtra.Empty Then m_wSQL += " AND ecrreceipts.ECRID LIKE '" & m_dbApplication.ParseInputParameter(pExtra.ParameterText, False) & "%'"
        If Not pExtra2.Empty Then m_wSQL += " AND ecrreceipts.ReceiptType = " & NumberParameter(pExtra2.ParameterText)
        If Not pOperationType.Empty Then m_wSQL += " AND ecrreceipts.OperType = " & NumberParameter(pOperationType.ParameterText)
        If Not pUserName.Empty Then m_wSQL += " AND users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%'"
        If Not pExtra3.Empty Then m_wSQL += " AND ecrreceipts.Description LIKE '" & m_dbApplication.ParseInputParameter(pExtra3.ParameterText, False) & "%'"
        ' The Total filter uses whatever comparison pGoodPrice.Sign carries.
        If Not pGoodPrice.Empty Then m_wSQL += " AND ecrreceipts.Total " & pGoodPrice.Sign & " " & NumberParameter(pGoodPrice.ParameterText)
        'REGULATION18
        If Config.isRegulation18 Then
            ' With isRegulation18 set, type 2 receipts are excluded, so the type 2 label never
            ' appears.
            m_wSQL += " AND ecrreceipts.ReceiptType IN (1,3,4,5,6,7)"
        Else
            m_wSQL += " AND ecrreceipts.ReceiptType IN (1,2,3,4,5,6,7)"
        End If
        ' The OperType bound is applied in every case, alongside the receipt type list.
        m_wSQL += " AND ecrreceipts.Opertype < 1000 "
        'END REGULATION18
    End Sub
    ''' <summary>
    ''' Генерира ORDER BY statement за Отчет Фискални бонове
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "
        ' Keys are column positions. Case 3 gives receipt number then date. Case 4 gives Total
        ' then column 3, which is Type, ecrserial or Acct, whichever comes third. Any other value,
        ' 0 included, gives date then receipt number.
        Select Case CInt(pSortBy.Parameter)

            ' For example, with both Type and ecrserial shown, Acct is column 5 and the clause
            ' becomes " ORDER BY 5, 2".
            Case 2
                ' Acct follows ReceiptNumber, userrealtime and, when shown, Type and ecrserial,
                ' so its position is 3 plus one for each of those shown.
                m_oSQL += CStr(3 + If(pExtra2.InSELECT, 1, 0) + If(pExtra.InSELECT, 1, 0)) + ", 2"
            Case 3
                m_oSQL += "1, 2"
            Case 4
                m_oSQL += "ecrreceipts.Total, 3"
            Case Else
                m_oSQL += "2, 1"

        End Select

    End Sub

    ''' <summary>
    ''' The text must parse as an invariant-culture Decimal or FormatException is thrown; the
    ''' original text is returned for splicing into the query.
    ''' </summary>
    Private Shared Function NumberParameter(ByVal value As String) As String
        Dim number As Decimal
        If Not Decimal.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, number) Then
            Throw New FormatException()
        End If
        Return value
    End Function

End Class
