Imports Telbebex.Common.CommonModule
Imports Telbebex.Data
Imports Telbebex.Reports.ReportClasses

''' <summary>
''' Builds the production report dataset: the company header row first, then, for each produced good
''' and each of its source documents, the block of recipe rows from the operations table.
''' GetResultDataSet stores the database and a fresh ProductionDataSet in fields, and every helper
''' uses those fields, so it must run before any helper. For each product and document,
''' GetMaxIDOfDocNo finds the last operation ID of that production. GetIDRangeOfNestedRecipe scans
''' backwards from it to find the first ID of the recipe. FillNestedRecipeData then writes those
''' rows with indentation that shows recipes nested inside other recipes.
''' </summary>
Public Class ProductionNestedReport_DBL
    Inherits Telbebex.Reports.BaseClasses.BaseDBLayer

    ''' <summary>
    ''' Replaced on every GetResultDataSet call, so rows from an earlier call are not carried over.
    ''' </summary>
    Private dsProduction As ProductionDataSet
    Private db As Database

#Region "Main function"

    Public Overrides Function GetResultDataSet(ByVal dbApp As Database) As System.Data.DataSet
        db = dbApp

        'Fill result dataset
        dsProduction = New ProductionDataSet()

        FillMyCompanyData()

        Dim srcDocIDs As List(Of Integer)
        For Each ProductID As Integer In GetProductIDs()
            srcDocIDs = GetProductSrcDocIDs(ProductID)

            For Each srcDocID As Integer In srcDocIDs
                ' A source document ID of 0 is skipped, so operations without a document produce
                ' no recipe block.
                If srcDocID = 0 Then
                    Continue For
                End If

                Dim maxOperationID As Integer = GetMaxIDOfDocNo(ProductID, srcDocID)

                ' -1 means the product is consumed as a material in the very next operation, so
                ' its recipe is already printed inside the outer recipe.
                If maxOperationID = -1 Then
                    Continue For
                End If
                Dim Range As MinMaxValues = GetIDRangeOfNestedRecipe(maxOperationID)
                FillNestedRecipeData(Range)
            Next
        Next

        Return dsProduction

    End Function

