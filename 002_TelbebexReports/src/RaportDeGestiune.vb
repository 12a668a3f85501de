' Builds a one-day stock management report for a single object. The constructor reads the default
' registration record into a one-element header list. PrepareReportData then fills that header
' with opening and closing stock values, groups the day's operations into purchase and sales
' entries, and collects price-difference lines into revaluation and discount lists, adding their
' totals to the header. Callers must set ObjectID and ReportDate before calling PrepareReportData,
' because every query filters on them. Afterwards they read the header and the four lists through
' the read-only properties. All results live in the header element and the four lists, and each
' PrepareReportData call clears and refills them.
Imports Telbebex.Common.CommonModule
Imports Telbebex.Data
Imports Telbebex.Nomenclatures
Imports Telbebex.Common
Imports Telbebex.Setup

Public Class RaportDeGestiune

#Region "Класови член-данни"
    ''' <summary>
    ''' Database used by every query in the class. The "?" placeholders in each SQL text are
    ''' positional and are filled, in order, by the extra arguments passed after the SQL string.
    ''' </summary>
    Private m_dbApp As Database
    ''' <summary>
    ''' The constructor puts exactly one model here, and every property and method reads and writes
    ''' element 0. Emptying this list through BaseReportData would make those accesses throw.
    ''' </summary>
    Private baseData As List(Of RaportDeGestiuneModel)
    ''' <summary>
    ''' Incoming entries: receipts and returns, inventories with a positive balance, production
    ''' receipts and transfers from another object.
    ''' </summary>
    Private purchasesList As List(Of OperationModel)
    ''' <summary>
    ''' Outgoing entries: deliveries, sale journals, final deliveries, production payments,
    ''' inventories with no positive balance and transfers to another object.
    ''' </summary>
    Private salesList As List(Of OperationModel)
    ''' <summary>
    ''' Price-change lines from SetRevaluationData, plus the price gaps of incoming transfers found
    ''' by SetOperationData.
    ''' </summary>
    Private revaluationsList As List(Of ItemAmountChangeModel)
    ''' <summary>
    ''' Price gaps between the set price and the actual operation price, gathered by
    ''' SetOperationData.
    ''' </summary>
    Private discountsList As List(Of ItemAmountChangeModel)
    ''' <summary>
    ''' Comma-separated goods type codes pasted directly into each query's "g.Type IN (...)" filter.
    ''' Goods of any other type never reach a balance, entry or total.
    ''' </summary>
    Private supportedItemTypes As String
#End Region

    Public Sub New(dbApplication As Database)
        Me.m_dbApp = dbApplication
        baseData = New List(Of RaportDeGestiuneModel)
        baseData.Add(New RaportDeGestiuneModel())
        ' Only the first row of the first table is read. If there is no default registration row,
        ' the header's company fields keep whatever defaults the model gives them.
        Using data = m_dbApp.ExecuteDataset("SELECT * FROM Registration WHERE IsDefault = -1")
            If data.Tables.Count > 0 Then
                If data.Tables(0).Rows.Count > 0 Then
                    Me.baseData(0).CompanyName = data.Tables(0).Rows(0).Field(Of String)("Company")
                    Me.baseData(0).City = data.Tables(0).Rows(0).Field(Of String)("City")
                    Me.baseData(0).Address = data.Tables(0).Rows(0).Field(Of String)("Address")
                    Me.baseData(0).TaxNumber = data.Tables(0).Rows(0).Field(Of String)("TaxNo")
                    Me.baseData(0).Region = data.Tables(0).Rows(0).Field(Of String)("Bulstat")
                End If
            End If
        End Using
        salesList = New List(Of OperationModel)
        purchasesList = New List(Of OperationModel)
        revaluationsList = New List(Of ItemAmountChangeModel)
        discountsList = New List(Of ItemAmountChangeModel)
        ' String.Join over the ParamArray of integers produces the text "0,1,6,12,8,7". Order does
        ' not matter, since the text is only used inside IN lists.
        supportedItemTypes = String.Join(",", 0, 1, 6, 12, 8, 7)
    End Sub

#Region "Пропъртита"
    ''' <summary>
    ''' Writes go straight into the header, so this value must be set before PrepareReportData;
    ''' every balance, operation and revaluation query filters by it.
    ''' </summary>
    Public Property ObjectID As Integer
        Get
            Return Me.baseData(0).ObjectId
        End Get
        Set(value As Integer)
            Me.baseData(0).ObjectId = value
        End Set
    End Property
    Public Property ObjectName As String
        Get
            Return Me.baseData(0).ObjectName
        End Get
        Set(value As String)
            Me.baseData(0).ObjectName = value
        End Set
    End Property
    ''' <summary>
    ''' Only the date part is used. Operation queries match the day itself, and balance queries cut
    ''' off at this midnight or the next one.
    ''' </summary>
    Public Property ReportDate As Date
        Get
            Return Me.baseData(0).ReportDate
        End Get
        Set(value As Date)
            Me.baseData(0).ReportDate = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the list instance itself, so callers see later refills and can change the shared
    ''' header directly.
    ''' </summary>
    Public ReadOnly Property BaseReportData As List(Of RaportDeGestiuneModel)
        Get
            Return Me.baseData
        End Get
    End Property
    ''' <summary>
    ''' After PrepareReportData this list, and each of the three below, holds at least one item,
    ''' because CheckReportData adds a blank model to any list left empty.
    ''' </summary>
    Public ReadOnly Property SalesData As List(Of OperationModel)
        Get
            Return Me.salesList
        End Get
    End Property
    Public ReadOnly Property PurchasesData As List(Of OperationModel)
        Get
            Return Me.purchasesList
        End Get
    End Property
    Public ReadOnly Property RevaluationsData As List(Of ItemAmountChangeModel)
        Get
            Return Me.revaluationsList
        End Get
    End Property
    Public ReadOnly Property DiscountsData As List(Of ItemAmountChangeModel)
        Get
            Return Me.discountsList
        End Get
    End Property
