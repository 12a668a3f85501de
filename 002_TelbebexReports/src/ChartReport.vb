' Shows up to four charts defined by XML report files from the ChartReports folder next to the
' executable, with filters, printing and image export. The constructor reads the definitions and
' builds three task-pane frames, and picking a report reveals only the filters its charts use.
' Create Report runs each chart's SQL with filter text put in place of $Filter and draws the rows
' into Chart1 to Chart4, while a second task spins a loading doughnut in charts not yet drawn;
' both share downloadingChartIndex and a lock. A double-click swaps the 2x2 grid for an enlarged
' clone, and print, export and palette code test row 0 of tlpCharts to tell which view is shown.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization
Imports Telbebex.Common
Imports Telbebex.Controls
Imports Telbebex.Controls.TaskPane
Imports Telbebex.Resources
Imports Telbebex.Data.Extensions
Imports Telbebex.Setup

Partial Public Class ChartReport
    Inherits MIForm

#Region "Variables & Properties"
    ''' <summary>
    ''' Height the parameters frame needs with no filter shown: DiagramSettingsFrame starts it at 7
    ''' and adds the always-visible controls, and ComboBoxReports_SelectedIndexChanged starts from
    ''' it and adds the height of each filter it reveals.
    ''' </summary>
    Private minReportParametersFrameHeight As Integer

    ''' <summary>
    ''' Supplies DatabaseType, which picks the SQL dialect of each chart, and ActiveUserID, used for
    ''' the user-level query and for error logging.
    ''' </summary>
    Private config As Telbebex.Setup.Configuration
    ''' <summary>
    ''' Starts True to match the landscape radio button, which PrintFrame creates checked; read by
    ''' printing and passed to ConvertChartsToImage.
    ''' </summary>
    Private isLandscape As Boolean
    ''' <summary>
    ''' Set by the one-page check box; in grid view it makes printing compose all four charts into
    ''' one bitmap instead of printing one chart per page.
    ''' </summary>
    Private printOnTheOnePage As Boolean

    ''' <summary>
    ''' Report definitions read in the constructor. cmbReports items keep an index into this list in
    ''' ComboItem.Value, because reports above the user's level are left out of the combo and the
    ''' combo position no longer matches the list position.
    ''' </summary>
    Private charts As List(Of ChartReportsModel)
    ''' <summary>
    ''' The four grid charts in fixed order; the Nth chart definition of a report is drawn into the
    ''' Nth control, and grid printing and image export walk them in the same order.
    ''' </summary>
    Private chartControls As DataVisualization.Charting.Chart()

    ''' <summary>
    ''' Represents the tooltips of every Chart
    ''' </summary>
    Private WithEvents chartToolTip As ToolTip

    'Report Parameters Frame
    Private WithEvents reportParametersFrame As TaskFrame
    ''' <summary>
    ''' Lists the reports the user may open; each item's Value is the index into charts.
    ''' </summary>
    Private WithEvents cmbReports As MIComboBox

    ''' <summary>
    ''' Lists every ChartColorPalette value; its first entry means "use each definition's own
    ''' scheme" when charts are drawn.
    ''' </summary>
    Private WithEvents cmbColorPalette As MIComboBox
    Private WithEvents lblDateFilter As MILabel        'с Период
    Private WithEvents dateFilter As MIDateFilter

    ''' <summary>
    ''' cmbPeriod, tbDateFrom and tbDateTo are inner controls of dateFilter, fetched by name in
    ''' DiagramSettingsFrame and read by SetChartFilters.
    ''' </summary>
    Private WithEvents cmbPeriod As MIComboBox
    Private WithEvents tbDateFrom As MITextBox
    Private WithEvents tbDateTo As MITextBox

    Private WithEvents grbAcctFilter As MIGroupBox     'филтър по сметки 
    Private WithEvents lblAcctsFilter As MILabel

    ''' <summary>
    ''' Account range boxes that accept digits only; SetAccts turns them into numeric bounds.
    ''' </summary>
    Private WithEvents tbAcctFrom As MITextBox
    Private WithEvents tbAcctTo As MITextBox

    Private WithEvents lblUsersFilter As MILabel       'филтър по потребител 
    ''' <summary>
    ''' Checked lists of users and of objects, filled with every item checked; all checked means no
    ''' filter.
    ''' </summary>
    Private WithEvents ccbUsersFilter As MICheckedComboBox

    Private WithEvents lblObjectsFilter As MILabel     'филтър по обекти  
    Private WithEvents ccbObjectsFilter As MICheckedComboBox

    Private WithEvents lblPartnersFilter As MILabel    'филтър по клиенти или доставчици - по групи   
    ''' <summary>
    ''' Text shows the chosen group path; Tag holds the subquery SetChartFilters puts inside
    ''' IN(...), or Nothing when the filter is off. The goods box works the same way.
    ''' </summary>
    Private WithEvents tbPartnersFilter As MITextBox

    Private WithEvents lblGoodsFilter As MILabel       'филтър по стоки - по групи  
    Private WithEvents tbGoodsFilter As MITextBox

    Private WithEvents btnCreateReport As MIButton
    ''' <summary>
    ''' Offers JPEG and PNG in upper case; the export handler compares and parses this text.
    ''' </summary>
    Private WithEvents cmbFileExtentions As MIComboBox

    Private dbApp As Telbebex.Data.Database

    ''' <summary>
    ''' Background loop that spins a two-slice doughnut in every chart not yet loaded; it runs until
    ''' downloadVisualizationToken is cancelled, which happens on Escape, after the last chart is
    ''' drawn or fails, or when the form is disposing.
    ''' </summary>
    Private downloadVisualizationTask As Task
    ''' <summary>
    ''' Shared, so the token source and token belong to the class rather than to one form instance;
    ''' ButtonCreateReport_Click replaces both whenever it starts a new animation task.
    ''' </summary>
    Private Shared downloadVisualizationTokenSource As System.Threading.CancellationTokenSource
    Private Shared downloadVisualizationToken As System.Threading.CancellationToken
    ''' <summary>
    ''' Worker task that queries and draws the charts of the selected report one after another.
    ''' </summary>
    Private setChartDataTask As Task
    ''' <summary>
    ''' Used two ways: while a report loads it is the index of the next chart definition and of the
    ''' first control the animation still paints; while printing in grid view it is the page counter
    ''' into chartControls.
    ''' </summary>
    Private downloadingChartIndex As Integer
    ''' <summary>
    ''' Shared lock taken around the chart updates in both the animation delegate and the drawing
    ''' delegate.
    ''' </summary>
    Private Shared locker As New Object()
#End Region

#Region "Events"
    ''' <summary>
    ''' Stores the database and configuration, loads every report definition and builds the task
    ''' pane. The frames are built after charts is filled, because DiagramSettingsFrame lists the
    ''' reports from it and also queries dbApp and reads config.
    ''' </summary>
    Public Sub New(parent As Form, dbApplication As Telbebex.Data.Database, taskPaneColor As Color, ByRef _config As Telbebex.Setup.Configuration)
        InitializeComponent()

        MdiParent = parent
        Text = Dictionary.GetResource("mnuRepGraphicReports.Text")
        dbApp = dbApplication
        config = _config

        isLandscape = True
        printOnTheOnePage = False
        ' This order fixes which control shows which chart definition and which page each chart
        ' prints on.
        chartControls = {Chart1, Chart2, Chart3, Chart4}
        chartToolTip = New ToolTip()

        ' When the folder is missing the list stays empty and cmbReports gets no items.
        Dim folderPath = IO.Path.Combine(Application.StartupPath, "ChartReports")
        charts = New List(Of ChartReportsModel)

        If IO.Directory.Exists(folderPath) Then
            Dim di = New IO.DirectoryInfo(folderPath)
            Dim files = di.GetFiles("*.xml")

            ' The Try encloses the whole loop, so the first file that fails to deserialize ends
            ' the reading; definitions read before it stay in the list and later files are not
            ' read.
            Try
                Dim xmlSerializer = New XmlSerializer(GetType(ChartReportsModel))
                For Each f In files
                    Using reader = f.OpenText
                        charts.Add(DirectCast(xmlSerializer.Deserialize(reader), ChartReportsModel))
                    End Using
                Next
            Catch ex As Exception
                'in case of invalid files, error will be thrown which can be ignored 
            End Try
        End If

        ' Each frame builder also assigns the WithEvents fields that the handlers below use, so
        ' these calls must run before the form loads.
        tpChoice.BackColor = taskPaneColor
        tpChoice.Controls.Add(DiagramSettingsFrame())
        tpChoice.Controls.Add(PrintFrame())
        tpChoice.Controls.Add(ExportFrame())
    End Sub

    ''' <summary>
    ''' The animation is cancelled before closing so its loop stops invoking on a form that is going
    ''' away.
    ''' </summary>
    Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Not downloadVisualizationTokenSource Is Nothing Then
                downloadVisualizationTokenSource.Cancel()
            End If
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Every filter starts hidden; only selecting a report reveals the ones its charts use.
    ''' </summary>
    Private Sub ChartReport_Load() Handles MyBase.Load
        dateFilter.Visible = False
        lblDateFilter.Visible = False        'с Период

        lblAcctsFilter.Visible = False        'Филтър по сметки 
        grbAcctFilter.Visible = False

        lblUsersFilter.Visible = False        'Филтър по потебител 
        ccbUsersFilter.Visible = False

        lblObjectsFilter.Visible = False      'Филтър по обекти 
        ccbObjectsFilter.Visible = False

        lblPartnersFilter.Visible = False     'филтър по клиенти или доставчици - по групи   
        tbPartnersFilter.Visible = False

        lblGoodsFilter.Visible = False        'филтър по стоки - по групи    
        tbGoodsFilter.Visible = False
    End Sub

    ''' <summary>
    ''' Hides all six filters, then walks the selected report's chart definitions and shows a filter
    ''' group as soon as any chart names a table or column for it, adding its label and control
    ''' height once. Example: chart 0 defines a date filter and chart 1 a date and a users filter;
    ''' chart 0 reveals the date filter, chart 1 skips it and reveals the users filter, so the frame
    ''' grows by both pairs.
    ''' </summary>
    Private Sub ComboBoxReports_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim selectedIndex = DirectCast(sender, ComboBox).SelectedIndex
        Dim formHeight As Integer = minReportParametersFrameHeight

        dateFilter.Visible = False
        lblDateFilter.Visible = False        'с Период

        lblAcctsFilter.Visible = False        'Филтър по сметки 
        grbAcctFilter.Visible = False

        lblUsersFilter.Visible = False        'Филтър по потебител 
        ccbUsersFilter.Visible = False

        lblObjectsFilter.Visible = False      'Филтър по обекти 
        ccbObjectsFilter.Visible = False

        lblPartnersFilter.Visible = False     'филтър по клиенти или доставчици - по групи   
        tbPartnersFilter.Visible = False

        lblGoodsFilter.Visible = False        'филтър по стоки - по групи    
        tbGoodsFilter.Visible = False

        If selectedIndex > -1 Then
            Dim selectedItem As ComboItem = cmbReports.SelectedItem
            If selectedItem IsNot Nothing Then
                ' From here selectedIndex is the ComboItem.Value, the index into charts, not the
                ' position in the combo.
                selectedIndex = selectedItem.Value

                For chart = 0 To charts(selectedIndex).Charts.Count - 1

                    If Not lblDateFilter.Visible Then
                        If Not String.IsNullOrEmpty(charts(selectedIndex).Charts(chart).Filters.DateFilter.TableName) OrElse
                            Not String.IsNullOrEmpty(charts(selectedIndex).Charts(chart).Filters.DateFilter.ColumnName) Then
                            lblDateFilter.Visible = True
                            dateFilter.Visible = True
                            formHeight = formHeight + lblDateFilter.Height + dateFilter.Height
                            ' Resets the period to its first entry; SetChartFilters applies the
                            ' date range only when the period index is above 0, so a newly shown
                            ' date filter starts without effect.
                            cmbPeriod.SelectedIndex = 0
                        End If
                    End If

                    If Not lblAcctsFilter.Visible Then
                        If Not String.IsNullOrEmpty(charts(selectedIndex).Charts(chart).Filters.AcctFilter.TableName) OrElse
                            Not String.IsNullOrEmpty(charts(selectedIndex).Charts(chart).Filters.AcctFilter.ColumnName) Then
                            lblAcctsFilter.Visible = True
                            grbAcctFilter.Visible = True
                            formHeight = formHeight + lblAcctsFilter.Height + grbAcctFilter.Height
                        End If
                    End If

                    If Not lblUsersFilter.Visible Then
                        If Not String.IsNullOrEmpty(charts(selectedIndex).Charts(chart).Filters.UsersFilter.TableName) OrElse
                            Not String.IsNullOrEmpty(charts(selectedIndex).Charts(chart).Filters.UsersFilter.ColumnName) Then
                            lblUsersFilter.Visible = True
                            ccbUsersFilter.Visible = True
                            formHeight = formHeight + lblUsersFilter.Height + ccbUsersFilter.Height
                        End If
                    End If

                    If Not lblObjectsFilter.Visible Then
                        If Not String.IsNullOrEmpty(charts(selectedIndex).Charts(chart).Filters.ObjectsFilter.TableName) OrElse
                            Not String.IsNullOrEmpty(charts(selectedIndex).Charts(chart).Filters.ObjectsFilter.ColumnName) Then
                            lblObjectsFilter.Visible = True
                            ccbObjectsFilter.Visible = True
                            formHeight = formHeight + lblObjectsFilter.Height + ccbObjectsFilter.Height
                        End If
                    End If

                    If Not lblPartnersFilter.Visible Then
                        If Not String.IsNullOrEmpty(charts(selectedIndex).Charts(chart).Filters.PartnersFilter.TableName) OrElse
                            Not String.IsNullOrEmpty(charts(selectedIndex).Charts(chart).Filters.PartnersFilter.ColumnName) Then
                            lblPartnersFilter.Visible = True
                            tbPartnersFilter.Visible = True
                            formHeight = formHeight + lblPartnersFilter.Height + tbPartnersFilter.Height
                        End If
                    End If

                    If Not lblGoodsFilter.Visible Then
                        If Not String.IsNullOrEmpty(charts(selectedIndex).Charts(chart).Filters.GoodsFilter.TableName) OrElse
                            Not String.IsNullOrEmpty(charts(selectedIndex).Charts(chart).Filters.GoodsFilter.ColumnName) Then
                            lblGoodsFilter.Visible = True
                            tbGoodsFilter.Visible = True
                            formHeight = formHeight + lblGoodsFilter.Height + tbGoodsFilter.Height
                        End If
                    End If

                    ' Once all six filters are shown, further chart definitions can change
                    ' nothing, so the loop stops.
                    If lblDateFilter.Visible AndAlso lblAcctsFilter.Visible AndAlso lblUsersFilter.Visible AndAlso
                       lblPartnersFilter.Visible AndAlso lblObjectsFilter.Visible AndAlso lblGoodsFilter.Visible Then Exit For
                Next
            End If
            ' The height is the minimum plus the revealed filters; a report without filters
            ' shrinks the frame back to minReportParametersFrameHeight.
            reportParametersFrame.Size = New Size(reportParametersFrame.Width, formHeight)
        End If
    End Sub

    ''' <summary>
    ''' Toggles between the 2x2 grid and the enlarged view, on the left button only. A height of 0
    ''' for row 0 of tlpCharts means grid view; the print, export and palette handlers test that
    ''' same value to know what is on screen.
    ''' </summary>
    Private Sub Chart_DoubleClick(sender As Object, e As MouseEventArgs) Handles Chart1.MouseDoubleClick, Chart2.MouseDoubleClick, Chart3.MouseDoubleClick, Chart4.MouseDoubleClick, increasedChart.MouseDoubleClick
        If e.Button = MouseButtons.Left Then
            Dim chart = DirectCast(sender, DataVisualization.Charting.Chart)
            If chart Is Nothing Then Exit Sub

            ' increasedChart is the only handled sender outside chartControls, so this branch is a
            ' double-click on the enlarged chart and returns to the grid with rows 1 and 2 sharing
            ' the space.
            If Not chartControls.Contains(chart) Then
                'It is clicked on the increased version of the chart 
                tlpCharts.RowStyles.Item(0).Height = 0
                'In order the chart frame size to be kept in the possible biggest
                tlpCharts.RowStyles.Item(1).Height = 50
                tlpCharts.RowStyles.Item(2).Height = 50
            Else
                'Get clone of the chart
                increasedChart.GetClone(chart)
                'Add in tag the Index of the clicked chart
                increasedChart.Tag = Array.IndexOf(chartControls, chart)

                'Reset rows height
                tlpCharts.RowStyles.Item(0).Height = 100
                ' Rows 1 and 2 hold the grid and collapse to 0 while row 0 shows increasedChart at
                ' full height; the index kept in Tag lets a palette change reach the source chart
                ' too.
                tlpCharts.RowStyles.Item(1).Height = 0
                tlpCharts.RowStyles.Item(2).Height = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the four charts to a loading doughnut, starts the animation task and then the data
    ''' task. The button stays disabled until the last chart of the report is drawn or fails, which
    ''' also cancels the animation.
    ''' </summary>
    Private Sub ButtonCreateReport_Click(sender As Object, e As EventArgs)
        If cmbReports.SelectedIndex > -1 Then
            Dim selectedItem = DirectCast(cmbReports.SelectedItem, ComboItem)
            If selectedItem Is Nothing Then Exit Sub

            btnCreateReport.Enabled = False
            Dim selectedReportIndex = selectedItem.Value
            Dim sqlFilter As String = String.Empty
            ' These lists and the table serve every chart of the run and are cleared per chart;
            ' the data task fills them on the worker thread and the drawing delegate reads them on
            ' the UI thread through the synchronous Invoke.
            Dim resultTable As New DataTable
            Dim labelsList As New List(Of String)
            Dim valuesList As New List(Of Double)
            Dim listParams As New List(Of Object)

            'Cleans all charts 
            For Each controlChart In chartControls
                ' Each chart gets one fresh series, which the animation writes into as Series(0);
                ' drawing later replaces its type and points.
                controlChart.Series.Clear()
                controlChart.Series.Add(New DataVisualization.Charting.Series)
                controlChart.Titles.Clear()

                'Pie chart styles
                'Donut style
                For Each chartSeries As DataVisualization.Charting.Series In controlChart.Series
                    chartSeries.ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                    chartSeries.IsVisibleInLegend = False
                    ' Doughnut with no legend entry is the loading look; DoughnutRadius is a
                    ' series custom property and is given as a string.
                    chartSeries("DoughnutRadius") = "10"
                Next

                'Set position and 3D style
                For Each plotArea In controlChart.ChartAreas
                    ' The plot is shrunk to 25 percent of the area and centred: X = (100 - 25) / 2
                    ' = 37.5 and the same for Y, so the spinner sits in the middle of each chart.
                    plotArea.InnerPlotPosition.Height = 25
                    plotArea.InnerPlotPosition.Width = 25
                    plotArea.Area3DStyle.Enable3D = True
                    plotArea.Area3DStyle.Inclination = 10
                    plotArea.InnerPlotPosition.X =
                        (100.0F - controlChart.ChartAreas.Item(0).InnerPlotPosition.Width) / 2.0F
                    plotArea.InnerPlotPosition.Y =
                        (100.0F - controlChart.ChartAreas.Item(0).InnerPlotPosition.Height) / 2.0F
                Next

            Next

            'Prepare the thread to download animation
            downloadingChartIndex = 0

            ' A new animation task is created only when none exists or the previous one ended; one
            ' still running keeps going and reads the reset downloadingChartIndex, so all four
            ' charts animate again.
            If (downloadVisualizationTask Is Nothing OrElse downloadVisualizationTask.Status = TaskStatus.Canceled OrElse
                downloadVisualizationTask.Status = TaskStatus.RanToCompletion) Then
                downloadVisualizationTokenSource = New System.Threading.CancellationTokenSource()
                downloadVisualizationToken = downloadVisualizationTokenSource.Token
                downloadVisualizationTask = New Task(
                    Sub()
                        ' Two values drawn as slices: arr(0) grows by 0.1 per frame while arr(1)
                        ' is its complement, so they always sum to 1. When i reaches 1 it restarts
                        ' at 0.1 and state flips, swapping the colours so the growing slice
                        ' changes colour each cycle.
                        Dim arr = New Double(1) {}
                        Dim colors = New Color() {tpChoice.BackColor, reportParametersFrame.BackColor}
                        Dim i As Double = 0.0
                        Dim state = True

                        While Not downloadVisualizationToken.IsCancellationRequested
                            If i >= 1 Then
                                i = 0.1
                                state = Not state
                            End If
                            arr(0) = i
                            arr(1) = (1.0 - i)
                            i += 0.1

                            Try
                                ' While the form is being disposed the loop only cancels itself,
                                ' since invoking on a disposed form fails.
                                If Me.Disposing OrElse Me.IsDisposed Then
                                    If Not downloadVisualizationTokenSource Is Nothing Then
                                        downloadVisualizationTokenSource.Cancel()
                                    End If
                                Else
                                    Invoke(Sub()
                                               ' Starts at downloadingChartIndex so charts already
                                               ' drawn keep their data and only those still loading
                                               ' keep spinning.
                                               For chartIndex As Integer = downloadingChartIndex To chartControls.Length - 1
                                                   SyncLock locker
                                                       chartControls(chartIndex).Series(0).Points.Clear()
                                                       For j As Integer = 0 To arr.Length - 1
                                                           chartControls(chartIndex).Series(0).Points.AddY(arr(j))
                                                           ' CInt(True) is -1 in Visual Basic. With state True,
                                                           ' point 0 gets colors(|-1 + 0|) = colors(1) and
                                                           ' point 1 gets colors(0); with state False the
                                                           ' indexes are 0 and 1. Flipping state therefore
                                                           ' swaps the two colours.
                                                           chartControls(chartIndex).Series(0).Points(j).Color =
                                                               colors(Math.Abs(CInt(state) + j))
                                                       Next
                                                   End SyncLock
                                               Next
                                           End Sub)
                                End If

                            Catch ex As Exception
                                ' Any exception, such as Invoke failing while the form closes,
                                ' stops the animation rather than letting the loop go on.
                                If Not downloadVisualizationTokenSource Is Nothing Then
                                    downloadVisualizationTokenSource.Cancel()
                                End If
                            End Try
                            ' About ten frames per second.
                            System.Threading.Thread.Sleep(100)
                        End While
                    End Sub, downloadVisualizationToken)
                downloadVisualizationTask.Start()
            End If

            If setChartDataTask Is Nothing OrElse setChartDataTask.Status = TaskStatus.Canceled OrElse
                setChartDataTask.Status = TaskStatus.RanToCompletion Then
                ' Loads the charts one after another on a worker thread, up to four, as many as the
                ' selected report defines. downloadingChartIndex picks both the chart definition
                ' (Charts(0) onwards) and the point where the loading animation starts. Invoke
                ' waits for the UI delegate, so the index has already moved on when the next loop
                ' step reads it.
                setChartDataTask = New Task(
                    Sub()
                        'Load the data and charts
                        For Each chart In chartControls
                            'If the current chart is null, or the report defines fewer charts, get the next chart
                            If Not chart Is Nothing AndAlso downloadingChartIndex < charts(selectedReportIndex).Charts.Count Then
                                'Clears the lists with labels and values
                                labelsList.Clear()
                                ' Cleared per chart because the same lists serve every chart of
                                ' the report.
                                valuesList.Clear()
                                listParams.Clear()
                                resultTable.Clear()

                                Dim singleTitle As New DataVisualization.Charting.Title
                                singleTitle.Text = GetTitle(
                                    charts(selectedReportIndex).Charts(downloadingChartIndex).ChartName)
                                singleTitle.Font = New Font("Arial", 14, FontStyle.Bold)
                                ' Counts $Filter markers in the generic SQL text, even when a
                                ' dialect-specific text is used below. SetChartFilters adds one
                                ' date-parameter pair per marker, since each marker receives the
                                ' same filter text with its own ? placeholders. Example: two
                                ' markers and an active date range give the parameters from, to,
                                ' from, to.
                                Dim paramsCounter As Integer =
                                    Regex.Matches(charts(selectedReportIndex).Charts(downloadingChartIndex).SQL, "\$Filter").Count
                                ' The SQLServer text is used for msSQL and the MySQL text for
                                ' MySQL, each only when not empty; otherwise the generic SQL.
                                ' Replace puts the same filter text in at every $Filter.
                                If config.DatabaseType = TDBAccessType.msSQL AndAlso
                                    Not String.IsNullOrEmpty(charts(selectedReportIndex).Charts(downloadingChartIndex).SQLServer) Then
                                    sqlFilter = charts(selectedReportIndex).Charts(downloadingChartIndex).SQLServer.Replace("$Filter",
                                        SetChartFilters(charts(selectedReportIndex).Charts(downloadingChartIndex).Filters, listParams, paramsCounter))
                                ElseIf config.DatabaseType = TDBAccessType.MySQL AndAlso
                                    Not String.IsNullOrEmpty(charts(selectedReportIndex).Charts(downloadingChartIndex).MySQL) Then
                                    sqlFilter = charts(selectedReportIndex).Charts(downloadingChartIndex).MySQL.Replace("$Filter",
                                        SetChartFilters(charts(selectedReportIndex).Charts(downloadingChartIndex).Filters, listParams, paramsCounter))
                                Else
                                    sqlFilter = charts(selectedReportIndex).Charts(downloadingChartIndex).SQL.Replace("$Filter",
                                        SetChartFilters(charts(selectedReportIndex).Charts(downloadingChartIndex).Filters, listParams, paramsCounter))
                                End If

                                'Get the data
                                Try
                                    ' listParams must follow the order of the ? placeholders in
                                    ' sqlFilter; only the first result set is charted.
                                    resultTable = dbApp.ExecuteDataset(sqlFilter, listParams.ToArray).Tables(0)
                                Catch ex As Exception
                                    ' On failure an empty table with the expected two columns
                                    ' stands in, so the chart is still drawn (empty) and the run
                                    ' moves on; the chart name and message go to the application
                                    ' log.
                                    resultTable = New DataTable
                                    resultTable.Columns.Add("Label", GetType(String))
                                    resultTable.Columns.Add("Data", GetType(Double))
                                    dbApp.ApplicationLog(
                                        "ChartReport.ButtonCreateReport_Click -> " &
                                        charts(selectedReportIndex).Charts(downloadingChartIndex).ChartName & " -> " &
                                        ex.Message, config.ActiveUserID)
                                End Try

                                'Gets the labels and the values in separated lists
                                For Each row As DataRow In resultTable.Rows
                                    ' Column 0 is the label and column 1 the value, whatever their
                                    ' names; DBNull becomes an empty label or 0, and labels pass
                                    ' through GetTitle so their ^key^ parts are localised.
                                    labelsList.Add(GetTitle(CStr(IIf(IsDBNull(row(0)), String.Empty, row(0)))))
                                    valuesList.Add(CDbl(IIf(IsDBNull(row(1)), 0, row(1))))
                                Next

                                'Draw the charts
                                Try
                                    ' Invoke runs the delegate on the UI thread and waits for it,
                                    ' and an exception thrown inside comes back through Invoke to
                                    ' the Catch below.
                                    If Not Me.Disposing AndAlso Not Me.IsDisposed Then
                                        Invoke(Sub()
                                                   SyncLock locker
                                                       ' A new chart area replaces the one the loading
                                                       ' animation shrank and centred, restoring the normal
                                                       ' plot layout.
                                                       chart.ChartAreas.Clear()
                                                       chart.ChartAreas.Add(New DataVisualization.Charting.ChartArea)
                                                       chart.SetBackgroundColor(tpChoice.BackColor)

                                                       chart.Titles.Clear()
                                                       chart.Titles.Add(singleTitle)

                                                       'Set color scheme
                                                       If cmbColorPalette.SelectedIndex > 0 Then
                                                           ' A palette chosen in the combo (index above 0)
                                                           ' overrides every chart; index 0, the first
                                                           ' ChartColorPalette value, means each definition's
                                                           ' own ColorSchema is used.
                                                           chart.Palette = CType(cmbColorPalette.SelectedItem,
                                                                                 DataVisualization.Charting.ChartColorPalette)
                                                       Else
                                                           chart.Palette =
                                                               charts(selectedReportIndex).Charts(downloadingChartIndex).ColorSchema
                                                       End If

                                                       ' ChartReportType is mapped to SeriesChartType by
                                                       ' name, so each ChartReportType member must share
                                                       ' its name with a SeriesChartType member; otherwise
                                                       ' Enum.Parse throws and the Catch below moves on to
                                                       ' the next chart.
                                                       chart.Series.Item(0).ChartType =
                                                           CType(System.Enum.Parse(
                                                               GetType(DataVisualization.Charting.SeriesChartType),
                                                               charts(selectedReportIndex).Charts(downloadingChartIndex).ChartType.ToString), DataVisualization.Charting.SeriesChartType)
                                                       chart.Series.Item(0).IsVisibleInLegend =
                                                           charts(selectedReportIndex).Charts(downloadingChartIndex).LegendVisible
                                                       chart.Legends.Item(0).Docking =
                                                           CType(charts(selectedReportIndex).Charts(downloadingChartIndex).LegendDocking,
                                                                 DataVisualization.Charting.Docking)
                                                       chart.ChartAreas.Item(0).AxisX.LabelStyle.Enabled =
                                                           charts(selectedReportIndex).Charts(downloadingChartIndex).LabelsVisibility

                                                       'Set titles for every axes
                                                       If Not String.IsNullOrEmpty(
                                                           charts(selectedReportIndex).Charts(downloadingChartIndex).XAxisSignature) Then
                                                           chart.ChartAreas.Item(0).AxisX.TitleFont = New Font("Arial", 12, FontStyle.Bold)
                                                           chart.ChartAreas.Item(0).AxisX.Title = GetTitle(
                                                               charts(selectedReportIndex).Charts(downloadingChartIndex).XAxisSignature)
                                                       End If
                                                       If Not String.IsNullOrEmpty(
                                                           charts(selectedReportIndex).Charts(downloadingChartIndex).YAxisSignature) Then
                                                           chart.ChartAreas.Item(0).AxisY.TitleFont = New Font("Arial", 12, FontStyle.Bold)
                                                           chart.ChartAreas.Item(0).AxisY.Title = GetTitle(
                                                               charts(selectedReportIndex).Charts(downloadingChartIndex).YAxisSignature)
                                                       End If

                                                       ' With axis labels shown every label is drawn
                                                       ' (interval 1); with them hidden the interval is 2.
                                                       If charts(selectedReportIndex).Charts(downloadingChartIndex).LabelsVisibility Then
                                                           chart.ChartAreas.Item(0).AxisX.Interval = 1
                                                       Else
                                                           chart.ChartAreas.Item(0).AxisX.Interval = 2
                                                       End If

                                                       ' Pie charts bind the points and style their labels;
                                                       ' line and spline bind the points with a thick line;
                                                       ' every other type binds one series or, when
                                                       ' IsMultiSeries is set, builds one series per row.
                                                       Select Case charts(selectedReportIndex).Charts(downloadingChartIndex).ChartType
                                                           Case ChartReportType.Pie
                                                               chart.Series.Item(0).Points.DataBindXY(labelsList, valuesList)
                                                               If charts(selectedReportIndex).Charts(downloadingChartIndex).DataVisibility Then
                                                                   ' PieLabelStyle is a series custom property given as
                                                                   ' a string: Outside when values are to be shown,
                                                                   ' Disabled otherwise.
                                                                   chart.Series.Item(0)("PieLabelStyle") =
                                                                       PieLabelStyle.Outside.ToString
                                                               Else
                                                                   chart.Series.Item(0)("PieLabelStyle") =
                                                                       PieLabelStyle.Disabled.ToString
                                                               End If

                                                               ' LabelValueType holds the keyword text for labels,
                                                               ' tooltips and legend entries; IsPercentage shows
                                                               ' each slice as a percentage with two decimals,
                                                               ' otherwise the Y value formatted with {N1}, one
                                                               ' decimal place.
                                                               If charts(selectedReportIndex).Charts(downloadingChartIndex).IsPercentage Then
                                                                   chart.Series.Item(0).Label =
                                                                       LabelValueType.Percent_WithTwoDec
                                                                   chart.Series.Item(0).ToolTip = LabelValueType.LabelValue &
                                                                       " (" & LabelValueType.Percent_WithTwoDec & ")"
                                                                   chart.Series.Item(0).LegendText =
                                                                       LabelValueType.LabelValue & " (" &
                                                                       LabelValueType.Percent_WithTwoDec & ")"
                                                               Else
                                                                   chart.Series.Item(0).Label =
                                                                       LabelValueType.YValue & "{N1}"
                                                                   chart.Series.Item(0).ToolTip = LabelValueType.LabelValue &
                                                                       " (" & LabelValueType.YValue & "{N1})"
                                                                   chart.Series.Item(0).LegendText =
                                                                       LabelValueType.LabelValue & " (" &
                                                                       LabelValueType.YValue & "{N1})"
                                                               End If
                                                               chart.Series.Item(0).BorderWidth = 1
                                                               chart.Series.Item(0).BorderDashStyle =
                                                                   DataVisualization.Charting.ChartDashStyle.Solid
                                                               chart.Series.Item(0).BorderColor = Color.FromArgb(200, 26, 59, 105)
                                                               chart.ChartAreas.Item(0).Area3DStyle.Enable3D = True
                                                               chart.ChartAreas.Item(0).Area3DStyle.Inclination = 25
                                                           Case ChartReportType.Line, ChartReportType.Spline
                                                               chart.Series.Item(0).Points.DataBindXY(labelsList, valuesList)
                                                               chart.Series.Item(0).ToolTip = LabelValueType.LabelValue & " (" &
                                                                   LabelValueType.YValue & "{N1})"
                                                               If charts(selectedReportIndex).Charts(downloadingChartIndex).DataVisibility Then
                                                                   chart.Series.Item(0).Label =
                                                                       LabelValueType.YValue & "{N1}"
                                                               End If
                                                               ' For line and spline series BorderWidth is the line
                                                               ' thickness.
                                                               chart.Series.Item(0).BorderWidth = 5
                                                           Case Else
                                                               If Not charts(selectedReportIndex).Charts(downloadingChartIndex).IsMultiSeries Then
                                                                   chart.Series.Item(0).Points.DataBindXY(labelsList, valuesList)
                                                                   chart.Series.Item(0).ToolTip = LabelValueType.LabelValue & " (" &
                                                                       LabelValueType.YValue & "{N1})"
                                                                   If charts(selectedReportIndex).Charts(downloadingChartIndex).DataVisibility Then
                                                                       chart.Series.Item(0).Label =
                                                                           LabelValueType.YValue & "{N1}"
                                                                   End If
                                                               Else
                                                                   ' Each row becomes its own series named by its label
                                                                   ' with one point, so the legend lists every row.
                                                                   ' Series names in a chart must be unique, so two
                                                                   ' rows with the same label make Add throw and the
                                                                   ' Catch below moves on to the next chart.
                                                                   chart.Series.Clear()
                                                                   Dim currentSeries As DataVisualization.Charting.Series
                                                                   For i As Integer = 0 To labelsList.Count - 1
                                                                       currentSeries = chart.Series.Add(labelsList(i))
                                                                       currentSeries.Points.Add(valuesList(i))
                                                                       currentSeries.ToolTip = LabelValueType.LabelValue & " (" &
                                                                           LabelValueType.YValue & "{N1})"
                                                                       If charts(selectedReportIndex).Charts(downloadingChartIndex).DataVisibility Then
                                                                           currentSeries.Label = LabelValueType.YValue & "{N1}"
                                                                       End If
                                                                       ' PointWidth is a series custom property given as a
                                                                       ' string.
                                                                       currentSeries("PointWidth") = "2"
                                                                       currentSeries.BorderColor = Color.White
                                                                       currentSeries.BorderWidth = 1
                                                                   Next
                                                                   chart.BorderlineDashStyle =
                                                                       DataVisualization.Charting.ChartDashStyle.Solid
                                                               End If
                                                       End Select
                                                       'return to next chart 
                                                       downloadingChartIndex += 1
                                                       'if the current chart is the report's last break the loop
                                                       If downloadingChartIndex > charts(selectedReportIndex).Charts.Count - 1 Then

                                                           'If the last chart is drawn tell if we can create a report again 
                                                           If Not downloadVisualizationTokenSource Is Nothing Then
                                                               downloadVisualizationTokenSource.Cancel()
                                                           End If

                                                           ' Runs on the UI thread inside Invoke; with the
                                                           ' cancel above it ends the run and lets another
                                                           ' report be created.
                                                           btnCreateReport.Enabled = True
                                                       End If
                                                   End SyncLock
                                               End Sub)
                                    End If
                                Catch
                                    ' When drawing throws, the index still advances so the next
                                    ' definition is drawn into the next control, and after the
                                    ' last definition the animation stops and the button is
                                    ' enabled again.
                                    downloadingChartIndex += 1
                                    If downloadingChartIndex > charts(selectedReportIndex).Charts.Count - 1 Then
                                        If Not downloadVisualizationTokenSource Is Nothing Then
                                            downloadVisualizationTokenSource.Cancel()
                                        End If

                                        btnCreateReport.Enabled = True
                                    End If
                                End Try

                            End If
                        Next
                    End Sub)

                ' Started without a token; it ends when its loop over the four controls completes.
                setChartDataTask.Start()
            End If
        Else
            ' Shown when no report is selected.
            Telbebex.Controls.MIMessageBox.Show(
                Dictionary.GetResource("strErrorReportEmpty"),
                Dictionary.GetResource("strVisualReport"), MIMessageBox.MIMessageBoxButtons.OK)
        End If
    End Sub

    ''' <summary>
    ''' Both orientation radio buttons share this handler, and it runs for the one being unchecked
    ''' as well as the one being checked; taking the sender's name gives the same final value either
    ''' way.
    ''' </summary>
    Private Sub RadioButtonOrientation_CheckedChanged(sender As Object, e As EventArgs)
        Dim rd = TryCast(sender, MIRadioButton)
        If rd IsNot Nothing Then
            isLandscape = rd.Name.Equals("rdbOrientationLandscape")
        End If
    End Sub

    ''' <summary>
    ''' Exports what is on screen. In grid view the four charts, each resized with 827 and 1169, are
    ''' stacked top to bottom with a 5-pixel gap and saved as PNG or JPEG; in enlarged view a clone
    ''' of increasedChart is resized to 1169 x 827 and saved by the chart itself.
    ''' </summary>
    Private Sub ButtonExport_Click(sender As Object, e As EventArgs)
        Dim fileDialog As New MIFileDialog(MIFileDialog.WindowType.Save, String.Empty,
                                           System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
        fileDialog.FileTypes = New String() {"*." & cmbFileExtentions.SelectedItem.ToString}
        If fileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            If tlpCharts.RowStyles.Item(0).Height = 0 Then
                ConvertChartsToImage(False, False, 827, 1169).Save(fileDialog.FileName, If(cmbFileExtentions.SelectedItem.ToString = "PNG", Imaging.ImageFormat.Png, Imaging.ImageFormat.Jpeg))
            Else
                Dim easyChart As New DataVisualization.Charting.Chart
                easyChart.GetClone(increasedChart)
                easyChart.SetBackgroundColor(Color.White)
                easyChart.ResizeChart(1169, 827)
                ' Enum.Parse with ignoreCase True turns the upper-case combo text into
                ' ChartImageFormat.Jpeg or Png.
                easyChart.SaveImage(fileDialog.FileName,
                                    (CType(
                                        System.Enum.Parse(GetType(DataVisualization.Charting.ChartImageFormat),
                                                          cmbFileExtentions.SelectedItem.ToString, True),
                                        DataVisualization.Charting.ChartImageFormat)))
            End If
        End If
    End Sub

    Private Sub ButtonPrint_Click(sender As Object, e As EventArgs)

        ' downloadingChartIndex doubles as the page counter while printing. It is reset around the preview
        ' and whenever the document begins a render (the preview's and its Print button's), so each
        ' render of the document starts with Chart1.
        downloadingChartIndex = 0
        ' The orientation chosen in the print frame becomes the default for every page.
        Dim doc As New Printing.PrintDocument()
        'Set the Page Orientation
        doc.DefaultPageSettings.Landscape = isLandscape
        AddHandler doc.PrintPage, AddressOf PreparePrintPage
        AddHandler doc.BeginPrint, Sub() downloadingChartIndex = 0

        Dim previewDialog As New MIPrintPreviewDialog()
        previewDialog.Document = doc
        previewDialog.WindowState = FormWindowState.Maximized
        ' In grid view with one chart per page the preview shows four pages at once, one per
        ' chart; in enlarged or one-page mode it shows a single page.
        If tlpCharts.RowStyles.Item(0).Height = 0 AndAlso Not printOnTheOnePage Then

            previewDialog.PrintPreviewControl.Columns = 2
            previewDialog.PrintPreviewControl.Rows = 2
        End If
        previewDialog.ShowDialog()
        downloadingChartIndex = 0
    End Sub

    ''' <summary>
    ''' Renders one page. Grid view with printOnTheOnePage draws the composed bitmap at the page
    ''' origin; grid view otherwise prints chartControls(downloadingChartIndex) and asks for more
    ''' pages until all four are printed; enlarged view prints increasedChart alone.
    ''' </summary>
    Private Sub PreparePrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim doc As Printing.PrintDocument = TryCast(sender, Printing.PrintDocument)
        If doc Is Nothing Then Exit Sub

        If tlpCharts.RowStyles.Item(0).Height = 0 Then
            If printOnTheOnePage Then
                ' Each chart is resized to half the paper: for paper 827 x 1169 in landscape the
                ' call gets CInt(1169 / 2) = 584 and CInt(827 / 2) = 414, since CInt rounds halves
                ' to even, and the four images form a 2 x 2 grid.
                Dim bm As Bitmap = ConvertChartsToImage(isLandscape, printOnTheOnePage, e.PageSettings.PaperSize.Width,
                                                        e.PageSettings.PaperSize.Height)
                e.PageSettings.Landscape = isLandscape
                e.Graphics.DrawImage(bm, 0, 0, bm.Width, bm.Height)
            Else
                PrepareChartToPrint(chartControls(downloadingChartIndex), doc, e)
                downloadingChartIndex += 1
                ' After the fourth page downloadingChartIndex is 4, equal to chartControls.Length,
                ' so HasMorePages becomes False; BeginPrint resets it for the next render.
                e.HasMorePages = Not downloadingChartIndex = chartControls.Length
            End If
        Else
            PrepareChartToPrint(increasedChart, doc, e)
        End If

    End Sub

    ''' <summary>
    ''' Keeps the charts' backgrounds in step with the task pane colour; chartControls is Nothing if
    ''' the event fires before the constructor assigns it.
    ''' </summary>
    Private Sub TaskPaneChoice_BackColorChanged(sender As Object, e As EventArgs) Handles tpChoice.BackColorChanged
        If chartControls IsNot Nothing Then
            For Each chart In chartControls
                chart.SetBackgroundColor(tpChoice.BackColor)
            Next
            increasedChart.SetBackgroundColor(tpChoice.BackColor)
        End If
    End Sub

    ''' <summary>
    ''' The tooltip's Tag remembers the last chart the hint was shown for, so the hint appears once
    ''' on entering a different chart and not again on re-entering the same one; it stays 1000 ms at
    ''' a quarter of the width and half the height.
    ''' </summary>
    Private Sub Chart_MouseOver(sender As Object, e As EventArgs) Handles Chart1.MouseEnter, Chart3.MouseEnter,
                                                                          Chart4.MouseEnter, Chart2.MouseEnter,
                                                                          increasedChart.MouseEnter

        Dim chartControl = DirectCast(sender, DataVisualization.Charting.Chart)
        If chartControl Is Nothing Then Exit Sub

        If chartToolTip.Tag Is Nothing OrElse Not CStr(chartToolTip.Tag).Equals(chartControl.Name) Then
            chartToolTip.Tag = chartControl.Name
            chartToolTip.Show(Dictionary.GetResource("strDoubleMouseClickToResize"), chartControl,
                              chartControl.Width / 4, chartControl.Height / 2, 1000)
        End If

    End Sub

    ''' <summary>
    ''' Hiding on leave clears a hint still on screen; Tag is kept, so re-entering the same chart
    ''' shows nothing.
    ''' </summary>
    Private Sub Chart_MouseLeave(sender As Object, e As EventArgs) Handles Chart1.MouseLeave, Chart3.MouseLeave,
                                                                           Chart4.MouseLeave, Chart2.MouseLeave,
                                                                           increasedChart.MouseLeave
        Dim chartControl = DirectCast(sender, DataVisualization.Charting.Chart)
        If chartControl Is Nothing Then Exit Sub

        chartToolTip.Hide(chartControl)
    End Sub

#Region "Filters"

    ''' <summary>
    ''' Every key except Delete and F4 is suppressed, so the text only changes through the group
    ''' selector. F4 stores in Tag a subquery that SetChartFilters places inside IN(...); Delete
    ''' clears Tag, which turns the filter off.
    ''' </summary>
    Private Sub TextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles tbPartnersFilter.KeyDown, tbGoodsFilter.KeyDown
        Dim tb = DirectCast(sender, MITextBox)
        If tb Is Nothing Then Exit Sub

        Select Case e.KeyCode
            'Clean the value
            Case Keys.Delete
                tb.Tag = Nothing
                e.Handled = False

            Case Keys.F4
                ' The group kind depends on which textbox raised the event, and the current Tag is
                ' passed in with it.
                Dim groupSelector = New Telbebex.Nomenclatures.GroupsForm(dbApp, dbApp,
                            CInt(IIf(tb.Name.Equals("tbGoodsFilter"), Telbebex.Common.enNomencGroups.good, Telbebex.Common.enNomencGroups.partner)),
                            tb.Tag, True)
                If groupSelector.ShowDialog = Windows.Forms.DialogResult.OK Then
                    tb.Text = groupSelector.SelectedGroup.FullPath
                    ' A selected group without a code sets no subquery, so the filter is off while
                    ' the text still shows the group path.
                    If String.IsNullOrEmpty(groupSelector.SelectedGroup.Code) Then

                        tb.Tag = Nothing
                    Else
                        If tb.Name.Equals("tbGoodsFilter") Then
                            ' The group's Code, with hyphens removed, is appended as the condition
                            ' after AND in the subquery.
                            tb.Tag =
                                "SELECT Goods.ID FROM Goods, GoodsGroups WHERE Goods.GroupID = GoodsGroups.ID AND " &
                                groupSelector.SelectedGroup.Code.Replace("-", "")
                        Else
                            tb.Tag =
                                "SELECT Partners.ID FROM Partners, PartnersGroups WHERE Partners.GroupID = PartnersGroups.ID AND " &
                                groupSelector.SelectedGroup.Code.Replace("-", "")
                        End If
                    End If
                End If
                ' The dialog is disposed whatever ShowDialog returned.
                groupSelector.Dispose()

            Case Else
                e.SuppressKeyPress = True
        End Select
    End Sub

    ''' <summary>
    ''' Typed characters are limited to digits and control keys such as Backspace, so typing gives
    ''' SetAccts digit text.
    ''' </summary>
    Private Sub TextBoxAcct_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' In grid view the palette goes to all four charts; in enlarged view to increasedChart and to
    ''' the grid chart it was cloned from, found through increasedChart.Tag. Here index 0 is applied
    ''' as a palette value, unlike at drawing time where it means each definition's own scheme.
    ''' </summary>
    Private Sub ComboBoxColorPallete_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbColorPalette.SelectedIndexChanged
        'If the current view is single
        If tlpCharts.RowStyles.Item(0).Height = 0 Then
            'change the color schema of all small charts
            For Each chart In chartControls
                chart.Palette = CType((cmbColorPalette.SelectedItem), DataVisualization.Charting.ChartColorPalette)
            Next
        Else
            'change the color schema of the big chart
            increasedChart.Palette = CType((cmbColorPalette.SelectedItem), DataVisualization.Charting.ChartColorPalette)

            'if there is a small chart which is currently bigger, change the color schema
            If increasedChart.Tag IsNot Nothing Then
                chartControls(CInt(increasedChart.Tag)).Palette = increasedChart.Palette
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' While one-page printing is on, the orientation radio buttons in PrintFrame are disabled and
    ''' landscape is checked, which through RadioButtonOrientation_CheckedChanged sets isLandscape
    ''' True; unchecking only re-enables them. The frame is found by its type and the name
    ''' PrintFrame assigns.
    ''' </summary>
    Private Sub CheckBox_CheckedChanged(sender As Object, e As EventArgs)
        'If the Checkbox is checked
        printOnTheOnePage = (DirectCast(sender, MICheckBox).Checked)

        Dim ctl As Control
        'Loop in all Controls of the TaskPane
        For Each ctl In tpChoice.Controls
            If ctl.[GetType]() Is GetType(TaskFrame) AndAlso ctl.Name.Equals("PrintFrame") Then
                For Each item As Control In ctl.Controls
                    If item.[GetType]() Is GetType(MIRadioButton) Then
                        item.Enabled = Not printOnTheOnePage
                        If printOnTheOnePage Then
                            DirectCast(item, MIRadioButton).Checked = item.Name.Equals("rdbOrientationLandscape")
                        End If
                    End If
                Next
            End If
        Next
    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Builds the parameters frame. Every control is docked Top, and with Top docking the control
    ''' added last ends up highest, so the code adds controls bottom-up: the Create button first and
    ''' the report selector's label last, each input before its label so the label sits above it.
    ''' </summary>
    Private Function DiagramSettingsFrame() As TaskFrame
        reportParametersFrame = New TaskFrame
        reportParametersFrame.Name = "DiagramSettings"
        reportParametersFrame.Text = Dictionary.GetResource("strReportParameters")
        reportParametersFrame.Padding = New Windows.Forms.Padding(3)

        ' Only always-visible controls count towards the minimum height; filter controls add their
        ' heights when a report reveals them.
        minReportParametersFrameHeight = 7
        Dim dataItem As ComboItem

        Dim userTable = dbApp.ExecuteDataset("SELECT ID, Name FROM USERS").Tables(0)
        Dim objectsTable = dbApp.ExecuteDataset("SELECT ID, Name FROM Objects").Tables(0)
        ' The user's level limits the reports offered; if no row comes back the scalar is Nothing
        ' and the report combo stays empty.
        Dim currentUserLevel = dbApp.ExecuteScalar("SELECT UserLevel FROM USERS WHERE ID = " & config.ActiveUserID)

        Dim tbwidth As Integer = reportParametersFrame.Size.Width - 8

        'Add Create Report Button   
        btnCreateReport = New MIButton
        With btnCreateReport
            .Name = "btnCreateReport"
            .Text = Dictionary.GetResource("strCreate_Report")
            .Size = New Size(75, 24)
            .Dock = DockStyle.Top
            AddHandler btnCreateReport.Click, AddressOf ButtonCreateReport_Click
        End With
        reportParametersFrame.Controls.Add(btnCreateReport)

        minReportParametersFrameHeight += btnCreateReport.Height

        'Add space
        Dim space1 As New MIPanel
        With space1
            .Size = New Size(tbwidth, 30)
            .Dock = DockStyle.Top
            .BackColor = reportParametersFrame.BackColor
        End With
        reportParametersFrame.Controls.Add(space1)

        minReportParametersFrameHeight += space1.Height

        'Set Nomenclature clicked item filter 'Зарежда като филтър тип стоки по подразбиране 

        tbGoodsFilter = New MITextBox
        With tbGoodsFilter
            .Name = "tbGoodsFilter"
            .BrowseButton = True
            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
        End With
        reportParametersFrame.Controls.Add(tbGoodsFilter)

        lblGoodsFilter = New MILabel
        With lblGoodsFilter
            .Name = "lblGoodsFilter"
            .Text = Dictionary.GetResource("strByProductGroups").ToLower
            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
            .Font = New Font(lblGoodsFilter.Font, FontStyle.Bold)
        End With
        reportParametersFrame.Controls.Add(lblGoodsFilter)

        'Set Nomenclature clicked item filter 'Зарежда като филтър тип партньори по подразбиране 

        tbPartnersFilter = New MITextBox
        With tbPartnersFilter
            .Name = "tbPartnersFilter"
            .BrowseButton = True
            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
        End With
        reportParametersFrame.Controls.Add(tbPartnersFilter)

        lblPartnersFilter = New MILabel
        With lblPartnersFilter
            .Name = "lblPartnersFilter"
            .Text = Dictionary.GetResource("strByPartnerGroups")
            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
            .Margin = New Windows.Forms.Padding(3, 0, 3, 3)
            .Font = New Font(lblPartnersFilter.Font, FontStyle.Bold)
        End With
        reportParametersFrame.Controls.Add(lblPartnersFilter)

        'Добави обекти като филтър 

        ccbObjectsFilter = New MICheckedComboBox
        With ccbObjectsFilter
            .Name = "ccbObjectsFilter"
            .DisplayMember = "Name"
            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
            .Margin = New Windows.Forms.Padding(3, 0, 3, 3)
            ' Every object starts checked; SetChartFilters treats all checked as no filter and
            ' builds an IN list only when some are unchecked.
            For row = 0 To objectsTable.Rows.Count - 1
                dataItem = New ComboItem
                dataItem.Value = CInt(objectsTable.Rows(row)("ID"))
                dataItem.Name = CStr(objectsTable.Rows(row)("Name"))
                ccbObjectsFilter.Items.Add(dataItem)
                ccbObjectsFilter.SetItemChecked(row, True, True)
            Next
        End With
        reportParametersFrame.Controls.Add(ccbObjectsFilter)

        lblObjectsFilter = New MILabel
        With lblObjectsFilter
            .Name = "lblObjectsFilter"
            .Text = Dictionary.GetResource("strByObject")
            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
            .Margin = New Windows.Forms.Padding(3, 0, 3, 3)
            .Font = New Font(lblObjectsFilter.Font, FontStyle.Bold)
        End With
        reportParametersFrame.Controls.Add(lblObjectsFilter)

        'Set Users filter

        ccbUsersFilter = New MICheckedComboBox
        With ccbUsersFilter
            .Name = "ccbUsersFilter"
            .Margin = New Padding(0)
            .DisplayMember = "Name"
            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
            .Margin = New Windows.Forms.Padding(3, 0, 3, 3)
            ' As with objects, all users checked means no user filter.
            For row = 0 To userTable.Rows.Count - 1
                dataItem = New ComboItem
                dataItem.Value = CInt(userTable.Rows(row)("ID"))
                dataItem.Name = CStr(userTable.Rows(row)("Name"))
                ccbUsersFilter.Items.Add(dataItem)
                ccbUsersFilter.SetItemChecked(row, True, True)
            Next
        End With
        reportParametersFrame.Controls.Add(ccbUsersFilter)

        lblUsersFilter = New MILabel
        With lblUsersFilter
            .Name = "lblUsersFilter"
            .Text = Dictionary.GetResource("strByUser")
            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
            .Margin = New Windows.Forms.Padding(3, 0, 3, 3)
            .Font = New Font(lblUsersFilter.Font, FontStyle.Bold)
        End With
        reportParametersFrame.Controls.Add(lblUsersFilter)

#Region "AcctFilter"
        ' Two rows by two equal columns: the from and to labels in column 0, their number boxes in
        ' column 1.
        Dim acctFilter As New MITableLayoutPanel
        With acctFilter
            .RowCount = 2
            .ColumnCount = 2
            .Padding = New Padding(0)
            .ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
            .ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        End With

        Dim lblAcctFrom = New MILabel With
            {
                .Name = "lblFrom_Acct",
                .Text = Dictionary.GetResource("strFromDocNumber").ToLower,
                .TextAlign = ContentAlignment.MiddleLeft
            }

        acctFilter.Controls.Add(lblAcctFrom, 0, 0)

        tbAcctFrom = New MITextBox() With {
            .Name = "tbAcctFrom",
            .TextAlign = HorizontalAlignment.Right
        }
        AddHandler tbAcctFrom.KeyPress, AddressOf TextBoxAcct_KeyPress
        acctFilter.Controls.Add(tbAcctFrom, 1, 0)

        Dim lblAcctTo = New MILabel With
            {
                .Name = "lblTo_Acct",
                .Text = Dictionary.GetResource("strToDocNumber").ToLower,
                .TextAlign = ContentAlignment.MiddleLeft
            }
        acctFilter.Controls.Add(lblAcctTo, 0, 1)

        tbAcctTo = New MITextBox() With {
            .Name = "tbAcctTo",
            .TextAlign = HorizontalAlignment.Right
        }
        AddHandler tbAcctTo.KeyPress, AddressOf TextBoxAcct_KeyPress
        acctFilter.Controls.Add(tbAcctTo, 1, 1)

        Dim grbAcct As New MIGroupBox
        With grbAcct
            .Name = ("groupBoxAcctFilter")
            .Dock = DockStyle.Top
            ' The group box takes the table's preferred height so both rows fit.
            .Size = New Size(tbwidth, acctFilter.PreferredSize.Height)
            .Controls.Add(acctFilter)
        End With

        grbAcctFilter = grbAcct
        reportParametersFrame.Controls.Add(grbAcctFilter)
#End Region

        lblAcctsFilter = New MILabel
        With lblAcctsFilter
            .Name = "lblAcctsFilter"
            .Text = "   - " & Dictionary.GetResource("strByAcct")
            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
            .Margin = New Windows.Forms.Padding(3, 0, 3, 3)
            .Font = New Font(lblAcctsFilter.Font, FontStyle.Bold Or FontStyle.Underline)
        End With
        reportParametersFrame.Controls.Add(lblAcctsFilter)

#Region "DateFilter"

        ' Horizontal gap between the date labels and the inputs; half of it is the inputs' offset
        ' from the labels.
        Dim spaceOf = 15

        'Добавя филтър за дата Период от 
        Dim toDateLabel As New Telbebex.Controls.MILabel With {.Text = Dictionary.GetResource("strToDate").ToLower,
                                                                  .Name = "toDateLabel",
                                                                  .Size = New Size(CInt(70 * DpiXRatio), .Height)}

        dateFilter = New MIDateFilter
        With dateFilter
            .isSidePanel = True
            .Name = "averageSumDateFilter"
            .Size = New Size(CInt(reportParametersFrame.Width * DpiXRatio), CInt((dateFilter.Height + toDateLabel.Height) * DpiYRatio))
        End With
        dateFilter.LabelPeriod.Width = 70

        With dateFilter
            .Dock = DockStyle.Top
            .Visible = False
        End With

        dateFilter.MyGrpFilter.Size = dateFilter.Size
        ' The period combo fills the frame width minus the period label and the gap, scaled by
        ' DpiXRatio, and starts half a gap to the right of the label.
        dateFilter.MyCmbPeriod.Size = New Size((reportParametersFrame.Width - dateFilter.LabelPeriod.Width - spaceOf) * DpiXRatio, dateFilter.MyCmbPeriod.Height * DpiYRatio)
        dateFilter.MyCmbPeriod.Location = New Point(dateFilter.LabelPeriod.Width + CInt(spaceOf / 2),
                                                    dateFilter.MyCmbPeriod.Location.Y)
        dateFilter.MyCmbPeriod.Anchor = AnchorStyles.Top Or AnchorStyles.Right

        'Период 
        dateFilter.LabelDate.Text = Dictionary.GetResource("lbExternalInvoiceDate.Text").ToLower
        dateFilter.LabelDate.Size = New Size(toDateLabel.Width * DpiXRatio, dateFilter.LabelDate.Height)

        ' New Date is DateTime.MinValue, the starting value for both ends of the range.
        dateFilter.DateFrom = New Date
        dateFilter.DateFrom_Object.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        ' The inputs start after the wider of the date label and the to-date label, so from and to
        ' line up in one column with the same X and width.
        dateFilter.DateFrom_Object.Location = New Point(Math.Max(dateFilter.LabelDate.Width, toDateLabel.Width) + CInt(spaceOf / 2),
                                                        dateFilter.DateFrom_Object.Location.Y)

        dateFilter.DateFrom_Object.Size =
            New Size(CInt((reportParametersFrame.Width - Math.Max(dateFilter.LabelDate.Width, toDateLabel.Width) - spaceOf) * DpiXRatio), dateFilter.DateFrom_Object.Height)

        dateFilter.MyGrpFilter.Controls.Add(toDateLabel)

        'Set DateTo 
        dateFilter.DateTo = New Date

        dateFilter.DateTo_Object.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        dateFilter.DateTo_Object.Location = New Point(
            dateFilter.DateFrom_Object.Location.X,
            dateFilter.LabelDate.Location.Y + dateFilter.LabelDate.Height + 3)

        dateFilter.DateTo_Object.Size = dateFilter.DateFrom_Object.Size

        '# You can refer to the control values directly:
        tbDateFrom = DirectCast(
            DirectCast(dateFilter.Controls.Item("grpFilter"), GroupBox).Controls.Item("tbDateFrom"), MITextBox)
        ' The date range and period are read later from these inner controls of the date filter's
        ' grpFilter group: SetChartFilters checks cmbPeriod's index and parses both textboxes.
        tbDateTo = DirectCast(DirectCast(dateFilter.Controls.Item("grpFilter"), GroupBox).Controls.Item("tbDateTo"),
                              MITextBox)
        cmbPeriod = DirectCast(DirectCast(dateFilter.Controls.Item("grpFilter"), GroupBox).Controls.Item("cmbPeriod"),
                               MIComboBox)

        ' The to-date label sits one row below the date label, 3 pixels apart, level with
        ' DateTo_Object.
        toDateLabel.Location = New Point(dateFilter.LabelDate.Location.X,
                                         dateFilter.LabelDate.Location.Y + dateFilter.LabelDate.Height + 3)
        reportParametersFrame.Controls.Add(dateFilter)

        lblDateFilter = New MILabel
        With lblDateFilter
            .Name = "lblDateFilter"
            .Text = "   - " & Dictionary.GetResource("strByDate")
            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
            .Margin = New Windows.Forms.Padding(3, 0, 3, 0)
            .Font = New Font(lblDateFilter.Font, FontStyle.Bold Or FontStyle.Underline)
        End With

        reportParametersFrame.Controls.Add(lblDateFilter)

        '# Documents filter
        Dim lblFilters As New MILabel
        With lblFilters

            .Name = "lblFilters"
            .Text = Dictionary.GetResource("strFilter") & ":"
            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
            .Margin = New Windows.Forms.Padding(3, 0, 3, 3)
            .Font = New Font(lblFilters.Font, FontStyle.Bold)
        End With

        reportParametersFrame.Controls.Add(lblFilters)

        ' Only lblFilters counts here; the date filter and its label stay hidden until a report
        ' needs them.
        minReportParametersFrameHeight += lblFilters.Height

#End Region

#Region "Color Scheme"

        ' The combo lists every ChartColorPalette value in enum order; index 0 is handled
        ' specially when charts are drawn.
        cmbColorPalette = New MIComboBox
        With cmbColorPalette
            .Name = "cmbCategories"
            .DataSource =
                [Enum].GetValues(
                    GetType(System.Windows.Forms.DataVisualization.Charting.ChartColorPalette))

            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
            .Margin = New Windows.Forms.Padding(3, 0, 3, 3)
            .DropDownStyle = ComboBoxStyle.DropDownList

        End With
        reportParametersFrame.Controls.Add(cmbColorPalette)

        minReportParametersFrameHeight += cmbColorPalette.Height

        Dim lblColorSCheme As New MILabel
        With lblColorSCheme
            .Name = "lblColorSCheme"
            .Text = Dictionary.GetResource("strColorPalette_Report")
            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
            .Margin = New Windows.Forms.Padding(3, 0, 3, 3)
            .Font = New Font(lblColorSCheme.Font, FontStyle.Bold)
        End With
        reportParametersFrame.Controls.Add(lblColorSCheme)

        minReportParametersFrameHeight += lblColorSCheme.Height

#End Region

        cmbReports = New MIComboBox
        With cmbReports
            .Name = "cmbReports"
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
            .Margin = New Windows.Forms.Padding(3, 0, 3, 3)
            .DisplayMember = "Name"
        End With

        ' Only reports whose UserLevel is at most the user's level are listed, and Value keeps the
        ' index into charts. Example: levels 1, 5 and 2 with user level 2 give two items with
        ' Values 0 and 2, so picking the second item loads charts(2).
        For row = 0 To charts.Count - 1
            If Not currentUserLevel Is Nothing AndAlso Integer.Parse(currentUserLevel.ToString) >= charts(row).UserLevel Then
                dataItem = New ComboItem
                dataItem.Value = row
                dataItem.Name = GetTitle(charts(row).Caption)
                cmbReports.Items.Add(dataItem)
            End If
        Next
        ' The handler is attached after the items are added.
        AddHandler cmbReports.SelectedIndexChanged, AddressOf ComboBoxReports_SelectedIndexChanged
        reportParametersFrame.Controls.Add(cmbReports)

        minReportParametersFrameHeight += cmbReports.Height


        Dim lblReports As New MILabel
        With lblReports
            .Name = "lblReports"
            .Text = Dictionary.GetResource("strReportsCategory")
            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
            .Margin = New Windows.Forms.Padding(3)
            .Font = New System.Drawing.Font(lblReports.Font, System.Drawing.FontStyle.Bold)
        End With
        reportParametersFrame.Controls.Add(lblReports)

        minReportParametersFrameHeight += lblReports.Height

        ' The frame opens at its minimum height, as no filter is shown yet.
        reportParametersFrame.Size = New Size(reportParametersFrame.Width, minReportParametersFrameHeight)
        Return reportParametersFrame
    End Function

    ''' <summary>
    ''' Builds the print frame. Its Name and the radio button names are looked up by
    ''' CheckBox_CheckedChanged and RadioButtonOrientation_CheckedChanged, so they must stay as they
    ''' are.
    ''' </summary>
    Private Function PrintFrame() As TaskFrame
        Dim printTaskFrame = New TaskFrame
        printTaskFrame.Name = "PrintFrame"
        printTaskFrame.Text = Dictionary.GetResource("strPrint")
        printTaskFrame.Padding = New Windows.Forms.Padding(3)
        Dim tbWidth As Integer = printTaskFrame.Size.Width - 8
        Dim frameHeight As Integer = 0

        ' Печатай бутон

        Dim printButton As New MIButton
        With printButton
            .Name = "btnPrint"
            .Text = Dictionary.GetResource("strPrint")
            .Size = New Size(75, 24)
            .Dock = DockStyle.Top

        End With
        AddHandler printButton.Click, AddressOf ButtonPrint_Click
        printTaskFrame.Controls.Add(printButton)
        frameHeight = frameHeight + printButton.Height


        Dim space1 = New MIPanel
        With space1
            .Size = New Size(tbWidth, 7)
            .Dock = DockStyle.Top
            .BackColor = printTaskFrame.BackColor
        End With
        printTaskFrame.Controls.Add(space1)
        frameHeight = frameHeight + space1.Height

        Dim onePageCheckBox As New MICheckBox
        With onePageCheckBox
            .Name = "chbOnePage"
            .Text = Dictionary.GetResource("strBtnToolBar3").ToLower
            .Size = New Size(tbWidth, 20)
            .Dock = DockStyle.Top
            .Checked = False
        End With
        printTaskFrame.Controls.Add(onePageCheckBox)
        AddHandler onePageCheckBox.CheckedChanged, AddressOf CheckBox_CheckedChanged
        frameHeight = frameHeight + onePageCheckBox.Height


        ' The landscape radio starts checked, matching the initial isLandscape of True.
        Dim radioButtonl As New MIRadioButton
        With radioButtonl
            .Name = "rdbOrientationLandscape"
            .Text = Dictionary.GetResource("strLandscape")
            .Size = New Size(tbWidth, 20)
            .Dock = DockStyle.Top
            .Checked = True
        End With
        printTaskFrame.Controls.Add(radioButtonl)
        AddHandler radioButtonl.CheckedChanged, AddressOf RadioButtonOrientation_CheckedChanged
        frameHeight = frameHeight + radioButtonl.Height


        Dim radioButtonP = New MIRadioButton
        With radioButtonP
            .Name = "rdbOrientationPortrait"
            .Text = Dictionary.GetResource("strPortrait")
            .Size = New Size(tbWidth, 20)
            .Dock = DockStyle.Top
        End With
        printTaskFrame.Controls.Add(radioButtonP)
        AddHandler radioButtonP.CheckedChanged, AddressOf RadioButtonOrientation_CheckedChanged
        frameHeight = frameHeight + radioButtonP.Height


        Dim lblOrientation As New MILabel
        With lblOrientation
            .Name = "lblOrientation"
            .Text = Dictionary.GetResource("strOrientation")
            .Size = New Size(tbWidth, 20)
            .Dock = DockStyle.Top
        End With
        printTaskFrame.Controls.Add(lblOrientation)
        frameHeight = frameHeight + lblOrientation.Height

        'Сетваме височина на панела на 
        printTaskFrame.Size = New Size(printTaskFrame.Width, frameHeight + 7)
        Return printTaskFrame
    End Function

    ''' <summary>
    ''' Builds the export frame with the button and the file-type combo whose text
    ''' ButtonExport_Click reads.
    ''' </summary>
    Private Function ExportFrame() As TaskFrame
        Dim exportTaskFrame = New TaskFrame
        exportTaskFrame.Name = "ExportFrame"
        exportTaskFrame.Text = Dictionary.GetResource("strExport")
        exportTaskFrame.Padding = New Windows.Forms.Padding(3)
        Dim tbwidth As Integer = exportTaskFrame.Size.Width - 8
        Dim frameHeight As Integer = 0

        Dim exportButton As New MIButton
        With exportButton
            .Name = "btnExport"
            .Text = Dictionary.GetResource("strExport")
            .Size = New Size(75, 24)
            .Dock = DockStyle.Top
        End With
        AddHandler exportButton.Click, AddressOf ButtonExport_Click
        exportTaskFrame.Controls.Add(exportButton)
        frameHeight = frameHeight + exportButton.Height

        Dim space1 = New MIPanel
        With space1
            .Size = New Size(tbwidth, 7)
            .Dock = DockStyle.Top
            .BackColor = exportTaskFrame.BackColor
        End With
        exportTaskFrame.Controls.Add(space1)
        frameHeight = frameHeight + space1.Height

        cmbFileExtentions = New MIComboBox
        With cmbFileExtentions
            .Name = "cmbFileExtentions"
            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Items.AddRange(New String() {DataVisualization.Charting.ChartImageFormat.Jpeg.ToString.ToUpper,
                                          DataVisualization.Charting.ChartImageFormat.Png.ToString.ToUpper})
            ' JPEG is preselected, so the combo has a selected item from the start.
            .SelectedIndex = 0
        End With
        exportTaskFrame.Controls.Add(cmbFileExtentions)
        frameHeight = frameHeight + cmbFileExtentions.Height

        Dim lblFileExtentions As New MILabel
        With lblFileExtentions
            .Name = "lblFileExtentions"
            .Text = Dictionary.GetResource("lblSaveAsType.Text")
            .Size = New Size(tbwidth, 20)
            .Dock = DockStyle.Top
        End With
        exportTaskFrame.Controls.Add(lblFileExtentions)
        frameHeight = frameHeight + lblFileExtentions.Height
        'Сетваме височина на панела на 
        exportTaskFrame.Size = New Size(exportTaskFrame.Width, frameHeight + 7)
        Return exportTaskFrame
    End Function

    ''' <summary>
    ''' Prints one chart centred on the page: a clone gets a white background, is resized to the
    ''' paper with width and height swapped for landscape, and is drawn at the centring offsets. The
    ''' PNG stays in the memory stream while it is drawn.
    ''' </summary>
    Private Sub PrepareChartToPrint(chart As DataVisualization.Charting.Chart, printDocument As Printing.PrintDocument,
                                    ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        Dim distX As Integer = 0
        Dim distY As Integer = 0

        Dim easyChart As New DataVisualization.Charting.Chart
        easyChart.GetClone(chart)
        easyChart.SetBackgroundColor(Color.White)

        If (isLandscape) Then
            easyChart.ResizeChart(printDocument.DefaultPageSettings.PaperSize.Height, printDocument.DefaultPageSettings.PaperSize.Width)
            ' Example: landscape paper 827 x 1169 with a 1100 x 800 chart gives X = (1169 - 1100)
            ' / 2 = 34.5 and Y = (827 - 800) / 2 = 13.5, rounded to even on assignment (34 and
            ' 14); Math.Abs later turns a negative offset from an oversize chart positive.
            distX = ((printDocument.DefaultPageSettings.PaperSize.Height - easyChart.Width) / 2)
            distY = ((printDocument.DefaultPageSettings.PaperSize.Width - easyChart.Height) / 2)
        Else
            easyChart.ResizeChart(printDocument.DefaultPageSettings.PaperSize.Width, printDocument.DefaultPageSettings.PaperSize.Height)
            distX = ((printDocument.DefaultPageSettings.PaperSize.Width - easyChart.Width) / 2)
            distY = ((printDocument.DefaultPageSettings.PaperSize.Height - easyChart.Height) / 2)

        End If

        Using memory = New System.IO.MemoryStream()
            easyChart.SaveImage(memory, DataVisualization.Charting.ChartImageFormat.Png)
            Dim tempImage As Image = Image.FromStream(memory)
            e.Graphics.DrawImage(tempImage, Math.Abs(distX), Math.Abs(distY), easyChart.Width, easyChart.Height)
        End Using
    End Sub

    ''' <summary>
    ''' Composes the four grid charts into one bitmap; the parameters shadow the fields of the same
    ''' name. In landscape each chart is resized to half the page when onTheOnePage, otherwise with
    ''' 1169 and 827, and the four form a 2 x 2 grid; in portrait each takes the given size and they
    ''' are stacked. chartImages has one slot per control.
    ''' </summary>
    Private Function ConvertChartsToImage(Optional ByVal isLandscape As Boolean = False,
                                          Optional ByVal onTheOnePage As Boolean = False, Optional ByVal imageWidth As Integer = 827,
                                          Optional ByVal imageHeight As Integer = 1169) As Bitmap

        Dim chartImages(3) As Image
        Dim gapBetweenCharts As Integer = 5
        For i = 0 To chartControls.Length - 1
            Using memory = New System.IO.MemoryStream()
                Dim easyChart As New DataVisualization.Charting.Chart
                easyChart.GetClone(chartControls(i))
                easyChart.SetBackgroundColor(Color.White)
                If (isLandscape) Then
                    If onTheOnePage Then
                        easyChart.ResizeChart(CInt(imageHeight / 2), CInt(imageWidth / 2))
                    Else
                        easyChart.ResizeChart(1169, 827)
                    End If
                Else
                    easyChart.ResizeChart(imageWidth, imageHeight)
                End If
                easyChart.SaveImage(memory, DataVisualization.Charting.ChartImageFormat.Png)
                chartImages(i) = Image.FromStream(memory)
            End Using
        Next

        Dim chartImage As Bitmap = Nothing

        If isLandscape Then
            ' With a 5-pixel gap, chart 0 goes to (0, 0), chart 1 to (w + 5, 0), chart 2 to (0, h
            ' + 5) and chart 3 to (w + 5, h + 5), where w and h are the first image's size; i Mod
            ' 2 picks the column.
            chartImage = New Bitmap(chartImages(0).Width * 2 + gapBetweenCharts,
                                    chartImages(0).Height * 2 + gapBetweenCharts)
            Using bmpGraphics = Graphics.FromImage(chartImage)
                For i = 0 To chartImages.Length - 1
                    If i < 2 Then
                        bmpGraphics.DrawImage(chartImages(i),
                                              ((chartImages(i).Width + gapBetweenCharts) * (i Mod 2)), 0)
                    Else
                        bmpGraphics.DrawImage(chartImages(i),
                                              ((chartImages(i).Width + gapBetweenCharts) * (i Mod 2)),
                                              chartImages(i).Height + gapBetweenCharts)
                    End If
                Next
            End Using
        Else
            ' Chart i is drawn at y = (h + 5) * i, so the bitmap is 4h + 3 x 5 high.
            chartImage = New Bitmap(chartImages(0).Width,
                                    chartImages(0).Height * 4 + gapBetweenCharts * (chartImages.Length - 1))
            Using bmpGraphics = Graphics.FromImage(chartImage)
                For i = 0 To chartImages.Length - 1
                    bmpGraphics.DrawImage(chartImages(i), 0, (chartImages(i).Height + gapBetweenCharts) * i)
                Next
            End Using
        End If

        Return chartImage
    End Function

    ''' <summary>
    ''' Builds the text that replaces $Filter: a run of ' AND table.column ...' conditions, one per
    ''' filter that is shown and set. Only the date range uses ? placeholders; account numbers, ID
    ''' lists and group subqueries are written into the text. With nothing set it returns ' AND 1 =
    ''' 1 ', a condition that keeps every row.
    ''' </summary>
    Private Function SetChartFilters(chartFilters As DataFilters, ByRef filterParams As List(Of Object), paramsCounter As Integer) As String

        Dim sql As String
        Dim filter As String = String.Empty
        Dim filterField As String
        ' The date range applies only when a period other than the first entry is chosen. Example
        ' with table T and column D: ' AND T.D >= ? AND T.D <= ?', and for each $Filter marker the
        ' from and to dates are added to filterParams in that order.
        If dateFilter.Visible AndAlso cmbPeriod.SelectedIndex > 0 Then
            filterField = SetFilterField(chartFilters.DateFilter)
            If Not String.IsNullOrEmpty(filterField) Then
                filter = filter & filterField & ">= ?"
                filter = filter & filterField & "<= ?"
                For i = 0 To paramsCounter - 1
                    ' DateTime.Parse reads the textbox text with the current culture.
                    filterParams.Add(DateTime.Parse(tbDateFrom.Text))
                    filterParams.Add(DateTime.Parse(tbDateTo.Text))
                Next
            End If
        End If

        ' An empty box gives 0 from SetAccts, which adds no bound, so either end of the account
        ' range can be used alone.
        If grbAcctFilter.Visible AndAlso ((Not String.IsNullOrEmpty(tbAcctFrom.Text)) OrElse
                                          (Not String.IsNullOrEmpty(tbAcctTo.Text))) Then
            Dim accountFilter As String = SetFilterField(chartFilters.AcctFilter)
            Dim accFrom, accTo As Long

            SetAccts(accFrom, accTo)

            If Not String.IsNullOrEmpty(accountFilter) Then

                If accFrom > 0 Then filter = filter & accountFilter & ">=" & accFrom & " "
                If accTo > 0 Then filter = filter & accountFilter & "<=" & accTo & " "
            End If
        End If

        ' With every item checked the filter is skipped; otherwise the checked items' ComboItem
        ' values go into IN(...).
        If ccbUsersFilter.Visible AndAlso Not ccbUsersFilter.Items.Count = CType(ccbUsersFilter.CheckedItems, Object()).Count Then
            Dim userFilter As String = SetFilterField(chartFilters.UsersFilter)
            If Not String.IsNullOrEmpty(userFilter) Then filter = filter & userFilter & "IN(" & GetFilterArray(CType(ccbUsersFilter.CheckedItems, Object())) & ") "
        End If

        If ccbObjectsFilter.Visible AndAlso Not ccbObjectsFilter.Items.Count = CType(ccbObjectsFilter.CheckedItems, Object()).Count Then
            Dim objectFiler As String = SetFilterField(chartFilters.ObjectsFilter)
            If Not String.IsNullOrEmpty(objectFiler) Then filter = filter & objectFiler & "IN(" & GetFilterArray(CType(ccbObjectsFilter.CheckedItems, Object())) & ") "
        End If

        ' Partner and goods filters use the subquery stored in Tag by TextBox_KeyDown.
        If tbPartnersFilter.Visible AndAlso Not tbPartnersFilter.Tag Is Nothing Then
            Dim partnersFilter As String = SetFilterField(chartFilters.PartnersFilter)
            If Not String.IsNullOrEmpty(partnersFilter) Then filter = filter & partnersFilter & "IN(" & CType(tbPartnersFilter.Tag, String) & ") "
        End If

        If tbGoodsFilter.Visible AndAlso Not tbGoodsFilter.Tag Is Nothing Then
            Dim goodsFilter As String = SetFilterField(chartFilters.GoodsFilter)
            If Not String.IsNullOrEmpty(goodsFilter) Then filter = filter & goodsFilter & "IN(" & CType(tbGoodsFilter.Tag, String) & ") "
        End If

        If String.IsNullOrEmpty(filter) Then
            sql = " AND 1 = 1 "
        Else
            sql = filter
        End If

        Return sql
    End Function

    ''' <summary>
    ''' Forms the ' AND field ' prefix. Table T and column C give ' AND T.C '; only C gives ' AND C
    ''' '; only T gives ' AND T.'; neither gives an empty string, and the callers then add nothing.
    ''' </summary>
    Private Function SetFilterField(tableField As DataTableFields) As String
        Dim filterField As String = String.Empty

        If Not String.IsNullOrEmpty(tableField.TableName) Then
            filterField = " AND " & tableField.TableName & "."
        End If
        If Not String.IsNullOrEmpty(tableField.ColumnName) Then
            If String.IsNullOrEmpty(filterField) Then
                filterField = " AND " & tableField.ColumnName & " "
            Else
                filterField = filterField & tableField.ColumnName & " "
            End If
        End If

        Return filterField
    End Function

    ''' <summary>
    ''' Joins IDs for an IN list: for an Object() of ComboItem it uses each Value, for a DataTable
    ''' the first column of each row; any other type gives an empty string. Example: checked items
    ''' with Values 3 and 7 give '3, 7'.
    ''' </summary>
    Private Function GetFilterArray(data As Object) As String

        Dim result As String

        Dim resultArray As String()

        Dim dataType = data.GetType

        If dataType = GetType(Object()) Then
            Dim itemArray = DirectCast(data, Object())
            resultArray = New String(itemArray.Length - 1) {}

            Dim index As Integer = 0
            For Each item As Telbebex.Common.ComboItem In itemArray
                resultArray(index) = item.Value.ToString
                index += 1
            Next
        ElseIf dataType = GetType(System.Data.DataTable) Then
            Dim tableItem = DirectCast(data, System.Data.DataTable)
            resultArray = New String(tableItem.Rows.Count - 1) {}

            For i = 0 To tableItem.Rows.Count - 1
                resultArray(i) = tableItem.Rows(i).Item(0).ToString
            Next
        Else
            Return String.Empty
        End If
        result = String.Join(", ", resultArray).Trim.TrimEnd(","c)
        Return result
    End Function

    ''' <summary>
    ''' Reads the account bounds; an empty box gives 0. When both are positive and reversed they are
    ''' swapped, so from 50 and to 10 become 10 and 50; if either is 0 the order is left as typed.
    ''' </summary>
    Private Sub SetAccts(ByRef acctFrom As Long, ByRef acctTo As Long)
        If String.IsNullOrEmpty(tbAcctFrom.Text) Then
            acctFrom = 0
        Else
            acctFrom = CType(tbAcctFrom.Text, Long)
        End If

        If String.IsNullOrEmpty(tbAcctTo.Text) Then
            acctTo = 0
        Else
            acctTo = CType(tbAcctTo.Text, Long)
        End If

        If acctFrom > acctTo AndAlso acctFrom > 0 AndAlso acctTo > 0 Then
            Dim tmp As Long
            tmp = acctFrom
            acctFrom = acctTo
            acctTo = tmp
        End If
    End Sub

    ''' <summary>
    ''' Localises the ^key^ parts of a title; a title without ^ is returned as given. The text is
    ''' split on ^ and each piece is looked up, and when a translation exists (not the NOT
    ''' TRANSLATED or NOT TRANSLATE marker, in any case) every '^piece^' is replaced by it. Pieces
    ''' outside carets are looked up too, but the replacement only matches text wrapped in carets.
    ''' Example: 'Sales ^strTotal^' becomes 'Sales ' followed by the translation of strTotal.
    ''' </summary>
    Private Function GetTitle(baseTitle As String) As String
        Dim localizableTitle = String.Empty
        If baseTitle.Length > 0 AndAlso baseTitle.Contains("^"c) Then
            Dim arrayWords As String() = baseTitle.Split(New [Char]() {"^"c}, StringSplitOptions.RemoveEmptyEntries)

            For Each locTitle As String In arrayWords
                If Not String.IsNullOrEmpty(locTitle) Then
                    localizableTitle = Dictionary.GetResource(locTitle)
                    If Not localizableTitle.ToUpper.Equals("NOT TRANSLATED") AndAlso
                       Not localizableTitle.ToUpper.Equals("NOT TRANSLATE") Then _
                        baseTitle = baseTitle.Replace("^" & locTitle & "^", localizableTitle)
                End If
            Next
        End If
        Return baseTitle
    End Function

#End Region

End Class
