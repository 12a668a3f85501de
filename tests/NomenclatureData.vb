' Rows of the nomenclature tests (IDs 92xx, names "N2 ...", sales of May 2033) and a driver that answers the modal
' windows a filter dialog opens (its pickers, the result window, the edit windows of the result's links) step by step.
Imports System.Data
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports Telbebex.Controls
Imports Telbebex.Reports
Imports Telbebex.Reports.BaseClasses
Imports Xunit

Public NotInheritable Class NomenclatureData
    Public Const DateFrom As String = "2033-05-01"
    Public Const DateTo As String = "2033-05-31"
    ''' <summary>An Employee tied to location 9202 (configkey47).</summary>
    Public Const EmployeeID As Integer = 9201
    ''' <summary>A Manager with no location of his own.</summary>
    Public Const ManagerID As Integer = 9202

    Private Shared ReadOnly s_lock As New Object()
    Private Shared s_loaded As Boolean

    ''' <summary>The test database with these rows (and those of ReportsData) in it.</summary>
    Public Shared Function Db() As Telbebex.Data.Database
        Dim database As Telbebex.Data.Database = ReportsData.Db()
        SyncLock s_lock
            If Not s_loaded Then
                TestDb.ExecuteScript(database, Rows)
                s_loaded = True
            End If
        End SyncLock
        Return database
    End Function

    ''' <summary>
    ''' A configuration on the test database for the user, made the current one (Security reads it), with a filter
    ''' folder of its own (a dialog restores its last filter from there: nothing of another test comes back).
    ''' </summary>
    Public Shared Function NewConfig(Optional userID As Integer = ManagerID) As Telbebex.Setup.Configuration
        Dim config As New Telbebex.Setup.Configuration(Db())
        config.ActiveUserID = userID
        Telbebex.Setup.Config.Current = config
        Telbebex.Common.Serialization.SerializationFolder = Path.Combine(Path.GetTempPath(), "telbebex-nomenclature-" & Guid.NewGuid().ToString("N"))
        MIMessageBox.Interactive = False
        ErrorReport.LastError = Nothing
        Return config
    End Function

    ''' <summary>A filter dialog of 002 by class name, made the way the start makes it.</summary>
    Public Shared Function NewForm(formName As String, config As Telbebex.Setup.Configuration) As BaseReportsFilterForm
        Dim database As Telbebex.Data.Database = Db()
        Dim type As Type = GetType(ReportsLauncher).Assembly.GetType("Telbebex.Reports." & formName, True)
        Dim counts As List(Of Integer) = type.GetConstructors().Select(Function(c) c.GetParameters().Length).ToList()
        Dim args As Object()
        If counts.Contains(4) Then
            args = {database, database, config, False}
        ElseIf counts.Contains(3) Then
            args = {database, database, config}
        Else
            args = {database, config}
        End If
        Return CType(Activator.CreateInstance(type, args), BaseReportsFilterForm)
    End Function

    ''' <summary>The report each dialog is opened for in these tests (the launcher's ReportID).</summary>
    Public Shared Function ReportFor(formName As String) As Telbebex.Common.CommonModule.ReportType
        Select Case formName
            Case "OperationsReport_Form" : Return Telbebex.Common.CommonModule.ReportType.dbOperations_Sales
            Case "AnalysisReport_Form" : Return Telbebex.Common.CommonModule.ReportType.GoodProfitReport
            Case "GeneralOperationsReport_Form" : Return Telbebex.Common.CommonModule.ReportType.GeneralOperationsReportSellsByPartners
            Case "DocumentsReport_Form" : Return Telbebex.Common.CommonModule.ReportType.rtPublishedInvoices
            Case "PaymentsReport_Form" : Return Telbebex.Common.CommonModule.ReportType.PaymentsReport_PaymentsByDocuments
            Case "DocumentsBySumReport_Form" : Return Telbebex.Common.CommonModule.ReportType.SellsBySum
            Case "QuantityReport_Form" : Return Telbebex.Common.CommonModule.ReportType.GoodsMinQtty
            Case "RevisionReport_Form" : Return Telbebex.Common.CommonModule.ReportType.dbOperations_Revisions
            Case "ConsignmentDueReport" : Return Telbebex.Common.CommonModule.ReportType.dbOperations_Consignment
            Case Else : Return Telbebex.Common.CommonModule.ReportType.rpt_AllDocuments
        End Select
    End Function

    ''' <summary>Sets the May 2033 period in the dialog's date boxes (the dialogs read dates from Tag).</summary>
    Public Shared Sub SetPeriod(form As Control)
        For Each pair In {({"tbDateFrom", DateFrom}), ({"tbDateTo", DateTo})}
            For Each found As Control In form.Controls.Find(pair(0), True)
                found.Text = pair(1)
                found.Tag = pair(1)
            Next
        Next
    End Sub

    ''' <summary>Raises a protected On... method of a control (the events a user's key press or click raises).</summary>
    Public Shared Sub Raise(ctrl As Control, method As String, e As EventArgs)
        Dim info As MethodInfo = Nothing
        Dim type As Type = ctrl.GetType()
        While info Is Nothing AndAlso type IsNot Nothing
            info = type.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
            type = type.BaseType
        End While
        info.Invoke(ctrl, {e})
    End Sub

    ''' <summary>F4 in a box, posted (the box's handler opens a modal window).</summary>
    Public Shared Sub PressF4(box As Control)
        box.Focus()
        box.BeginInvoke(New MethodInvoker(Sub() Raise(box, "OnKeyDown", New KeyEventArgs(Keys.F4))))
    End Sub

    ''' <summary>A double-click on a box, posted.</summary>
    Public Shared Sub DoubleClick(box As Control)
        box.Focus()
        box.BeginInvoke(New MethodInvoker(Sub() Raise(box, "OnDoubleClick", EventArgs.Empty)))
    End Sub

    ''' <summary>A button click, posted.</summary>
    Public Shared Sub PostClick(button As Button)
        button.BeginInvoke(New MethodInvoker(AddressOf button.PerformClick))
    End Sub

    Public Shared Function Find(Of T As Control)(parent As Control, name As String) As T
        Dim found As Control() = parent.Controls.Find(name, True)
        Assert.True(found.Length > 0, name & " is not on " & parent.Name)
        Return CType(found(0), T)
    End Function

    ''' <summary>The rows of a result grid without the totals row.</summary>
    Public Shared Function DataRows(result As DataTable) As DataRow()
        Assert.NotNull(result)
        If Not result.Columns.Contains("IsTotal") Then Return result.Select()
        Return result.Select("IsTotal = 0")
    End Function

    ''' <summary>What a result window's grid shows.</summary>
    Public Shared Function GridTable(resultForm As Form) As DataTable
        Dim grid As DataGridView = Find(Of MIDataGridViewer)(resultForm, "MiDataGridViewer1").Grid
        Return CType(grid.DataSource, DataView).ToTable()
    End Function

    ' Goods groups 92 N2 Tools > 9201 N2 Saws, 93 N2 Paint (and alike for partners, locations, users); goods 9201
    ' hammer (92), 9202 saw (9201), 9203 brush (93); partners 9201 (92), 9202 (93); locations 9201 north (92), 9202 south
    ' (93); users 9201 Ana, Employee of location 9202 (92), 9202 Boris, Manager (93). Four sales of May 2033.
    Private Const Rows As String =
"INSERT INTO goodsgroups (ID, Name, Code) VALUES (9201, 'N2 Tools', '92'), (9202, 'N2 Saws', '9201'), (9203, 'N2 Paint', '93');
INSERT INTO partnersgroups (ID, Name, Code) VALUES (9201, 'N2 Shops', '92'), (9202, 'N2 Sawmills', '9201'), (9203, 'N2 Builders', '93');
INSERT INTO objectsgroups (ID, Name, Code) VALUES (9201, 'N2 North', '92'), (9202, 'N2 Forest', '9201'), (9203, 'N2 South', '93');
INSERT INTO usersgroups (ID, Name, Code) VALUES (9201, 'N2 Cashiers', '92'), (9202, 'N2 Night', '9201'), (9203, 'N2 Managers', '93');
INSERT INTO goods (ID, Code, Name, Name2, Barcode1, Measure1, PriceIn, PriceOut1, MinQtty, GroupID) VALUES
 (9201, 'N2G1', 'N2 Hammer', 'N2 Hammer P', '9920001', 'pcs', 10, 15, 0, 9201),
 (9202, 'N2G2', 'N2 Saw', 'N2 Saw P', '9920002', 'pcs', 20, 30, 0, 9202),
 (9203, 'N2G3', 'N2 Brush', 'N2 Brush P', '9920003', 'pcs', 3, 5, 0, 9203);
INSERT INTO partners (ID, Code, Company, Company2, MOL, City, GroupID) VALUES
 (9201, 'N2P1', 'N2 Hardware Ltd', 'N2 Hardware Print', 'N2 Mol One', 'Plovdiv', 9201),
 (9202, 'N2P2', 'N2 Builder Co', 'N2 Builder Print', 'N2 Mol Two', 'Burgas', 9203);
INSERT INTO objects (ID, Code, Name, Name2, PriceGroup, GroupID) VALUES
 (9201, 'N2O1', 'N2 Depot North', 'N2 North Print', 0, 9201), (9202, 'N2O2', 'N2 Depot South', 'N2 South Print', 0, 9203);
INSERT INTO users (ID, Code, Name, Name2, GroupID, UserLevel) VALUES
 (9201, 'N2U1', 'N2 Ana', 'N2 Ana Print', 9201, 1), (9202, 'N2U2', 'N2 Boris', 'N2 Boris Print', 9203, 2);
INSERT INTO configuration (`Key`, Value, UserID) VALUES ('configkey47', '9202', 9201);
INSERT INTO operations (OperType, Acct, GoodID, Qtty, Sign, PriceIn, PriceOut, PartnerID, ObjectID, OperatorID, UserID, `Date`) VALUES
 (2, 9301, 9201, 1, -1, 10, 15, 9201, 9201, 9201, 9201, '2033-05-02'),
 (2, 9302, 9202, 2, -1, 20, 30, 9202, 9202, 9201, 9201, '2033-05-03'),
 (2, 9303, 9203, 3, -1, 3, 5, 9201, 9202, 9202, 9202, '2033-05-04'),
 (2, 9304, 9201, 4, -1, 10, 15, 9202, 9201, 9202, 9202, '2033-05-05');
"
End Class

''' <summary>
''' Answers the windows a dialog opens, one step after the other: a step waits until a window of its type is the last
''' one shown (a picker over its dialog, the dialog again once the picker closed), then acts on it. A step whose action
''' opens a modal window posts it (Mono fires no timer tick while a tick handler runs).
''' </summary>
Public NotInheritable Class WindowScript
    Private ReadOnly m_steps As New List(Of Func(Of Boolean))
    Private ReadOnly m_names As New List(Of String)
    Private m_index As Integer
    Private m_failure As Exception
    Private m_started As Date

    ''' <summary>A step on the top window when it is a T (and ready, when given).</summary>
    Public Function [Then](Of T As Form)(act As Action(Of T), Optional ready As Func(Of T, Boolean) = Nothing) As WindowScript
        m_names.Add(GetType(T).Name)
        m_steps.Add(Function()
                        Dim top As T = TryCast(TopWindow(), T)
                        If top Is Nothing OrElse (ready IsNot Nothing AndAlso Not ready(top)) Then Return False
                        act(top)
                        Return True
                    End Function)
        Return Me
    End Function

    ''' <summary>The last visible window opened.</summary>
    Public Shared Function TopWindow() As Form
        Return Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso Not f.IsDisposed)
    End Function

    ''' <summary>Runs show (which opens the first window modally) while the steps answer; then checks every step ran.</summary>
    Public Sub Run(show As Action)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, AddressOf Tick
            m_started = Date.Now
            timer.Start()
            show()
            timer.Stop()
        End Using
        If m_failure IsNot Nothing Then Throw New Exception("step " & (m_index + 1) & " (" & m_names(m_index) & "): " & m_failure.Message, m_failure)
        Assert.True(m_index = m_steps.Count, "step " & (m_index + 1) & " (" & If(m_index < m_names.Count, m_names(m_index), "") &
                    ") never ran; top window: " & If(TopWindow()?.Name, "none") & "; " & If(ErrorReport.LastError?.ToString(), MIMessageBox.LastText))
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        If m_failure Is Nothing AndAlso (Date.Now - m_started).TotalSeconds < 20 AndAlso m_index < m_steps.Count Then
            Try
                If m_steps(m_index)() Then m_index += 1
                Return
            Catch ex As Exception
                m_failure = ex
            End Try
        End If
        If m_index < m_steps.Count OrElse m_failure IsNot Nothing Then
            ' Failed or timed out: close what is open so show returns.
            For Each open As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
                If open.Visible Then open.Close()
            Next
        End If
    End Sub
End Class
