''' <summary>
''' Builds a detailed transfer report query that returns one row per transfer operation. Each row
''' holds the document number, date, source location, destination and item, plus optional price,
''' user, lot and note columns. Destination ID and name come from correlated subqueries in InnerSQL
''' that find internal-transfer operations sharing opFrom's document number (Acct).
''' GenerateSelectStatement resets m_ColumnCounter and counts each column it adds; the optional
''' columns depend on each parameter's InSELECT flag and on Config.Lot and Config.CodeSort.
''' Parameters become WHERE filters, and GenerateOrderbyStatement sorts by select-list positions
''' that rely on the fixed leading columns.
''' </summary>
Public Class TransferReport_DBL
    Inherits BaseClasses.BaseDBLayer

    Protected Overrides Sub GenerateSelectStatement()
        ' The counter is zeroed here because every column added below is counted from this point.
        m_ColumnCounter = 0

        m_sSQL = "SELECT opFrom.Acct, opFrom.Date,"
        m_ColumnCounter += 2

        m_sSQL &= "opFrom.OperType AS [OperTypeInvisible], "
        m_ColumnCounter += 1

        ' With Config.CodeSort on, a numeric item code is cast to float so codes sort by value (9
        ' before 10), and non-numeric codes become 0. Otherwise the raw code text is used, which
        ' places '10' before '9'.
        If Config.CodeSort Then
            m_sSQL &= " CASE IsNumeric(goods.Code) " & _
                      "WHEN 1 THEN CAST(goods.Code AS float) " & _
                      "ELSE 0 " & _
                      "END AS CodeSort,"
        Else
            m_sSQL &= " goods.Code AS CodeSort,"
        End If
        m_ColumnCounter += 1

        m_sSQL &= " obFrom.ID AS [LocationFromID],"
        m_ColumnCounter += 1

        m_sSQL &= " obFrom.Name AS ObjectFrom,"
        m_ColumnCounter += 1

        ' Correlated subqueries on opFrom give each row its destination location's ID and name.
        m_sSQL &= " (" & InnerSQL(True) & ") AS LocationToID,"
        m_ColumnCounter += 1

        m_sSQL &= " (" & InnerSQL(False) & ") AS ObjectTo,"
        m_ColumnCounter += 1

        m_sSQL &= " goods.ID AS [ItemID], goods.Code, goods.Name AS GoodName,"
        m_ColumnCounter += 3

        ' Barcode and catalog columns come in sets of three and are added only when their
        ' parameters are marked for display.
        If pGoodBarCode.InSELECT Then
            m_sSQL &= " goods.BarCode1 AS Barcode1, goods.BarCode2 AS Barcode2, goods.BarCode3 AS Barcode3,"
            m_ColumnCounter += 3
        End If

        If pGoodCatalog.InSELECT Then
            m_sSQL &= " goods.Catalog1 AS Catalog1, goods.Catalog2 AS Catalog2, goods.Catalog3 AS Catalog3,"
            m_ColumnCounter += 3
        End If
        m_sSQL &= " goods.Measure1 AS Measure1,"
        m_sSQL &= " opFrom.Qtty AS Qtty,"
        m_ColumnCounter += 2

        ' pExtra chooses the price columns. A value of 0 adds purchase price, VAT and their line
        ' totals (four columns). A value of 1 adds those plus sale price, sale VAT and their
        ' totals (eight columns). Other values add none.
        Select Case CInt(pExtra.Parameter)
            Case 0
                m_sSQL &= " opFrom.PriceIn AS PriceIn, opFrom.VatIn AS VATIn1,"
                m_ColumnCounter += 2

                ' Line totals multiply the unit value by quantity; for example, Qtty 3 at PriceIn
                ' 12 gives DeliverySum 36.
                m_sSQL &= " (opFrom.PriceIn * opFrom.Qtty) AS [DeliverySum],"
                m_ColumnCounter += 1

                m_sSQL &= " (opFrom.VATIn * opFrom.Qtty) AS [VATIn],"
                m_ColumnCounter += 1
            Case 1
                m_sSQL &= " opFrom.PriceIn AS PriceIn, opFrom.VatIn AS VATIn1,"
                m_ColumnCounter += 2

                m_sSQL &= " (opFrom.PriceIn * opFrom.Qtty) AS [DeliverySum],"
                m_ColumnCounter += 1

                m_sSQL &= " (opFrom.VATIn * opFrom.Qtty) AS [VATIn],"
                m_ColumnCounter += 1

                m_sSQL &= " opFrom.PriceOut AS PriceOut, opFrom.VatOut AS VATOut1,"
                m_ColumnCounter += 2

                m_sSQL &= " (opFrom.PriceOut * opFrom.Qtty) AS [SaleSum],"
                m_ColumnCounter += 1

                m_sSQL &= " (opFrom.VATOut * opFrom.Qtty) AS [VATOut],"
                m_ColumnCounter += 1
        End Select

        m_sSQL &= " users.ID AS [OperatorID],"
        m_ColumnCounter += 1

        If pUserName.InSELECT Then
            m_sSQL &= " users.Name as UserName,"
            m_ColumnCounter += 1
        End If

        ' Lot columns read from the lots table, which is joined in GenerateFromStatement and
        ' GenerateWhereStatement only when Config.Lot is on, so they must stay inside this check.
        If Config.Lot Then
            If pExtra2.InSELECT Then
                m_sSQL &= " opFrom.Lot AS Lot,"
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

        If pNote.InSELECT Then
            m_sSQL &= " opFrom.Note,"
            m_ColumnCounter += 1
        End If

        ' Every added piece ends with a comma, so the last character is removed before FROM is
        ' appended.
        If m_sSQL.Substring(m_sSQL.Length - 1).EndsWith(",") Then
            m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Tables are comma-joined; the matching join conditions are added in GenerateWhereStatement,
    ''' including lots.ID = opFrom.LotID when lots is present.
    ''' </summary>
    Protected Overrides Sub GenerateFromStatement()
        If Config.Lot Then
            m_fSQL = " FROM operations opFrom, objects obFrom, goods, users, lots"
        Else
            m_fSQL = " FROM operations opFrom, objects obFrom, goods, users"
        End If
    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = " WHERE"

        ' The fixed join list ends in ' AND', so the trim at the end always has a trailing AND to
        ' remove, even when no filters are set.
        m_wSQL &= " opFrom.OperType = " & OperType.Transfer & _
                    " AND opFrom.objectID = obFrom.ID" & _
                    " AND opFrom.GoodID = goods.ID" & _
                    " AND opFrom.OperatorID = users.ID" & _
                    " AND"
        If Config.Lot Then
            m_wSQL &= " lots.ID = opFrom.LotID AND"
        End If

        ' Date bounds are quoted literals and document-number bounds are unquoted, both using the
        ' comparison operator from the parameter's Sign.
        If (Not pDateFrom.Empty) Then

            m_wSQL &= " opFrom.Date" & pDateFrom.Sign & _
                      " '" & pDateFrom.ParameterText & "' AND"

        End If

        If (Not pDateTo.Empty) Then

            m_wSQL &= " opFrom.Date " & pDateTo.Sign & _
                      " '" & pDateTo.ParameterText & "' AND"
        End If

        If (Not pDocNoFrom.Empty) Then

            m_wSQL &= " opFrom.Acct " & pDocNoFrom.Sign & _
                      " " & pDocNoFrom.ParameterText & " AND"

        End If

        If (Not pDocNoTo.Empty) Then

            m_wSQL &= " opFrom.Acct " & pDocNoTo.Sign & _
                      " " & pDocNoTo.ParameterText & " AND"

        End If

        ' Text filters are matches built from the ParseInputParameter output with % wildcards
        ' added.
        If (Not pGoodCode.Empty) Then

            m_wSQL &= " goods.Code LIKE '" & _
                       m_dbApplication.ParseInputParameter(pGoodCode.ParameterText, False) & "%' AND"

        End If

        If (Not pGoodName.Empty) Then

            m_wSQL &= " goods.Name LIKE '" & _
                       m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND"

        End If

        If (Not pGoodBarCode.Empty) Then

            ' A barcode filter accepts a row when any of the three barcode fields matches; the
            ' catalog filter below works the same way over three catalog fields.
            m_wSQL &= " (goods.Barcode1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                                "goods.Barcode2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%' OR " & _
                                "goods.Barcode3 LIKE '%" & m_dbApplication.ParseInputParameter(pGoodBarCode.ParameterText, False) & "%') AND"

        End If

        If Not pGoodCatalog.Empty Then

            m_wSQL &= " (goods.Catalog1 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                                "goods.Catalog2 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%' OR " & _
                                "goods.Catalog3 LIKE '" & m_dbApplication.ParseInputParameter(pGoodCatalog.ParameterText, False) & "%') AND"

        End If

        If Not pUserName.Empty Then

            m_wSQL &= " users.Name LIKE '" & _
                       m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND"

        End If

        If (Not pObjectFrom.Empty) Then
            m_wSQL &= " obFrom.Name LIKE '" & _
                       m_dbApplication.ParseInputParameter(pObjectFrom.ParameterText, False) & "%' AND"
        End If

        ' The destination name test lives in InnerSQL, so this keeps only operations whose
        ' internal-transfer counterpart has a matching destination name. A NULL from the subquery
        ' drops the row.
        If (Not pObjectTo.Empty) Then
            m_wSQL &= " NOT (" & InnerSQL(False) & ") IS NULL AND"
        End If

        If Config.Lot = True Then

            If Not pExtra2.Empty Then
                m_wSQL &= " opFrom.Lot LIKE '" & _
                           m_dbApplication.ParseInputParameter(pExtra2.ParameterText, False) & "%' AND"
            End If

            If Not pLotSerial.Empty Then
                m_wSQL &= " lots.SerialNo LIKE '" & _
                       m_dbApplication.ParseInputParameter(pLotSerial.ParameterText, False) & "%' AND"
            End If

            If Not pLotLocation.Empty Then

                m_wSQL &= " lots.Location LIKE '" & _
                           m_dbApplication.ParseInputParameter(pLotLocation.ParameterText, False) & "%' AND"
            End If

            ' Lot production-date and end-date ranges use fixed inclusive bounds (>= for From, <=
            ' for To) rather than the parameter's Sign.
            If Not pLotProductionDateFrom.Empty Then

                m_wSQL &= " lots.ProductionDate >= '" & pLotProductionDateFrom.ParameterText & "' AND"
            End If

            If Not pLotProductionDateTo.Empty Then
                m_wSQL &= " lots.ProductionDate <= '" & pLotProductionDateTo.ParameterText & "' AND"
            End If

            If Not pLotEndDateFrom.Empty Then
                m_wSQL &= " lots.EndDate >= '" & pLotEndDateFrom.ParameterText & "' AND"
            End If

            If Not pLotEndDateTo.Empty Then
                m_wSQL &= " lots.EndDate <= '" & pLotEndDateTo.ParameterText & "' AND"
            End If

        End If

        If Not pNote.Empty Then
            m_wSQL &= " opFrom.Note LIKE '" & _
                       m_dbApplication.ParseInputParameter(pNote.ParameterText, False) & "%' AND"

        End If

        ' Removes the trailing 'AND' (three characters) left by the last condition; the space
        ' before it stays.
        If m_wSQL.Substring(m_wSQL.Length - 3).Contains("AND") Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 3)
        End If

    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "

        ' Sort keys refer to select-list positions fixed by the leading columns: 1 sorts by column
        ' 2 (Date), 3 by column 4 (CodeSort), and 4 by columns 5 and 6 (LocationFromID,
        ' ObjectFrom), while 2 uses goods.Name. Column 1 (Acct) is always appended, so pSortBy 4
        ' gives ' ORDER BY 5, 6, 1' and any other value gives ' ORDER BY 1'.
        Select Case CInt(pSortBy.Parameter)
            Case 1
                m_oSQL &= "2, "
            Case 2
                m_oSQL &= "goods.Name, "
            Case 3
                m_oSQL &= "4, "
            Case 4
                m_oSQL &= "5, 6, "
        End Select
        m_oSQL &= "1"
    End Sub

    ''' <summary>
    ''' Builds the correlated destination lookup used both in the select list and in the pObjectTo
    ''' filter; isLocationID chooses the object ID or the name. It reads opFrom.Acct, so it only
    ''' works inside a query that aliases operations as opFrom.
    ''' </summary>
    Private Function InnerSQL(Optional ByVal isLocationID As Boolean = False) As String

        Return InnerSelectStatement(isLocationID) & _
               InnerFromStatement() & _
               InnerWhereStatement()
    End Function

    Private Function InnerSelectStatement(ByVal isLocationID As Boolean) As String

        Dim SelectTarget As String

        If (isLocationID) Then
            SelectTarget = "SELECT DISTINCT obTo.ID"
        Else
            SelectTarget = "SELECT DISTINCT obTo.Name"
        End If

        Return SelectTarget
    End Function

    Private Function InnerFromStatement() As String
        Return " FROM operations opTo, objects obTo"
    End Function

    Private Function InnerWhereStatement() As String

        Dim WhereStatement As String

        ' Only internal-transfer operations on the same document are matched, and DISTINCT in the
        ' select collapses repeated rows for the same destination object into one value.
        WhereStatement = " WHERE opTo.OperType = " & OperType.InternalTransfer & _
                            " AND opTo.Acct = opFrom.Acct" & _
                            " AND obTo.ID = opTo.ObjectID"

        ' Putting the destination name filter here makes both the displayed destination and the
        ' WHERE existence test respect it.
        If (Not pObjectTo.Empty) Then
            WhereStatement &= " AND obTo.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectTo.ParameterText, False) & "%' "
        End If

        Return WhereStatement

    End Function

End Class
