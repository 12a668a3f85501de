' Shared helpers of the Reports tests: one set of rows (IDs 9001.., dates in March 2031) loaded once
' into the test database, and a data layer set up the way its filter form's FillDBLayer leaves it.
Imports System.Data
Imports System.Reflection
Imports Telbebex.Reports.BaseClasses
Imports Xunit

''' <summary>
''' Every member is Shared. Tests call Prep for a data layer, override single filters with SetP or
''' direct assignment, then pass the layer to Run and total a column of the result with Sum. The
''' rows script runs at most once per process, guarded by s_lock and s_loaded.
''' </summary>
Public NotInheritable Class ReportsData
    ''' <summary>
    ''' DateFrom and DateTo cover the whole of March 2031. Every operation, payment, cash book,
    ''' receipt and log row in Rows falls between 1 and 15 March, so the default range Prep sets
    ''' takes in all of them.
    ''' </summary>
    Public Shared ReadOnly DateFrom As New Date(2031, 3, 1)
    Public Shared ReadOnly DateTo As New Date(2031, 3, 31)

    ''' <summary>
    ''' Serialises the first load, so two tests calling Db at once cannot both run the script.
    ''' </summary>
    Private Shared ReadOnly s_lock As New Object()
    ''' <summary>
    ''' Shared by every test in the process. It is set only after ExecuteScript returns, so a script
    ''' that throws leaves it False and the next call tries the load again.
    ''' </summary>
    Private Shared s_loaded As Boolean

    ''' <summary>The test database with the reports' rows in it.</summary>
    Public Shared Function Db() As Telbebex.Data.Database
        ' A database object is obtained on every call, outside the lock. Only the first caller in
        ' the process also runs the rows script on it.
        Dim database As Telbebex.Data.Database = TestDb.Open()
        SyncLock s_lock
            If Not s_loaded Then
                ' Runs the whole Rows string as one script: fixed IDs 9001 and up, plus the
                ' per-user configuration rows that Prep's user choice depends on.
                TestDb.ExecuteScript(database, Rows)
                s_loaded = True
            End If
        End SyncLock
        Return database
    End Function

    ''' <summary>
    ''' The data layer with every filter empty and shown (InSELECT), sort 0, the
    ''' March 2031 date range, a configuration (Lot and VATPrice off unless asked: users 9002 and 9003 have them on)
    ''' and the test database: the state a filter form leaves after FillDBLayer with nothing typed.
    ''' </summary>
    Public Shared Function Prep(Of T As BaseDBLayer)(dbl As T, Optional inSelect As Boolean = True,
                                                      Optional lot As Boolean = False, Optional vatPrice As Boolean = False) As T
        ' Going through Db means the configuration rows for users 9002 and 9003 are in the
        ' database before the configuration is built on it.
        Dim database As Telbebex.Data.Database = Db()
        Dim config As New Telbebex.Setup.Configuration(database)
        ' Lot takes precedence over VATPrice. For example, Prep(dbl, lot:=True, vatPrice:=True)
        ' selects user 9002, so only Lot is on. With neither flag set, user 1 is used, and the
        ' script adds no configuration rows for that user.
        config.ActiveUserID = If(lot, 9002, If(vatPrice, 9003, 1))
        ' The layer keeps this configuration. Run also makes it Setup.Config.Current while the
        ' query is built and run.
        dbl.Config = config
        ' One database serves as both the application and the replication connection.
        dbl.DBApplication = database
        dbl.DBReplication = database
        ' Walks every public property of BaseDBLayer and resets each writable one of the two
        ' parameter types. A reused layer therefore gets its filters back to empty values. The
        ' type check uses Is, so it matches the exact declared type only.
        For Each p As PropertyInfo In GetType(BaseDBLayer).GetProperties()
            If Not p.CanWrite Then Continue For
            If p.PropertyType Is GetType(ReportParameterRestrictClass) Then
                ' The operator comes from the property's name. A name ending in "To" (for example
                ' pInvoiceNoTo) gets "<=", and every other name (pDateFrom, pGoodPrice, ...) gets
                ' ">=". The value is empty and typed Double.
                p.SetValue(dbl, New ReportParameterRestrictClass("", GetType(Double), inSelect, If(p.Name.EndsWith("To"), "<=", ">=")))
            ElseIf p.PropertyType Is GetType(ReportParameterClass) Then
                ' Plain parameters get an empty String value, shown or hidden according to
                ' inSelect.
                p.SetValue(dbl, New ReportParameterClass("", GetType(String), inSelect))
            End If
        Next
        ' SetP keeps its own inSelect default of True, so the sort parameter is in the select even
        ' when Prep is called with inSelect:=False.
        SetP(dbl, "pSortBy", "0")
        ' The dates must be set after the loop; otherwise the loop would blank them again with
        ' empty restrict parameters.
        dbl.pDateFrom = New ReportParameterRestrictClass(DateFrom, GetType(Date), inSelect, ">=")
        dbl.pDateTo = New ReportParameterRestrictClass(DateTo, GetType(Date), inSelect, "<=")
        ' Returns the same instance typed as T, so a call can be nested in Run or in further
        ' setup.
        Return dbl
    End Function

    ''' <summary>Sets a p-property by name to an Integer-typed value (sort, variant, ...).</summary>
    Public Shared Sub SetP(dbl As BaseDBLayer, name As String, value As String, Optional inSelect As Boolean = True)
        ' The lookup is on BaseDBLayer, so the name must be a public property of BaseDBLayer or
        ' one of its bases. An unknown name makes GetProperty return Nothing, and the call then
        ' throws. The value stays a string but is typed Integer, as a combo index would be.
        GetType(BaseDBLayer).GetProperty(name).SetValue(dbl, New ReportParameterClass(value, GetType(Integer), inSelect))
    End Sub

    ''' <summary>
    ''' GetSQL, then the query through ReportExecutionClass on MariaDB, as the result window runs it
    ''' (expression columns of the data layer, post-processor, IsTotal column).
    ''' </summary>
    Public Shared Function Run(dbl As BaseDBLayer, Optional postProcessor As Telbebex.Reports.IDataTablePostProcessor = Nothing) As DataTable
        ' Some data layers read the current configuration (Setup.Config): the data layer's, while it runs.
        Dim current As Telbebex.Setup.Configuration = Telbebex.Setup.Config.Current
        ' Swapped only around the query; the Finally puts the previous configuration back even
        ' when an assertion fails.
        Telbebex.Setup.Config.Current = dbl.Config
        Try
            ' GetSQL reports failure by returning False. The test then fails with "no SQL" before
            ' anything reaches the server.
            Assert.True(dbl.GetSQL(), "no SQL")
            ' Both arguments come from Db, just as Prep gives the layer one database for
            ' application and replication.
            Dim execution As New ReportExecutionClass(Db(), Db())
            execution.SQL = dbl.SQL
            ' The layer's expression columns and the optional post-processor are applied as the
            ' result window applies them, so the tests see the columns it would show.
            execution.ExpressionColumns = dbl.ExtraColumns
            execution.PostProcessor = postProcessor
            Dim table As DataTable = Nothing
            ' When ExecuteReport returns False, the same SQL is run directly so the server's error
            ' surfaces as an exception. If that call does not throw, table stays Nothing and the
            ' next assertion fails.
            If Not execution.ExecuteReport(table) Then Db().ExecuteDataset(dbl.SQL) ' throws the server's message
            Assert.NotNull(table)
            Return table
        Finally
            ' Restored in every case, so one test's configuration never leaks into another's
            ' query.
            Telbebex.Setup.Config.Current = current
        End Try
    End Function

    ''' <summary>
    ''' Adds a column over the rows the filter selects; a Nothing filter selects every row. DBNull
    ''' cells are skipped. CDbl throws on text that is not numeric. The result is rounded to 6
    ''' places so exact Double comparisons hold: 0.1 + 0.2 gives 0.30000000000000004, which rounds
    ''' to 0.3.
    ''' </summary>
    Public Shared Function Sum(table As DataTable, column As String, Optional filter As String = Nothing) As Double
        Dim total As Double = 0
        For Each row As DataRow In table.Select(filter)
            If Not IsDBNull(row(column)) Then total += CDbl(row(column))
        Next
        Return Math.Round(total, 6)
    End Function

    ' Goods 9001 apple (in 2, out 5), 9002 pear (in 3, out 6), 9003 pie (a recipe, print name of the
    ' apple); client 9001, supplier 9002; locations 9001 store, 9002 shop; user 9001; lot 9001.
    ' Operations of March 2031, one document (Acct 91xx) per operation type.
    Private Const Rows As String =
