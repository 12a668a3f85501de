Imports Telbebex.Reports.BaseClasses

''' <summary>
''' Builds the SELECT, FROM, WHERE and ORDER BY fragments of a report over recipe operations, one
''' override per fragment, each reading the inherited p-parameters and Config flags and writing its
''' own m_ field.
''' </summary>
Public Class OperationsReport_Recipe_DBL
    Inherits BaseDBLayer

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Each optional column is appended only when its parameter's InSELECT flag is set, and each
    ''' fragment ends with a comma. The counter grows with every column it counts, so any new column
    ''' needs a matching increment here.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        ' Reset first, because the same instance may regenerate the statement and the counter must
        ' start from zero each time.
        m_ColumnCounter = 0
        m_sSQL = "SELECT"

        ' When CodeSort is on, numeric codes are cast to float so that "9" sorts before "10", and
        ' every non-numeric code becomes 0; for example "9", "10", "A1" give 9, 10, 0. Otherwise
        ' the raw text is used, where "10" sorts before "9".
        If Config.CodeSort Then
            m_sSQL &= " CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort,"
        Else
            m_sSQL &= " goods.Code AS CodeSort,"
        End If
        m_ColumnCounter += 1

        m_sSQL &= " operations.Acct AS [Acct], operations.Date AS [Date],"
        m_ColumnCounter += 2

        m_sSQL &= "operations.OperType AS [OperTypeInvisible], "
        m_ColumnCounter += 1


        If pGoodCode.InSELECT Then
            m_sSQL &= " goods.Code AS [Code],"
            m_ColumnCounter += 1
        End If

        ' The ID columns for goods, partners, objects and users are always selected, even when
        ' their readable name columns are switched off.
        m_sSQL &= " goods.ID AS [ItemID],"
        m_ColumnCounter += 1

        m_sSQL &= " goods.Name AS [GoodName],"
        m_ColumnCounter += 1

        If pGoodBarCode.InSELECT Then
            m_sSQL &= " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3],"
            m_ColumnCounter += 3
        End If

        If pGoodCatalog.InSELECT Then
            m_sSQL &= " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3],"
            m_ColumnCounter += 3
        End If

        If pGoodGroup.InSELECT Then
            m_sSQL &= " goodsgroups.name AS [GroupName],"
            m_ColumnCounter += 1
        End If

        ' Lot columns are added only when the Lot configuration is on, whatever the lot parameters
        ' request, since the lots table is just LEFT JOINed and may hold no data.
        If Config.Lot Then
            If pOperationLot.InSELECT Then
                m_sSQL &= " operations.Lot AS [Lot],"
                m_ColumnCounter += 1
            End If

            If pLotSerial.InSELECT Then
                m_sSQL &= " lots.SerialNo AS [SerialNo],"
                m_ColumnCounter += 1
            End If

            If pLotProductionDateFrom.InSELECT Then
                m_sSQL &= " lots.ProductionDate AS [ProductionDate],"
                m_ColumnCounter += 1
            End If

            If pLotEndDateFrom.InSELECT Then
                m_sSQL &= " lots.EndDate AS [EndDate],"
                m_ColumnCounter += 1
            End If

            If pLotLocation.InSELECT Then
                m_sSQL &= " lots.Location AS [Location],"
                m_ColumnCounter += 1
            End If
        End If

        m_sSQL &= " partners.ID AS [PartnerID],"
        m_ColumnCounter += 1

        If pPartnerCompany.InSELECT Then
            m_sSQL &= " partners.Company AS [Partner],"
            m_ColumnCounter += 1
        End If

        m_sSQL &= " objects.ID AS [LocationID],"
        m_ColumnCounter += 1

        If pObjectName.InSELECT Then
            m_sSQL &= " objects.Name AS [Object],"
            m_ColumnCounter += 1
        End If

        m_sSQL &= " users.ID AS [OperatorID],"
        m_ColumnCounter += 1

        If pUserName.InSELECT Then
            m_sSQL &= " users.Name AS [UserName],"
            m_ColumnCounter += 1
        End If

        If pQuantity.InSELECT Then
            m_sSQL &= " operations.Qtty AS [Qtty],"
            m_sSQL &= " goods.Measure1 AS Measure1,"
            m_ColumnCounter += 2
        End If

        ' The delivery sum is computed per row from the good's current PriceIn, for example Qtty 3
        ' and PriceIn 2.5 give 7.5. Type turns the operation type into a localized label: RecipeIn
        ' gets the strRecipeIn text and every other type gets strRecipeOut.
        m_sSQL &= " goods.PriceIn AS [PriceDelivery], (operations.Qtty * goods.PriceIn) AS [SumDelivery], CASE operations.OperType WHEN " & Telbebex.Common.CommonModule.TOperType.RecipeIn & " THEN '" + Resources.Dictionary.GetResource("strRecipeIn") + "' ELSE '" + Resources.Dictionary.GetResource("strRecipeOut") + "' END AS [Type],"

        If pNote.InSELECT Then
            m_sSQL &= " operations.Note,"
            m_ColumnCounter += 1
        End If

        If pOperationType.InSELECT Then
            ' The name column is picked by Config.CultureAbbreviation and written without a
            ' trailing comma, so when it is selected it is the last column.
            m_sSQL &= " operationtype." & Config.CultureAbbreviation(False)
            m_ColumnCounter += 1
        End If

        ' Removes the dangling comma left by the last appended column. When the operation type
        ' column ended the list, there is no comma and nothing is cut.
        If m_sSQL.Substring(m_sSQL.Length - 1).EndsWith(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 1)
        End If

    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' All joins are LEFT, so operations with no matching good, partner, object, user or lot
        ' still appear with NULL columns. Groups are matched on ABS(GroupID), so a negative
        ' GroupID finds the same group as its positive value.
        m_fSQL = " FROM (((((operations LEFT JOIN goods ON operations.GoodID=goods.ID) LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID) LEFT JOIN partners ON operations.PartnerID=partners.ID) LEFT JOIN objects ON operations.ObjectID=objects.ID) LEFT JOIN users ON operations.OperatorID=users.ID) LEFT JOIN operationtype ON operations.OperType = operationtype.ID LEFT JOIN lots ON lots.ID = operations.LotID"
    End Sub


    ''' <summary>
    ''' Every condition is appended with a trailing " AND", which is stripped once at the end. When
    ''' pExtra is 0 to 3, an operation type condition is always added, so WHERE is never left empty
    ''' in those cases.
    ''' </summary>
    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = " WHERE"

        If Not pDocNoFrom.Empty Then
            m_wSQL &= " operations.Acct >= " & pDocNoFrom.ParameterText & " AND"
        End If
        If Not pDocNoTo.Empty Then
            m_wSQL &= " operations.Acct <= " & pDocNoTo.ParameterText & " AND"
        End If

        If Not pDateFrom.Empty Then
            ' Dates are compared as quoted literals taken straight from ParameterText.
            m_wSQL &= " operations.Date >= '" & pDateFrom.ParameterText & "' AND"
        End If

        If Not pDateTo.Empty Then
            m_wSQL &= " operations.Date <= '" & pDateTo.ParameterText & "' AND"
        End If

        If Not pGoodCode.Empty Then
            ' With pExtra = 1, the filter keeps whole recipe documents: every row of any Acct that
            ' contains a matching good. For example, searching code "AB" keeps all lines of a
            ' recipe that has one "AB12" line. Any other value keeps only the matching rows.
            If CInt(pExtra.Parameter) = 1 Then
                m_wSQL &= " operations.Acct IN (SELECT Acct FROM operations, goods WHERE (operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeIn & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeOut & ") AND operations.GoodID = goods.ID AND goods.Code LIKE '" + m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) + "%' GROUP BY Acct) AND"
            Else
                m_wSQL &= " goods.Code LIKE '" + m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) + "%' AND"
            End If
        End If

        If Not pGoodName.Empty Then
            If CInt(pExtra.Parameter) = 1 Then
                m_wSQL &= " operations.Acct IN (SELECT Acct FROM operations, goods WHERE (operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeIn & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeOut & ") AND operations.GoodID = goods.ID AND goods.Name LIKE '" + m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) + "%' GROUP BY Acct) AND"
            Else
                m_wSQL &= " goods.Name LIKE '" + m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) + "%' AND"
            End If
        End If


        If Not pGoodBarCode.Empty Then
            If CInt(pExtra.Parameter) = 1 Then
                ' Barcode1 and Barcode2 match by prefix, but Barcode3 matches anywhere in the
                ' value because its pattern starts with "%".
                m_wSQL &= " operations.Acct IN (SELECT Acct FROM operations, goods WHERE (operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeIn & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeOut & ") AND operations.GoodID = goods.ID AND (goods.Barcode1 LIKE '" + m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) + "%' OR goods.Barcode2 LIKE '" + m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) + "%' OR goods.Barcode3 LIKE '%" + m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) + "%') GROUP BY Acct) AND"
            Else
                m_wSQL &= "(goods.Barcode1 LIKE '" + m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) + "%' OR goods.Barcode2 LIKE '" + m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) + "%' OR goods.Barcode3 LIKE '%" + m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) + "%') AND"
            End If
        End If

        If Not pGoodCatalog.Empty Then
            If CInt(pExtra.Parameter) = 1 Then
                m_wSQL &= " operations.Acct IN (SELECT Acct FROM operations, goods WHERE (operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeIn & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeOut & ") AND operations.GoodID = goods.ID AND (goods.Catalog1 LIKE '" + m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) + "%' OR goods.Catalog2 LIKE '" + m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) + "%' OR goods.Catalog3 LIKE '" + m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) + "%') GROUP BY Acct) AND"
            Else
                m_wSQL &= "(goods.Catalog1 LIKE '" + m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) + "%' OR goods.Catalog2 LIKE '" + m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) + "%' OR goods.Catalog3 LIKE '" + m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) + "%') AND"
            End If
        End If

        If Not pGoodGroup.Empty Then
            ' ParameterText is inserted as a complete boolean expression inside parentheses, not
            ' as a value to compare.
            m_wSQL &= " (" & pGoodGroup.ParameterText & ") AND"
        End If

        If Not pUserName.Empty Then
            m_wSQL &= " users.Name LIKE '" + m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND"
        End If

        If Not pQuantity.Empty Then
            ' Sign supplies the comparison operator, so for example ">" and "5" give
            ' "operations.Qtty > 5".
            m_wSQL &= " operations.Qtty " & pQuantity.Sign & " " & pQuantity.ParameterText & " AND"
        End If

        If Not pGoodPrice.Empty Then
            m_wSQL &= " goods.PriceIn " & pGoodPrice.Sign & " " & pGoodPrice.ParameterText & " AND"
        End If

        ' pExtra selects the types: 0 and 1 mean both recipe types, 2 means RecipeOut only and 3
        ' means RecipeIn only. Other values add no type condition.
        Select Case CInt(pExtra.Parameter)
            Case 0, 1
                m_wSQL &= " (operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeIn & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeOut & ") AND"
            Case 2
                m_wSQL &= " operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeOut & " AND"
            Case 3
                m_wSQL &= " operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeIn & " AND"
        End Select

        ' pExtra3 keeps only documents that have at least one RecipeOut line whose good has
        ' Deleted = 0 (1), has Deleted = 0 with IsVeryUsed = -1 (2), or has Deleted = -1 (3).
        ' Other values add nothing.
        Select Case CInt(pExtra3.Parameter)
            Case 1
                m_wSQL &= " operations.Acct IN (SELECT Acct FROM operations, goods WHERE operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeOut & " AND operations.GoodID = goods.ID AND goods.Deleted = 0 GROUP BY Acct) AND"
            Case 2
                m_wSQL &= " operations.Acct IN (SELECT Acct FROM operations, goods WHERE operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeOut & " AND operations.GoodID = goods.ID AND goods.Deleted = 0 AND goods.IsVeryUsed = -1 GROUP BY Acct) AND"
            Case 3
                m_wSQL &= " operations.Acct IN (SELECT Acct FROM operations, goods WHERE operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeOut & " AND operations.GoodID = goods.ID AND goods.Deleted = -1 GROUP BY Acct) AND"
        End Select

        ' Cuts the final "AND" left by the last condition. The check looks only at the last three
        ' characters.
        If m_wSQL.Substring(m_wSQL.Length - 3).EndsWith("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 3)
        End If

    End Sub

    ''' <summary>
    ''' Explicit sort keys go first, and Acct, Date and the operation ID always follow as
    ''' tie-breakers. The positional "1" refers to the first selected column, CodeSort.
    ''' </summary>
    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "

        ' 2 sorts by name and then code, 3 by code and then name, 4 by user name but only when
        ' that column is selected. Other values fall straight through to the default keys.
        Select Case CInt(pSortBy.Parameter)
            Case 2
                m_oSQL &= "goods.Name, 1,"
            Case 3
                m_oSQL &= "1, goods.Name,"
            Case 4
                If pUserName.InSELECT Then
                    m_oSQL &= "users.Name,"
                End If
        End Select

        m_oSQL &= " [Acct], [Date], operations.ID"

        ' A sort value of 0 throws away everything built above and orders purely by operation ID,
        ' that is, in entry order.
        If CInt(pSortBy.Parameter) = 0 Then
            m_oSQL = " ORDER BY operations.ID "
        End If
    End Sub
End Class
