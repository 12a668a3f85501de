' Builds the SQL for a report of sales quantities, amounts and VAT summed per user, filling the
' SELECT, FROM, WHERE, GROUP BY and ORDER BY fragments through the base layer's overrides. Each
' report parameter's InSELECT flag decides whether its columns are shown and grouped, and its
' Empty flag decides whether it filters rows. The SELECT and GROUP BY builders test the same
' flags, so every non-aggregate column is also grouped. Lot columns, lot filters and the lots join
' all depend on Config.Lot together.
Imports Telbebex.CommonLibrary

Public Class GeneralOperationsReport_UsersSales_DBL
    Inherits BaseClasses.BaseDBLayer

#Region "Base class override"
    ''' <summary>
    ''' Appends one column per shown parameter and keeps m_ColumnCounter equal to the number of
    ''' columns added. With no optional parameter shown, the count is 5: UserName, the operation
    ''' type name and the three sums.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        m_ColumnCounter = 0
        m_sSQL = "SELECT "

        ' UserName is always the first column, which fixes CodeSort at position 2 for the ORDER BY
        ' in GenerateOrderbyStatement.
        m_sSQL += " users.Name AS [UserName], "
        m_ColumnCounter += 1

        If pGoodCode.InSELECT Then
            ' With CodeSort on, numeric codes are cast to float so "10" sorts after "9".
            ' Non-numeric codes all become 0 and sort together before them.
            If Config.CodeSort Then
                m_sSQL += "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
            Else
                m_sSQL += "goods.Code AS CodeSort, "
            End If
            m_ColumnCounter += 1
        End If

        If pDateFrom.InSELECT Then
            m_sSQL += "operations.Date AS [Date], "
            m_ColumnCounter += 1
        End If

        If pGoodCode.InSELECT Then
            m_sSQL += "goods.Code AS [Code], "
            m_ColumnCounter += 1
        End If

        If pGoodName.InSELECT Then
            m_sSQL += "goods.ID AS [ItemID], "
            m_ColumnCounter += 1
            m_sSQL += "goods.Name AS [GoodName], "
            m_ColumnCounter += 1
        End If

        If pGoodBarCode.InSELECT Then
            ' Three columns are added at once, so the counter rises by 3 to match.
            m_sSQL += " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3], "
            m_ColumnCounter += 3
        End If

        If pGoodCatalog.InSELECT Then
            m_sSQL += " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3], "
            m_ColumnCounter += 3
        End If

        ' The lots table is joined only when Config.Lot is set, so lot columns must stay inside
        ' this check.
        If Config.Lot Then
            If pOperationLot.InSELECT Then
                m_sSQL += "operations.Lot AS Lot, "
                m_ColumnCounter += 1
            End If
            If pLotSerial.InSELECT Then
                m_sSQL += "lots.SerialNo AS [SerialNo], "
                m_ColumnCounter += 1
            End If
            ' The ProductionDate and EndDate columns follow the "From" parameter's InSELECT flag.
            ' The "To" parameter is used only for filtering.
            If pLotProductionDateFrom.InSELECT Then
                m_sSQL += "lots.ProductionDate AS [ProductionDate], "
                m_ColumnCounter += 1
            End If
            If pLotEndDateFrom.InSELECT Then
                m_sSQL += "lots.EndDate AS [EndDate], "
                m_ColumnCounter += 1
            End If
            If pLotLocation.InSELECT Then
                m_sSQL += "lots.Location AS [Location], "
                m_ColumnCounter += 1
            End If
        End If

        If pPartnerCompany.InSELECT Then
            m_sSQL += " partners.ID AS [PartnerID], "
            m_ColumnCounter += 1
            m_sSQL += " partners.Company AS [Partner], "
            m_ColumnCounter += 1
        End If

        If pObjectName.InSELECT Then
            m_sSQL += "objects.ID AS [LocationID], "
            m_ColumnCounter += 1
            m_sSQL += "objects.Name AS [Object], "
            m_ColumnCounter += 1
        End If

        ' Selects the operation type name column whose name is the current culture abbreviation.
        ' GenerateGroupByStatement groups by the same column.
        m_sSQL += "operationtype." & Config.CultureAbbreviation(False) & ", "
        m_ColumnCounter += 1

        If pGoodCode.InSELECT Or pGoodName.InSELECT Then
            m_sSQL += "goods.Measure1 AS Measure1, "
            m_ColumnCounter += 1
        End If

        ' Sum is quantity times sale price and VAT1 is quantity times sale VAT, each summed over
        ' the rows of a group.
        m_sSQL += " SUM(operations.Qtty) AS [Qtty], SUM(operations.Qtty * operations.PriceOUT) AS [Sum], SUM(operations.Qtty * operations.VatOUT) AS [VAT1] "
        m_ColumnCounter += 3

        ' remove last comma - we assume query won't be empty 
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
            m_sSQL = m_sSQL.Substring(0, (m_sSQL.Length - 2))
        End If
    End Sub

    ''' <summary>
    ''' The nested parentheses pair each join with the one before it. The lots variant adds one
    ''' level for the extra join.
    ''' </summary>
    Protected Overrides Sub GenerateFromStatement()
        If Config.Lot Then
            m_fSQL = " FROM (((((operations " & _
                " LEFT JOIN goods ON operations.GoodID=goods.ID) " & _
                " LEFT JOIN partners ON operations.PartnerID=partners.ID) " & _
                " LEFT JOIN objects ON operations.ObjectID=objects.ID) " & _
                " LEFT JOIN users ON operations.OperatorID=users.ID) " & _
                " LEFT JOIN operationtype ON operations.OperType = operationtype.ID) " & _
                " LEFT JOIN lots ON lots.ID = operations.LotID "
        Else
            m_fSQL = " FROM ((((operations " & _
                " LEFT JOIN goods ON operations.GoodID=goods.ID) " & _
                " LEFT JOIN partners ON operations.PartnerID=partners.ID) " & _
                " LEFT JOIN objects ON operations.ObjectID=objects.ID) " & _
                " LEFT JOIN users ON operations.OperatorID=users.ID) " & _
                " LEFT JOIN operationtype ON operations.OperType = operationtype.ID "
        End If
    End Sub

    ''' <summary>
    ''' Each condition ends in " AND ", so the next one can be appended directly. The fixed
    ''' operation type test closes the chain.
    ''' </summary>
    Protected Overrides Sub GenerateWhereStatement()
        ' partners.ID > 0 drops operations whose partner did not match in the LEFT JOIN, because
        ' the comparison fails on NULL. It also drops operations with partner ID 0.
        m_wSQL = " WHERE partners.ID > 0 AND "

        If Not pDateFrom.Empty Then
            ' Date bounds are compared as quoted text; QuoteLiteral doubles any apostrophe so the
            ' value stays inside the literal.
            m_wSQL += "operations.Date >= '" & QuoteLiteral(pDateFrom.ParameterText) & "' AND "
        End If

        If Not pDateTo.Empty Then
            m_wSQL += "operations.Date <= '" & QuoteLiteral(pDateTo.ParameterText) & "' AND "
        End If

        If Not pGoodCode.Empty Then
            ' Text filters are prefix matches: "AB" becomes LIKE 'AB%'.
            m_wSQL += "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If

        If Not pGoodName.Empty Then
            m_wSQL += "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If

        If Not pGoodBarCode.Empty Then
            ' Barcode1 and Barcode2 match by prefix, while Barcode3 matches the text anywhere,
            ' since its pattern has a leading %.
            m_wSQL += "(goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%'" & _
                " OR goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%'" & _
                " OR goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If

        If Not pGoodCatalog.Empty Then
            m_wSQL += "(goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%'" & _
                " OR goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%'" & _
                " OR goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If

        If Not pObjectName.Empty Then
            m_wSQL += "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND "
        End If

        If Not pUserName.Empty Then
            m_wSQL += "users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "
        End If

        If Not pPartnerCompany.Empty Then
            m_wSQL += "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
        End If

        If Config.Lot Then
            If Not pOperationLot.Empty Then
                m_wSQL += "operations.Lot LIKE '" & m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND "
            End If
            If Not pLotSerial.Empty Then
                m_wSQL += " lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND "
            End If
            If Not pLotLocation.Empty Then
                m_wSQL += " lots.Location LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND "
            End If
            If Not pLotProductionDateFrom.Empty Then
                m_wSQL += "lots.ProductionDate >= '" & QuoteLiteral(pLotProductionDateFrom.ParameterText) & "' AND "
            End If
            If Not pLotProductionDateTo.Empty Then
                m_wSQL += "lots.ProductionDate <= '" & QuoteLiteral(pLotProductionDateTo.ParameterText) & "' AND "
            End If
            If Not pLotEndDateFrom.Empty Then
                m_wSQL += "lots.EndDate >= '" & QuoteLiteral(pLotEndDateFrom.ParameterText) & "' AND "
            End If
            If Not pLotEndDateTo.Empty Then
                m_wSQL += "lots.EndDate <= '" & QuoteLiteral(pLotEndDateTo.ParameterText) & "' AND "
            End If
        End If

        ' Only sale and consignation accounting operations are counted. The enum values are
        ' concatenated into the SQL as their numbers.
        m_wSQL += "(operations.OperType = " & Telbebex.Common.CommonModule.TOperType.Sale & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ConsignationAccounting & ")"

        ' remove last AND if present
        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, (m_wSQL.Length - 4))
        End If
    End Sub

    ''' <summary>
    ''' Lists every non-aggregate SELECT column under the same conditions as
    ''' GenerateSelectStatement, so that the SQL GROUP BY rule is met. CodeSort is derived from
    ''' goods.Code, which is grouped whenever CodeSort is selected.
    ''' </summary>
    Protected Overrides Sub GenerateGroupByStatement()
        m_gSQL = " GROUP BY users.Name "
        If pDateFrom.InSELECT Then
            m_gSQL += ", operations.Date"
        End If
        If pGoodCode.InSELECT Then
            m_gSQL += ", goods.Code"
        End If
        If pGoodName.InSELECT Then
            m_gSQL += ", goods.ID, goods.Name"
        End If
        If pGoodBarCode.InSELECT Then
            m_gSQL += ", goods.Barcode1, goods.Barcode2, goods.Barcode3"
        End If
        If pGoodCatalog.InSELECT Then
            m_gSQL += ", goods.Catalog1, goods.Catalog2, goods.Catalog3"
        End If
        If pObjectName.InSELECT Then
            m_gSQL += ", objects.ID, objects.Name"
        End If
        If pPartnerCompany.InSELECT Then
            m_gSQL += ", partners.ID, partners.Company"
        End If
        If Config.Lot Then
            If pOperationLot.InSELECT Then
                m_gSQL += ", operations.Lot "
            End If
            If pLotSerial.InSELECT Then
                m_gSQL += ", lots.SerialNo "
            End If
            If pLotProductionDateFrom.InSELECT Then
                m_gSQL += ", lots.ProductionDate "
            End If
            If pLotEndDateFrom.InSELECT Then
                m_gSQL += ", lots.EndDate "
            End If
            If pLotLocation.InSELECT Then
                m_gSQL += ", lots.Location "
            End If
        End If
        If pGoodCode.InSELECT Or pGoodName.InSELECT Then
            m_gSQL += ", goods.Measure1"
        End If
        m_gSQL += ", operationtype." & Config.CultureAbbreviation(False)
    End Sub

    ''' <summary>
    ''' pSortBy picks one leading sort key, added only if its column is selected. Any other case, or
    ''' a key whose column is hidden, leaves just users.Name.
    ''' </summary>
    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "
        Select Case CInt(pSortBy.Parameter)
            Case 0
                If pDateFrom.InSELECT Then
                    m_oSQL += " operations.Date DESC, "
                End If
            Case 1
                If pGoodCode.InSELECT Then
                    ' Position 2 is CodeSort, so case 1 orders by the numeric or textual code form
                    ' chosen by Config.CodeSort.
                    m_oSQL += " 2, "                 ' ordering column index
                End If
            Case 2
                If pGoodName.InSELECT Then
                    m_oSQL += "goods.Name, "
                End If
            Case 3
                If pPartnerCompany.InSELECT Then
                    m_oSQL += "partners.Company, "
                End If
            Case 4
                If pObjectName.InSELECT Then
                    m_oSQL += "objects.Name, "
                End If
        End Select
        ' users.Name always ends the list, which also absorbs the trailing comma left by any key
        ' above.
        m_oSQL += "  users.Name "
    End Sub
#End Region

    ''' <summary>
    ''' Doubles single quotes, so O'Neil becomes O''Neil. Nothing is returned unchanged, and VB's
    ''' &amp; then treats it as an empty string.
    ''' </summary>
    Private Shared Function QuoteLiteral(ByVal value As String) As String
        If value Is Nothing Then
            Return value
        End If
        Return value.Replace("'", "''")
    End Function
End Class
