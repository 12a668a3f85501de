' Tests of Telbebex.Data.Database against MariaDB: parameters, the T-SQL adaptation, quoting, multi-statement datasets.
Imports System.Data
Imports Telbebex.Data
Imports Xunit

''' <summary>
''' Each test opens the shared test database through TestDb and works on rows it inserts or on
''' seeded rows. Sharing the collection keeps these tests from running in parallel with the rest of
''' that collection.
''' </summary>
<Collection(TestDb.Collection)>
Public Class DatabaseTests

    <Fact>
    Public Sub PositionalParametersBind()
        Dim db As Database = TestDb.Open()
        ' The insert quotes the reserved column Date with backticks, while the queries below write
        ' it in brackets, so the same row is reached through both quotings.
        TestDb.Execute("INSERT INTO operations (OperType, Acct, GoodID, Qtty, Sign, `Date`) VALUES (?, ?, ?, ?, ?, ?)",
                       2, 71001, 5, 2.5, -1, New DateTime(2024, 1, 31))
        ' Placeholders bind by position: 2, 71001 and the date fill the three ? in order, and CDbl
        ' converts the Object that ExecuteScalar returns.
        Assert.Equal(2.5, CDbl(db.ExecuteScalar("SELECT Qtty FROM operations WHERE OperType = ? AND Acct = ? AND [Date] = ?",
                                                2, 71001, New DateTime(2024, 1, 31))))
        ' The insert above does not set Note, and Read must still return the row under the IS NULL
        ' filter.
        Dim reader As IDataReader = db.ExecuteReader("SELECT [Date], Sign FROM operations WHERE Acct = ? AND Note IS NULL", 71001)
        Assert.True(reader.Read())
        Assert.Equal(New DateTime(2024, 1, 31), CDate(reader("Date")))
        reader.Close()
        ' The extra argument has no placeholder to fill, and the single row returned shows that a
        ' surplus parameter does not make the query fail.
        Assert.Equal(1, db.ExecuteDataset("SELECT Acct FROM operations WHERE Acct = 71001", "surplus").Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub IsNullAndConvertBecomeMariaDbFunctions()
        Dim db As Database = TestDb.Open()
        TestDb.Execute("INSERT INTO documents (OperType, Acct, InvoiceNumber, InvoiceDate) VALUES (?, ?, ?, ?)",
                       2, 71002, "0000000042", New DateTime(2024, 1, 31))
        ' ExternalInvoiceNumber is not inserted, so the CASE misses ' ' and ISNULL yields 0. The
        ' first ? gets -1, an account with no operations, so MAX is NULL and the outer ISNULL
        ' gives 0. The second ? gets 71002.
        Dim row As DataRow = db.ExecuteDataset(
            "SELECT CASE documents.ExternalInvoiceNumber WHEN ' ' THEN '0' ELSE ISNULL(documents.ExternalInvoiceNumber, 0) END AS [InvoiceAcct], " &
            "CONVERT(char, documents.InvoiceDate, 104) AS InvoiceDate, CONVERT(char, documents.InvoiceDate, 101) AS CurrentDate, " &
            "ISNULL((SELECT MAX(o.ID) FROM operations o WHERE o.Acct = ? AND (o.OperType IN (2, 16))), 0) AS LastID " &
            "FROM documents WHERE documents.Acct = ?", -1, 71002).Tables(0).Rows(0)
        Assert.Equal("0", row("InvoiceAcct").ToString())
        Assert.Equal("31.01.2024", row("InvoiceDate").ToString())
        Assert.Equal("01/31/2024", row("CurrentDate").ToString())
        Assert.Equal(0L, CLng(row("LastID")))
    End Sub

    <Fact>
    Public Sub BracketsBecomeBackticksOutsideStringLiterals()
        Dim db As Database = TestDb.Open()
        ' Brackets and the doubled quote inside literals, and the quote inside the bracketed
        ' alias, must stay as written, while the bracketed names outside literals become
        ' identifiers.
        Dim table As DataTable = db.ExecuteDataset(
            "SELECT 'a [b] c''s' AS [Text], objects.[Name] AS [qttyand'Main store'], '\\[x]' AS [Back] FROM [objects] WHERE objects.ID = ?", 1).Tables(0)
        Assert.Equal("a [b] c's", table.Rows(0)("Text"))
        Assert.Equal("Main store", table.Rows(0)("qttyand'Main store'"))
        ' MariaDB reads the backslash in '\\[x]' as an escape, so one backslash remains before the
        ' bracketed text.
        Assert.Equal("\[x]", table.Rows(0)("Back"))
        ' Key is a reserved word in MariaDB, so [Key] only runs once it is quoted as an
        ' identifier.
        Assert.Equal("1", db.ExecuteScalar("SELECT configuration.Value FROM configuration WHERE configuration.[Key] = 'configkey49' AND configuration.UserID = ?", 1))
    End Sub

    <Fact>
    Public Sub CastAsVarcharAndFloatRun()
        Dim db As Database = TestDb.Open()
        TestDb.Execute("INSERT INTO cashbook (`Date`, `Desc`, OperType, Sign, Profit) VALUES (?, ?, ?, ?, ?)", New DateTime(2024, 2, 1), "rent", 2, -1, 100.0)
        TestDb.Execute("INSERT INTO goods (Code, Name) VALUES (?, ?)", "1000000001", "Cast test")
        ' OperType 2 takes the Rent branch, and Sign -1 makes Expense equal to the inserted Profit
        ' of 100.
        Dim row As DataRow = db.ExecuteDataset(
            "SELECT [Desc] AS [Description], CASE cashbook.OperType  WHEN 1 THEN CAST('Salary' AS varchar)  WHEN 2 THEN CAST('Rent' AS varchar) END AS [Type], " &
            "(CASE Sign WHEN -1 THEN Profit ELSE 0 END) AS [Expense] FROM cashbook WHERE [Desc] = ?", "rent").Tables(0).Rows(0)
        Assert.Equal("Rent", row("Type"))
        Assert.Equal(100.0, CDbl(row("Expense")))
        ' The code 1000000001 is all digits, so IsNumeric returns 1 and the CAST branch yields it
        ' as a float instead of 0.
        Assert.Equal(1000000001.0, CDbl(db.ExecuteScalar(
            "SELECT CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END FROM goods WHERE goods.Name = ?", "Cast test")))
    End Sub

    <Fact>
    Public Sub ParseInputParameterQuotesForMariaDb()
        Dim db As Database = TestDb.Open()
        Dim company As String = "O'Brien \ Sons\"
        TestDb.Execute("INSERT INTO partners (Code, Company) VALUES (?, ?)", "T-71005", company)
        ' The quote and each backslash are doubled; without that, MariaDB would read the trailing
        ' backslash as escaping the literal's closing quote.
        Assert.Equal("O''Brien \\ Sons\\", db.ParseInputParameter(company, False))
        Assert.Equal("T-71005", db.ExecuteScalar("SELECT partners.Code FROM partners WHERE partners.Company = '" & db.ParseInputParameter(company, False) & "'"))
        Assert.Equal("T-71005", db.ExecuteScalar("SELECT partners.Code FROM partners WHERE partners.Company LIKE '" & db.ParseInputParameter("O'Brien", False) & "%'"))
    End Sub

    <Fact>
    Public Sub ExecuteDatasetRunsEveryStatementOfAList()
        Dim db As Database = TestDb.Open()
        Dim data As DataSet = db.ExecuteDataset({"SELECT ID, Company FROM Registration WHERE IsDefault = -1", "SELECT ID, Currency FROM currencies ORDER BY ID"})
        Assert.Equal(2, data.Tables.Count)
        Assert.Equal("Telbebex Ltd", data.Tables(0).Rows(0)("Company"))
        Assert.Equal("BGN", data.Tables(1).Rows(0)("Currency"))
        ' Statements prefixed with DIRECT or OUTPUT still return their row, whether the column is
        ' written with backticks or brackets.
        Assert.Equal(1, db.ExecuteDataset("DIRECT SELECT `Name` FROM users WHERE ID = 1").Tables(0).Rows.Count)
        Assert.Equal(1, db.ExecuteDataset("OUTPUT SELECT [Name] FROM users WHERE ID = 1").Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub UnreachableServerRaisesDatabaseConnectionException()
        ' Nothing listens on port 1. Building the object must not fail, and the
        ' DatabaseConnectionException is expected from the first query.
        Dim db As New Database("127.0.0.1", 1, TestDb.Name, TestDb.User, TestDb.Password)
        Assert.Throws(Of DatabaseConnectionException)(Function() db.ExecuteScalar("SELECT 1"))
    End Sub
End Class