#End Region

    Private Sub FillMyCompanyData()
        Dim sqlText As String
        Dim dr As IDataReader

        ' A positive registration ID for the active user selects that company row; otherwise the
        ' row flagged IsDefault = -1 is used.
        Dim curRegID As Integer = Config.GetObjectRegID(Config.ActiveUserID)
        Dim regIDStr As String
        If curRegID > 0 Then
            regIDStr = "ID = " & curRegID
        Else
            regIDStr = "IsDefault = -1"
        End If

        sqlText = "SELECT Company, MOL, Bulstat, City, Address, Phone, Fax, Email, " & _
            "TaxNo AS VatID, BankCode, BankName, BankAcct AS BankAccount, Note1, Note2 " & _
            "FROM registration WHERE " & regIDStr
        dr = db.ExecuteReader(sqlText)

        ' Every matching registration row is added, so the MyCompany table can end up with zero
        ' rows or several.
        While dr.Read()
            Dim drHeader As ProductionDataSet.MyCompanyRow
            drHeader = dsProduction.MyCompany.NewMyCompanyRow

            drHeader.Company = dr("Company")
            drHeader.MOL = dr("MOL")
            drHeader.Bulstat = dr("Bulstat")
            drHeader.City = dr("City")
            drHeader.Address = dr("Address")
            drHeader.Phone = dr("Phone")
            drHeader.Fax = dr("Fax")
            drHeader.Email = dr("Email")
            drHeader.VatID = dr("VatID")
            drHeader.BankCode = dr("BankCode")
            drHeader.BankName = dr("BankName")
            drHeader.BankAccount = dr("BankAccount")
            drHeader.Note1 = dr("Note1")
            drHeader.Note2 = dr("Note2")

            dsProduction.MyCompany.Rows.Add(drHeader)
        End While

        dr.Close()
    End Sub

    Private Function GetProductIDs() As List(Of Integer)
        Dim sqlText As String
        Dim prodID As List(Of Integer)


        prodID = New List(Of Integer)

        ' The joins keep only operations whose good, goods group (matched on the absolute GroupID)
        ' and object all exist; GROUP BY returns each product once.
        sqlText = "SELECT operations.GoodID" & _
            " FROM operations, goods, goodsgroups, objects" & _
            " WHERE operations.GoodID = goods.ID" & _
            " AND ABS(goods.GroupID) = goodsgroups.ID" & _
            " AND operations.ObjectID = objects.ID" & _
            " AND operations.OperType = ?"

        ' The name filter is a prefix match, because a % is appended to the parsed text.
        If Not pGoodName.Empty Then
            sqlText += " AND goods.Name LIKE '" & db.ParseInputParameter(pGoodName.ParameterText, False) & "%'"
        End If
        If Not pGoodGroup.Empty Then
            sqlText += " AND (" & pGoodGroup.ParameterText & ")"
        End If
        sqlText += " GROUP BY operations.GoodID"

        Dim rdr As IDataReader = db.ExecuteReader(sqlText, CInt(TOperType.Production))
        While rdr.Read
            prodID.Add(rdr.GetInt32(0))
        End While
        rdr.Close()
        Return prodID
    End Function

    Private Function GetProductSrcDocIDs(ByVal productID As Integer) As List(Of Integer)
        Dim sqlText As String
        Dim srcDocIDs As List(Of Integer)

        srcDocIDs = New List(Of Integer)
        ' Returns one entry per matching production operation row, optionally limited to the
        ' object with exactly the given name.
        sqlText = "SELECT o.SrcDocID FROM operations o, objects obj" & _
            " WHERE o.ObjectID = obj.ID AND o.GoodID = ?" & _
            " AND o.OperType = ?"

        If Not pObjectName.Empty Then
            sqlText += " AND obj.Name = '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "'"
        End If

        Dim rdr As IDataReader = db.ExecuteReader(sqlText, productID, CInt(TOperType.Production))
        While rdr.Read
            srcDocIDs.Add(rdr.GetInt32(0))
        End While
        rdr.Close()

        Return srcDocIDs
    End Function

    Private Function GetMaxIDOfDocNo(ByVal productID As Integer, ByVal docNo As Integer) As Integer
        Dim sqlText As String
        Dim maxId As Integer
        Dim Row As IDataReader

        ' Takes the highest operation ID of either type for this product and document, which is
        ' where the recipe block ends.
        sqlText = "SELECT MAX(ID) FROM operations" & _
                " WHERE OperType IN (?, ?) AND GoodID = ? AND SrcDocID = ?"

        maxId = db.ExecuteScalar(sqlText, CInt(TOperType.Materials), CInt(TOperType.Production), productID, docNo)

        sqlText = "SELECT OperType, GoodID FROM operations WHERE ID = ?"

        ' Looks at the row just after that maximum: if it is a Materials row for the same good,
        ' the good was produced and then consumed straight away.
        Row = db.ExecuteReader(sqlText, maxId + 1)
        If Row.Read AndAlso CInt(Row("GoodID")) = productID AndAlso CInt(Row("OperType")) = TOperType.Materials Then
            maxId = -1
        End If
        Row.Close()
        Return maxId
    End Function

    Public Structure MinMaxValues
        Public minID As Integer
        Public maxID As Integer
    End Structure

    Private Function GetIDRangeOfNestedRecipe(ByVal maxID As Integer) As MinMaxValues
        Dim sqlText As String
        Dim minMax As MinMaxValues
        Dim minID As Integer = 0
        Dim currGoodID As Integer = 0

        minMax.maxID = maxID

        ' Walks the same two operation types backwards from maxID, excluding maxID itself and rows
        ' with PartnerID 0.
        sqlText = "SELECT ID, OperType, Acct, GoodID FROM operations" & _
                " WHERE PartnerID <> 0" & _
                " AND OperType IN (5, 6)" & _
                " AND ID < ?" & _
                " ORDER BY ID DESC"

        Dim hasBeginning As Boolean
        Dim dr As IDataReader = db.ExecuteReader(sqlText, maxID)
        While dr.Read()
            ' A Production row for a different good than the row after it marks the start of an
            ' earlier, unrelated recipe, so the scan stops. A Production row for the same good is
            ' a nested recipe and is included.
            If dr.GetInt32(1) = TOperType.Production Then

                If dr.GetInt32(3) <> currGoodID Then
                    ' Example with maxID 20: rows 19 Materials good 7, 18 Materials good 3, 17
                    ' Production good 3, 16 Materials good 9, 15 Production good 4. The scan stops
                    ' at 15, so minID is 16 and the range is 16 to 20.
                    minMax.minID = minID
                    hasBeginning = True
                    Exit While
                End If

            End If

            minID = dr.GetInt32(0)
            currGoodID = dr.GetInt32(3)

        End While
        ' If no boundary is found, minID is the lowest ID scanned, or 0 when no rows matched. If
        ' the first row scanned is itself a Production row, the scan stops at once and minID also
        ' stays 0.
        If Not hasBeginning Then
            minMax.minID = minID
        End If
        dr.Close()

        Return minMax

    End Function


    Private Sub FillNestedRecipeData(ByVal IDRange As MinMaxValues)
        Dim sqlText As String = String.Empty
        Dim dt As DataTable
        Dim firstRow As Boolean = True
        Dim headerRow, drNew As ProductionDataSet.ProductionRow
        Dim srcDocID, sourceDocID, productID, prevProductID As Integer
        Dim indent As Integer
        Dim operType, prevOperType As TOperType
        Dim hasNestedRecipeTitle As Boolean
        ' Maps each nested recipe's source document to its indent, so that later material rows
        ' from that document return to the same level.
        Dim srcDocIDDict As New Dictionary(Of Integer, Integer)

        ' Rows come newest first, so each produced good appears before the materials that went
        ' into it.
        sqlText = "SELECT g.Name AS ItemName, o.GoodID AS ItemID," & _
                " o.Qtty AS ItemQtty, o.PriceIn AS UnitPrice," & _
                " o.OperType AS OperType, o.SrcDocID AS SrcDocID," & _
                " obj.Name AS LocationName" & _
                " FROM goods g, operations o, objects obj" & _
                " WHERE g.ID = o.GoodID AND obj.ID = o.ObjectID" & _
                " AND o.ID BETWEEN ? AND ?" & _
                " ORDER BY o.ID DESC"

        dt = db.ExecuteDataset(sqlText, IDRange.minID, IDRange.maxID).Tables(0)

        indent = 0
        For Each dr As DataRow In dt.Rows

            operType = dr("OperType")
            productID = dr("ItemID")
            srcDocID = dr("SrcDocID")

            If Not firstRow Then

                ' Rows after a Production row are its materials and are indented 5 deeper. The
                ' previous row, held in headerRow, is flagged as a nested recipe, and only the
                ' first such row gets the location title.
                If prevOperType = TOperType.Production Then
                    indent += 5

                    If Not hasNestedRecipeTitle Then
                        headerRow.LocationName = Telbebex.Resources.Dictionary.GetResource("strRPTObject") & " " & dr("LocationName")
                        hasNestedRecipeTitle = True
                    End If

                    headerRow.IsNestedRecipe = True

                    If Not srcDocIDDict.ContainsKey(srcDocID) Then
                        srcDocIDDict.Add(srcDocID, indent)
                    End If

                ElseIf operType = TOperType.Production AndAlso prevOperType = TOperType.Materials AndAlso productID = prevProductID Then

                    If Not hasNestedRecipeTitle Then
                        headerRow.LocationName = Telbebex.Resources.Dictionary.GetResource("strRPTObject") & " " & dr("LocationName")
                        hasNestedRecipeTitle = True
                    End If

                    headerRow.IsNestedRecipe = True

                    If Not srcDocIDDict.ContainsKey(srcDocID) Then
                        srcDocIDDict.Add(srcDocID, indent + 5)
                    End If

                    prevOperType = operType
                    sourceDocID = srcDocID
                    ' Skipping here leaves headerRow pointing at the material row. The next row
                    ' therefore indents again under that material.
                    Continue For

                ElseIf operType = TOperType.Materials AndAlso prevOperType = TOperType.Materials AndAlso _
                srcDocID <> sourceDocID AndAlso srcDocIDDict.ContainsKey(srcDocID) Then
                    indent = srcDocIDDict(srcDocID)
                End If

            End If

            drNew = dsProduction.Production.NewProductionRow()
            drNew.IndentValue = indent
            drNew.ItemName = dr("ItemName")
            drNew.Quantity = dr("ItemQtty")
            drNew.Price = dr("UnitPrice")
            ' Line total is quantity times unit price, rounded by MIRound to 2 decimals.
            drNew.Total = MIRound(drNew.Quantity * drNew.Price, 2)

            dsProduction.Production.AddProductionRow(drNew)

            prevOperType = operType
            prevProductID = productID
            sourceDocID = srcDocID
            headerRow = drNew
            firstRow = False

        Next

        ' An empty Production row is appended after each recipe block, so every block ends with a
        ' blank row.
        drNew = dsProduction.Production.NewProductionRow()
        dsProduction.Production.AddProductionRow(drNew)

    End Sub


End Class