"INSERT IGNORE INTO operationtype (ID, BG, EN) VALUES (1,'Доставка','Delivery'),(2,'Продажба','Sale'),(3,'Брак','Waste'),(4,'Ревизия','Revision'),(5,'Вложени','Materials'),(6,'Произведени','Production'),(7,'Приемане','Transfer in'),(8,'Трансфер','Transfer'),(11,'Отписване','Write-out'),(12,'Заявка','Request'),(13,'Оферта','Offer'),(14,'Проформа','Proforma'),(15,'Консигнация','Consignment'),(16,'Отчет консигнация','Consignment accounting'),(17,'Връщане консигнация','Consignment return'),(19,'Поръчка','Order'),(20,'Рецепта вход','Recipe in'),(21,'Рецепта изход','Recipe out'),(26,'Дебитно известие','Debit note'),(27,'Кредитно известие','Credit note'),(28,'Гаранционна карта','Guarantee'),(34,'Рекламация','Refund'),(36,'Аванс','Advance'),(37,'Получено ДИ','Received debit note'),(38,'Получено КИ','Received credit note'),(40,'Входящ контрол','Input control'),(41,'Консигнация от доставчик','Consignment by supplier'),(42,'Отчет консигнация от доставчик','Supplier consignment accounting'),(43,'Връщане на доставчик','Supplier consignment return');
INSERT IGNORE INTO paymenttypes (ID, Name, PaymentMethod) VALUES (1, 'Cash', 1), (2, 'Bank', 2), (3, 'Card', 3);
INSERT INTO goodsgroups (ID, Name, Code) VALUES (9001, 'RPT Fruit', '9001');
INSERT INTO partnersgroups (ID, Name, Code) VALUES (9001, 'RPT Clients', '9001');
INSERT INTO objectsgroups (ID, Name, Code) VALUES (9001, 'RPT Stores', '9001');
INSERT INTO usersgroups (ID, Name, Code) VALUES (9001, 'RPT Staff', '9001');
INSERT INTO goods (ID, Code, Name, Name2, Barcode1, Measure1, PriceIn, PriceOut1, PriceOut2, MinQtty, NormalQtty, GroupID, Type, IsRecipe) VALUES
 (9001, 'R001', 'RPT Apple', 'RPT Apple', '9900001', 'kg', 2, 5, 4.5, 20, 30, 9001, 0, 0),
 (9002, 'R002', 'RPT Pear', 'RPT Pear', '9900002', 'kg', 3, 6, 5.5, 0, 0, 9001, 0, 0),
 (9003, 'R003', 'RPT Pie', 'RPT Apple', '9900003', 'pcs', 4, 9, 8, 0, 0, 9001, 8, -1);
