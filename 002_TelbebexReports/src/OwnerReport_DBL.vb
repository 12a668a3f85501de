Imports Telbebex.Resources
Imports Telbebex.CommonControls
Imports Telbebex.CommonDatabase
Imports Telbebex.CommonSetup.Config


''' <summary>
''' Produces single-figure and short-list queries for an owner's dashboard, each scoped to today,
''' the current month or the previous month. GetSQL reads a report number from pExtra, matches it
''' against OwnerReports, writes a complete statement into m_SQL and reports whether one was built.
''' ExpColumns reads the same number and adds computed Incoming and Expense columns for the two
''' unpaid-document reports; those columns depend on the DUEDOC, Remaining and OperType columns
''' their queries return. Dates are embedded as yyyy-MM-dd literals taken from the local clock.
''' </summary>
Public Class OwnerReport_DBL
    Inherits BaseClasses.BaseDBLayer

    ''' <summary>
    ''' Members take the values 0 to 15 in declaration order. pExtra carries the number, so
    ''' reordering or inserting members changes which query a given number selects.
    ''' </summary>
    Public Enum OwnerReports
        InCaseOnDay
        InBankOnDay
        InPOSOnDay
        OtherPaymentsForToday
        UnPayedDocsOnDay
        UnPayedDocsOnMonth
        ExpiredPayments
        SellsOnDay
        OtherIncomeOnDay
        AllIncomeOnDay
        DeliveryOnDay
        OtherDrainOnDay
        AllDrainOnDay
        DayTurnover
        UsersTurnover
        DocsSumm
    End Enum

    Public Overrides Function GetSQL() As Boolean

        ' lang names an operationtype column that is selected, grouped and sorted, so that result
        ' column's name varies with the culture.
        Dim lang As String = CultureAbbreviation(False)

        ' CInt throws on non-numeric text. A number outside 0-15 reaches Case Else.
        Dim nReportNo As Integer = CInt(pExtra.ParameterText)
            With Me
                Select Case nReportNo
                    Case OwnerReports.InCaseOnDay
                        ' The four queries from here on differ only in PaymentMethod. The (Mode =
                        ' 1 OR OperType = 36) test keeps positive rows of every listed type plus
                        ' OperType 36 rows of either sign, so negative OperType 36 rows lower the
                        ' total.
                        m_SQL = "SELECT Sum(Qtty * Mode) AS [Sum] FROM payments, paymenttypes " & _
                                "WHERE payments.Date = '" & _
                                Format(DateTime.Today, "yyyy-MM-dd") & "' " & _
                                " AND payments.Type = paymenttypes.ID AND (Mode = 1 OR OperType = 36) " & _
                                "AND OperType IN (2,16,36, 26" & _
                                ") AND paymenttypes.PaymentMethod = 1"
                    Case OwnerReports.InBankOnDay
                        m_SQL = "SELECT Sum(Qtty * Mode) AS [Sum] FROM payments, paymenttypes " & _
                                "WHERE payments.Date = '" & _
                                Format(DateTime.Today, "yyyy-MM-dd") & "' " & _
                                " AND payments.Type = paymenttypes.ID AND (Mode = 1 OR OperType = 36) " & _
                                "AND OperType IN (2,16,36, 26" & _
                                ") AND paymenttypes.PaymentMethod = 2"
                    Case OwnerReports.InPOSOnDay
                        m_SQL = "SELECT Sum(Qtty * Mode) AS [Sum] FROM payments, paymenttypes " & _
                                "WHERE payments.Date = '" & _
                                Format(DateTime.Today, "yyyy-MM-dd") & "' " & _
                                " AND payments.Type = paymenttypes.ID AND (Mode = 1 OR OperType = 36) " & _
                                "AND OperType IN (2,16,36, 26" & _
                                ") AND paymenttypes.PaymentMethod = 3"
                    Case OwnerReports.OtherPaymentsForToday
                        ' Methods 4 and 5 are combined into one figure.
                        m_SQL = "SELECT Sum(Qtty * Mode) AS [Sum] FROM payments, paymenttypes " & _
                                "WHERE payments.Date = '" & _
                                Format(DateTime.Today, "yyyy-MM-dd") & "' " & _
                                " AND payments.Type = paymenttypes.ID AND (Mode = 1 OR OperType = 36) " & _
                                "AND OperType IN (2,16,36, 26" & _
                                ") AND paymenttypes.PaymentMethod IN (4,5)"
                    Case OwnerReports.UnPayedDocsOnDay
                        ' For a document with rows Qtty 100 Mode -1 and Qtty 60 Mode 1, DUEDOC is
                        ' 100 and Remaining is 100 - 60 = 40. HAVING drops documents whose
                        ' Remaining is zero or less.
                        m_SQL = "SELECT payments.Acct, " & _
                                "operationtype." & lang & ",  " & _
                                "SUM(CASE payments.Mode WHEN - 1 THEN payments.Qtty ELSE 0 END) AS DUEDOC ,  " & _
                                "SUM(payments.Qtty * payments.Mode * - 1) AS Remaining, " & _
                                "payments.OperType AS OperType " & _
                                " FROM payments, operationtype   WHERE ((payments.Date)= '" & _
                                Format(DateTime.Today, "yyyy-MM-dd") & "') " & _
                                "AND payments.OperType <> 36 AND payments.OperType = operationtype.ID " & _
                                "  GROUP BY Acct , operationtype." & lang & ", payments.OperType " & _
                                " HAVING  SUM(payments.Qtty * payments.Mode * - 1)>0 " & _
                                " ORDER BY payments.OperType, " & _
                                " operationtype." & lang & ", payments.Acct "
                    Case OwnerReports.UnPayedDocsOnMonth
                        ' These are the first and last day of the current month; DaysInMonth
                        ' supplies 28 to 31 as needed.
                        Dim dtmFrom As DateTime = New DateTime(DateTime.Today.Year, DateTime.Today.Month, 1)
                        Dim dtmTo As DateTime = New DateTime(DateTime.Today.Year, _
                                                             DateTime.Today.Month, _
                                                             DateTime.DaysInMonth(DateTime.Today.Year, DateTime.Today.Month))
                        m_SQL = "SELECT payments.Acct, " & _
                                "operationtype." & lang & ",  " & _
                                "SUM(CASE payments.Mode WHEN - 1 THEN payments.Qtty ELSE 0 END) AS DUEDOC ,  " & _
                                "SUM(payments.Qtty * payments.Mode * - 1) AS Remaining, " & _
                                "payments.OperType AS OperType " & _
                                " FROM payments, operationtype  " & _
                                " WHERE ((payments.Date)>= '" & _
                                Format(dtmFrom, "yyyy-MM-dd") & "')" & _
                                " AND ((payments.Date)<= '" & _
                                Format(dtmTo, "yyyy-MM-dd") & "')  " & _
                                "AND payments.OperType <> 36" & _
                                " AND payments.OperType = operationtype.ID  " & _
                                " GROUP BY Acct , operationtype." & lang & ", payments.OperType " & _
                                " HAVING SUM(payments.Qtty * payments.Mode * - 1)>0 " & _
                                " ORDER BY payments.OperType, " & _
                                " operationtype." & lang & ", payments.Acct "
                    Case OwnerReports.ExpiredPayments
                        'Ose podatoci so datum od minatiot Mesec
                        Dim dtmFrom As DateTime = New DateTime(DateTime.Today.AddMonths(-1).Year, DateTime.Today.AddMonths(-1).Month, 1)
                        Dim dtmTo As DateTime = New DateTime(DateTime.Today.AddMonths(-1).Year, _
                                                             DateTime.Today.AddMonths(-1).Month, _
                                                             DateTime.DaysInMonth(DateTime.Today.AddMonths(-1).Year, DateTime.Today.AddMonths(-1).Month))
                        'prvo po nepodmireni iznosi iz minatiot mesec
                        m_SQL = "SELECT operationtype." & lang & ", payments.Acct, payments.EndDate, " & _
                                "-Sum(payments.Qtty * payments.mode) AS [Sum]  " & _
                                " FROM payments, operationtype " & _
                                " WHERE payments.OperType = operationtype.ID " & _
                                " AND CONCAT(payments.Acct, '|', payments.OperType) IN " & _
                                " (SELECT CONCAT(Acct, '|', OperType) " & _
                                " FROM operations " & _
                                " WHERE Date>= '" & _
                                Format(dtmFrom, "yyyy-MM-dd") & "' " & _
                                " AND Date<= '" & _
                                Format(dtmTo, "yyyy-MM-dd") & "'  " & _
                                " AND OperType <> 36" & _
                                " GROUP BY CONCAT(Acct, '|', OperType)) " & _
                                " GROUP BY payments.Acct, payments.EndDate, operationtype." & lang & "  " & _
                                " HAVING Sum(payments.Qtty * payments.mode)<>0 AND payments.EndDate < GETDATE()" & _
                                " ORDER BY operationtype." & lang & ", payments.Acct"
                    Case OwnerReports.SellsOnDay
                        ' These are the same filters as AllIncomeOnDay without OperType 26 and
                        ' without the payment-type join.
                        m_SQL = "SELECT  SUM(Qtty * Mode) AS [Sum] " & _
                                         "FROM payments " & _
                                         "WHERE Date= '" & _
                                         Format(DateTime.Today, "yyyy-MM-dd") & _
                                         "' AND (Mode = 1 OR OperType = 36) " & _
                                         "AND OperType IN (2,16,36)"
                    Case OwnerReports.OtherIncomeOnDay
                        ' Qtty is summed without Mode, and only Mode = 1 rows are counted.
                        m_SQL = "SELECT  SUM(Qtty) AS [Sum] FROM payments WHERE Date= '" & _
                                  Format(DateTime.Today, "yyyy-MM-dd") & _
                                  "' AND Mode = 1 AND OperType IN(36, 26)"
                    Case OwnerReports.AllIncomeOnDay
                        m_SQL = "SELECT  SUM(Qtty * Mode) AS [Sum] " & _
                                "FROM payments WHERE Date= '" & _
                                Format(DateTime.Today, "yyyy-MM-dd") & _
                                "' AND (Mode = 1 OR OperType = 36) " & _
                                "AND OperType IN (2,16,36, 26)"
                    Case OwnerReports.DeliveryOnDay
                        'nakladna razhod
                        m_SQL = "SELECT  SUM(Qtty) AS [Sum] FROM payments WHERE Date= '" & _
                                  Format(DateTime.Today, "yyyy-MM-dd") & _
                                  "' AND Mode=1 And OperType IN (1, 42)"
                    Case OwnerReports.OtherDrainOnDay
                        'drug razhod
                        m_SQL = "SELECT  SUM(Qtty) AS [Sum] FROM payments WHERE Date= '" & _
                                  Format(DateTime.Today, "yyyy-MM-dd") & _
                                  "' AND Mode = 1 AND OperType = 27"
                    Case OwnerReports.AllDrainOnDay
                        'vkupen razhod
                        m_SQL = "SELECT  SUM(Qtty) AS [Sum] FROM payments WHERE Date= '" & _
                                  Format(DateTime.Today, "yyyy-MM-dd") & _
                                  "' AND Mode = 1 AND OperType IN (1, 42, 27)"
                    Case OwnerReports.DayTurnover
                        ' Only Mode 1 rows of OperType 2 or 16 are counted, unsigned.
                        m_SQL = "SELECT SUM(Qtty) AS [Sum] FROM payments " & _
                                "WHERE Date= '" & _
                                Format(DateTime.Today, "yyyy-MM-dd") & _
                                "' AND Mode=1 And (OperType = 2 OR OperType = 16)"
                    Case OwnerReports.UsersTurnover
                        ' The left join keeps payments with no matching user; they are grouped
                        ' under a null name.
                        m_SQL = "SELECT users.Name, Sum(Qtty) AS [Sum] FROM payments " & _
                                "LEFT JOIN users ON payments.UserID=users.ID " & _
                                "WHERE Date='" & _
                                Format(DateTime.Today, "yyyy-MM-dd") & "' " & _
                                "And Mode=1 And (OperType=2 OR OperType=16) " & _
                                "GROUP BY users.Name"
                    Case OwnerReports.DocsSumm
                        ' Lists today's type 2/16 documents whose signed total is exactly zero,
                        ' showing their Mode 1 amount. For example, rows of 50 Mode 1 and 50 Mode
                        ' -1 are listed with 50.
                        m_SQL = "SELECT Acct, SUM(CASE Mode WHEN 1 THEN Qtty ELSE 0 END) AS [Sum] " & _
                                "FROM payments " & _
                                "WHERE (OperType = 2 OR " & _
                                        "OperType = 16) AND " & _
                                        "Date = '" & _
                                Format(DateTime.Today, "yyyy-MM-dd") & "' " & _
                                "GROUP BY Acct HAVING SUM(Qtty*Mode) = 0"
                    Case Else
                        ' An empty statement marks the number as unknown.
                        m_SQL = ""
                End Select


                ' True tells the caller a statement exists in m_SQL; False means nothing was
                ' built.
                If m_SQL.Length > 0 Then
                    Return True
                Else
                    Return False
                End If

            End With
    End Function

    Protected Overrides Sub ExpColumns()
        ' This is the same pExtra number GetSQL used, so both methods must agree on it.
        Select Case CInt(pExtra.ParameterText)
            Case OwnerReports.UnPayedDocsOnDay, _
            OwnerReports.UnPayedDocsOnMonth
                Dim Incoming As New DataColumn("Incoming")
                Incoming.DataType = System.Type.GetType("System.Double")
                Incoming.DefaultValue = 0

                ' OperType is compared as text. With DUEDOC 100 and Remaining 40, Incoming is 60
                ' unless OperType is '1', in which case Expense receives the 60 instead.
                Incoming.Expression = "IIF(OperType='1',0,DUEDOC - Remaining)"

                Dim Expense As New DataColumn("Expense")
                Expense.DataType = System.Type.GetType("System.Double")
                Expense.DefaultValue = 0

                Expense.Expression = "IIF(OperType='1',DUEDOC - Remaining,0)"


                ' Only the two unpaid-document reports set m_arrExtraColumns here; other numbers
                ' leave it untouched.
                m_arrExtraColumns = New DataColumn() {Incoming, Expense}

        End Select
    End Sub
End Class
