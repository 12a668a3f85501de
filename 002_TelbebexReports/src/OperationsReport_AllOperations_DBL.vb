Imports Telbebex.CommonLibrary
Imports Telbebex.CommonLibrary.ParentInterface
Imports Telbebex.CommonLibrary.Variables
Imports Telbebex.MsSqlDatabaseLayer

''' <summary>
''' Builds an operations report query as four SQL fragments, one in each inherited field m_sSQL,
''' m_fSQL, m_wSQL and m_oSQL. The p-prefixed parameter objects control the output: InSELECT decides
''' which optional columns are selected, and Empty decides which filters are applied.
''' </summary>
Public Class OperationsReport_AllOperations_DBL
    Inherits BaseClasses.BaseDBLayer

    ''' <summary>
    ''' Rebuilds the column list from scratch on every call. m_ColumnCounter is reset to zero and
    ''' increases as columns are appended.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        ' Selected values
        m_ColumnCounter = 0

        m_sSQL = "SELECT "

        ' Code for sort
        If Config.CodeSort Then
            ' Numeric codes are cast to float, so "10" sorts after "9" instead of before it. Any
            ' code that is not numeric becomes 0, so those codes group together at the start of an
            ' ascending sort. The ORDER BY clause refers to this column by its position, 1.
            m_sSQL &= "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
        Else
            m_sSQL &= "goods.Code AS CodeSort, "
        End If

        ' Counts the CodeSort column chosen by either branch above.
        m_ColumnCounter += 1
        m_sSQL &= "operations.Acct AS [Acct], operations.Date AS [Date], "

        m_ColumnCounter += 2
        ' Operation type is always selected under its own alias, whether or not the visible
        ' operation type name is requested.
        m_sSQL &= "operations.OperType AS [OperTypeInvisible], "
        m_ColumnCounter += 1

        ' Good Code
        If pGoodCode.InSELECT Then
            m_sSQL &= "goods.Code AS [Code], "
            m_ColumnCounter += 1
        End If
        ' The ID columns (ItemID, PartnerID, LocationID, OperatorID) are selected unconditionally.
        ' Only their descriptive companion columns depend on InSELECT.
        m_sSQL &= " goods.ID AS [ItemID],"
        m_ColumnCounter += 1
        m_sSQL &= "goods.Name AS [GoodName], "
        m_ColumnCounter += 1

        ' Good BarCode
        If pGoodBarCode.InSELECT Then
            m_sSQL &= " goods.Barcode1 AS [Barcode1], goods.Barcode2 AS [Barcode2], goods.Barcode3 AS [Barcode3], "
            ' "+= +3" uses a unary plus and adds three, one for each barcode column.
            m_ColumnCounter += +3
        End If

        ' Good Catalog
        If pGoodCatalog.InSELECT Then
            m_sSQL &= " goods.Catalog1 AS [Catalog1], goods.Catalog2 AS [Catalog2], goods.Catalog3 AS [Catalog3], "
            m_ColumnCounter += +3
        End If

        ' Good Group
        If pGoodGroup.InSELECT Then
            m_sSQL &= " goodsgroups.Code AS [ItemGroupCode],"
            m_ColumnCounter += 1
            m_sSQL &= "goodsgroups.name AS [GroupName], "
            m_ColumnCounter += 1
        End If

        ' Lot columns are allowed only when Config.Lot is set, because GenerateFromStatement joins
        ' the lots table only in that case. Without this guard the lots.* references would not
        ' resolve.
        If Config.Lot Then
            ' Lot
            If pOperationLot.InSELECT Then
                m_sSQL &= "operations.Lot AS [Lot], "
                m_ColumnCounter += 1
            End If

            ' Lot Serial No
            If pLotSerial.InSELECT Then
                m_sSQL &= "lots.SerialNo AS [SerialNo], "
                m_ColumnCounter += 1
            End If

            ' Lot Production Date
            If pLotProductionDateFrom.InSELECT Then
                m_sSQL &= "lots.ProductionDate AS [ProductionDate], "
                m_ColumnCounter += 1
            End If

            ' Lot End Date
            If pLotEndDateFrom.InSELECT Then
                m_sSQL &= "lots.EndDate AS [EndDate], "
                m_ColumnCounter += 1
            End If

            ' Lot Location
            If pLotLocation.InSELECT Then
                m_sSQL &= "lots.Location AS [Location], "
                m_ColumnCounter += 1
            End If
        End If

        m_sSQL &= " partners.ID AS [PartnerID],"
        m_ColumnCounter += 1

        ' Partner
        If pPartnerCompany.InSELECT Then
            m_sSQL &= "partners.Company AS [Partner], "
            m_ColumnCounter += 1
        End If

        ' Partner Group
        If pPartnerGroup.InSELECT Then
            m_sSQL &= " partnersgroups.Code AS [PartnerGroupCode],"
            m_ColumnCounter += 1
            m_sSQL &= " partnersgroups.name AS [PartnerGroupName],"
            m_ColumnCounter += 1
        End If

        m_sSQL &= " objects.ID AS [LocationID],"
        m_ColumnCounter += 1

        ' Object
        If pObjectName.InSELECT Then
            m_sSQL &= "objects.Name AS [Object], "
            m_ColumnCounter += 1
        End If

        m_sSQL &= " users.ID AS [OperatorID],"
        m_ColumnCounter += 1

        ' Operator
        If pUserName.InSELECT Then
            m_sSQL &= "users.Name AS [UserName], "
            m_ColumnCounter += 1
        End If

        ' Quantity
        If pQuantity.InSELECT Then
            ' One quantity switch brings in both the unit of measure and the quantity, which is
            ' why the counter rises by two.
            m_sSQL &= "goods.Measure1 AS Measure1, "
            m_sSQL &= "operations.Qtty AS [Qtty], "
            m_ColumnCounter += 2
        End If

        ' Price out and Vat out, Sum out, VAT Out sum
        m_sSQL &= " operations.PriceOut AS [PriceOut],  operations.VatOut AS [VATOut1],  (operations.PriceOut * operations.Qtty) AS [SaleSum],  (operations.VatOut * operations.Qtty) AS [VATOut],  operations.PriceIn AS [PriceIn],  (operations.VatIn) AS [VATIn1],  (operations.PriceIn * operations.Qtty) AS [DeliverySum],  (operations.Qtty * operations.VATIn) AS [VATIn], "

        ' Note
        If pNote.InSELECT Then
            ' The note column follows the always-present price and VAT block. In that block the
            ' sums are per-row products with the quantity; for example, PriceOut 2.5 and Qtty 4
            ' give SaleSum 10.
            m_sSQL &= " operations.Note, "
            m_ColumnCounter += 1
        End If

        ' Type of operation Name
        If pOperationType.InSELECT Then
            ' The column read from operationtype is named by Config.CultureAbbreviation(False), so
            ' the language of the displayed name depends on the configuration. No comma is
            ' appended, so this must stay the last column.
            m_sSQL &= "operationtype." & Config.CultureAbbreviation(False)
            m_ColumnCounter += 1
        End If

        ' Remore last comma
        If m_sSQL.Substring(m_sSQL.Length - 2).Contains(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If
    End Sub

    ''' <summary>
    ''' Every join is a LEFT JOIN, so an operation is still listed when its good, partner, object,
    ''' user or type row is absent. The missing columns come back as NULL. Groups match on
    ''' ABS(GroupID), so a negative group ID finds the group with the positive ID.
    ''' </summary>
    Protected Overrides Sub GenerateFromStatement()
        If Config.Lot Then
            ' This variant adds the lots join needed by the lot columns and filters.
            m_fSQL = " FROM (((((((operations  LEFT JOIN goods ON operations.GoodID=goods.ID)  LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID)  LEFT JOIN partners ON operations.PartnerID=partners.ID)  LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID) LEFT JOIN objects ON operations.ObjectID=objects.ID)  LEFT JOIN users ON operations.OperatorID=users.ID)  LEFT JOIN operationtype ON operations.OperType = operationtype.ID)  LEFT JOIN lots ON lots.ID = operations.LotID "
        Else
            m_fSQL = " FROM ((((((operations  LEFT JOIN goods ON operations.GoodID=goods.ID)  LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID)  LEFT JOIN partners ON operations.PartnerID=partners.ID)  LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID) LEFT JOIN objects ON operations.ObjectID=objects.ID)  LEFT JOIN users ON operations.OperatorID=users.ID)  LEFT JOIN operationtype ON operations.OperType = operationtype.ID "

        End If
    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        Dim tempValue As Int32

        ' Each condition is appended with a trailing " AND", and the last one is trimmed
        ' afterwards. Operations with PartnerID 0 or OperType 4 are always excluded.
        m_wSQL = " WHERE"
        m_wSQL &= " operations.PartnerID <> 0 AND operations.OperType <> 4 AND"

        ' Document Number
        If Not pDocNoFrom.Empty Then m_wSQL &= " operations.Acct >= " & pDocNoFrom.ParameterText & " AND"
        ' Document numbers are inserted without quotes and compared numerically. Dates below are
        ' quoted as string literals.
        If Not pDocNoTo.Empty Then m_wSQL &= " operations.Acct <= " & pDocNoTo.ParameterText & " AND"

        ' Document Date
        If Not pDateFrom.Empty Then m_wSQL &= " operations.Date >= '" & pDateFrom.ParameterText & "' AND"
        If Not pDateTo.Empty Then m_wSQL &= " operations.Date <= '" & pDateTo.ParameterText & "' AND"

        ' Good Code
        If Not pGoodCode.Empty Then m_wSQL &= " goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND"

        ' Good Name
        If Not pGoodName.Empty Then m_wSQL &= " goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND"

        ' Good Barcode
        If Not pGoodBarCode.Empty Then m_wSQL &= " (goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND"

        ' Good Catalog
        If Not pGoodCatalog.Empty Then m_wSQL &= " (goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND"

        ' Good Group
        If Not pGoodGroup.Empty Then m_wSQL &= " (" & pGoodGroup.ParameterText & ") AND"

        ' Lot filters are guarded by the same Config.Lot flag as the lots join.
        If Config.Lot Then

            ' Lot
            If Not pOperationLot.Empty Then m_wSQL &= " operations.Lot LIKE '" & m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND"

            ' Lot Serial No
            If Not pLotSerial.Empty Then m_wSQL &= " lots.SerialNo LIKE '" & m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND"

            ' Lot Location
            If Not pLotLocation.Empty Then m_wSQL &= " lots.Location LIKE '" & m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND"

            ' Lot Production Date
            If Not pLotProductionDateFrom.Empty Then m_wSQL &= " lots.ProductionDate >= '" & pLotProductionDateFrom.ParameterText & "' AND"
            If Not pLotProductionDateTo.Empty Then m_wSQL &= " lots.ProductionDate <= '" & pLotProductionDateTo.ParameterText & "' AND"

            ' Lot End Date
            If Not pLotEndDateFrom.Empty Then m_wSQL &= " lots.EndDate >= '" & pLotEndDateFrom.ParameterText & "' AND"
            If Not pLotEndDateTo.Empty Then m_wSQL &= " lots.EndDate <= '" & pLotEndDateTo.ParameterText & "' AND"
        End If

        ' Note
        If Not pNote.Empty Then m_wSQL &= " operations.Note LIKE '" & m_dbApplication.ParseInputParameter(pNote.ParameterText, False) & "%' AND"

        If Not pPartnerCompany.Empty Then m_wSQL &= " partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND"

        ' Partner Group
        If Not pPartnerGroup.Empty Then
            m_wSQL &= " partnersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) & "%' AND"
        End If

        ' Object      
        If Not pObjectName.Empty Then m_wSQL &= " objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND"

        ' Operator   
        If Not pUserName.Empty Then m_wSQL &= " users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND"

        ' Quantity
        If Not pQuantity.Empty Then m_wSQL &= " operations.Qtty " & pQuantity.Sign & " " & pQuantity.ParameterText & " AND"

        ' Type of Operation
        If Int32.TryParse(pOperationType.Parameter.ToString(), tempValue) Then
            Select Case tempValue
                Case 0
                    m_wSQL &= " operations.Opertype < 1000 "
                Case 5
                    m_wSQL &= " (operations.OperType = " & Telbebex.Common.CommonModule.TOperType.Materials & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.Production & ")"
                Case 24
                    m_wSQL &= " (operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ProductionProducts & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ProductionMaterials & ")"
                Case 20
                    m_wSQL &= " (operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeIn & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.RecipeOut & ")"
                Case 22
                    m_wSQL &= " (operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ComplexRecipeIn & " OR operations.OperType = " & Telbebex.Common.CommonModule.TOperType.ComplexRecipeOut & ")"
                Case Else
                    m_wSQL &= " operations.OperType = " & tempValue & " "
            End Select
        Else
            ' A value that is not a single integer is used as a list inside IN(...). For example,
            ' "1,2" gives "operations.Opertype IN(1,2)".
            m_wSQL &= " operations.Opertype IN(" & pOperationType.Parameter.ToString() & ") "
        End If

        ' Remore last operator
        If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        End If

        ' Remore where, if hasn't conditions
        If m_wSQL = " WHERE" Then
            m_wSQL = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Secondary keys are added according to pSortBy, and each one ends with a comma so that
    ''' [Acct], [Date] and operations.ID always follow. For example, value 3 gives " ORDER BY 1,
    ''' goods.Name, [Acct], [Date], operations.ID".
    ''' </summary>
    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "
        Select Case CInt(pSortBy.Parameter) 'code sort
            Case 2 'sort by GoodName
                ' "1" is the ordinal of the first selected column, CodeSort.
                m_oSQL &= "goods.Name, 1,"
            Case 3 'sort by GoodCode
                m_oSQL &= "1, goods.Name,"
            Case 4 'sort by Partner
                ' Sorting by partner, object or user is applied only when that column is selected.
                ' Otherwise the order falls back to document number, date and ID.
                If pPartnerCompany.InSELECT Then m_oSQL &= "partners.Company,"
            Case 5 'sort by Object
                If pObjectName.InSELECT Then m_oSQL &= "objects.Name,"
            Case 6 'sort by UserName
                If pUserName.InSELECT Then m_oSQL &= "users.Name,"
        End Select
        ' Any value not listed, such as 1, produces just these three keys.
        m_oSQL &= " [Acct], [Date], operations.ID"

        ' Sort operations by ID
        If CInt(pSortBy.Parameter) = 0 Then m_oSQL = " ORDER BY operations.ID "
    End Sub

End Class
