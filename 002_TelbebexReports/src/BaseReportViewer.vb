' Shows a totals report in a WinForms ReportViewer by building one SQL text from a template whose
' brace-wrapped tokens are swapped for table names, column expressions or a literal 1, according
' to the chosen operation type, category and grouping. CreateReportViewerObject is the entry
' point: it shifts the list indices, picks the grouped or simple embedded layout, sets the report
' parameters, then calls GetData, which replaces the shared data table that is then bound as the
' report's data source. GetData hands the choice between the Operations and Payments tables to
' SetMainTableForGoodsCategory. PrintReport and GetReportBytesArray work on the report the viewer
' last loaded.
Imports Telbebex.Setup

Public Class BaseReportViewer
    
    ''' <summary>
    ''' Result of the last GetData call; each query replaces the table object rather than refilling
    ''' it.
    ''' </summary>
    Private data As DataTable
    Private dbApp As Telbebex.Data.Database
    ''' <summary>
    ''' A click on btnClose only raises this event with the form itself; nothing in this class
    ''' closes or disposes the form.
    ''' </summary>
    Public Event ReportFormClosing(ByVal report As BaseReportViewer)
    Private printer As ReportPrinter

    ''' <summary>
    ''' Starts with an empty table so data is never Nothing before the first query.
    ''' </summary>
    Public Sub New(ByVal conf As Configuration, ByVal db As Telbebex.Data.Database)
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dbApp = db
        data = New DataTable
        printer = New ReportPrinter
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        RaiseEvent ReportFormClosing(Me)
    End Sub

    Public Sub CreateReportViewerObject(ByVal operTypeIndex As Integer, ByVal categoryIndex As Integer, ByVal groupIndex As Integer, _
                                          ByVal isCount As Boolean, ByVal isSorted As Boolean, ByVal dateFrom As DateTime, ByVal dateTo As DateTime, ByVal reportCaption As String)
        ' The viewer is reused on later calls, so old data sources are cleared to leave a single
        ' source per run.
        If repViewer Is Nothing Then
            repViewer = New Microsoft.Reporting.WinForms.ReportViewer()
        End If
        repViewer.LocalReport.DataSources.Clear()
        ' Negating a True Boolean gives 1, so corrector is 1 for operation types above 1 and 0
        ' otherwise; for example, operTypeIndex 3 with categoryIndex 0 becomes category 1.
        Dim corrector As Integer = CInt(-Not (operTypeIndex <= 1))
        ' -1 means no grouping and is kept as is; any other group index shifts along with the
        ' category.
        groupIndex = CInt(IIf((groupIndex = -1), groupIndex, (groupIndex + corrector)))
        categoryIndex += corrector
        ' The grouped layout is used only for group indices 0 to 6 and when the category index is
        ' not 4; anything else gets the simple layout.
        SetRDLCPath((groupIndex > -1 AndAlso groupIndex < 7) AndAlso Not categoryIndex = 4)
        Dim ReportParam(1) As Microsoft.Reporting.WinForms.ReportParameter
        ReportParam(0) = New Microsoft.Reporting.WinForms.ReportParameter("ReportName", reportCaption)
        ReportParam(1) = New Microsoft.Reporting.WinForms.ReportParameter("isSorted", isSorted.ToString)

        ' Parameters are set after the embedded resource is chosen, because LocalReport checks
        ' them against the loaded definition; isSorted goes in as the text "True" or "False".
        repViewer.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {ReportParam(0), ReportParam(1)})
        GetData(operTypeIndex, categoryIndex, groupIndex, isCount, dateFrom, dateTo)
        ' GetData replaces the data field, so the source is added only after it returns; the name
        ' must match the dataset in both layouts.
        repViewer.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("BaseReportObject_Single", data))
        repViewer.RefreshReport()
    End Sub

    Private Sub SetRDLCPath(ByVal isGrouped As Boolean)
        If isGrouped Then
            repViewer.LocalReport.ReportEmbeddedResource = "BaseReportWizard_Grouped.rdlc"
        Else
            repViewer.LocalReport.ReportEmbeddedResource = "BaseReportWizard_Simple.rdlc"
        End If
    End Sub

    Private Sub GetData(ByVal operTypeIndex As Integer, ByVal categoryIndex As Integer, ByVal groupIndex As Integer, _
                          ByVal isCount As Boolean, ByVal dateFrom As Date, ByVal dateTo As Date)

        Dim Sql As String = "SELECT SUM(mainTable.Qtty * {PriceParam}) AS [Value], " & IIf((categoryIndex = 4), "{period}", "{supportingTable}.Name").ToString + " AS [Category]" + _
            IIf((groupIndex = -1), "", ", {groupTable}.Name AS [Group]}").ToString + _
            " {?} FROM mainTable, {supportingTable}" + IIf((groupIndex = -1), "", ", {groupTable}").ToString + _
            " WHERE {mainTable.Date >}= ? AND {mainTable.Date <}= ? AND {supportingTable}.ID = mainTable.{supportingItemID} And {mainTable.OperType} = ? AND {mainTable.Sign} = ? AND {supportingTable}.ID <> 1 AND {mainTable.Mode} = ? AND {groupTable.ID} = {mainTable.groupItemID}" + _
            " GROUP BY {supportingTable}.Name {otherGroupParameters}"
        ' Five positional values for the five "?" marks: date from, date to, operation type, sign
        ' and mode.
        Dim params(4) As Object

        ' An unset date equals the default Date value; the condition becomes "1= ?" with value 1,
        ' so it holds for every row while the placeholder count stays five.
        If (dateFrom = New Date(1, 1, 1)) Then
            Sql = Sql.Replace("{mainTable.Date >}", "1")
            params(0) = 1
        Else
            params(0) = dateFrom
        End If

        If (dateTo = New Date(1, 1, 1)) Then
            Sql = Sql.Replace("{mainTable.Date <}", "1")
            params(1) = 1
        Else
            params(1) = dateTo
        End If
        ' Grouping runs first because the category and operation steps rename text that these
        ' branches insert, such as every "mainTable".
        Select Case groupIndex
            Case ReportGroupBy.Nothing, -1
                Sql = Sql.Replace("{groupTable.ID}", "1")
                Sql = Sql.Replace("{mainTable.groupItemID}", "1")
                Sql = Sql.Replace(", {groupTable}.Name AS [Group]}", "")
                Sql = Sql.Replace(", {groupTable}", "")
                ' For the Period category the token is left for the category step, which replaces
                ' it itself.
                If Not (categoryIndex = ReportCategory.Period) Then Sql = Sql.Replace("{otherGroupParameters}", "")
            Case ReportGroupBy.Goods
                ' This renames the group tokens to {Goods}, {Goods.ID} and {mainTable.GoodID};
                ' their braces go at the end.
                Sql = Sql.Replace("groupTable", "Goods")
                Sql = Sql.Replace("groupItemID", "GoodID")
                Sql = Sql.Replace("{otherGroupParameters}", ", Goods.Name")
                ' The exclusion of ID 1 moves from the category table to the group table.
                Sql = Sql.Replace("{supportingTable}.ID <> 1", "Goods.ID <> 1")
            Case ReportGroupBy.Objects
                Sql = Sql.Replace("groupTable", "Objects")
                Sql = Sql.Replace("groupItemID", "ObjectID")
                Sql = Sql.Replace("{otherGroupParameters}", ", Objects.Name")
                Sql = Sql.Replace("{supportingTable}.ID <> 1", "Objects.ID <> 1")
            Case ReportGroupBy.Partners
                ' Partners shows Company, so this must run before the generic rename, or
                ' "{groupTable}.Name" would no longer match.
                Sql = Sql.Replace("{groupTable}.Name", "groupTable.Company")
                Sql = Sql.Replace("groupTable", "Partners")
                Sql = Sql.Replace("groupItemID", "PartnerID")
                Sql = Sql.Replace("{otherGroupParameters}", ", Partners.Company")
                Sql = Sql.Replace("{supportingTable}.ID <> 1", "Partners.ID <> 1")
            Case ReportGroupBy.Users
                Sql = Sql.Replace("groupTable", "Users")
                Sql = Sql.Replace("groupItemID", "UserID")
                Sql = Sql.Replace("{otherGroupParameters}", ", Users.Name")
                Sql = Sql.Replace("{supportingTable}.ID <> 1", "Users.ID <> 1")
            Case ReportGroupBy.Date_by_day
                Sql = Sql.Replace(", {groupTable}.Name AS [Group]}", ", Format(mainTable.Date, 'd.m.yy') AS [Group]")
                Sql = Sql.Replace(", {groupTable}", "")
                Sql = Sql.Replace("{otherGroupParameters}", ", mainTable.Date ORDER BY mainTable.Date")
                ' The trailing space matches the template, where this join is followed by " GROUP
                ' BY".
                Sql = Sql.Replace("AND {groupTable.ID} = {mainTable.groupItemID} ", "")
            Case ReportGroupBy.Date_by_week
                ' Weekday counts Sunday as 1, so adding 2 minus it lands on Monday. A Wednesday
                ' (4) moves back 2 days, and adding 6 more gives the following Sunday. DAYOFWEEK is
                ' Access's weekday on MariaDB, and CONCAT its "+" between texts.
                Sql = Sql.Replace(", {groupTable}.Name AS [Group]}", ", CONCAT(CSTR(Format(Max(DateAdd('d', -DAYOFWEEK(mainTable.Date) + 2, mainTable.Date)), 'd.m.yy')), ' - ', CSTR(Format(Max(DateAdd('d', -DAYOFWEEK(mainTable.Date) + 2 + 6, mainTable.Date)), 'd.m.yy'))) AS [Group]")
                Sql = Sql.Replace(", {groupTable}", "")
                If categoryIndex = ReportCategory.Period Then
                    Sql = Sql.Replace("{otherGroupParameters}", "DatePart('yyyy',mainTable.Date), DatePart('m',mainTable.Date), mainTable.Date ORDER BY mainTable.Date")
                Else
                    Sql = Sql.Replace("{otherGroupParameters}", ", DatePart('yyyy',mainTable.Date), DatePart('m',mainTable.Date), mainTable.Date ORDER BY mainTable.Date")
                End If
                Sql = Sql.Replace("AND {groupTable.ID} = {mainTable.groupItemID} ", "")
            Case ReportGroupBy.Date_by_month
                ' Subtracting the day number and adding 1 moves any date to the first of its
                ' month; the 17th moves back 16 days.
                Sql = Sql.Replace(", {groupTable}.Name AS [Group]}", ", Format(Max(DateAdd('d', -Day(Date) + 1, Date)), 'mm.yy') AS [Group]")
                Sql = Sql.Replace(", {groupTable}", "")
                If categoryIndex = ReportCategory.Period Then
                    Sql = Sql.Replace("{otherGroupParameters}", "DatePart('m',mainTable.Date), mainTable.Date, DatePart('yyyy',mainTable.Date) ORDER BY mainTable.Date")
                Else
                    Sql = Sql.Replace("{otherGroupParameters}", ", DatePart('m',mainTable.Date), mainTable.Date, DatePart('yyyy',mainTable.Date) ORDER BY mainTable.Date")
                End If
                Sql = Sql.Replace("AND {groupTable.ID} = {mainTable.groupItemID} ", "")
        End Select

        ' Fills the category table; when it equals the group table, the FROM list would name it
        ' twice.
        Select Case categoryIndex
            Case ReportCategory.Goods
                Sql = Sql.Replace("{supportingTable}", "Goods")
                Sql = Sql.Replace("{supportingItemID}", "GoodID")
                ' With both set to Goods the FROM reads "mainTable, Goods, {Goods}", and this
                ' collapses it to "mainTable, {Goods}".
                If groupIndex = ReportGroupBy.Goods Then Sql = Sql.Replace(", Goods,", ",")
            Case ReportCategory.Partners
                Sql = Sql.Replace("{supportingTable}", "Partners")
                Sql = Sql.Replace("{supportingItemID}", "PartnerID")
                ' Partners' display column is Company, including the "Partners.Name" the group
                ' step may have produced.
                Sql = Sql.Replace("Partners.Name", "Partners.Company")
                If groupIndex = ReportGroupBy.Partners Then Sql = Sql.Replace(", Partners,", ",")
            Case ReportCategory.Objects
                Sql = Sql.Replace("{supportingTable}", "Objects")
                Sql = Sql.Replace("{supportingItemID}", "ObjectID")
                If groupIndex = ReportGroupBy.Objects Then Sql = Sql.Replace(", Objects,", ",")
            Case ReportCategory.Users
                Sql = Sql.Replace("{supportingTable}", "Users")
                Sql = Sql.Replace("{supportingItemID}", "UserID")
                If groupIndex = ReportGroupBy.Users Then Sql = Sql.Replace(", Users,", ",")
            Case ReportCategory.Period
                ' Period needs no category table, so its filter, table and join become 1 or
                ' disappear.
                Sql = Sql.Replace("AND {supportingTable}.ID <> 1 ", "")
                Sql = Sql.Replace("{period}", "Format(mainTable.Date, 'd.m.yy')")
                Sql = Sql.Replace(", {supportingTable}", "")
                Sql = Sql.Replace("{supportingTable}.ID", "1")
                Sql = Sql.Replace("mainTable.{supportingItemID}", "1")
                If groupIndex < ReportGroupBy.Date_by_day Then
                    Sql = Sql.Replace("{supportingTable}.Name", "mainTable.Date")
                    Sql = Sql.Replace("{otherGroupParameters}", "")
                Else
                    ' Both spacings are removed because the group step may or may not have left a
                    ' comma after the name.
                    Sql = Sql.Replace("{supportingTable}.Name ,", "")
                    Sql = Sql.Replace("{supportingTable}.Name ", "")
                    Sql = Sql.Replace("{otherGroupParameters}", "mainTable.Date")
                End If
                Select Case groupIndex
                    Case ReportGroupBy.Date_by_week
                        ' The inner query yields one row per day with a 'd.m.yy' Category and the
                        ' period label in Group; the outer query sums days sharing a label and
                        ' orders by the earliest day, converted back with Cvdate, so periods sort
                        ' by date rather than by text.
                        Sql = "SELECT SUM(m.Value) AS [Value], m.Group AS [Category] FROM (" + Sql + ") AS m GROUP BY m.Group ORDER BY Cvdate(MIN(m.Category)) ASC"
                    Case ReportGroupBy.Date_by_month
                        Sql = "SELECT SUM(m.Value) AS [Value], m.Group AS [Category] FROM (" + Sql + ") AS m GROUP BY m.Group ORDER BY Cvdate(MIN(m.Category)) ASC"
                End Select
        End Select
        ' The operation step renames "mainTable" last, which also rewrites every date expression
        ' inserted above.
        Select Case operTypeIndex
            Case ReportOperType.MasterDetails
                SetMainTableForGoodsCategory(isCount, categoryIndex, groupIndex, Sql, params, 2, -1, 1, 2, 1, -1)
            Case ReportOperType.Goods
                SetMainTableForGoodsCategory(isCount, categoryIndex, groupIndex, Sql, params, 1, 1, 1, 1, -1, -1)
            Case ReportOperType.Payments
                Sql = Sql.Replace("mainTable", "Payments")
                Sql = Sql.Replace("{PriceParam}", "1")
                params(2) = 2
                params(3) = 1
                params(4) = 1
            Case ReportOperType.Opened_Unpaid_Checks_Orders
                Sql = Sql.Replace("{mainTable.Mode}", "1")
                Sql = Sql.Replace("{?", ",Payments.Acct, COUNT(Payments.Acct) AS [Count]")
                Sql = Sql.Replace("GROUP BY", "GROUP BY Payments.Acct,")
                ' Week and month totals wrap the query (see Period above); the outer part passes each
                ' account and its row count on.
                Sql = Sql.Replace("AS [Category] FROM (", "AS [Category], m.Acct, SUM(m.Count) AS [Count] FROM (")
                Sql = Sql.Replace("GROUP BY Payments.Acct, m.Group", "GROUP BY m.Acct, m.Group")
                Sql = Sql.Replace("mainTable", "Payments")
                Sql = Sql.Replace("{PriceParam}", "1")
                params(2) = 2
                params(3) = 1
                params(4) = 1
            Case ReportOperType.Closed_Receipts_Payments
                ' A token replaced by 1 is compared with its value of 1, so only the dates and the
                ' sign filter rows.
                Sql = Sql.Replace("{mainTable.OperType}", "1")
                Sql = Sql.Replace("{mainTable.Mode}", "1")
                Sql = Sql.Replace("mainTable", "Payments")
                Sql = Sql.Replace("{PriceParam}", "1")
                params(2) = 1
                params(3) = 1
                params(4) = 1
            Case ReportOperType.Returns_Paymetns
                Sql = Sql.Replace("{mainTable.OperType}", "1")
                Sql = Sql.Replace("{mainTable.Mode}", "1")
                Sql = Sql.Replace("mainTable", "Payments")
                Sql = Sql.Replace("{PriceParam}", "1")
                params(2) = 1
                ' Same filters as closed receipts, but rows must carry sign -1.
                params(3) = -1
                params(4) = 1
            Case ReportOperType.Returns_Payments_ForReceip
                ' Operation type, sign and mode all become "1 = 1", leaving only the date range.
                Sql = Sql.Replace("{mainTable.OperType}", "1")
                Sql = Sql.Replace("{mainTable.Sign}", "1")
                Sql = Sql.Replace("{mainTable.Mode}", "1")
                Sql = Sql.Replace("mainTable", "Payments")
                Sql = Sql.Replace("{PriceParam}", "1")
                params(2) = 1
                params(3) = 1
                params(4) = 1
        End Select
        Sql = Sql.Replace("{?}", "")
        ' Leftover braces come from tokens that stayed in place, such as the date tokens and stray
        ' "}" from the template.
        Sql = Sql.Replace("{", "")
        Sql = Sql.Replace("}", "")

        Try
            ' Parameters bind by position, so params must follow the order of the "?" marks.
            data = dbApp.ExecuteDataset(Sql, params).Tables(0)
            If operTypeIndex = ReportOperType.Opened_Unpaid_Checks_Orders Then
                Dim dataCopy As New DataTable
                ' Copy keeps the rows for reading; Clear empties data but keeps its columns, so
                ' merged rows can be added back.
                dataCopy = data.Copy
                Dim rowIsFound As Boolean = False
                data.Clear()
                For i As Integer = 0 To dataCopy.Rows.Count - 1
                    ' An account counted twice in a category is skipped.
                    If CInt(dataCopy.Rows(i).Item("Count")) = 2 Then Continue For
                    ' A count-1 row followed by a row with the same account drops both; rows Acct
                    ' 5, Acct 5, Acct 7 leave only Acct 7. Only neighbouring rows are compared.
                    If CInt(dataCopy.Rows(i).Item("Count")) = 1 AndAlso Not i + 1 > dataCopy.Rows.Count - 1 _
                    AndAlso CInt(dataCopy.Rows(i).Item("Acct")) = CInt(dataCopy.Rows(i + 1).Item("Acct")) Then
                        ' Adding 1 here plus the loop's own step moves past the paired row.
                        i += 1
                        Continue For
                    End If
                    For Each row As DataRow In data.Rows
                        ' Column 0 is Value and column 1 is Category, following the SELECT order.
                        ' Rows with the same category, and the same group when one is chosen, are
                        ' merged by summing Value.
                        If row.Item(1).ToString = dataCopy.Rows(i).Item("Category").ToString _
                        AndAlso (Not data.Columns.Contains("Group") OrElse row.Item("Group").ToString = dataCopy.Rows(i).Item("Group").ToString) Then
                            ' CInt rounds both values to whole numbers before summing.
                            row.Item(0) = CInt(row.Item(0)) + CInt(dataCopy.Rows(i).Item("Value"))
                            rowIsFound = True
                            Exit For
                        End If
                    Next
                    ' ItemArray still carries Acct and Count; those columns are removed once the
                    ' loop ends.
                    If rowIsFound = False Then data.Rows.Add(dataCopy.Rows(i).ItemArray)
                    rowIsFound = False
                Next
                data.Columns.Remove("Acct")
                data.Columns.Remove("Count")
            End If
        Catch ex As Exception
            ' On any failure, an empty table with the columns the report binds to is shown instead
            ' of the error being passed on.
            data = New DataTable
            data.Columns.Add("Value")
            data.Columns.Add("Category")
            data.Columns.Add("Group")
        End Try
    End Sub

    ''' <summary>
    ''' Goods reports read Operations; the first three values fill operation type, sign and mode
    ''' there, counting or not, while the last three are used with Payments. Sql is ByRef so the
    ''' rewritten text returns to GetData.
    ''' </summary>
    Private Sub SetMainTableForGoodsCategory(ByVal isCount As Boolean, _
                                             ByVal categoryIndex As Integer, ByVal groupIndex As Integer, _
                                             ByRef Sql As String, ByRef params As Object(), ByVal thirdCountParam As Integer, _
                                             ByVal fourthCountParam As Integer, ByVal fifthCountParam As Integer, _
                                             ByVal thirdMoneyParam As Integer, ByVal fourthMoneyParam As Integer, _
                                             ByVal fifthMoneyParam As Integer)
        If isCount = True AndAlso (categoryIndex = ReportCategory.Goods OrElse groupIndex = ReportGroupBy.Goods) Then
            Sql = Sql.Replace("{mainTable.Mode}", "1")
            Sql = Sql.Replace("mainTable", "Operations")
            Sql = Sql.Replace("{PriceParam}", "1")
            ' Operations stores the user as OperatorID, so joins to Users are renamed.
            Sql = Sql.Replace("UserID", "OperatorID")
            params(2) = thirdCountParam
            params(3) = fourthCountParam
            params(4) = fifthCountParam
        ElseIf isCount = False AndAlso (categoryIndex = ReportCategory.Goods OrElse groupIndex = ReportGroupBy.Goods) Then
            Sql = Sql.Replace("{mainTable.Mode}", "1")
            ' PriceOut is inserted before the table rename so it becomes Operations.PriceOut; the
            ' sum is then quantity times price, while counting sums quantity alone.
            Sql = Sql.Replace("{PriceParam}", "mainTable.PriceOut")
            Sql = Sql.Replace("mainTable", "Operations")
            Sql = Sql.Replace("{PriceParam}", "1")
            Sql = Sql.Replace("UserID", "OperatorID")
            params(2) = thirdCountParam
            params(3) = fourthCountParam
            params(4) = fifthCountParam
        Else
            ' Neither the category nor the group is Goods, so totals come from Payments with the
            ' last three values.
            Sql = Sql.Replace("mainTable", "Payments")
            Sql = Sql.Replace("{PriceParam}", "1")
            params(2) = thirdMoneyParam
            params(3) = fourthMoneyParam
            params(4) = fifthMoneyParam
        End If
    End Sub

    ''' <summary>
    ''' GetField returns Nothing if the viewer has no m_pageSettings field, and SetValue would then
    ''' throw before anything prints.
    ''' </summary>
    Public Sub PrintReport(ByVal printerSettings As Printing.PrinterSettings)
        ' You can't set page settings from the LocalReport object. That's why I've added
        ' set page settings from this code.
        repViewer.GetType.GetField("m_pageSettings", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).SetValue(repViewer, printerSettings.DefaultPageSettings)

        printer.Print(repViewer.LocalReport, printerSettings)
    End Sub

    Public Function GetReportBytesArray(ByVal renderFormat As String, ByVal outputFormat As String) As Byte()

        ' Paper size and margins come in hundredths of an inch and are turned into the inch
        ' strings that device info expects.
        Dim pageSettings As Microsoft.Reporting.WinForms.ReportPageSettings = repViewer.LocalReport.GetDefaultPageSettings

        Dim mimeType As String = String.Empty
        Dim encoding As String = String.Empty
        Dim extension As String = String.Empty

        ' A 850 by 1100 paper size gives
        ' "<PageHeight>11in</PageHeight><PageWidth>8.5in</PageWidth>".
        Dim deviceInfo As String = String.Format("<PageHeight>{0}</PageHeight><PageWidth>{1}</PageWidth>", _
                                                 ToInches(pageSettings.PaperSize.Height), ToInches(pageSettings.PaperSize.Width))

        ' outputFormat goes into the XML as given, so it must hold no markup.
        Dim info As String = String.Format("<DeviceInfo><OutputFormat>" + outputFormat + "</OutputFormat>{0}" + _
                                           "<MarginTop>{1}</MarginTop><MarginLeft>{2}</MarginLeft>" + _
                                           "<MarginRight>{3}</MarginRight><MarginBottom>{4}</MarginBottom></DeviceInfo>", _
                                           deviceInfo, ToInches(pageSettings.Margins.Top), ToInches(pageSettings.Margins.Left), _
                                           ToInches(pageSettings.Margins.Right), ToInches(pageSettings.Margins.Bottom))

        ' The MIME type, encoding and extension filled in by Render are not returned; only the
        ' bytes are.
        Dim result As Byte() = repViewer.LocalReport.Render(renderFormat, _
                                                    info, _
                                                    mimeType, _
                                                    encoding, _
                                                    extension, _
                                                    Nothing, _
                                                    Nothing)
        Return result
    End Function

    Private Function ToInches(ByVal hundrethsOfInch As Integer) As String
        ' The invariant culture keeps a dot as the decimal separator, so 825 always gives "8.25in"
        ' whatever the thread culture.
        Return ((CDbl(hundrethsOfInch)) / 100).ToString(System.Globalization.CultureInfo.InvariantCulture) + "in"
    End Function

End Class
