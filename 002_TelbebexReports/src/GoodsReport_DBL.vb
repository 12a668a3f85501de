Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Reports.Restrictions
Imports Telbebex.CommonLibrary
Imports Telbebex.Resources
Imports Telbebex.Data
Imports System.Globalization

''' <summary>
''' Builds the SQL for a goods listing by filling the SELECT, FROM, WHERE and ORDER BY fragments
''' (m_sSQL, m_fSQL, m_wSQL, m_oSQL) inherited from BaseDBLayer; InSELECT on a restriction decides
''' whether its column is output, and Empty decides whether it filters.
''' </summary>
Public Class GoodsReport_DBL
    Inherits BaseDBLayer

    ''' <summary>
    ''' Each column is appended with a trailing ", " so optional columns can be added in any
    ''' combination; the last separator is cut off at the end. The VAT expressions rely on the
    ''' vatgroups join added in GenerateFromStatement.
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        m_sSQL = "SELECT "

        ' CodeSort is always the first column, so the ORDER BY clauses can refer to it as position
        ' 1. With numeric sorting, code "9" sorts before "10", and any non-numeric code sorts as
        ' 0; as text, "10" comes before "9".
        If Config.CodeSort Then
            m_sSQL += "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
        Else
            m_sSQL += "goods.Code AS CodeSort, "
        End If

        m_sSQL += "goods.Code, "
        m_sSQL += "goods.ID AS ItemID, "

        m_sSQL += "goods.Name AS GoodName, "
        m_sSQL += "goods.Name2 AS GoodName2, "

        If pGoodMeasure1.InSELECT Then m_sSQL += "goods.Measure1, "
        If pGoodMeasure2.InSELECT Then m_sSQL += "goods.Measure2, "

        If pExtraRestrict.InSELECT Then m_sSQL += "goods.Ratio, "

        ' VATIn1 is the VAT share of PriceIn. Example with PriceIn 120 and VATValue 20: when
        ' prices include VAT it is 120 - 120/1.2 = 20; when they exclude it, a PriceIn of 100
        ' gives 100 * 0.2 = 20.
        If pGoodPriceIn.InSELECT Then
            If Config.VATPrice Then
                m_sSQL += "goods.PriceIn, "
                m_sSQL += "goods.PriceIn - (goods.PriceIn /(1 + (vatgroups.VATValue/100))) AS VATIn1, "
            Else
                m_sSQL += "goods.PriceIn, "
                m_sSQL += "goods.PriceIn * (vatgroups.VATValue/100) AS VATIn1, "
            End If
        End If

        If pGoodPrice.InSELECT Then
            ' A positive pExtra2 picks one sales price column by number, e.g. "3" selects
            ' goods.PriceOut3 and its VAT as VATOut1; 0 or less outputs all ten price columns
            ' without VAT. CInt throws if the text is not numeric.
            If CInt(pExtra2.ParameterText) > 0 Then
                If Config.VATPrice Then
                    m_sSQL += "goods.PriceOut" & pExtra2.ParameterText & ", "
                    m_sSQL += "goods.PriceOut" & pExtra2.ParameterText & " - (goods.PriceOut" & pExtra2.ParameterText & " /(1 + (vatgroups.VATValue/100))) AS VATOut1, "
                Else
                    m_sSQL += "goods.PriceOut" & pExtra2.ParameterText & ", "
                    m_sSQL += "goods.PriceOut" & pExtra2.ParameterText & " * (vatgroups.VATValue/100) AS VATOut1, "
                End If
            Else
                m_sSQL += "goods.PriceOut1, goods.PriceOut2, goods.PriceOut3, goods.PriceOut4, "
                m_sSQL += "goods.PriceOut5, goods.PriceOut6, goods.PriceOut7, goods.PriceOut8,  "
                m_sSQL += "goods.PriceOut9, goods.PriceOut10, "
            End If
        End If

        If pGoodBarCode.InSELECT Then m_sSQL += "goods.Barcode1, "
        If pGoodBarcode2.InSELECT Then m_sSQL += "goods.Barcode2, "
        If pGoodBarcode3.InSELECT Then m_sSQL += "goods.Barcode3, "

        If pGoodCatalog.InSELECT Then m_sSQL += "goods.Catalog1, "
        If pGoodCatalog2.InSELECT Then m_sSQL += "goods.Catalog2, "

        ' Catalog3 is also cut into twelve 15-character slices with localized captions: slice k
        ' starts at character 1+15*k, so slice 2 covers characters 31 to 45. Commas and periods
        ' are removed from the captions before they go inside the brackets.
        If pGoodCatalog3.InSELECT Then
            m_sSQL += "goods.Catalog3, "
            m_sSQL += "SUBSTRING(goods.catalog3, 1+15*0,15) as [" & SantizeColumnName(Dictionary.GetResource("lbMetro.Text")) & "], "
            m_sSQL += "SUBSTRING(goods.catalog3, 1+15*1,15) as [" & SantizeColumnName(Dictionary.GetResource("lbBilla.Text")) & "], "
            m_sSQL += "SUBSTRING(goods.catalog3, 1+15*2,15) as [" & SantizeColumnName(Dictionary.GetResource("lbKaufland.Text")) & "], "
            m_sSQL += "SUBSTRING(goods.catalog3, 1+15*3,15) as [" & SantizeColumnName(Dictionary.GetResource("lbKarfur.Text")) & "], "
            m_sSQL += "SUBSTRING(goods.catalog3, 1+15*4,15) as [" & SantizeColumnName(Dictionary.GetResource("lbBaumaks.Text")) & "], "
            m_sSQL += "SUBSTRING(goods.catalog3, 1+15*5,15) as [" & SantizeColumnName(Dictionary.GetResource("lbHit.Text")) & "], "
            m_sSQL += "SUBSTRING(goods.catalog3, 1+15*6,15) as [" & SantizeColumnName(Dictionary.GetResource("lbPiccadilly.Text")) & "], "
            m_sSQL += "SUBSTRING(goods.catalog3, 1+15*7,15) as [" & SantizeColumnName(Dictionary.GetResource("lbPlus.Text")) & "], "
            m_sSQL += "SUBSTRING(goods.catalog3, 1+15*8,15) as [" & SantizeColumnName(Dictionary.GetResource("lbMaxima.Text")) & "], "
            m_sSQL += "SUBSTRING(goods.catalog3, 1+15*9,15) as [" & SantizeColumnName(Dictionary.GetResource("lbMercator.Text")) & "], "
            m_sSQL += "SUBSTRING(goods.catalog3, 1+15*10,15) as [" & SantizeColumnName(Dictionary.GetResource("lbBricolage.Text")) & "], "
            m_sSQL += "SUBSTRING(goods.catalog3, 1+15*11,15) as [" & SantizeColumnName(Dictionary.GetResource("lbPraktiker.Text")) & "], "
        End If

        If pGoodMinQtty.InSELECT Then m_sSQL += "goods.MinQtty, "
        If pGoodNomQtty.InSELECT Then m_sSQL += "goods.NormalQtty, "

        ' Each CASE yields its localized label only when goods.Type matches that constant, and an
        ' empty string otherwise, so joining them gives the label of the matching type, or empty
        ' if none matches. SQL Server and MySQL use CONCAT for this.
        Select Case m_dbApplication.DatabaseType
            Case Database.DatabaseTypes.SqlServer, Database.DatabaseTypes.MySQL
                m_sSQL += "CONCAT("
                m_sSQL += String.Format("(CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.Products, Dictionary.GetResource("strTypeStandard"))
                m_sSQL += String.Format(", (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.Excise, Dictionary.GetResource("strTypeExcise"))
                m_sSQL += String.Format(", (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.WorkInProgress, Dictionary.GetResource("strTypeWork"))
                m_sSQL += String.Format(", (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.Service, Dictionary.GetResource("strTypeService"))
                m_sSQL += String.Format(", (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.DraughtBeer, Dictionary.GetResource("strTypeDraughtBeer"))
                m_sSQL += String.Format(", (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.LottoTickets, Dictionary.GetResource("strTypeLottaryTicket"))
                m_sSQL += String.Format(", (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.StandardWithPacking, Dictionary.GetResource("strTypeStandardWithPacking"))
                m_sSQL += String.Format(", (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.Packing, Dictionary.GetResource("strTypePacking"))
                m_sSQL += String.Format(", (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.Coupon, Dictionary.GetResource("strTypePayment"))
                m_sSQL += String.Format(", (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.Other, Dictionary.GetResource("strTypeOther"))
                m_sSQL += ") AS Type, "
            ' Other database types join the same CASE pieces with the + string operator instead of
            ' CONCAT.
            Case Else
                m_sSQL += String.Format("(CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.Products, Dictionary.GetResource("strTypeStandard"))
                m_sSQL += String.Format("+ (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.Excise, Dictionary.GetResource("strTypeExcise"))
                m_sSQL += String.Format("+ (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.WorkInProgress, Dictionary.GetResource("strTypeWork"))
                m_sSQL += String.Format("+ (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.Service, Dictionary.GetResource("strTypeService"))
                m_sSQL += String.Format("+ (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.DraughtBeer, Dictionary.GetResource("strTypeDraughtBeer"))
                m_sSQL += String.Format("+ (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.LottoTickets, Dictionary.GetResource("strTypeLottaryTicket"))
                m_sSQL += String.Format("+ (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.StandardWithPacking, Dictionary.GetResource("strTypeStandardWithPacking"))
                m_sSQL += String.Format("+ (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.Packing, Dictionary.GetResource("strTypePacking"))
                m_sSQL += String.Format("+ (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.Coupon, Dictionary.GetResource("strTypePayment"))
                m_sSQL += String.Format("+ (CASE goods.Type WHEN {0} THEN '{1}' ELSE '' END) ", Config.GoodTypes.Other, Dictionary.GetResource("strTypeOther"))
                m_sSQL += " AS Type, "
        End Select

        ' IsRecipe is stored as -1 for true, so only -1 shows as yes and every other value shows
        ' as no.
        If pExtra3.InSELECT Then
            m_sSQL += "(CASE goods.IsRecipe "
            m_sSQL += "WHEN -1 THEN '" & Dictionary.GetResource("strYes") & "' "
            m_sSQL += "ELSE '" & Dictionary.GetResource("strNot") & "' "
            m_sSQL += "END) AS IsRecipe, "
        End If

        If pGoodVATGroup.InSELECT Then m_sSQL += "vatgroups.Name AS VATGroupName, "
        If pGoodDescription.InSELECT Then m_sSQL += "goods.Description, "

        If pGoodGroup.InSELECT Then
            m_sSQL += " goodsgroups.Code AS [ItemGroupCode],"
            m_sSQL += "goodsgroups.Name AS GroupName, "
        End If

        ' Status and frequent-use columns are always output. A Deleted value of 0 means available
        ' and any other value means discontinued; IsVeryUsed counts as yes only at -1.
        m_sSQL += "(CASE goods.Deleted "
        m_sSQL += "WHEN 0 THEN '" & Dictionary.GetResource("strStateAvailable") & "' "
        m_sSQL += "ELSE '" & Dictionary.GetResource("strStateDiscontinued") & "' "
        m_sSQL += "END) AS StatusColumn, "

        m_sSQL += "(CASE goods.IsVeryUsed "
        m_sSQL += "WHEN -1 THEN '" & Dictionary.GetResource("strYes") & "' "
        m_sSQL += "ELSE '" & Dictionary.GetResource("strNot") & "' "
        m_sSQL += "END) AS IsVeryUsed, "

        ' Removes the final ", " (two characters) left by the last column appended.
        m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2) & " "
    End Sub

    ''' <summary>
    ''' Both joins are LEFT joins, so goods with no matching group or VAT group still appear, with
    ''' NULL group and VAT columns. ABS lets a negative GroupID still match its group row.
    ''' </summary>
    Protected Overrides Sub GenerateFromStatement()
        m_fSQL = " FROM (goods LEFT JOIN goodsgroups " & _
                " ON ABS(goods.GroupID) = goodsgroups.ID) " & _
                " LEFT JOIN vatgroups ON goods.TaxGroup = vatgroups.ID "
    End Sub

    ''' <summary>
    ''' Each active filter is appended followed by " AND " and the tail is trimmed at the end. Text
    ''' filters go through ParseInputParameter and numeric ones through NumericLiteral before being
    ''' placed in the SQL.
    ''' </summary>
    Protected Overrides Sub GenerateWhereStatement()

        m_wSQL = "WHERE "

        ' Code, name and second name filters are prefix matches because only a trailing % is
        ' added.
        If Not pGoodCode.Empty Then _
           m_wSQL += "goods.Code LIKE '" & m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND "

        If Not pGoodName.Empty Then _
            m_wSQL += "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "

        If Not pNote.Empty Then _
             m_wSQL += "goods.Name2 LIKE '" & m_dbApplication.ParseInputParameter(pNote.ParameterText, False) & "%' AND "

        ' The localized "all" entry or a blank value means no filter on this measure. Any other
        ' value must match exactly.
        If Not (pGoodMeasure1.ParameterText = Dictionary.GetResource("strAll") Or pGoodMeasure1.ParameterText.Trim = "") Then _
         m_wSQL += "goods.Measure1 = '" & m_dbApplication.ParseInputParameter(pGoodMeasure1.ParameterText, False) & "' AND "

        If Not (pGoodMeasure2.ParameterText = Dictionary.GetResource("strAll") Or pGoodMeasure2.ParameterText.Trim = "") Then _
         m_wSQL += "goods.Measure2 = '" & m_dbApplication.ParseInputParameter(pGoodMeasure2.ParameterText, False) & "' AND "

        If Not (pGoodVATGroup.ParameterText = Dictionary.GetResource("strAll") Or pGoodVATGroup.ParameterText.Trim = "") Then _
            m_wSQL += "VATGroups.Name = '" & m_dbApplication.ParseInputParameter(pGoodVATGroup.ParameterText, False) & "' AND "

        ' Sign supplies the comparison operator used between the column and the number.
        If Not pExtraRestrict.Empty Then
            m_wSQL += "goods.Ratio " & pExtraRestrict.Sign & " " & NumericLiteral(pExtraRestrict.ParameterText) & " AND "
        End If

        ' The price filter follows the same pExtra2 choice as the SELECT: a positive value
        ' compares a single PriceOutN column, and otherwise a row passes if any of the ten price
        ' columns meets the condition.
        If Not pGoodPrice.Empty Then
            If CInt(pExtra2.ParameterText) > 0 Then
                m_wSQL += "goods.PriceOut" & pExtra2.ParameterText & pGoodPrice.Sign & NumericLiteral(pGoodPrice.ParameterText) & " AND "
            Else
                Dim sValue As String = NumericLiteral(pGoodPrice.ParameterText)
                Dim sPrice As String = ""
                sPrice += " (goods.PriceOut1" & pGoodPrice.Sign & sValue & " OR "
                sPrice += " goods.PriceOut2" & pGoodPrice.Sign & sValue & " OR "
                sPrice += " goods.PriceOut3" & pGoodPrice.Sign & sValue & " OR "
                sPrice += " goods.PriceOut4" & pGoodPrice.Sign & sValue & " OR "
                sPrice += " goods.PriceOut5" & pGoodPrice.Sign & sValue & " OR "
                sPrice += " goods.PriceOut6" & pGoodPrice.Sign & sValue & " OR "
                sPrice += " goods.PriceOut7" & pGoodPrice.Sign & sValue & " OR "
                sPrice += " goods.PriceOut8" & pGoodPrice.Sign & sValue & " OR "
                sPrice += " goods.PriceOut9" & pGoodPrice.Sign & sValue & " OR "
                sPrice += " goods.PriceOut10" & pGoodPrice.Sign & sValue & ") AND "
                m_wSQL += sPrice
            End If
        End If

        If Not pGoodPriceIn.Empty Then _
            m_wSQL += "goods.PriceIn" & pGoodPriceIn.Sign & NumericLiteral(pGoodPriceIn.ParameterText) & " AND "

        If Not pGoodBarCode.Empty Then _
            m_wSQL += "goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' AND "

        If Not pGoodBarcode2.Empty Then _
            m_wSQL += "goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarcode2.ParameterText, False) & "%' AND "

        ' Barcode3 and Description use % on both sides, so they match anywhere in the value rather
        ' than only at the start.
        If Not pGoodBarcode3.Empty Then _
            m_wSQL += "goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarcode3.ParameterText, False) & "%' AND "

        If Not pGoodCatalog.Empty Then _
            m_wSQL += "goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' AND "

        If Not pGoodCatalog2.Empty Then _
           m_wSQL += "goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog2.ParameterText, False) & "%' AND "

        If Not pGoodCatalog3.Empty Then _
           m_wSQL += "goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog3.ParameterText, False) & "%' AND "

        If Not pGoodMinQtty.Empty Then _
           m_wSQL += "goods.MinQtty" & pGoodMinQtty.Sign & NumericLiteral(pGoodMinQtty.ParameterText) & " AND "

        If Not pGoodNomQtty.Empty Then _
           m_wSQL += "goods.NormalQtty" & pGoodNomQtty.Sign & NumericLiteral(pGoodNomQtty.ParameterText) & " AND "

        ' Maps the list index of the type choice to a type constant, e.g. 3 filters on
        ' DraughtBeer. Index 0 or any unlisted value adds no type filter.
        Select Case CInt(pGoodType.ParameterText)
            Case 1
                m_wSQL += String.Format("goods.Type = {0} AND ", Config.GoodTypes.Products)
            Case 2
                m_wSQL += String.Format("goods.Type = {0} AND ", Config.GoodTypes.Excise)
            Case 3
                m_wSQL += String.Format("goods.Type = {0} AND ", Config.GoodTypes.DraughtBeer)
            Case 4
                m_wSQL += String.Format("goods.Type = {0} AND ", Config.GoodTypes.WorkInProgress)
            Case 5
                m_wSQL += String.Format("goods.Type = {0} AND ", Config.GoodTypes.Service)
            Case 6
                m_wSQL += String.Format("goods.Type = {0} AND ", Config.GoodTypes.Coupon)
            Case 7
                m_wSQL += String.Format("goods.Type = {0} AND ", Config.GoodTypes.LottoTickets)
            Case 8
                m_wSQL += String.Format("goods.Type = {0} AND ", Config.GoodTypes.StandardWithPacking)
            Case 9
                m_wSQL += String.Format("goods.Type = {0} AND ", Config.GoodTypes.Packing)
            Case 10
                m_wSQL += String.Format("goods.Type = {0} AND ", Config.GoodTypes.Other)
        End Select


        ' 1 keeps only recipes (-1) and 2 keeps only non-recipes (0); any other value leaves both
        ' in.
        Select Case CInt(pExtra3.ParameterText)
            Case 1
                m_wSQL += "goods.IsRecipe" & " = -1 AND "
            Case 2
                m_wSQL += "goods.IsRecipe" & " = 0 AND "
        End Select

        ' The group restriction supplies a ready-made condition. The parentheses keep any OR
        ' inside it from binding with the surrounding ANDs.
        If Not pGoodGroup.EmptyGroup Then m_wSQL += "(" & pGoodGroup.ParameterText & ") AND "

        If Not pGoodDescription.Empty Then _
           m_wSQL += "goods.Description LIKE '%" & m_dbApplication.ParseInputParameter(pGoodDescription.ParameterText, False) & "%' AND "

        ' Status choice: 1 keeps available goods, 2 keeps available goods that are also frequently
        ' used, and 3 keeps discontinued goods. Any other value applies no status filter.
        Select Case CInt(pExtra.Parameter)
            Case 1
                m_wSQL += "goods.Deleted = 0 AND "
            Case 2
                m_wSQL += "goods.Deleted = 0 AND goods.IsVeryUsed = -1 AND "
            Case 3
                m_wSQL += "goods.Deleted = -1 AND "
        End Select

        ' Cuts the final " AND " (five characters) from the clause.
        m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 5) & " "

        ' With no filters, "WHERE " loses five characters and leaves "W ", which trims to "W".
        ' This is how an empty filter set is detected, and the clause is then cleared.
        If m_wSQL.Trim = "W" Then m_wSQL = String.Empty

    End Sub

    ''' <summary>
    ''' Position 1 is the CodeSort column. Choice 0 sorts by name and then by code, and choice 1
    ''' sorts by code and then by name.
    ''' </summary>
    Protected Overrides Sub GenerateOrderbyStatement()
        Select Case CInt(pSortBy.ParameterText)
            Case 0
                m_oSQL = "ORDER BY goods.Name, 1"
            Case 1
                m_oSQL = "ORDER BY 1, goods.Name "
        End Select
    End Sub

    ''' <summary>
    ''' Parses with the invariant culture and writes it back with "." as the decimal separator, so
    ''' the SQL text does not depend on the user's locale; e.g. "1e3" becomes "1000". Text that is
    ''' not a number, including a comma decimal such as "12,5", makes Decimal.Parse throw a
    ''' FormatException.
    ''' </summary>
    Private Function NumericLiteral(ByVal value As String) As String
        Return Decimal.Parse(value.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Strips commas and periods from a localized caption before it is used as a bracketed column
    ''' alias.
    ''' </summary>
    Private Function SantizeColumnName(ByVal columnName As String) As String
        Return columnName.Replace(",", String.Empty).Replace(".", String.Empty)
    End Function
End Class
