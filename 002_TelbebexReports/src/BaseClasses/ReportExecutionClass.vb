Imports Telbebex.Common
Imports Telbebex.Controls
Imports Telbebex.Resources
Imports Telbebex.Data

Imports System.Data
Imports System.Data.Common

Namespace BaseClasses

    ''' <summary>
    ''' Изпълнява и връща като таблица отчет.
    ''' </summary>
    Public Class ReportExecutionClass

#Region "Fields"

        Private m_dbApplication As Database
        Private m_dbReplication As Database

        Private m_SQL As String

        Private m_colExpression() As DataColumn

        Private m_postProcessor As IDataTablePostProcessor
#End Region

#Region "Properties"

        ''' <summary>
        ''' Получава или задава заявка за изпълнение.
        ''' </summary>
        ''' <value>Заявка за изпълнение.</value>
        Public Property SQL() As String
            Get
                Return m_SQL
            End Get
            Set(ByVal value As String)
                m_SQL = value
            End Set
        End Property

        ''' <summary>
        ''' Получава или задава колоните с израз.
        ''' </summary>
        ''' <value>Колоните с израз.</value>
        Public Property ExpressionColumns() As DataColumn()
            Get
                Return m_colExpression
            End Get
            Set(ByVal value As DataColumn())
                m_colExpression = value
            End Set
        End Property

        ''' <summary>
        ''' Получава базата за изпълнение и връщане на отчетен резултат.
        ''' </summary>
        ''' <value>Базата за изпълнение и връщане на отчетен резултат.</value>
        Public ReadOnly Property dbReplication() As Database
            Get
                Return m_dbReplication
            End Get
        End Property

        ''' <summary>
        ''' Получава базата приложение.
        ''' </summary>
        ''' <value>Базата приложение.</value>
        Public ReadOnly Property dbApplication() As Database
            Get
                Return m_dbApplication
            End Get
        End Property

        Public Property PostProcessor() As IDataTablePostProcessor
            Get
                Return m_postProcessor
            End Get
            Set(ByVal value As IDataTablePostProcessor)
                m_postProcessor = value
            End Set
        End Property

#End Region

#Region "Methods"
        ''' <summary>
        ''' Конструктор по подразбиране.
        ''' </summary>
        ''' <param name="dbApplication">Обект, който съдържа реферанс към базата данни.</param>
        ''' <param name="dbReplication">Обект за работа с базата за запълване отчетната таблица.</param>
        Public Sub New(ByVal dbApplication As Database, ByVal dbReplication As Database)
            ' Reports run only against dbReplication.
            m_dbApplication = dbApplication
            m_dbReplication = dbReplication
            m_SQL = String.Empty
            m_colExpression = Nothing
            m_postProcessor = Nothing
        End Sub

        ''' <summary>
        ''' Изпълнява и връща като таблица отчет.
        ''' </summary>
        ''' <param name="tableX">Таблица, която ще съдържа исканият отчет.</param>
        ''' <returns>Връща <b>True</b> в случай на успешно изпълнение на отчета и <b>False</b> в обратния случай.</returns>
        Public Function ExecuteReport(ByRef tableX As DataTable) As Boolean
            ' Stays True unless a handler below sets False.
            ExecuteReport = True
            Try
                Dim dstGenerated As DataSet = New DataSet("ReportsResult")

                CommonModule.Busy(True)

                ' Only the first word, upper-cased, picks the path. Anything
                ' other than SELECT, DIRECT or OUTPUT runs as a non-query, including an empty SQL.
                Dim command As String = SQL.TrimStart().Split(New Char() {" "c, Chr(9), Chr(10), Chr(13)})(0).ToUpperInvariant().Trim()

                If command = "SELECT" OrElse command = "DIRECT" OrElse command = "OUTPUT" Then
                    dstGenerated = dbReplication.ExecuteDataset(SQL)

                    ' With no result table, tableX is left as passed in and the call still returns
                    ' True.
                    If (dstGenerated.Tables.Count > 0) Then
                        dstGenerated.Tables(0).TableName = "Report"
                        tableX = dstGenerated.Tables(0)

                        ' The post-processor runs before the expression columns and IsTotal are
                        ' added, so it sees only the query's own columns.
                        If PostProcessor IsNot Nothing Then
                            PostProcessor.Process(tableX)
                        End If

                        If Not m_colExpression Is Nothing Then
                            For Each col As DataColumn In m_colExpression
                                ' The columns are rebuilt from their name, type and expression
                                ' instead of adding the given objects. A DataColumn can belong to
                                ' only one table, so this lets the same array serve repeated runs.
                                tableX.Columns.Add(col.ColumnName, col.DataType, col.Expression)
                            Next
                        End If

                        'Добавя колона за обозначаване на последният ред с Тотал
                        Dim colIsTotal As New DataColumn("IsTotal")
                        ' Every row starts as a non-total row (0).
                        colIsTotal.DefaultValue = 0
                        colIsTotal.DataType = Type.GetType("System.Int32")
                        tableX.Columns.Add(colIsTotal)
                    End If
                Else
                    ' The caller's table is replaced with one "result" column holding one row of
                    ' text.
                    Dim result As Integer = dbReplication.ExecuteNonQuery(SQL)
                    tableX = New DataTable

                    Dim column As New DataColumn("result")
                    tableX.Columns.Add(column)

                    Dim row As DataRow = tableX.NewRow
                    ' The singular text is used only for exactly 1. Any other count goes into the
                    ' plural format as its {0} argument.
                    If (result = 1) Then
                        row.Item("result") = Dictionary.GetResource("strRowAffected")
                    Else
                        row.Item("result") = String.Format(Dictionary.GetResource("strRowsAffected"), result)
                    End If
                    tableX.Rows.Add(row)
                End If

            Catch ex As DatabaseConnectionException
                WriteError(ex, "ReportExecutionClass.ExecuteReport")
                If MIMessageBox.Show(Dictionary.GetResource("strNoConnection") + Chr(13) + Chr(10) + _
                Dictionary.GetResource("strTryAgainQuestion"), Dictionary.GetResource("strWarning"), _
                    MIMessageBox.MIMessageBoxButtons.YesNo, MIMessageBox.MIMessageBoxIcon.Exclamation) = _
                    MIMessageBox.DialogResult.Yes Then
                    ' CommandTimeOut is set through the type, so the longer limit applies to every
                    ' Database while the retry runs. It is then put back to 60, not to whatever
                    ' value it held before. Each further lost connection can prompt again and
                    ' recurse one level deeper.
                    Database.CommandTimeOut = 300
                    ExecuteReport = ExecuteReport(tableX)
                    Database.CommandTimeOut = 60
                Else
                    ExecuteReport = False
                End If

            Catch ex As DatabaseNoSpaceException
                WriteError(ex, "ReportExecutionClass.ExecuteReport")
                MIMessageBox.Show(Dictionary.GetResource("strDatabaseSpaceIsFull"), Dictionary.GetResource("strWarning"), _
                MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Exclamation)
                ExecuteReport = False

            Catch ex As DatabaseCorruptedException
                WriteError(ex, "ReportExecutionClass.ExecuteReport")
                MIMessageBox.Show(Dictionary.GetResource("strDatabaseIsCorrupted"), Dictionary.GetResource("strWarning"), _
                MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Exclamation)
                ExecuteReport = False

            Catch ex As Exception
                WriteError(ex, "ReportExecutionClass.ExecuteReport")
                ExecuteReport = False
            Finally
                ' Clears the busy state on every exit, including after a retry.
                CommonModule.Busy(False)
            End Try
        End Function

#End Region

    End Class

End Namespace
