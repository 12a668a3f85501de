Option Strict On

Imports System.Globalization
Imports Telbebex.Common
Imports Telbebex.Reports.BaseClasses

''' <summary>
''' Builds the goods quantity report query one clause at a time: each override fills its own field
''' (m_sSQL, m_fSQL, m_wSQL, m_gSQL, m_hSQL, m_oSQL). The columns added to SELECT under a condition
''' are added to GROUP BY under the same condition, so the two methods must be changed together.
''' </summary>
Public Class GoodsQuantity_DBL : Inherits BaseDBLayer

#Region "Public Variables"
    ''' <summary>
    ''' The type of the report.
    ''' </summary>
    Public Enum TReportType As Byte
        ''' <summary>
        ''' Values are read from pExtra.ParameterText as integers 0 to 4, so Standard is 0 and
        ''' StandardWithSign is 1; GenerateSelectStatement relies on exactly these two numbers when
        ''' it converts the value to a Boolean.
        ''' </summary>
        Standard
        StandardWithSign
        RevisionWithQtty
        RevisionWithoutQtty
        ''' <summary>
        ''' Short is 4; GenerateGroupByStatement handles it together with RevisionWithQtty (2) by
        ''' grouping only on the name, not on prices.
        ''' </summary>
        [Short]
    End Enum
#End Region

#Region "Public methods"

    ''' <summary>
    ''' Generates the select statement.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()

        ' Every column fragment appended below ends in ", " or "," so the next one can follow; the
        ' last column of a branch is written without a comma, and leftovers are trimmed at the end
        ' of the method.
        m_sSQL = "SELECT "

        ' CodeSort is always the first column because GenerateOrderbyStatement sorts by position
        ' 1. Numeric codes are cast to float so that "10" sorts after "9"; any non-numeric code
        ' gets 0 and sorts first.
        If Config.CodeSort Then 'Sorting the code
            m_sSQL &= "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
        Else
            m_sSQL &= "goods.Code AS CodeSort, "
        End If

        m_sSQL &= " goods.ID AS [ItemID],"
        ' m_ColumnCounter is raised here for ItemID but not for Code or GoodName, which are
        ' appended next.
        Me.m_ColumnCounter += 1

        m_sSQL &= "goods.Code, "
        m_sSQL &= "goods.Name AS GoodName, "

        'Група на стоката
        If pGoodGroup.InSELECT Then
            ' Group code and name are only selected when the group parameter is shown;
            ' GenerateGroupByStatement adds goodsgroups.Code and goodsgroups.Name under the same
            ' condition.
            m_sSQL &= " goodsgroups.Code AS [ItemGroupCode],"
            Me.m_ColumnCounter += 1
            m_sSQL &= "goodsgroups.Name AS GroupName, "
            M_ColumnCounter += 1
        End If

        'Баркод
        If pGoodBarCode.InSELECT Then
            ' The three barcode columns, like the catalog columns below, are listed again in GROUP
            ' BY under the same InSELECT check.
            m_sSQL &= "goods.Barcode1 AS Barcode1, " & _
                " goods.Barcode2 AS Barcode2, goods.Barcode3 AS Barcode3, "
        End If

        'Каталожен номер
        If pGoodCatalog.InSELECT Then
            m_sSQL &= "goods.Catalog1 AS Catalog1, " & _
                " goods.Catalog2 AS Catalog2, goods.Catalog3 AS Catalog3, "
        End If

        'Lots
        If Config.Lot = True Then
            ' LotID is added whenever any lot column is shown, so rows of different lots with
            ' equal visible values stay separate; GROUP BY adds store.LotID under the same test.
            If AtLeastOneLotFieldIsSelected() Then
                m_sSQL &= "store.LotID AS LotID, "
                m_ColumnCounter += 1
            End If
            If pOperationLot.InSELECT Then
                m_sSQL &= "store.Lot AS Lot, "
                m_ColumnCounter += 1
            End If
            If pLotSerial.InSELECT Then
                m_sSQL &= "lots.SerialNo AS [SerialNo], "
                m_ColumnCounter += 1
            End If
            If pLotProductionDateFrom.InSELECT Then
                m_sSQL &= "lots.ProductionDate AS [ProductionDate], "
                m_ColumnCounter += 1
            End If
            If pLotEndDateFrom.InSELECT Then
                m_sSQL &= "lots.EndDate AS [EndDate], "
                m_ColumnCounter += 1
            End If
            If pLotLocation.InSELECT Then
                m_sSQL &= "lots.Location AS [Location], "
                m_ColumnCounter += 1
            End If
        End If

        'Мярка
        m_sSQL &= "goods.Measure1 AS Measure1, "
        ' Measure1 is selected in every report type and is always listed in GROUP BY.
        m_ColumnCounter += 1

        ' The text of pObjectName is used as a ready SQL fragment and placed before the quantity
        ' sum.
        Dim sQtty As String = pObjectName.ParameterText
        ' pExtra2 holds an object ID; 0 means all objects, and only then is the overall SUM column
        ' added. A non-zero ID becomes an objects.ID filter in GenerateWhereStatement.
        If CType(pExtra2.ParameterText, Integer) = 0 Then 'Количество по обекти
            ' _store.Qtty is a placeholder, not a real column; after the Select Case it is
            ' replaced with a quantity that counts only certain goods types.
            sQtty &= "SUM(_store.Qtty) AS Qtty,"
            m_ColumnCounter += 1
        End If
        Dim bShowSign As Boolean
        Select Case CType(pExtra.ParameterText, Integer)
            Case TReportType.Standard, TReportType.StandardWithSign
                ' CBool turns 0 (Standard) into False and 1 (StandardWithSign) into True. When it
                ' is False, every sum below is wrapped in ABS, so a stock of -5 shows as 5.
                bShowSign = CBool(CType(pExtra.ParameterText, Integer))

                m_sSQL &= sQtty
                'Приходно'
                m_sSQL &= "store.Price AS PriceIn, "

                Dim PriceOut As String = String.Empty
                ' The & operator binds weaker than +, so this is "PriceOut" & (group + 1): price
                ' group 0 gives PriceOut1 and group 2 gives PriceOut3. GenerateGroupByStatement
                ' builds the same name the same way.
                PriceOut = "PriceOut" & CType(pPartnerPriceGroup.ParameterText, Integer) + 1

                ' With VAT-inclusive prices, the VAT is the total minus the total divided by (1 +
                ' rate/100). For quantity 2, price 12 and rate 20, the total is 24 and the net is
                ' 20, so VATIn is 4.
                If Config.VATPrice Then
                    If bShowSign Then
                        m_sSQL &= "SUM(_store.Qtty * store.Price) AS DeliverySum, "
                    Else
                        m_sSQL &= "ABS(SUM(_store.Qtty * store.Price)) AS DeliverySum, "
                    End If

                    ' Without VAT registration the VAT columns are still produced as a literal 0,
                    ' so the result always has the same column set for these two report types.
                    If Config.VATRegistration Then
                        If bShowSign Then
                            m_sSQL &= "SUM(_store.Qtty * store.Price) - SUM(_store.Qtty * store.Price / (1 + (vatgroups.VATValue/100))) AS VATIn, "
                        Else
                            m_sSQL &= "ABS(SUM(_store.Qtty * store.Price) - SUM(_store.Qtty * store.Price / (1 + (vatgroups.VATValue/100)))) AS VATIn, "
                        End If
                    Else
                        m_sSQL &= "0 AS VATIn, "
                    End If

                    ' The sale price is read straight from the goods row chosen by price group;
                    ' goods.PriceOutN is therefore also listed in GROUP BY.
                    m_sSQL &= "goods." & PriceOut & " AS PriceOut, "

                    If bShowSign Then
                        m_sSQL &= "SUM(_store.Qtty * goods." & PriceOut & ") AS SaleSum, "
                    Else
                        m_sSQL &= "ABS(SUM(_store.Qtty * goods." & PriceOut & ")) AS SaleSum, "
                    End If

                    If Config.VATRegistration Then
                        If bShowSign Then
                            ' VATOut is the last column of this branch and has no trailing comma.
                            m_sSQL &= "SUM(_store.Qtty * goods." & PriceOut & ") - SUM(_store.Qtty * goods." & PriceOut & " / (1 + (vatgroups.VATValue/100))) AS VATOut "
                        Else
                            m_sSQL &= "ABS(SUM(_store.Qtty * goods." & PriceOut & ") - SUM(_store.Qtty * goods." & PriceOut & " / (1 + (vatgroups.VATValue/100)))) AS VATOut "
                        End If
                    Else
                        m_sSQL &= "0 AS VATOut "
                    End If
                Else
                    If bShowSign Then
                        m_sSQL &= "SUM(_store.Qtty * store.Price) AS DeliverySum, "
                    Else
                        m_sSQL &= "ABS(SUM(_store.Qtty * store.Price)) AS DeliverySum, "
                    End If

                    If Config.VATRegistration Then
                        If bShowSign Then
                            m_sSQL &= "SUM(_store.Qtty * store.Price * vatgroups.VATValue / 100) AS VATIn, "
                        Else
                            m_sSQL &= "ABS(SUM(_store.Qtty * store.Price * vatgroups.VATValue / 100)) AS VATIn, "
                        End If
                    Else
                        m_sSQL &= "0 AS VATIn, "
                    End If

                    m_sSQL &= "goods." & PriceOut & " AS PriceOut, "

                    If bShowSign Then
                        m_sSQL &= "SUM(_store.Qtty * goods." & PriceOut & ") AS SaleSum, "
                    Else
                        m_sSQL &= "ABS(SUM(_store.Qtty * goods." & PriceOut & ")) AS SaleSum, "
                    End If

                    If Config.VATRegistration Then
                        If bShowSign Then
                            m_sSQL &= "SUM(_store.Qtty * goods." & PriceOut & " * vatgroups.VATValue / 100) AS VATOut "
                        Else
                            m_sSQL &= "ABS(SUM(_store.Qtty * goods." & PriceOut & " * vatgroups.VATValue / 100)) AS VATOut "
                        End If
                    Else
                        m_sSQL &= "0 AS VATOut "
                    End If
                End If

            ' A revision report with quantity gets the quantity sum plus a one-space text column
            ' named CountedQttyNoSum.
            Case TReportType.RevisionWithQtty

                ' revision report with movement of the goods per given date period
                m_sSQL &= sQtty

                m_sSQL &= "' ' AS CountedQttyNoSum "

            ' This revision variant omits the quantity and keeps only the one-space
            ' CountedQttyNoSum column.
            Case TReportType.RevisionWithoutQtty

                m_sSQL &= "' ' AS CountedQttyNoSum "

            ' The short report gets only the quantity fragment and no price or VAT columns.
            Case TReportType.Short
                m_sSQL &= sQtty

                ' remove last comma AND add space instead
                m_sSQL = m_sSQL.Replace("qttyand", "")
                ' This drops the final character, which is the comma after "Qtty," when the SUM
                ' column was added, and puts a space in its place.
                m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 1) & " "

        End Select

        'Коригиране на SELECT клаузата за Access и SQLServer
        If m_config.DatabaseType = TDBAccessType.Access Then
            ' Access has no CASE expression, so SWITCH is used. Every _store.Qtty placeholder
            ' becomes store.Qtty for the listed goods types and 0 for all other types.
            m_sSQL = m_sSQL.Replace("_store.Qtty", "SWITCH(" & _
                                   String.Format("goods.Type IN ({0}, {1}, {2}, {3}, {4}, {5}, {6}), store.Qtty, goods.Type NOT IN ({0}, {1}, {2}, {3}, {4}, {5}, {6}), 0", 0, 1, 6, 12, 4, 7, 8) & ")")

        Else
            ' Other databases get the equivalent CASE. The type list is the same one used for
            ' good-type option 1 in GenerateWhereStatement.
            m_sSQL = m_sSQL.Replace("_store.Qtty", "(CASE WHEN " & _
                      String.Format("goods.Type IN ({0}, {1}, {2}, {3}, {4}, {5}, {6})", 0, 1, 6, 12, 4, 7, 8) & " THEN store.Qtty ELSE 0 END)")
        End If

        'Ако има запетая в края премахва се
        If m_sSQL.Trim.EndsWith(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2)
        End If

    End Sub

    ''' <summary>
    ''' Generates the from JOIN statement. Prepares the filter statements. 
    ''' </summary>
    Protected Overrides Sub GenerateFromStatement()
        ' Lot mode adds one more LEFT JOIN to lots, which needs one more opening parenthesis.
        ' Access requires this nesting when a query has several joins.
        If Config.Lot = True Then
            ' All joins are LEFT JOINs starting from goods, so goods with no store rows still
            ' appear with NULL sums. Group IDs are compared by absolute value, so a negative
            ' GroupID still matches its group. vatgroups is joined for the VATValue used in the
            ' SELECT expressions.
            m_fSQL = " FROM ((((((goods LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID) LEFT JOIN store ON store.GoodID = goods.ID) LEFT JOIN objects ON objects.ID = store.ObjectID) LEFT JOIN objectsgroups ON ABS(objects.GroupID) = ABS(objectsgroups.ID)) LEFT JOIN lots ON store.LotID = lots.ID) LEFT JOIN vatgroups ON goods.TaxGroup = vatgroups.ID) "
        Else
            m_fSQL = " FROM (((((goods LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID) LEFT JOIN store ON store.GoodID = goods.ID) LEFT JOIN objects ON objects.ID = store.ObjectID) LEFT JOIN objectsgroups ON ABS(objects.GroupID) = ABS(objectsgroups.ID)) LEFT JOIN vatgroups ON goods.TaxGroup = vatgroups.ID) "
        End If

    End Sub

    ''' <summary>
    ''' Generates the where statement.
    ''' </summary>
    Protected Overrides Sub GenerateWhereStatement()

        ' Every condition ends with " AND " so the last five characters can be cut once after all
        ' filters. With no filters, "WHERE " is cut to "W ", which the final check turns into an
        ' empty string.
        m_wSQL = "WHERE "

        'Код на стоката
        If Not pGoodCode.Empty Then
            ' The trailing % gives a prefix match: code "12" also finds "123". This applies to the
            ' name, object group, catalog and lot filters too.
            m_wSQL &= "goods.Code LIKE '" & _
                m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "
        End If


        'Име на стоката
        If Not pGoodName.Empty Then
            m_wSQL &= "goods.Name LIKE '" & _
                m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If

        'Група
        If Not pGoodGroup.EmptyGroup Then
            ' The group parameter's text is inserted as a ready condition, wrapped in parentheses
            ' so any OR inside it cannot bind with the neighbouring ANDs.
            m_wSQL &= "(" & pGoodGroup.ParameterText & ") AND "
        End If

        'Обект
        If CType(pExtra2.ParameterText, Integer) <> 0 Then
            ' The ID is converted to an Integer and back to text, so only a number reaches the
            ' SQL.
            m_wSQL &= "objects.ID = " & CType(pExtra2.ParameterText, Integer).ToString() & " AND "
        End If

        'Група обекти
        If Not String.IsNullOrEmpty(pObjectGroup.ParameterText) Then
            m_wSQL &= "objectsgroups.Code LIKE '" & _
                m_dbApplication.ParseInputParameter(pObjectGroup.ParameterText, False) & "%' AND "
        End If

        'Баркод
        If Not pGoodBarCode.Empty Then
            ' A barcode matches if any of the three columns matches. Barcode1 and Barcode2 must
            ' start with the text; Barcode3 may contain it anywhere.
            m_wSQL &= "(goods.Barcode1 LIKE '" & _
                        m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                        "goods.Barcode2 LIKE '" & _
                        m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                        "goods.Barcode3 LIKE '%" & _
                        m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND "
        End If

        'Каталожен номер
        If Not pGoodCatalog.Empty Then
            m_wSQL &= "(goods.Catalog1 LIKE '" & _
                        m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                        "goods.Catalog2 LIKE '" & _
                        m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                        "goods.Catalog3 LIKE '" & _
                        m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND "
        End If

        'Lots
        If Config.Lot = True Then
            If Not pOperationLot.Empty Then
                m_wSQL &= "store.Lot LIKE '" & _
                    m_dbApplication.ParseInputParameter(pOperationLot.ParameterText, False) & "%' AND "
            End If
            If Not pLotSerial.Empty Then
                m_wSQL &= " lots.SerialNo LIKE '" & _
                    m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND "
            End If
            If Not pLotLocation.Empty Then
                m_wSQL &= " lots.Location LIKE '" & _
                    m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND "
            End If
            If Not pLotProductionDateFrom.Empty Then
                ' Date bounds are embedded as quoted text after doubling any single quote. Each
                ' bound is added on its own, so one side may be open.
                m_wSQL &= "lots.ProductionDate >= '" & Replace(pLotProductionDateFrom.ParameterText, "'", "''") & "' AND "
            End If
            If Not pLotProductionDateTo.Empty Then
                m_wSQL &= "lots.ProductionDate <= '" & Replace(pLotProductionDateTo.ParameterText, "'", "''") & "' AND "
            End If
            If Not pLotEndDateFrom.Empty Then
                m_wSQL &= "lots.EndDate >= '" & Replace(pLotEndDateFrom.ParameterText, "'", "''") & "' AND "
            End If
            If Not pLotEndDateTo.Empty Then
                m_wSQL &= "lots.EndDate <= '" & Replace(pLotEndDateTo.ParameterText, "'", "''") & "' AND "
            End If
        End If

        'Вид стока'
        Select Case CType(pGoodType.ParameterText, Integer)
            ' The numbers chosen in pGoodType are not the stored goods.Type codes; for example,
            ' option 5 filters Type 2 and option 11 filters Type 12.
            Case 1
                'Без материали
                m_wSQL &= String.Format("goods.Type IN ({0}, {1}, {2}, {3}, {4}, {5}, {6}) AND ", _
                                        0, _
                                        1, _
                                        6, _
                                        12, _
                                        4, _
                                        7, _
                                        8)
            Case 2
                'Стоки
                m_wSQL &= String.Format("goods.Type = {0} AND ", 0)
            Case 3
                'Материали
                m_wSQL &= String.Format("goods.Type = {0} AND ", 1)
            Case 4
                'Рецепти
                m_wSQL &= String.Format("goods.Type = {0} AND ", 4)
            Case 5
                'Услуги
                m_wSQL &= String.Format("goods.Type = {0} AND ", 2)
            Case 6
                'Месечни
                m_wSQL &= String.Format("goods.Type = {0} AND ", 3)
            Case 7
                'Такси
                m_wSQL &= String.Format("goods.Type = {0} AND ", 9)
            Case 8
                'Отстъпки
                m_wSQL &= String.Format("goods.Type = {0} AND ", 6)
            Case 9
                'Наддавки
                m_wSQL &= String.Format("goods.Type = {0} AND ", 7)
            Case 10
                'Задължения
                m_wSQL &= String.Format("goods.Type = {0} AND ", 8)
            Case 11
                'ВОЗ
                m_wSQL &= String.Format("goods.Type = {0} AND ", 12)
            ' Option 0, and any number not listed, adds no type condition.
            Case 0 'Всички
                'Нищо не се добавя
        End Select

        'Само активни/неактивни стоки
        Select Case CType(pExtra3.Parameter, Integer)
            ' This filter reads pExtra3.Parameter rather than ParameterText. The Deleted and
            ' IsVeryUsed flags are compared with 0 and -1.
            Case 1
                'Само активни(неизтрити) стоки
                m_wSQL &= "goods.Deleted = 0 AND "
            Case 2
                'Само активни(неизтрити) от най-често използваните стоки
                m_wSQL &= "goods.Deleted = 0 AND goods.IsVeryUsed = -1 AND "
            Case 3
                'Само неактивни(изтрити) стоки
                m_wSQL &= "goods.Deleted = -1 AND "
        End Select

        'Махане на последния AND
        m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 5) & " "

        ' workaround: if there is no WHERE parameter, set WHERE to empty string
        ' when a short list is selected and the search term does not exist,
        ' m_wSQL is set to "WHERE " while in fact there are no "WHERE" conditions
        If m_wSQL.Trim = "W" Then m_wSQL = ""

    End Sub

    ''' <summary>
    ''' Generates the group by statement.
    ''' </summary>
    Protected Overrides Sub GenerateGroupByStatement()

        ' Every non-aggregated SELECT column must appear here, so each conditional block mirrors
        ' one in GenerateSelectStatement.
        m_gSQL = " GROUP BY "

        m_gSQL &= "goods.Code, goods.ID,"


        ' The report types that show prices (0, 1 and 3) also group by goods.PriceIn and the
        ' selected sale-price column; types 2 and 4 group by the name only.
        Select Case CType(pExtra.ParameterText, Integer)
            Case 0, 1, 3
                Dim sPrice As String = ""
                ' This must build the same column name as in GenerateSelectStatement, for example
                ' PriceOut2 for price group 1.
                sPrice = "PriceOut" & CType(pPartnerPriceGroup.ParameterText, Integer) + 1
                m_gSQL &= "goods.Name, goods.PriceIn, goods." & sPrice & ", "
            Case 2, 4
                m_gSQL &= "goods.Name, "
        End Select

        'Баркод
        If pGoodBarCode.InSELECT Then
            m_gSQL &= " goods.Barcode1,  goods.Barcode2, goods.Barcode3, "
        End If
        'Каталожен номер
        If pGoodCatalog.InSELECT Then
            m_gSQL &= " goods.Catalog1,  goods.Catalog2, goods.Catalog3, "
        End If
        'Мяра
        m_gSQL &= "goods.Measure1, "
        'Група на стоката
        If pGoodGroup.InSELECT Then
            m_gSQL &= "goodsgroups.Code, goodsgroups.Name, "
        End If

        'Lot
        If Config.Lot = True Then
            ' store.LotID is grouped whenever any lot column is shown, matching the column that
            ' GenerateSelectStatement adds under the same test.
            If AtLeastOneLotFieldIsSelected() Then
                m_gSQL &= "store.LotID, "
            End If
            If pOperationLot.InSELECT Then
                m_gSQL &= "store.Lot, "
            End If
            If pLotSerial.InSELECT Then
                m_gSQL &= "lots.SerialNo, "
            End If
            If pLotProductionDateFrom.InSELECT Then
                m_gSQL &= "lots.ProductionDate, "
            End If
            If pLotEndDateFrom.InSELECT Then
                m_gSQL &= "lots.EndDate, "
            End If
            If pLotLocation.InSELECT Then
                m_gSQL &= "lots.Location, "
            End If
        End If

        ' store.Price is always grouped, so one good stocked at two purchase prices gives two
        ' rows, each with its own sums.
        m_gSQL &= " store.Price, "

        ' This removes the ", " left after store.Price, which is always the last item.
        m_gSQL = m_gSQL.Substring(0, m_gSQL.Length - 2) & " "

    End Sub

    ''' <summary>
    ''' Generates the having statement.
    ''' </summary>
    Protected Overrides Sub GenerateHavingStatement()
        ' The clause is reset to empty so that no earlier HAVING survives when no quantity filter
        ' is given.
        m_hSQL = String.Empty
        If Not pQuantity.Empty Then
            ' This compares the plain SUM of store.Qtty, not the type-filtered quantity from
            ' SELECT. The number is formatted with the invariant culture, so 2,5 entered in a
            ' comma-decimal culture becomes 2.5 in the SQL.
            m_hSQL = " HAVING SUM(store.Qtty) " & Me.pQuantity.Sign & _
                CDec(pQuantity.ParameterText).ToString(CultureInfo.InvariantCulture)
        End If
    End Sub


    ''' <summary>
    ''' Generates OrderBy statement
    ''' </summary>
    Protected Overrides Sub GenerateOrderbyStatement()
        'Подредба
        Select Case CType(pSortBy.ParameterText, Integer)
            ' Position 1 is the CodeSort column, so option 0 sorts by name and then by code. Any
            ' other option leaves m_oSQL unchanged.
            Case 0
                m_oSQL = " ORDER BY goods.Name, 1 "
            Case 1
                m_oSQL = " ORDER BY 1, goods.Name "
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' True when at least one lot column is shown. Both SELECT and GROUP BY call it to decide
    ''' whether store.LotID is included.
    ''' </summary>
    Private Function AtLeastOneLotFieldIsSelected() As Boolean
        Return _
             pOperationLot.InSELECT Or _
             pLotSerial.InSELECT Or _
             pLotProductionDateFrom.InSELECT Or _
             pLotEndDateFrom.InSELECT Or _
             pLotLocation.InSELECT
    End Function

End Class