INSERT INTO partners (ID, Code, Company, Company2, City, Bulstat, TaxNo, GroupID, CardNumber) VALUES
 (9001, 'RP1', 'RPT Client', 'RPT Client', 'Sofia', '900000001', 'BG900000001', 9001, 'C-9001'),
 (9002, 'RP2', 'RPT Supplier', 'RPT Supplier', 'Varna', '900000002', 'BG900000002', 9001, 'C-9002');
INSERT INTO objects (ID, Code, Name, Name2, PriceGroup, GroupID) VALUES (9001, 'RO1', 'RPT Store', 'RPT Store', 1, 9001), (9002, 'RO2', 'RPT Shop', 'RPT Shop', 2, 9001);
INSERT INTO users (ID, Code, Name, Name2, GroupID, UserLevel, CardNumber) VALUES (9001, 'RU1', 'RPT Clerk', 'RPT Clerk', 9001, 1, 'U-9001');
INSERT INTO configuration (`Key`, Value, UserID) VALUES ('Lot', '-1', 9002), ('VATPrice', '-1', 9003);
INSERT INTO lots (ID, SerialNo, ProductionDate, EndDate, Location) VALUES (9001, 'SN-9001', '2031-01-01', '2032-01-01', 'A1');
INSERT INTO operations (OperType, Acct, GoodID, Qtty, Sign, PriceIn, PriceOut, VATIn, VATOut, PartnerID, ObjectID, OperatorID, UserID, `Date`, Lot, LotID, SrcDocID) VALUES
 (1, 9101, 9001, 10, 1, 2, 5, 0.4, 1, 9002, 9001, 9001, 9001, '2031-03-01', 'L1', 9001, 0),
 (1, 9101, 9002, 5, 1, 3, 6, 0.6, 1.2, 9002, 9001, 9001, 9001, '2031-03-01', '', 0, 0),
 (2, 9102, 9001, 3, -1, 2, 5, 0.4, 1, 9001, 9001, 9001, 9001, '2031-03-02', 'L1', 9001, 0),
 (2, 9102, 9002, 1, -1, 3, 6, 0.6, 1.2, 9001, 9001, 9001, 9001, '2031-03-02', '', 0, 0),
 (16, 9103, 9001, 1, -1, 2, 5, 0.4, 1, 9001, 9001, 9001, 9001, '2031-03-03', '', 0, 0),
 (3, 9104, 9001, 1, -1, 2, 5, 0.4, 1, 9001, 9001, 9001, 9001, '2031-03-04', '', 0, 0),
 (8, 9105, 9001, 2, -1, 2, 5, 0.4, 1, 9001, 9001, 9001, 9001, '2031-03-05', '', 0, 0),
 (7, 9105, 9001, 2, 1, 2, 5, 0.4, 1, 9001, 9002, 9001, 9001, '2031-03-05', '', 0, 0),
 (11, 9106, 9002, 1, -1, 3, 6, 0.6, 1.2, 9001, 9001, 9001, 9001, '2031-03-06', '', 0, 0),
 (34, 9107, 9001, 1, 1, 2, 5, 0.4, 1, 9001, 9001, 9001, 9001, '2031-03-07', '', 0, 0),
 (13, 9108, 9001, 2, 0, 2, 5, 0.4, 1, 9001, 9001, 9001, 9001, '2031-03-08', '', 0, 0),
 (14, 9109, 9001, 2, 0, 2, 5, 0.4, 1, 9001, 9001, 9001, 9001, '2031-03-08', '', 0, 0),
 (19, 9110, 9001, 2, 0, 2, 5, 0.4, 1, 9001, 9001, 9001, 9001, '2031-03-08', '', 0, 0),
 (12, 9111, 9002, 4, 0, 3, 6, 0.6, 1.2, 9002, 9001, 9001, 9001, '2031-03-08', '', 0, 0),
 (15, 9113, 9001, 4, -1, 2, 5, 0.4, 1, 9001, 9001, 9001, 9001, '2031-03-09', '', 0, 0),
 (16, 9113, 9001, 2, 0, 2, 5, 0.4, 1, 9001, 9001, 9001, 9001, '2031-03-10', '', 0, 9113),
 (17, 9114, 9001, 1, 1, 2, 5, 0.4, 1, 9001, 9001, 9001, 9001, '2031-03-11', '', 0, 9113),
 (41, 9115, 9002, 6, 1, 3, 6, 0.6, 1.2, 9002, 9001, 9001, 9001, '2031-03-09', '', 0, 0),
 (42, 9116, 9002, 2, 0, 3, 6, 0.6, 1.2, 9002, 9001, 9001, 9001, '2031-03-10', '', 0, 9115),
 (43, 9117, 9002, 1, -1, 3, 6, 0.6, 1.2, 9002, 9001, 9001, 9001, '2031-03-11', '', 0, 9115),
 (5, 9118, 9001, 2, -1, 2, 5, 0.4, 1, 1, 9001, 9001, 9001, '2031-03-12', '', 0, 9118),
 (6, 9118, 9003, 1, 1, 4, 9, 0.8, 1.8, 1, 9001, 9001, 9001, '2031-03-12', '', 0, 9118),
 (20, 9119, 9001, 1, 0, 2, 5, 0.4, 1, 1, 9001, 9001, 9001, '2031-03-12', '', 0, 0),
 (22, 9126, 9001, 1, 0, 2, 5, 0.4, 1, 1, 9001, 9001, 9001, '2031-03-12', '', 0, 0),
 (23, 9126, 9003, 1, 0, 4, 9, 0.8, 1.8, 1, 9001, 9001, 9001, '2031-03-12', '', 0, 0),
 (24, 9127, 9001, 3, -1, 2, 5, 0.4, 1, 1, 9001, 9001, 9001, '2031-03-12', '', 0, 9127),
 (25, 9127, 9003, 2, 1, 4, 9, 0.8, 1.8, 1, 9001, 9001, 9001, '2031-03-12', '', 0, 9127),
 (21, 9119, 9003, 1, 0, 4, 9, 0.8, 1.8, 1, 9001, 9001, 9001, '2031-03-12', '', 0, 0),
 (26, 9120, 9001, 1, 0, 2, 5, 0.4, 1, 9001, 9001, 9001, 9001, '2031-03-13', '', 0, 9102),
 (27, 9121, 9001, 1, 0, 2, 5, 0.4, 1, 9001, 9001, 9001, 9001, '2031-03-13', '', 0, 9102),
 (37, 9122, 9002, 1, 0, 3, 6, 0.6, 1.2, 9002, 9001, 9001, 9001, '2031-03-13', '', 0, 9101),
 (38, 9123, 9002, 1, 0, 3, 6, 0.6, 1.2, 9002, 9001, 9001, 9001, '2031-03-13', '', 0, 9101),
 (28, 9124, 9001, 1, 0, 2, 5, 0.4, 1, 9001, 9001, 9001, 9001, '2031-03-14', '', 0, 0),
 (40, 9125, 9002, 5, 0, 3, 6, 0.6, 1.2, 9002, 9001, 9001, 9001, '2031-03-14', '', 0, 0),
 (4, 9128, 9002, -8, 1, 3, 6, 0.6, 1.2, 1, 9001, 9001, 9001, '2031-03-15', '', 0, 1),
 (4, 9128, 9002, 7, 1, 3, 6, 0.6, 1.2, 1, 9001, 9001, 9001, '2031-03-15', '', 0, 2);
