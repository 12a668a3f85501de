Imports Telbebex.CommonLibrary
Imports Telbebex.WindowsForms
Imports Telbebex.Resources
Imports Telbebex.Reports.BaseClasses

''' <summary>
''' Builds the pieces of an SQL query for an invoice report and stores each in its own field:
''' columns in m_sSQL, joins in m_fSQL, filters in m_wSQL, grouping in m_gSQL and ordering in
''' m_oSQL, all filled through BaseDBLayer overrides. A parameter's InSELECT flag decides whether
''' its column goes into both the SELECT list and the GROUP BY list, so the two methods must change
''' together. Its Empty flag and Sign decide whether a WHERE condition is added and which comparison
''' it uses. Rows are operations of type 14 that have a partner, with value and VAT summed per
''' group. ExpColumns adds a computed Type column that turns the document type code into a localized
''' label.
''' </summary>
Public Class DocumentsReport_Invoices_DBL
    Inherits BaseDBLayer

#Region "Abstract Methods Implementation"
    ''' <summary>
    ''' m_ColumnCounter is reset and then raised by exactly the number of columns each fragment
    ''' emits, so the barcode and catalog blocks add 3 and the object block adds 2. Keep it in step
    ''' with any column added or removed.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        m_ColumnCounter = 0
        m_sSQL = "SELECT"
        If Me.pInvoiceNoFrom.InSELECT Then
            ' The float cast makes invoice numbers compare and sort as numbers, so ordering by
            ' column 1 puts "9" before "10".
            m_sSQL &= " CAST(documents.InvoiceNumber AS float) AS [InvoiceAcct],"
            m_ColumnCounter += 1
        End If
        If Me.pDateFrom.InSELECT Then
            m_sSQL &= " documents.InvoiceDate,"
            m_ColumnCounter += 1
        End If
        ' CodeSort is emitted whenever any goods column is shown. With Config.CodeSort on, a
        ' numeric code sorts by value while a non-numeric one becomes 0: "12" gives 12 and "A5"
        ' gives 0.
        If GoodsInSelect() Then
            If Config.CodeSort Then
                m_sSQL &= " CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort,"
            Else
                m_sSQL &= " goods.Code AS CodeSort,"
            End If
            m_ColumnCounter += 1
        End If
        ' TaxDate is always selected, but its position shifts with the optional columns before it,
        ' which matters for the positional ORDER BY.
        m_sSQL &= " documents.TaxDate,"
        m_ColumnCounter += 1
        If Me.pDocNoFrom.InSELECT Then
            m_sSQL &= " operations.Acct AS [Acct],"
            m_ColumnCounter += 1
        End If
        If Me.pGoodCode.InSELECT Then
            m_sSQL &= " goods.Code AS [Code],"
            m_ColumnCounter += 1
        End If
        If Me.pGoodName.InSELECT Then
            m_sSQL &= " goods.Name AS [GoodName],"
            m_ColumnCounter += 1
        End If
        If Me.pGoodBarCode.InSELECT Then
            m_sSQL &= " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3],"
            m_ColumnCounter += 3
        End If
        If Me.pGoodCatalog.InSELECT Then
            m_sSQL &= " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3],"
            m_ColumnCounter += 3
        End If
        If Me.pPartnerCompany.InSELECT Then
            m_sSQL &= " partners.Company AS [Partner],"
            m_ColumnCounter += 1
        End If
        If Me.pPartnerBulstat.InSELECT Then
            m_sSQL &= " partners.Bulstat AS [Bulstat],"
            m_ColumnCounter += 1
        End If
        If Me.pPartnerBankVATCode.InSELECT Then
            m_sSQL &= " partners.TaxNo AS [TaxNo],"
            m_ColumnCounter += 1
        End If
        ' Both the ID and the name are emitted, matching the "objects.ID, objects.Name" pair in
        ' GROUP BY.
        If Me.pObjectName.InSELECT Then
            m_sSQL &= " objects.ID AS [LocationID],"
            m_ColumnCounter += 1
            m_sSQL &= " objects.Name AS [Object],"
            m_ColumnCounter += 1
        End If
        If Me.pUserName.InSELECT Then
            m_sSQL &= " users.Name AS [UserName],"
            m_ColumnCounter += 1
        End If
        If Me.pExtra2.InSELECT Then
            m_sSQL &= "paymenttypes.Name AS [PaymentType],"
            m_ColumnCounter += 1
        End If
        ' These two sums are the only aggregates, so every other selected column must also appear
        ' in GROUP BY. InvoiceSum is quantity times PriceOut and VAT1 is quantity times VATOut,
        ' summed over each group.
        m_sSQL &= " SUM(operations.Qtty * operations.PriceOut)  AS [InvoiceSum], SUM(operations.Qtty * operations.VATOut) AS [VAT1],"
        m_ColumnCounter += 2
        If Me.pExtra.InSELECT Then
            m_sSQL &= "documents.Recipient AS [Recipient], "
            m_ColumnCounter += 1
        End If
        m_sSQL &= "documents.Reason AS [Reason], "
        m_ColumnCounter += 1
        m_sSQL &= "documents.Description AS [Description], "
        m_ColumnCounter += 1
        m_sSQL &= "documents.Place AS [Place], "
        m_ColumnCounter += 1
        ' DocType carries the document type code that the Type column in ExpColumns translates
        ' into a label.
        m_sSQL &= "documents.DocumentType AS DocType"
        m_ColumnCounter += 1
        ' The list ends with DocType, so this guard only trims when the last two characters
        ' contain a comma.
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If

    End Sub

    ''' <summary>
    ''' Every join is a LEFT JOIN from operations. A document matches when its Acct is equal and its
    ''' OperType equals the operation's OperType or that value plus 100, so type 14 matches document
    ''' type 14 or 114.
    ''' </summary>
    Protected Overrides Sub GenerateFromStatement()
        m_fSQL = " FROM ((((((operations  LEFT JOIN documents ON (operations.Acct = documents.Acct AND " & _
                            " (operations.OperType = documents.OperType OR operations.OperType+100 = documents.OperType))) " & _
                            "LEFT JOIN goods ON operations.GoodID=goods.ID) " & _
                            " LEFT JOIN objects ON operations.ObjectID = objects.ID) " & _
                            " LEFT JOIN partners ON operations.PartnerID=partners.ID) " & _
                            " LEFT JOIN users ON operations.OperatorID=users.ID) " & _
                            " LEFT JOIN operationtype ON operations.OperType = operationtype.ID)" & _
                            " LEFT JOIN paymenttypes ON documents.PaymentType = paymenttypes.ID"
    End Sub

    ''' <summary>
    ''' Each optional filter ends with " AND " so the next one can follow. Input text passes through
    ''' ParseInputParameter and is placed inside single quotes, and Sign supplies the operator taken
    ''' from the parameter.
    ''' </summary>
    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = " WHERE "
        ' For example, Sign ">=" and text 100 give "CAST(documents.InvoiceNumber AS float) >=
        ' '100' AND ".
        If Not Me.pInvoiceNoFrom.Empty Then
            m_wSQL &= "CAST(documents.InvoiceNumber AS float) " & _
                Me.pInvoiceNoFrom.Sign & " '" & _
                Me.m_dbApplication.ParseInputParameter(Me.pInvoiceNoFrom.ParameterText, False) & "' AND "
        End If
        If Not Me.pInvoiceNoTo.Empty Then
            m_wSQL &= "CAST(documents.InvoiceNumber AS float) " & _
                Me.pInvoiceNoTo.Sign & " '" & _
                Me.m_dbApplication.ParseInputParameter(Me.pInvoiceNoTo.ParameterText, False) & "' AND "
        End If
        If Not Me.pDocNoFrom.Empty Then
            m_wSQL &= "operations.Acct " & _
                Me.pDocNoFrom.Sign & " '" & _
                Me.m_dbApplication.ParseInputParameter(Me.pDocNoFrom.ParameterText, False) & "' AND "
        End If
        If Not Me.pDocNoTo.Empty Then
            m_wSQL &= "operations.Acct " & _
            Me.pDocNoTo.Sign & " '" & _
            Me.m_dbApplication.ParseInputParameter(Me.pDocNoTo.ParameterText, False) & "' AND "
        End If

        If Not Me.pDateFrom.Empty Then
            m_wSQL &= "documents.InvoiceDate " & _
                Me.pDateFrom.Sign & " '" & _
                Me.m_dbApplication.ParseInputParameter(Me.pDateFrom.ParameterText, False) & "' AND "
        End If
        If Not Me.pDateTo.Empty Then
            m_wSQL &= "documents.InvoiceDate " & _
                Me.pDateTo.Sign & " '" & _
                Me.m_dbApplication.ParseInputParameter(Me.pDateTo.ParameterText, False) & "' AND "
        End If
        ' The text filters are prefix matches: the text AB becomes LIKE 'AB%'.
        If Not Me.pGoodCode.Empty Then
            m_wSQL &= "goods.Code LIKE '" & _
                Me.m_dbApplication.ParseInputParameter(Me.pGoodCode.ParameterText, False) & "%' AND "
        End If
        If Not Me.pGoodName.Empty Then
            m_wSQL &= "goods.Name LIKE '" & _
                Me.m_dbApplication.ParseInputParameter(Me.pGoodName.ParameterText, False) & "%' AND "
        End If
        ' One input is tested against all three barcode columns and a match in any of them
        ' qualifies. Barcode3 is matched anywhere in its value, not only at the start.
        If Not Me.pGoodBarCode.Empty Then
            m_wSQL &= "(goods.Barcode1 LIKE '" & _
                Me.m_dbApplication.ParseInputParameter(Me.pGoodBarCode.ParameterText, False) & _
                "%' OR goods.Barcode2 LIKE '" & _
                Me.m_dbApplication.ParseInputParameter(Me.pGoodBarCode.ParameterText, False) & _
                "%' OR goods.Barcode3 LIKE '%" & _
                Me.m_dbApplication.ParseInputParameter(Me.pGoodBarCode.ParameterText, False) & "%') AND "
        End If
        If Not Me.pGoodCatalog.Empty Then
            m_wSQL &= "(goods.Catalog1 LIKE '" & _
                Me.m_dbApplication.ParseInputParameter(Me.pGoodCatalog.ParameterText, False) & _
                "%' OR goods.Catalog2 LIKE '" & _
                Me.m_dbApplication.ParseInputParameter(Me.pGoodCatalog.ParameterText, False) & _
                "%' OR goods.Catalog3 LIKE '" & _
                Me.m_dbApplication.ParseInputParameter(Me.pGoodCatalog.ParameterText, False) & "%') AND "
        End If
        If Not Me.pObjectName.Empty Then
            m_wSQL &= "objects.Name LIKE '" & _
                Me.m_dbApplication.ParseInputParameter(Me.pObjectName.ParameterText, False) & "%' AND "
        End If
        If Not Me.pPartnerCompany.Empty Then
            m_wSQL &= "partners.Company LIKE '" & _
                Me.m_dbApplication.ParseInputParameter(Me.pPartnerCompany.ParameterText, False) & "%' AND "
        End If
        If Not Me.pPartnerBulstat.Empty Then
            m_wSQL &= "partners.Bulstat LIKE '" & _
                Me.m_dbApplication.ParseInputParameter(Me.pPartnerBulstat.ParameterText, False) & "%' AND "
        End If
        If Not Me.pPartnerBankVATCode.Empty Then
            m_wSQL &= "partners.TaxNo LIKE '" & _
                Me.m_dbApplication.ParseInputParameter(Me.pPartnerBankVATCode.ParameterText, False) & "%' AND "
        End If
        If Not Me.pUserName.Empty Then
            m_wSQL &= "users.Name LIKE '" & Me.m_dbApplication.ParseInputParameter(Me.pUserName.ParameterText, False) & "%' AND "
        End If
        If Not Me.pExtra.Empty Then
            m_wSQL &= "documents.Recipient LIKE '" & Me.m_dbApplication.ParseInputParameter(Me.pExtra.ParameterText, False) & "%' AND "
        End If
        ' With no payment type chosen, "PaymentType >= 0" still applies. Because documents is LEFT
        ' joined, rows without a document have a NULL PaymentType, fail this test and are left
        ' out.
        If Not Me.pExtra2.Empty Then
            m_wSQL &= " documents.PaymentType = '" & Me.m_dbApplication.ParseInputParameter(Me.pExtra2.ParameterText, False) & "' AND "
        Else
            m_wSQL &= " documents.PaymentType >= 0 AND "
        End If
        ' Only type 14 operations with a nonzero partner are reported. This fixed tail has no
        ' trailing AND.
        m_wSQL &= "(operations.OperType = " & CStr(14) & ") AND "
        m_wSQL &= "operations.PartnerID <> 0"
        ' The clause ends with "PartnerID <> 0", so this guard only trims a trailing AND when one
        ' is present.
        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        End If
    End Sub

    ''' <summary>
    ''' Each non-aggregated column in the SELECT list is grouped under the same flag. GoodsInSelect
    ''' groups by goods.Code, which covers both CodeSort and the Code column, and objects.ID is
    ''' grouped with objects.Name.
    ''' </summary>
    Protected Overrides Sub GenerateGroupByStatement()
        m_gSQL = " GROUP BY "
        If Me.pInvoiceNoFrom.InSELECT Then
            m_gSQL &= "documents.InvoiceNumber, "
        End If
        If Me.pDateFrom.InSELECT Then
            m_gSQL &= "documents.InvoiceDate, "
        End If

        m_gSQL &= "documents.TaxDate, "
        If Me.pDocNoFrom.InSELECT Then
            m_gSQL &= "operations.Acct, "
        End If
        If GoodsInSelect() Then
            m_gSQL &= "goods.Code, "
        End If
        If Me.pGoodName.InSELECT Then
            m_gSQL &= "goods.Name, "
        End If
        If Me.pGoodBarCode.InSELECT Then
            m_gSQL &= "goods.Barcode1, goods.Barcode2, goods.Barcode3, "
        End If
        If Me.pGoodCatalog.InSELECT Then
            m_gSQL &= "goods.Catalog1, goods.Catalog2, goods.Catalog3, "
        End If
        If Me.pPartnerCompany.InSELECT Then
            m_gSQL &= "partners.Company, "
        End If
        If Me.pPartnerBulstat.InSELECT Then
            m_gSQL &= "partners.Bulstat, "
        End If
        If Me.pPartnerBankVATCode.InSELECT Then
            m_gSQL &= "partners.TaxNo, "
        End If
        If Me.pObjectName.InSELECT Then
            m_gSQL &= "objects.ID, objects.Name, "
        End If
        If Me.pUserName.InSELECT Then
            m_gSQL &= "users.Name, "
        End If
        If Me.pExtra.InSELECT Then
            m_gSQL &= "documents.Recipient, "
        End If
        m_gSQL &= "documents.Reason, documents.Description, documents.Place, "
        If Me.pExtra2.InSELECT Then
            m_gSQL &= "paymenttypes.Name, "
        End If
        m_gSQL &= "documents.DocumentType"
        If m_gSQL.Substring(m_gSQL.Length - 2).Contains(",") Then
            m_gSQL = m_gSQL.Substring(0, m_gSQL.Length - 2)
        End If
        If m_gSQL = " GROUP BY " Then
            m_gSQL = ""
        End If
    End Sub

    Protected Overrides Sub GenerateHavingStatement()
    End Sub

    ''' <summary>
    ''' pSortBy picks a primary key only when that column is actually selected. Values 3, other
    ''' unlisted values and unselected columns add nothing, leaving only the trailing column 3.
    ''' </summary>
    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "
        Select Case CInt(Me.pSortBy.Parameter)
            Case 0
                If Me.pInvoiceNoFrom.InSELECT Then
                    ' "1" is positional and refers to InvoiceAcct, which is always the first
                    ' column emitted when invoice numbers are selected.
                    m_oSQL &= "1, "
                End If
            Case 1
                If Me.pDateFrom.InSELECT Then
                    m_oSQL &= "documents.InvoiceDate, "
                End If
            Case 2
                If Me.pDocNoFrom.InSELECT Then
                    m_oSQL &= "operations.Acct, "
                End If
            Case 4
                If Me.pGoodName.InSELECT Then
                    m_oSQL &= "goods.Name, "
                End If
            Case 5
                If Me.pPartnerCompany.InSELECT Then
                    m_oSQL &= "partners.Company, "
                End If
            Case 6
                If Me.pUserName.InSELECT Then
                    m_oSQL &= "users.Name, "
                End If
        End Select
        ' Column 3 is positional, so its meaning depends on the flags. With invoice number and
        ' date both shown, it is CodeSort when goods are shown and TaxDate otherwise.
        m_oSQL &= "3"
    End Sub

    ''' <summary>
    ''' The expression is evaluated by the DataTable for each row. DocType 0 gives strInvoice, 100
    ''' gives strInvoiceTax, 103 gives strInvoiceNoTax, and any other code gives an empty string.
    ''' The resource text is placed inside single quotes in the expression.
    ''' </summary>
    Protected Overrides Sub ExpColumns()
        Dim type As New DataColumn("Type", GetType(String))
        type.DefaultValue = " "
        type.Expression = _
                    "IIF(DocType = " & CStr(CByte(0)) & ", '" & _
                     Dictionary.GetResource("strInvoice") & "',IIF(" & "DocType = " & _
                                        CStr(CByte(100)) & ", '" & _
                                        Dictionary.GetResource("strInvoiceTax") & _
                        "',IIF(" & "DocType = " & _
                                        CStr(CByte(103)) & ", '" & _
                                        Dictionary.GetResource("strInvoiceNoTax") & _
                     "','')))"
        ' The single computed column is handed over through m_arrExtraColumns.
        Dim cols(0) As DataColumn
        cols(0) = type
        m_arrExtraColumns = cols
    End Sub

    ''' <summary>
    ''' Returns True when any of the goods code, name, barcode or catalog parameters is shown. This
    ''' drives both the CodeSort column and the goods.Code grouping, so the SELECT and GROUP BY
    ''' lists stay aligned.
    ''' </summary>
    Private Function GoodsInSelect() As Boolean
        If Me.pGoodCode.InSELECT Or _
                Me.pGoodName.InSELECT Or _
                Me.pGoodBarCode.InSELECT Or _
                Me.pGoodCatalog.InSELECT Then
            Return True
        End If
        Return False
    End Function
#End Region

End Class