#End Region

#Region "Методи"
    ''' <summary>
    ''' The order matters: totals are reset first, because the loaders add to them with +=. With
    ''' skipLoad set to True, the lists come back holding only placeholders and the totals are zero.
    ''' However, the start and end balances keep the values from the previous load, since
    ''' ClearPreviousReportData does not touch them.
    ''' </summary>
    Public Sub PrepareReportData(Optional skipLoad As Boolean = False)
        ClearPreviousReportData()
        If Not skipLoad Then
            ' This is a shared setting on the Database type. It is raised before the heavy queries
            ' and stays at this value after the method returns.
            Database.CommandTimeOut = 300
            ' For report day D, the start balance counts operations dated before D and the end
            ' balance counts those before D+1. The day's own movements therefore appear only in
            ' the end balance.
            Dim t As Tuple(Of Double, Double) = GetBalancesData(True)
            baseData(0).StartDayBalanceItems = t.Item1
            baseData(0).StartDayBalanceItemsPacking = t.Item2
            t = GetBalancesData(False)
            baseData(0).EndDayBalanceItems = t.Item1
            baseData(0).EndDayBalanceItemsPacking = t.Item2
            SetOperationData()
            SetRevaluationData()
        End If
        CheckReportData()
    End Sub
    ''' <summary>
    ''' The query works per good. It takes the net quantity as the sum of Qtty*Sign over operations
    ''' before the cutoff, and the price from the highest-ID price-change operation before the same
    ''' cutoff, then multiplies the two. Example: rows +10 and -4 with a last price of 2.5 give
    ''' 6*2.5=15, added to AmountItem, or to AmountPacking if the good is of the packing type. Goods
    ''' that had no price-change operation before the cutoff drop out through the inner join.
    ''' </summary>
    Private Function GetBalancesData(isStartDay As Boolean) As Tuple(Of Double, Double)
        Dim t As Tuple(Of Double, Double)
        ' Starts as an empty table, so a failed query falls through to the zero tuple below
        ' instead of hitting a null reference.
        Dim data As DataTable = New DataTable
        Try
            ' Parameters are bound in order: cutoff, object, cutoff, object. The cutoff is the
            ' report date for the start balance and the next day for the end balance.
            data = Me.m_dbApp.ExecuteDataset(String.Format("SELECT 
            SUM(CASE g.Type WHEN {0} THEN 0 ELSE oper.Qtty * price.PriceOut END)  AS [AmountItem],
            SUM(CASE g.Type WHEN {1} THEN oper.Qtty * price.PriceOut ELSE 0 END)  AS [AmountPacking]
            FROM
            (
                SELECT GoodID, SUM(Qtty * [Sign]) AS [Qtty]
                FROM Operations
                WHERE Date < ?
	            AND ObjectID = ?
                GROUP BY GoodID
            ) AS oper
            JOIN
            (
                SELECT o2.ID, o2.GoodID, o2.PriceOut
                FROM Operations o2
                JOIN (
                    SELECT MAX(ID) AS ID
                    FROM Operations
                    WHERE 
			            OperType = {2} 
			            AND Date < ?
			            AND ObjectID = ?
                    GROUP BY GoodID
                ) i1 ON i1.ID = o2.ID
            ) AS price ON oper.GoodID = price.GoodID
            JOIN Goods g ON g.ID = oper.GoodID
            WHERE g.Type IN ({3})", GoodsType.Packing, GoodsType.Packing, CInt(TOperType.eChangePrice), supportedItemTypes), IIf(isStartDay, Me.baseData(0).ReportDate.Date, Me.baseData(0).ReportDate.Date.AddDays(1)), Me.baseData(0).ObjectId, IIf(isStartDay, Me.baseData(0).ReportDate.Date, Me.baseData(0).ReportDate.Date.AddDays(1)), Me.baseData(0).ObjectId).Tables(0)
        Catch ex As DatabaseConnectionException
            ' Database errors are logged and not rethrown, so the caller sees zero balances rather
            ' than an exception.
            WriteError(ex, "RaportDeGestiune.GetBalanceData.DatabaseConnectionException")
        Catch ex As DatabaseNoSpaceException
            WriteError(ex, "RaportDeGestiune.GetBalanceData.DatabaseNoSpaceException")
        Catch ex As DatabaseCorruptedException
            WriteError(ex, "RaportDeGestiune.GetBalanceData.DatabaseCorruptedException")
        Catch ex As Exception
            WriteError(ex, "RaportDeGestiune.GetBalanceData")
        End Try
        ' SUM over no matching rows still returns one row holding NULLs, which the IsDBNull checks
        ' turn into 0.
        If data.Rows.Count > 0 Then
            t = Tuple.Create(CDbl(IIf(IsDBNull(data.Rows(0)("AmountItem")), 0, data.Rows(0)("AmountItem"))), CDbl(IIf(IsDBNull(data.Rows(0)("AmountPacking")), 0, data.Rows(0)("AmountPacking"))))
        Else
            t = Tuple.Create(0.0, 0.0)
        End If
        Return t
    End Function

    ''' <summary>
    ''' Guarantees that each list has at least one element for anyone reading the data properties.
    ''' The revaluation placeholder is built with True, as SetRevaluationData does, and the discount
    ''' placeholder with False.
    ''' </summary>
    Private Sub CheckReportData()
        If purchasesList.Count = 0 Then
            purchasesList.Add(New OperationModel())
        End If
        If salesList.Count = 0 Then
            salesList.Add(New OperationModel())
        End If
        If revaluationsList.Count = 0 Then
            revaluationsList.Add(New ItemAmountChangeModel(True))
        End If
        If discountsList.Count = 0 Then
            discountsList.Add(New ItemAmountChangeModel(False))
        End If
    End Sub

    ''' <summary>
    ''' The first SELECT returns each price-change operation of the report day, together with the
    ''' signed quantity of that good held at the object through all lower operation IDs. Operations
    ''' linked through ECRReceipts with a description matching RevaluationKey are renumbered to
    ''' their receipt ID, so they are counted in that position. The second SELECT adds one baseline
    ''' row per good, carrying the stock and last price as of the day's start. Sorting by GoodID
    ''' then ID puts each good's rows together so each can be compared with the row before it.
    ''' </summary>
    Private Sub SetRevaluationData()
        Try
            Using reevaluationOperationData = m_dbApp.ExecuteDataset(String.Format("SELECT 
                op.ID, 
                op.GoodID, 
                g.Name, 
                ISNULL(SUM(CASE g.Type WHEN {0} THEN 0 ELSE checkedOper.Sign * checkedOper.Qtty END), 0) AS [QttyItems], 
                ISNULL(SUM(CASE g.Type WHEN {1} THEN checkedOper.Sign * checkedOper.Qtty ELSE 0 END), 0) AS [QttyItemsPacking], 
                ISNULL(CASE g.Type WHEN {2} THEN 0 ELSE op.PriceOut END, 0) AS [PriceOutItems], 
                ISNULL(CASE g.Type WHEN {3} THEN op.PriceOut ELSE 0 END, 0) AS [PriceOutItemsPacking]
            FROM 
                Operations op
            INNER JOIN Goods g ON op.GoodID = g.ID
            LEFT JOIN (
                SELECT 
                    ISNULL(UpdatingRecords.[OldID], o.ID) AS [ID], 
                    o.GoodID, 
                    o.ObjectID, 
                    o.Qtty, 
                    o.[Sign]
                FROM 
                    Operations o
                LEFT JOIN (
                    SELECT o.ID AS [NewID], er.ReceiptID AS [OldID]
                    FROM Operations o
                    LEFT JOIN ECRReceipts er ON o.Acct = er.Acct AND o.OperType = er.OperType
                    WHERE 1=1
                        AND o.OperType <> {4} 
                        AND er.[Description] LIKE '{5}'
                ) AS UpdatingRecords ON o.ID = UpdatingRecords.[NewID]
                WHERE 
                    o.ObjectID = ?
            ) AS checkedOper ON (checkedOper.ID < op.ID AND checkedOper.ObjectID = ? AND checkedOper.GoodID = op.GoodID)
            WHERE 
                op.Date >= ? 
                AND op.Date < ? 
                AND op.ObjectID = ? 
                AND op.OperType = {6}
                AND g.Type IN ({7})
            GROUP BY 
                op.ID, 
                op.GoodID, 
                g.Name, 
                op.PriceOut,
                g.Type

            UNION

            SELECT 
                balance.ID, 
                balance.GoodID, 
                g.Name, 
                ISNULL(CASE g.Type WHEN {8} THEN 0 ELSE balance.Qty END, 0) AS [QttyItem], 
                ISNULL(CASE g.Type WHEN {9} THEN balance.Qty ELSE 0 END, 0) AS [QttyPacking], 
                ISNULL(CASE g.Type WHEN {10} THEN 0 ELSE balance.PriceOut END, 0) AS [PriceOutItems], 
                ISNULL(CASE g.Type WHEN {11} THEN balance.PriceOut ELSE 0 END, 0) AS [PriceOutItemsPacking] 
            FROM (
                SELECT 
                    MAX(o.ID) AS [ID], 
                    o.GoodID, 
                    SUM(o.Sign * o.Qtty) AS [Qty], 
                    price.PriceOut
                FROM 
                    Operations o
                LEFT JOIN (
                    SELECT 
                        GoodID, 
                        PriceOut
                    FROM 
                        Operations
                    WHERE 
                        ID IN (
                            SELECT 
                                MAX(ID)
                            FROM 
                                Operations
                            WHERE 
                                OperType = {12}
                                AND Date < ? 
                                AND ObjectID = ?
                            GROUP BY 
                                GoodID
                        )
                ) AS price ON price.GoodID = o.GoodID
                WHERE 
                    o.Date < ? 
                    AND o.ObjectID = ?
                GROUP BY 
                    o.GoodID, 
                    price.PriceOut
            ) AS balance
            INNER JOIN Goods g ON balance.GoodID = g.ID
            WHERE 
                g.Type IN ({13})
            ORDER BY 
                GoodID, 
                ID", GoodsType.Packing, GoodsType.Packing, GoodsType.Packing, GoodsType.Packing,
            CInt(TOperType.eChangePrice), Telbebex.Nomenclatures.Revaluation.RevaluationKey,
            CInt(TOperType.eChangePrice), supportedItemTypes, GoodsType.Packing, GoodsType.Packing,
            GoodsType.Packing, GoodsType.Packing, CInt(TOperType.eChangePrice), supportedItemTypes),
            baseData(0).ObjectId, baseData(0).ObjectId, baseData(0).ReportDate.Date, baseData(0).ReportDate.Date.AddDays(1), baseData(0).ObjectId, baseData(0).ReportDate.Date, baseData(0).ObjectId, baseData(0).ReportDate.Date, baseData(0).ObjectId)
                Dim dataArgument As ItemAmountChangeModel
                ' Column names come from the first SELECT of the UNION. The second part's QttyItem
                ' and QttyPacking values are therefore read below as QttyItems and
                ' QttyItemsPacking.
                If reevaluationOperationData.Tables.Count > 0 Then
                    With reevaluationOperationData.Tables(0)
                        ' Starts at index 1 and always looks back one row. The first row of each
                        ' good is never turned into an entry; it only supplies the old price for
                        ' the next row.
                        For rowIndex = 1 To .Rows.Count - 1
                            ' A row is compared only with a predecessor of the same good. The
                            ' first row of a new good acts purely as a baseline.
                            If .Rows(rowIndex).Field(Of Integer)("GoodID") = .Rows(rowIndex - 1).Field(Of Integer)("GoodID") Then
                                ' Price changes made while no stock was held produce no entry,
                                ' because there is nothing to revalue.
                                If .Rows(rowIndex).Field(Of Double)("QttyItems") <> 0 Or .Rows(rowIndex).Field(Of Double)("QttyItemsPacking") <> 0 Then
                                    ' Because the query splits prices by goods type, only one of
                                    ' the two price pairs can be nonzero for a given good.
                                    ' Example: a baseline price of 2.0 followed by a change to
                                    ' 2.5, with 10 units held, creates an entry with old price
                                    ' 2.0, new price 2.5 and quantity 10.
                                    If .Rows(rowIndex).Field(Of Double)("PriceOutItems") <> .Rows(rowIndex - 1).Field(Of Double)("PriceOutItems") _
                                        Or .Rows(rowIndex).Field(Of Double)("PriceOutItemsPacking") <> .Rows(rowIndex - 1).Field(Of Double)("PriceOutItemsPacking") Then
                                        dataArgument = New ItemAmountChangeModel(True)
                                        dataArgument.ItemId = .Rows(rowIndex).Field(Of Integer)("GoodID")
                                        dataArgument.ItemName = .Rows(rowIndex).Field(Of String)("Name")
                                        dataArgument.QuantityItems = .Rows(rowIndex).Field(Of Double)("QttyItems")
                                        dataArgument.QuantityItemsPacking = .Rows(rowIndex).Field(Of Double)("QttyItemsPacking")
                                        dataArgument.OldPriceItems = .Rows(rowIndex - 1).Field(Of Double)("PriceOutItems")
                                        dataArgument.NewPriceItems = .Rows(rowIndex).Field(Of Double)("PriceOutItems")
                                        dataArgument.OldPriceItemsPacking = .Rows(rowIndex - 1).Field(Of Double)("PriceOutItemsPacking")
                                        dataArgument.NewPriceItemsPacking = .Rows(rowIndex).Field(Of Double)("PriceOutItemsPacking")
                                        ' The gap amounts are computed by the model. They are
                                        ' added to the header totals, which
                                        ' ClearPreviousReportData resets before each load.
                                        Me.baseData(0).RevaluationItems += dataArgument.AmountGapItems
                                        Me.baseData(0).RevaluationItemsPacking += dataArgument.AmountGapItemsPacking
                                        Me.revaluationsList.Add(dataArgument)
                                    End If
                                End If
                            End If
                        Next
                    End With
                End If
            End Using
        Catch ex As DatabaseConnectionException
            ' Errors are logged and swallowed. Entries already added before the failure stay in
            ' revaluationsList and in the header totals.
            WriteError(ex, "RaportDeGestiune.SetRevaluationData.DatabaseConnectionException")
        Catch ex As DatabaseNoSpaceException
            WriteError(ex, "RaportDeGestiune.SetRevaluationData.DatabaseNoSpaceException")
        Catch ex As DatabaseCorruptedException
            WriteError(ex, "RaportDeGestiune.SetRevaluationData.DatabaseCorruptedException")
        Catch ex As ReplicationIdentityRangeException
            WriteError(ex, "RaportDeGestiune.SetRevaluationData.ReplicationIdentityRangeException")
        Catch ex As DatabaseTriggerMessageException
            WriteError(ex, "RaportDeGestiune.SetRevaluationData.DatabaseTriggerMessageException")
        Catch ex As Exception
            WriteError(ex, "RaportDeGestiune.SetRevaluationData")
        End Try
    End Sub

    ''' <summary>
    ''' The query selects operations of the object whose Date equals the report date's midnight
    ''' value, and splits quantity, price and amount into item and packing columns by goods type.
    ''' SetPrice is the PriceOut of the highest-ID operation of type 100 for the same good and
    ''' object below the row's effective ID, or 0 if there is none. The discount gap is signed
    ''' quantity times (PriceOut - SetPrice). Example: Sign -1, Qtty 3, PriceOut 9 and SetPrice 10
    ''' give an amount of -27 and a gap of 3. Rows without a matching partner, good or object drop
    ''' out through the inner joins.
    ''' </summary>
    Private Sub SetOperationData()
        Try
            Using operationData = m_dbApp.ExecuteDataset(String.Format("SELECT 
                mainOper.OperType, 
                mainOper.Acct AS [OperNumber], 
                ISNULL(d.InvoiceNumber, 0) AS [InvoiceNumber],
                obj.Name AS [ObjectName], 
                mainOper.PartnerID, 
                p.Company AS [PartnerName], 
                mainOper.GoodID,
                g.Name AS [GoodsName], 
                (CASE g.Type WHEN {0} THEN 0 ELSE (mainOper.Sign * mainOper.Qtty) END) AS [QuantityItems], 
                (CASE g.Type WHEN {1} THEN (mainOper.Sign * mainOper.Qtty) ELSE 0 END) AS [QuantityItemsPacking], 
                (CASE g.Type WHEN {2} THEN 0 ELSE mainOper.PriceOut END) AS [PriceOutItems],
                (CASE g.Type WHEN {3} THEN mainOper.PriceOut ELSE 0 END) AS [PriceOutItemsPacking],
                ISNULL((CASE g.Type WHEN {4} THEN 0 ELSE SetPrice END), 0) AS [SetPriceItems],
                ISNULL((CASE g.Type WHEN {5} THEN SetPrice ELSE 0 END), 0) AS [SetPriceItemsPacking],
                (CASE g.Type WHEN {6} THEN 0 ELSE (mainOper.Sign * mainOper.Qtty) * mainOper.PriceOut END) AS [AmountItems],
                (CASE g.Type WHEN {7} THEN (mainOper.Sign * mainOper.Qtty) * mainOper.PriceOut ELSE 0 END) AS [AmountItemsPacking],
                (CASE g.Type WHEN {8} THEN 0 ELSE (mainOper.Sign * mainOper.Qtty) * (mainOper.PriceOut - ISNULL(SetPrice, 0)) END) AS [DiscountGAPItems],
                (CASE g.Type WHEN {9} THEN (mainOper.Sign * mainOper.Qtty) * (mainOper.PriceOut - ISNULL(SetPrice, 0)) ELSE 0 END) AS [DiscountGAPItemsPacking]
            FROM 
                (SELECT 
                        ISNULL(ur.[OldID], o.ID) AS [ID], 
                        o.OperType, 
                        o.Acct, 
                        o.GoodID, 
                        o.ObjectID, 
                        o.PartnerID, 
                        o.Qtty,
                        o.PriceOut, 
                        o.[Sign],
						ISNULL(
							(SELECT PriceOut
							FROM Operations
							WHERE ID =
							(
								SELECT MAX(ID)
								FROM Operations setPriceOper
								WHERE 1=1
									AND setPriceOper.OperType = 100 
									AND setPriceOper.GoodID = o.GoodID
									AND setPriceOper.ObjectID = o.ObjectID 
									AND setPriceOper.ObjectID = ?
									AND setPriceOper.ID < ISNULL(ur.[OldID], o.ID)
							))
						,0) AS [SetPrice]
                    FROM Operations o LEFT JOIN (
                        SELECT 
                            o.ID AS [NewID], 
                            ecr.ReceiptID AS [OldID]
                        FROM Operations o
                        LEFT JOIN ECRReceipts ecr ON (o.Acct = ecr.Acct AND o.OperType = ecr.OperType)
                        WHERE 
                            o.OperType <> 100
                            AND ecr.[Description] = '{10}'
                        ) AS ur ON o.ID = ur.NewID
                    WHERE 1=1
                        AND o.Date = ?
                        AND o.ObjectID = ?
                ) AS mainOper 
            INNER JOIN Partners p ON mainOper.PartnerID = p.ID
            INNER JOIN Goods g ON mainOper.GoodID = g.ID AND g.Type IN ({11})
            INNER JOIN Objects obj ON mainOper.ObjectID = obj.ID
            LEFT JOIN Documents d ON (mainOper.Acct = d.Acct AND mainOper.OperType = d.OperType)
            ORDER BY mainOper.ID ASC
                    ", GoodsType.Packing, GoodsType.Packing, GoodsType.Packing, GoodsType.Packing,
            GoodsType.Packing, GoodsType.Packing, GoodsType.Packing, GoodsType.Packing,
            GoodsType.Packing, GoodsType.Packing,
            Telbebex.Nomenclatures.Revaluation.RevaluationKey, supportedItemTypes),
            Me.baseData(0).ObjectId, Me.baseData(0).ReportDate.Date, Me.baseData(0).ObjectId)
                ' Parameters are bound in order: object for the SetPrice subquery, report date,
                ' then object.
                If operationData.Tables.Count > 0 Then
                    Dim dataArgument As OperationModel
                    Dim dataArgument2 As OperationModel
                    Dim groupSums As Double
                    Dim groupSumsPacking As Double
                    Dim discountActionModel As ItemAmountChangeModel
                    ' This helper list is reused for every group. AddRange copies its elements
                    ' into the target lists, so clearing it for the next group does not remove
                    ' entries already handed over.
                    Dim amountChangeModelList As New List(Of ItemAmountChangeModel)
                    ' First pass: every operation type except final deliveries, sale journals and
                    ' the two transfer types. Rows are grouped by type, partner and invoice
                    ' number. Rows without a document get invoice number 0, so operations of the
                    ' same type and partner merge into one entry. A non-numeric invoice number
                    ' makes CInt throw, which ends the whole method through the generic handler.
                    For Each g1 In operationData.Tables(0).AsEnumerable.Where(Function(row) row.Field(Of Integer)("OperType") <> TOperType.eComplexFinalDelivery And Not row.Field(Of Integer)("OperType") = TOperType.eSaleJournal And Not row.Field(Of Integer)("OperType") = TOperType.eMoveFrom And Not row.Field(Of Integer)("OperType") = TOperType.eMoveTo).GroupBy(Function(row) New With {Key .OperType = row.Field(Of Integer)("OperType"), Key .PartnerID = row.Field(Of Integer)("PartnerID"), Key .InvoiceNumber = CInt(row.Field(Of String)("InvoiceNumber"))})
                        dataArgument = New OperationModel()
                        ' Several operations can share one group, so the entry shows the highest
                        ' operation number among them.
                        dataArgument.OperNumber = g1.Max(Function(row) row.Field(Of Integer)("OperNumber"))
                        dataArgument.InvoiceNumber = g1.Key.InvoiceNumber
                        dataArgument.PartnerName = g1(0).Field(Of String)("PartnerName")
                        amountChangeModelList.Clear()
                        groupSums = 0
                        groupSumsPacking = 0
                        For Each operationRow As DataRow In g1
                            ' Balances add up signed amounts, so the sign of a group's total
                            ' follows the Sign values of its rows.
                            dataArgument.BalanceItems += operationRow.Field(Of Double)("AmountItems")
                            dataArgument.BalanceItemsPacking += operationRow.Field(Of Double)("AmountItemsPacking")
                            ' Rows priced exactly at the set price produce no discount line. Only
                            ' rows with a nonzero gap are collected.
                            If operationRow.Field(Of Double)("DiscountGAPItems") <> 0 Or operationRow.Field(Of Double)("DiscountGAPItemsPacking") <> 0 Then
                                discountActionModel = New ItemAmountChangeModel(g1.Key.OperType = TOperType.eMoveTo)
                                discountActionModel.OperNumber = operationRow.Field(Of Integer)("OperNumber")
                                discountActionModel.ItemId = operationRow.Field(Of Integer)("GoodID")
                                discountActionModel.ItemName = operationRow.Field(Of String)("GoodsName")
                                discountActionModel.QuantityItems = operationRow.Field(Of Double)("QuantityItems")
                                discountActionModel.QuantityItemsPacking = operationRow.Field(Of Double)("QuantityItemsPacking")
                                discountActionModel.OldPriceItems = operationRow.Field(Of Double)("SetPriceItems")
                                discountActionModel.NewPriceItems = operationRow.Field(Of Double)("PriceOutItems")
                                discountActionModel.OldPriceItemsPacking = operationRow.Field(Of Double)("SetPriceItemsPacking")
                                discountActionModel.NewPriceItemsPacking = operationRow.Field(Of Double)("PriceOutItemsPacking")
                                groupSums += discountActionModel.AmountGapItems
                                groupSumsPacking += discountActionModel.AmountGapItemsPacking
                                amountChangeModelList.Add(discountActionModel)
                            End If
                        Next

                        ' Groups whose type matches none of these cases produce no entry, and
                        ' their collected discount lines are dropped.
                        Select Case g1.Key.OperType
                            ' All three types are purchases, but only the two return types add
                            ' discount lines and totals. Plain receipts contribute their balance
                            ' only.
                            Case TOperType.eReceiptFromPartners, TOperType.eInvoicedReturnToPartner, TOperType.eReturnFromPartner
                                purchasesList.Add(dataArgument)
                                If g1.Key.OperType = TOperType.eReturnFromPartner Then
                                    ' The partner name is replaced by a fixed label, so the entry
                                    ' no longer shows the actual partner.
                                    dataArgument.PartnerName = "Notă de retur"
                                    Me.discountsList.AddRange(amountChangeModelList)
                                    baseData(0).IncreaseDecreaseAmountItems += groupSums
                                    baseData(0).IncreaseDecreaseAmountItemsPacking += groupSumsPacking
                                End If
                                If g1.Key.OperType = TOperType.eInvoicedReturnToPartner Then
                                    dataArgument.PartnerName = "Notă de credit"
                                    discountsList.AddRange(amountChangeModelList)
                                    baseData(0).IncreaseDecreaseAmountItems += groupSums
                                    baseData(0).IncreaseDecreaseAmountItemsPacking += groupSumsPacking
                                End If
                            ' Both types go to sales with their discount lines and totals. Only
                            ' the free delivery type gets a fixed label.
                            Case TOperType.eDeliveryFromProducer, TOperType.eFreeDeliveryOfInvoicedGoods
                                If g1.Key.OperType = TOperType.eFreeDeliveryOfInvoicedGoods Then dataArgument.PartnerName = "Anunţuri credit primite"
                                salesList.Add(dataArgument)
                                Me.discountsList.AddRange(amountChangeModelList)
                                baseData(0).IncreaseDecreaseAmountItems += groupSums
                                baseData(0).IncreaseDecreaseAmountItemsPacking += groupSumsPacking
                            Case TOperType.eInventory
                                dataArgument.PartnerName = "Inventar"
                                ' The balance sign decides the side. Example: an item balance of
                                ' +50 goes to purchases, while 0 or a negative value goes to
                                ' sales. A positive packing balance alone is also enough for
                                ' purchases.
                                If (dataArgument.BalanceItems > 0 Or dataArgument.BalanceItemsPacking > 0) Then
                                    purchasesList.Add(dataArgument)
                                Else
                                    salesList.Add(dataArgument)
                                End If
                                Me.discountsList.AddRange(amountChangeModelList)
                                baseData(0).IncreaseDecreaseAmountItems += groupSums
                                baseData(0).IncreaseDecreaseAmountItemsPacking += groupSumsPacking
                            ' Production entries take a fixed label and add no discount lines or
                            ' totals.
                            Case TOperType.ePaymentOfProducer
                                dataArgument.PartnerName = "Producţie"
                                Me.salesList.Add(dataArgument)
                            Case TOperType.eComplexPaymentOfProducer
                                dataArgument.PartnerName = "Producţie complexa"
                                Me.salesList.Add(dataArgument)
                            Case TOperType.eReceiptFromProducer
                                dataArgument.PartnerName = "Producţie"
                                Me.purchasesList.Add(dataArgument)
                            Case TOperType.eComplexReceiptFromProducer
                                dataArgument.PartnerName = "Producţie complexa"
                                Me.purchasesList.Add(dataArgument)
                        End Select
                    Next
                    ' Second pass: the four types excluded above. They are grouped by type,
                    ' partner and operation number, so each document becomes its own entry instead
                    ' of being merged by invoice.
                    For Each g1 In operationData.Tables(0).AsEnumerable.Where(Function(row) row.Field(Of Integer)("OperType") = TOperType.eComplexFinalDelivery Or row.Field(Of Integer)("OperType") = TOperType.eSaleJournal Or row.Field(Of Integer)("OperType") = TOperType.eMoveFrom Or row.Field(Of Integer)("OperType") = TOperType.eMoveTo).GroupBy(Function(row) New With {Key .OperType = row.Field(Of Integer)("OperType"), Key .PartnerID = row.Field(Of Integer)("PartnerID"), Key .OperNumber = row.Field(Of Integer)("OperNumber")})
                        dataArgument2 = New OperationModel()
                        dataArgument2.OperNumber = g1.Key.OperNumber
                        dataArgument2.PartnerName = g1(0).Field(Of String)("PartnerName")
                        amountChangeModelList.Clear()
                        groupSums = 0
                        groupSumsPacking = 0
                        For Each operationRow As DataRow In g1
                            dataArgument2.BalanceItems += operationRow.Field(Of Double)("AmountItems")
                            dataArgument2.BalanceItemsPacking += operationRow.Field(Of Double)("AmountItemsPacking")
                            If operationRow.Field(Of Double)("DiscountGAPItems") <> 0 Or operationRow.Field(Of Double)("DiscountGAPItemsPacking") <> 0 Then
                                ' Every line in this pass is built with False, whichever list it
                                ' ends up in.
                                discountActionModel = New ItemAmountChangeModel(False)
                                discountActionModel.OperNumber = operationRow.Field(Of Integer)("OperNumber")
                                discountActionModel.ItemId = operationRow.Field(Of Integer)("GoodID")
                                discountActionModel.ItemName = operationRow.Field(Of String)("GoodsName")
                                discountActionModel.QuantityItems = operationRow.Field(Of Double)("QuantityItems")
                                discountActionModel.QuantityItemsPacking = operationRow.Field(Of Double)("QuantityItemsPacking")
                                discountActionModel.OldPriceItems = operationRow.Field(Of Double)("SetPriceItems")
                                discountActionModel.OldPriceItemsPacking = operationRow.Field(Of Double)("SetPriceItemsPacking")
                                discountActionModel.NewPriceItems = operationRow.Field(Of Double)("PriceOutItems")
                                discountActionModel.NewPriceItemsPacking = operationRow.Field(Of Double)("PriceOutItemsPacking")
                                groupSums += discountActionModel.AmountGapItems
                                groupSumsPacking += discountActionModel.AmountGapItemsPacking
                                amountChangeModelList.Add(discountActionModel)
                            End If
                        Next
                        ' Sales-type documents and outgoing transfers add their gaps to the
                        ' discount totals. Incoming transfers add theirs to the revaluation totals
                        ' instead.
                        Select Case g1.Key.OperType
                            Case TOperType.eComplexFinalDelivery, TOperType.eSaleJournal
                                salesList.Add(dataArgument2)
                                Me.discountsList.AddRange(amountChangeModelList)
                                baseData(0).IncreaseDecreaseAmountItems += groupSums
                                baseData(0).IncreaseDecreaseAmountItemsPacking += groupSumsPacking
                            Case TOperType.eMoveFrom
                                dataArgument2.PartnerName = "Transfer de la "
                                ' Finds the name of the object holding the matching outgoing-side
                                ' operation, that is, the one with the same Acct and the opposite
                                ' transfer type. ExecuteScalar returns only the first column of
                                ' the first row.
                                Dim nodeText As Object = m_dbApp.ExecuteScalar(
                                "SELECT Objects.[Name]
                                FROM Operations, Objects
                                WHERE OperType = ? AND Acct = ? AND ObjectID = Objects.ID", CInt(TOperType.eMoveTo), dataArgument2.OperNumber)
                                ' When no matching operation exists, the result is Nothing or
                                ' DBNull and the label stays as the bare prefix.
                                If nodeText IsNot Nothing AndAlso Not IsDBNull(nodeText) Then
                                    dataArgument2.PartnerName += nodeText.ToString
                                End If
                                purchasesList.Add(dataArgument2)
                                Me.revaluationsList.AddRange(amountChangeModelList)
                                baseData(0).RevaluationItems += groupSums
                                baseData(0).RevaluationItemsPacking += groupSumsPacking
                            Case TOperType.eMoveTo
                                dataArgument2.PartnerName = "Transfer la "
                                ' Mirror of the lookup above: finds the object holding the
                                ' incoming-side operation with the same Acct.
                                Dim nodeText As Object = m_dbApp.ExecuteScalar(
                                "SELECT Objects.[Name]
                                FROM Operations, Objects
                                WHERE OperType = ? AND Acct = ? AND ObjectID = Objects.ID", CInt(TOperType.eMoveFrom), dataArgument2.OperNumber)
                                If nodeText IsNot Nothing AndAlso Not IsDBNull(nodeText) Then
                                    dataArgument2.PartnerName += nodeText.ToString
                                End If
                                salesList.Add(dataArgument2)
                                Me.discountsList.AddRange(amountChangeModelList)
                                baseData(0).IncreaseDecreaseAmountItems += groupSums
                                baseData(0).IncreaseDecreaseAmountItemsPacking += groupSumsPacking
                            ' These types add nothing in this pass.
                            Case TOperType.eProductsConsumption
                            Case TOperType.eProduction
                        End Select
                    Next
                End If
            End Using
        Catch ex As DatabaseConnectionException
            ' Errors are logged and swallowed. Entries and totals added before the failure remain,
            ' and CheckReportData still runs afterwards.
            WriteError(ex, "RaportDeGestiune.SetOperationData.DatabaseConnectionException")
        Catch ex As DatabaseNoSpaceException
            WriteError(ex, "RaportDeGestiune.SetOperationData.DatabaseNoSpaceException")
        Catch ex As DatabaseCorruptedException
            WriteError(ex, "RaportDeGestiune.SetOperationData.DatabaseCorruptedException")
        Catch ex As ReplicationIdentityRangeException
            WriteError(ex, "RaportDeGestiune.SetOperationData.ReplicationIdentityRangeException")
        Catch ex As DatabaseTriggerMessageException
            WriteError(ex, "RaportDeGestiune.SetOperationData.DatabaseTriggerMessageException")
        Catch ex As Exception
            WriteError(ex, "RaportDeGestiune.SetOperationData")
        End Try
    End Sub

    ''' <summary>
    ''' Needed because the loaders accumulate with +=. Without this reset, a second
    ''' PrepareReportData would double the totals and duplicate entries. Start and end balances and
    ''' the registration fields are not reset here; they are only overwritten by a full load.
    ''' </summary>
    Private Sub ClearPreviousReportData()
        purchasesList.Clear()
        salesList.Clear()
        discountsList.Clear()
        revaluationsList.Clear()
        Me.baseData(0).IncreaseDecreaseAmountItems = 0
        Me.baseData(0).IncreaseDecreaseAmountItemsPacking = 0
        Me.baseData(0).RevaluationItems = 0
        Me.baseData(0).RevaluationItemsPacking = 0
    End Sub
#End Region
End Class