INSERT INTO documents (OperType, Acct, InvoiceNumber, InvoiceDate, DocumentType, PaymentType, Recipient) VALUES
 (2, 9102, '0000009102', '2031-03-02', 0, 1, 'RPT Recipient'),
 (1, 9101, '0000009101', '2031-03-01', 0, 1, NULL),
 (14, 9109, '0000009109', '2031-03-08', 0, 1, NULL),
 (26, 9120, '0000009120', '2031-03-13', 1, 1, NULL),
 (27, 9121, '0000009121', '2031-03-13', 2, 1, NULL),
 (37, 9122, '0000009122', '2031-03-13', 1, 1, NULL),
 (38, 9123, '0000009123', '2031-03-13', 2, 1, NULL);
INSERT INTO payments (Acct, OperType, PartnerID, Qtty, Mode, Sign, `Date`, UserID, ObjectID, Type, EndDate) VALUES
 (9102, 2, 9001, 25.2, -1, 1, '2031-03-02', 9001, 9001, 1, '2031-03-09'),
 (9102, 2, 9001, 20, 1, 1, '2031-03-02', 9001, 9001, 1, '2031-03-09'),
 (9101, 1, 9002, 38, -1, -1, '2031-03-01', 9001, 9001, 1, '2031-03-08'),
 (9101, 1, 9002, 38, 1, -1, '2031-03-03', 9001, 9001, 2, '2031-03-08'),
 (9130, 36, 9001, 50, 1, 1, '2031-03-05', 9001, 9001, 1, NULL);
