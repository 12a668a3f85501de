Imports Telbebex.CommonModule
''' <summary>
''' Builds the SQL for a report of request operations by filling the base class's select, from,
''' where and order-by fragments, which are presumably joined elsewhere into one query. The select
''' step lists columns from operations and the tables it joins: goods, goods groups, partners,
''' partner groups, locations, users and operation types. Parameter objects decide which optional
''' columns appear (through InSELECT) and which filters apply (through Empty and ParameterText). The
''' where step always limits rows to the Request operation type. The order-by step puts the chosen
''' sort key ahead of a fixed Acct, Date, ID tiebreaker.
''' </summary>
Public Class OperationsReport_Requests_DBL
    Inherits Telbebex.Reports.BaseClasses.BaseDBLayer

    Protected Overrides Sub GenerateSelectStatement()
        ' Both the counter and the SQL text are reset, so calling the method again rebuilds the
        ' list from scratch instead of adding to an earlier one.
        m_ColumnCounter = 0
        m_sSQL = "SELECT "

        ' CodeSort is always the first column, and the ORDER BY step refers to it by position 1.
        ' With CodeSort on, a code of "12" sorts as the number 12, and a non-numeric code such as
        ' "A5" sorts as 0.
        If Config.CodeSort Then
            m_sSQL &= "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "

        Else
            m_sSQL &= "goods.Code AS CodeSort, "

        End If
        m_ColumnCounter += 1


        m_sSQL &= "operations.Acct AS [Acct], " & _
                    "operations.Date AS [Date], "
        m_ColumnCounter += 2

        '----BEGIN----GUIDs changes

        m_sSQL &= "operations.OperType AS [OperTypeInvisible], "
        m_ColumnCounter += 1

        ' The visible Code column is added only when requested. CodeSort still holds the code for
        ' sorting.
        If pGoodCode.InSELECT Then

            m_sSQL &= "goods.Code AS [Code], "
            m_ColumnCounter += 1

        End If

        m_sSQL &= " goods.ID AS [ItemID],"
        m_ColumnCounter += 1

        '----END----GUIDs changes

        m_sSQL &= "goods.Name AS [GoodName], "
        m_ColumnCounter += 1

        If pGoodBarCode.InSELECT Then

            m_sSQL &= " goods.Barcode1 AS [Barcode1], " & _
                    "goods.Barcode2 AS [Barcode2], " & _
                    "goods.Barcode3 AS [Barcode3], "

            m_ColumnCounter += 3

        End If

        If pGoodCatalog.InSELECT Then

            m_sSQL &= " goods.Catalog1 AS [Catalog1], " & _
                    "goods.Catalog2 AS [Catalog2], " & _
                    "goods.Catalog3 AS [Catalog3], "

            m_ColumnCounter += 3

        End If

        If pGoodGroup.InSELECT Then

            ' Group code and name are counted one at a time, adding two in all.
            m_sSQL &= " goodsgroups.Code AS [ItemGroupCode],"

            m_ColumnCounter += 1

            m_sSQL &= "goodsgroups.name AS [GroupName], "

            m_ColumnCounter += 1

        End If


        m_sSQL &= " partners.ID AS [PartnerID],"
        m_ColumnCounter += 1

        If pPartnerCompany.InSELECT Then

            m_sSQL &= "partners.Company AS [Partner], "
            m_ColumnCounter += 1

        End If

        If pPartnerGroup.InSELECT Then

            m_sSQL &= " partnersgroups.Code AS [PartnerGroupCode],"
            m_ColumnCounter += 1
            m_sSQL &= " partnersgroups.name AS [PartnerGroupName],"
            m_ColumnCounter += 1

        End If

        m_sSQL &= " objects.ID AS [LocationID],"
        m_ColumnCounter += 1

        If pObjectName.InSELECT Then

            m_sSQL &= "objects.Name AS [Object], "
            m_ColumnCounter += 1

        End If

        m_sSQL &= " users.ID AS [OperatorID],"
        m_ColumnCounter += 1

        If pUserName.InSELECT Then

            m_sSQL &= "users.Name AS [UserName], "
            m_ColumnCounter += 1

        End If

        If pQuantity.InSELECT Then

            m_sSQL &= "goods.Measure1 AS Measure1, "
            m_sSQL &= "operations.Qtty AS [Qtty], "
            m_ColumnCounter += 2

        End If


        ' The price columns depend on the pExtra mode, and these cases do not change
        ' m_ColumnCounter. Case 2 also adds Profit, which is sale sum minus delivery sum. For
        ' example, qty 3 with PriceOut 15 and PriceIn 10 gives 45 - 30 = 15. Any other mode adds
        ' no price columns.
        Select Case CInt(pExtra.Parameter)
            'Stock
            Case 0 : m_sSQL &= "operations.PriceIN AS [PriceDelivery], " & _
                                "operations.VatIn AS [VATDelivery], " & _
                                "(operations.Qtty * operations.PriceIN) AS [SumDelivery], " & _
                                "(operations.Qtty * operations.VatIn) AS [VAT1Delivery], "

                'delivery operations, goods delivery
            Case 1 : m_sSQL &= "operations.PriceOut AS [PriceOut], " & _
                                            "operations.VatOut AS [VATOut1], " & _
                                            "(operations.PriceOut * operations.Qtty) AS [SaleSum], " & _
                                            "(operations.VatOut * operations.Qtty) AS [VATOut], " & _
                                            "operations.PriceIn AS [PriceIn], " & _
                                            "(operations.VatIn) AS [VATIn1], " & _
                                            "(operations.PriceIn * operations.Qtty) AS [DeliverySum], " & _
                                            "(operations.Qtty * operations.VATIn) AS [VATIn], "
            Case 2 : m_sSQL &= "operations.PriceOut AS [PriceOut], " & _
                                            "operations.VatOut AS [VATOut1], " & _
                                            "(operations.PriceOut * operations.Qtty) AS [SaleSum], " & _
                                            "(operations.VatOut * operations.Qtty) AS [VATOut], " & _
                                            "operations.PriceIn AS [PriceIn], " & _
                                            "(operations.VatIn) AS [VATIn1], " & _
                                            "(operations.PriceIn * operations.Qtty) AS [DeliverySum], " & _
                                            "(operations.Qtty * operations.VATIn) AS [VATIn], " & _
                                            "(operations.PriceOut * operations.Qtty) - (operations.PriceIn * operations.Qtty) AS [Profit], "
        End Select


        ' When Config.VATPrice is off, TotalDelivery is qty times (PriceIn + VatIn). For example,
        ' 2 × (10 + 2) = 24. The counter step after this runs whether or not the column was added.
        If Not Config.VATPrice Then m_sSQL &= "(operations.Qtty * (operations.PriceIn + operations.VatIn)) AS [TotalDelivery], "


        m_ColumnCounter += 1

        If pNote.InSELECT Then

            m_sSQL &= " operations.Note, "
            m_ColumnCounter += 1

        End If

        If pOperationType.InSELECT Then

            ' This adds the operationtype column whose name is the current culture abbreviation.
            ' It carries no trailing comma, so when present it ends the list.
            m_sSQL &= "operationtype." + Config.CultureAbbreviation(False)
            m_ColumnCounter += 1

        End If

        ' Every fragment ends in ", " or ",", so the last two characters show whether a separator
        ' trails. For example, "...[UserName], " is trimmed to "...[UserName]".
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then

            m_sSQL = m_sSQL.TrimEnd().TrimEnd(","c)

        End If

    End Sub


    Protected Overrides Sub GenerateFromStatement()
        ' Every join is a LEFT JOIN, so an operation with a missing goods, partner, location or
        ' user row still appears with null columns. Both group joins match on ABS of the stored
        ' group ID, so negative group IDs still find their group.
        m_fSQL = " FROM ((((((operations " _
                    & " LEFT JOIN goods ON operations.GoodID=goods.ID) " _
                    & " LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID) " _
                    & " LEFT JOIN partners ON operations.PartnerID=partners.ID) " _
                    & " LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID)" _
                    & " LEFT JOIN objects ON operations.ObjectID=objects.ID) " _
                    & " LEFT JOIN users ON operations.OperatorID=users.ID) " _
                    & " LEFT JOIN operationtype ON operations.OperType = operationtype.ID "

    End Sub

    Protected Overrides Sub GenerateWhereStatement()

        ' Every optional condition ends in " AND". The OperType condition that always comes last
        ' closes the chain, so no AND is left dangling.
        m_wSQL = " WHERE"

        ' Operations with PartnerID 0 are always excluded.
        m_wSQL &= " operations.PartnerID <> 0 AND"

        ' Document-number limits are inserted as bare values. Date limits are wrapped in quotes.
        If Not pDocNoFrom.Empty Then m_wSQL &= " operations.Acct >= " & pDocNoFrom.ParameterText & " AND"

        If Not pDocNoTo.Empty Then m_wSQL &= " operations.Acct <= " & pDocNoTo.ParameterText & " AND"

        If Not pDateFrom.Empty Then m_wSQL &= " operations.Date >= '" & pDateFrom.ParameterText & "' AND"

        If Not pDateTo.Empty Then m_wSQL &= " operations.Date <= '" & pDateTo.ParameterText & "' AND"

        ' The text filters match as prefixes through LIKE 'text%', after the input passes through
        ' ParseInputParameter.
        If Not pGoodCode.Empty Then m_wSQL &= " goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND"

        If Not pGoodName.Empty Then m_wSQL &= " goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND"

        ' A barcode matches the first two barcode fields only as a prefix. In the third it matches
        ' anywhere, because of the leading %.
        If Not pGoodBarCode.Empty Then m_wSQL &= " (goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' " & _
                      "OR goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' " & _
                      "OR goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND"

        If Not pGoodCatalog.Empty Then m_wSQL &= " (goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' " & _
                      "OR goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' " & _
                      "OR goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND"

        ' The goods-group parameter text is inserted as a whole condition inside parentheses, not
        ' as a value compared to a column.
        If Not pGoodGroup.Empty Then m_wSQL &= " (" & pGoodGroup.ParameterText & ") AND"

        If Not pPartnerCompany.Empty Then m_wSQL &= " partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND"

        If Not pPartnerGroup.Empty Then m_wSQL &= " partnersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) & "%' AND"

        If Not pObjectName.Empty Then m_wSQL &= " objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND"

        If Not pUserName.Empty Then m_wSQL &= " users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND"

        ' Sign supplies the comparison operator. For example, a Sign of ">=" and a text of 5 give
        ' "operations.Qtty >= 5".
        If Not pQuantity.Empty Then m_wSQL &= " operations.Qtty " & pQuantity.Sign & " " & pQuantity.ParameterText & " AND"

        If Not pGoodPrice.Empty Then m_wSQL &= " operations.PriceIn " & pGoodPrice.Sign & " " & pGoodPrice.ParameterText & " AND"

        If Not pNote.Empty Then m_wSQL &= " operations.Note LIKE '" & m_dbApplication.ParseInputParameter(pNote.ParameterText, False) & "%' AND"

        m_wSQL &= " operations.OperType = " & Telbebex.Common.CommonModule.TOperType.Request

    End Sub

    ''' <summary>
    ''' No HAVING clause is built for this report.
    ''' </summary>
    Protected Overrides Sub GenerateHavingStatement()


    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "

        '----BEGIN----GUIDs changes

        Select Case CInt(pSortBy.Parameter)

            Case 2  '"Sort by Name, Code 
                ' Here "1" is the ordinal of the first select column, CodeSort. So this case sorts
                ' by name and then code, and case 3 sorts by code and then name.
                m_oSQL &= "goods.Name, 1,"


            Case 3  '"Sort by Code, Name"
                m_oSQL &= "1, goods.Name,"


            Case 4 '"Sort by Supplier"
                ' The supplier, location and operator sorts apply only when their column is
                ' selected. Otherwise nothing is added and only the tiebreaker remains.
                If pPartnerCompany.InSELECT Then

                    m_oSQL &= "partners.Company,"

                End If

            Case 5 '"Sort by Location"
                If pObjectName.InSELECT Then

                    m_oSQL &= "objects.Name,"

                End If

            Case 6 '"Sort by Operator"
                If pUserName.InSELECT Then

                    m_oSQL &= "users.Name,"

                End If

        End Select

        ' Acct and Date are select aliases. With operations.ID they end every sort, and they are
        ' the whole sort for modes 1 and any value above 6.
        m_oSQL &= " [Acct], [Date], operations.ID"

        ' Mode 0 replaces everything built above with a sort by operation ID alone.
        If CInt(pSortBy.Parameter) = 0 Then m_oSQL = " ORDER BY operations.ID "


        '----END----GUIDs changes

    End Sub

    ''' <summary>
    ''' No extra export columns are defined for this report.
    ''' </summary>
    Protected Overrides Sub ExpColumns()
    End Sub
End Class