INSERT INTO store (ObjectID, GoodID, Qtty, Price) VALUES (9001, 9001, 3, 2), (9001, 9002, 4, 3), (9002, 9001, 2, 2);
INSERT INTO cashbook (`Date`, `Desc`, OperType, Sign, Profit, UserID, ObjectID) VALUES
 ('2031-03-06', 'RPT rent', 2, -1, 100, 9001, 9001), ('2031-03-06', 'RPT takings', 1, 1, 300, 9001, 9001);
INSERT INTO ecrreceipts (ReceiptID, ReceiptDate, ReceiptType, ECRID, `Description`, Total, OperType, Acct, UserID) VALUES
 (1, '2031-03-02 10:30:00', 1, 'RPTECR01', 'Receipt 1', 25.2, 2, 9102, 9001), (2, '2031-03-02 18:00:00', 1, 'RPTECR01', 'Receipt 2', 6, 2, 9103, 9001);
INSERT INTO applicationlog (Message, UserID, UserRealTime, MessageSource) VALUES ('RPT login', 9001, '2031-03-02 09:00:00', 'RPT'), ('RPT logout', 9001, '2031-03-02 17:00:00', 'RPT');
INSERT INTO transformations (RootOperType, RootAcct, FromOperType, FromAcct, ToOperType, ToAcct) VALUES (13, 9108, 13, 9108, 14, 9109), (13, 9108, 14, 9109, 19, 9110);
"
End Class
