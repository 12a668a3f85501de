Imports System.ComponentModel

Namespace Controls

    ''' <summary>
    ''' A date filter: a period combo (cmbPeriod; index 0 = no date filter, 1 = the dates typed,
    ''' then today, yesterday, this week, this month, last month, this year) and two date boxes
    ''' (tbDateFrom, tbDateTo, short date text; the browse button opens a calendar), all in the
    ''' group box grpFilter.
    ''' </summary>
    Public Class MIDateFilter
        Inherits UserControl

        Private ReadOnly m_Group As MIGroupBox
        Private ReadOnly m_LabelPeriod As MILabel
        Private ReadOnly m_CmbPeriod As MIComboBox
        Private ReadOnly m_LabelDate As MILabel
        Private ReadOnly m_DateFrom As MITextBox
        Private ReadOnly m_DateTo As MITextBox
        Private m_IsSidePanel As Boolean
        ''' <summary>
        ''' Set while this control itself writes into a date box or the combo. DateBox_TextChanged
        ''' uses it to tell those writes from the user's, so they do not switch the period to "the
        ''' dates typed".
        ''' </summary>
        Private m_SettingPeriod As Boolean

        Public Sub New()
            MyBase.New()
            SuspendLayout()
            m_Group = New MIGroupBox() With {.Name = "grpFilter", .Dock = DockStyle.Fill}
            m_LabelPeriod = New MILabel() With {.Name = "lblPeriod", .Location = New Point(6, 18), .Size = New Size(60, 20),
                                                .Text = Telbebex.Resources.MILocalizableForm.TextOf("strPeriod", "Period")}
            m_CmbPeriod = New MIComboBox() With {.Name = "cmbPeriod", .Location = New Point(70, 15), .Size = New Size(150, 21),
                                                 .DropDownStyle = ComboBoxStyle.DropDownList}
            m_CmbPeriod.Items.AddRange(New Object() {
                "---",
                Telbebex.Resources.MILocalizableForm.TextOf("strByDates", "Dates"),
                Telbebex.Resources.MILocalizableForm.TextOf("strToday", "Today"),
                Telbebex.Resources.MILocalizableForm.TextOf("strYesterday", "Yesterday"),
                Telbebex.Resources.MILocalizableForm.TextOf("strThisWeek", "This week"),
                Telbebex.Resources.MILocalizableForm.TextOf("strThisMonth", "This month"),
                Telbebex.Resources.MILocalizableForm.TextOf("strLastMonth", "Last month"),
                Telbebex.Resources.MILocalizableForm.TextOf("strThisYear", "This year")})
            ' Chosen before the SelectedIndexChanged handler is attached, so construction leaves
            ' both date boxes empty.
            m_CmbPeriod.SelectedIndex = 0
            m_LabelDate = New MILabel() With {.Name = "lblDate", .Location = New Point(6, 45), .Size = New Size(60, 20),
                                              .Text = Telbebex.Resources.MILocalizableForm.TextOf("strFromDate", "From")}
            m_DateFrom = New MITextBox() With {.Name = "tbDateFrom", .Location = New Point(70, 42), .Size = New Size(150, 20),
                                               .BrowseButton = True, .EnableEmpty = False}
            m_DateTo = New MITextBox() With {.Name = "tbDateTo", .Location = New Point(70, 68), .Size = New Size(150, 20),
                                             .BrowseButton = True, .EnableEmpty = False}
            m_Group.Controls.AddRange(New Control() {m_LabelPeriod, m_CmbPeriod, m_LabelDate, m_DateFrom, m_DateTo})
            Controls.Add(m_Group)
            Size = New Size(230, 96)

            ' Handlers are attached only after the initial selection, so none of them runs during
            ' construction.
            AddHandler m_CmbPeriod.SelectedIndexChanged, AddressOf Period_SelectedIndexChanged
            AddHandler m_DateFrom.DoubleClick, AddressOf DateBox_Pick
            AddHandler m_DateTo.DoubleClick, AddressOf DateBox_Pick
            AddHandler m_DateFrom.KeyDown, AddressOf DateBox_KeyDown
            AddHandler m_DateTo.KeyDown, AddressOf DateBox_KeyDown
            AddHandler m_DateFrom.TextChanged, AddressOf DateBox_TextChanged
            AddHandler m_DateTo.TextChanged, AddressOf DateBox_TextChanged
            ResumeLayout(False)
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        <Browsable(False)> Public ReadOnly Property MyGrpFilter() As MIGroupBox
            Get
                Return m_Group
            End Get
        End Property

        <Browsable(False)> Public ReadOnly Property LabelPeriod() As MILabel
            Get
                Return m_LabelPeriod
            End Get
        End Property

        <Browsable(False)> Public ReadOnly Property MyCmbPeriod() As MIComboBox
            Get
                Return m_CmbPeriod
            End Get
        End Property

        <Browsable(False)> Public ReadOnly Property LabelDate() As MILabel
            Get
                Return m_LabelDate
            End Get
        End Property

        <Browsable(False)> Public ReadOnly Property DateFrom_Object() As MITextBox
            Get
                Return m_DateFrom
            End Get
        End Property

        <Browsable(False)> Public ReadOnly Property DateTo_Object() As MITextBox
            Get
                Return m_DateTo
            End Get
        End Property

        ''' <summary>The filter sits in a side panel (recorded).</summary>
        <DefaultValue(False)>
        Public Property isSidePanel() As Boolean
            Get
                Return m_IsSidePanel
            End Get
            Set(ByVal value As Boolean)
                m_IsSidePanel = value
            End Set
        End Property

        ''' <summary>The start date; an empty box (or Date.MinValue) means none.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property DateFrom() As Date
            Get
                ' The box is read on each call, so the value follows whatever the user typed. Text
                ' that does not parse as a date gives Date.MinValue.
                Return ParseDate(m_DateFrom.Text)
            End Get
            Set(ByVal value As Date)
                ' Goes through SetDateText, so setting a date from code leaves the period combo as
                ' it is.
                SetDateText(m_DateFrom, value)
            End Set
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property DateTo() As Date
            Get
                Return ParseDate(m_DateTo.Text)
            End Get
            Set(ByVal value As Date)
                SetDateText(m_DateTo, value)
            End Set
        End Property

        ''' <summary>
        ''' Parses with the current culture, matching the short date text that SetDateText writes,
        ''' and drops any time part. Empty or unreadable text gives Date.MinValue, which the rest of
        ''' the control treats as no date.
        ''' </summary>
        Private Shared Function ParseDate(ByVal text As String) As Date
            Dim result As Date
            If Date.TryParse(text, result) Then Return result.Date
            Return Date.MinValue
        End Function

        ''' <summary>
        ''' Date.MinValue writes an empty box, so ParseDate and SetDateText round-trip "no date".
        ''' The flag is reset in Finally, so a failing write cannot leave DateBox_TextChanged muted.
        ''' </summary>
        Private Sub SetDateText(ByVal box As MITextBox, ByVal value As Date)
            m_SettingPeriod = True
            Try
                box.Text = If(value = Date.MinValue, String.Empty, value.ToShortDateString())
            Finally
                m_SettingPeriod = False
            End Try
        End Sub

        ''' <summary>
        ''' Fills both boxes from the chosen period, and each range includes its first and last day.
        ''' Index 0 (no date filter), index 1 (the dates typed) and no selection all fall to Case
        ''' Else and leave the boxes untouched.
        ''' </summary>
        Private Sub Period_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim today As Date = Date.Today
            Dim fromDate, toDate As Date
            Select Case m_CmbPeriod.SelectedIndex
                Case 2
                    fromDate = today : toDate = today
                Case 3
                    fromDate = today.AddDays(-1) : toDate = fromDate
                Case 4
                    ' Counts the days back to the week's first day, as set by the current culture.
                    ' With Monday first, a Wednesday gives (7+3-1) Mod 7 = 2, so the week runs
                    ' Monday to Sunday. A Sunday gives (7+0-1) Mod 7 = 6, going back to the
                    ' previous Monday. Adding 7 keeps the value non-negative before Mod.
                    Dim offset As Integer = (7 + CInt(today.DayOfWeek) - CInt(System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.FirstDayOfWeek)) Mod 7
                    fromDate = today.AddDays(-offset) : toDate = fromDate.AddDays(6)
                Case 5
                    ' The end is the first of next month minus one day, so it holds for months of
                    ' 28, 29, 30 and 31 days.
                    fromDate = New Date(today.Year, today.Month, 1) : toDate = fromDate.AddMonths(1).AddDays(-1)
                Case 6
                    ' In January, AddMonths(-1) from the first of the month gives the first of
                    ' December of the previous year, so last month crosses the year boundary.
                    fromDate = New Date(today.Year, today.Month, 1).AddMonths(-1) : toDate = fromDate.AddMonths(1).AddDays(-1)
                Case 7
                    fromDate = New Date(today.Year, 1, 1) : toDate = New Date(today.Year, 12, 31)
                Case Else
                    Return
            End Select
            SetDateText(m_DateFrom, fromDate)
            SetDateText(m_DateTo, toDate)
        End Sub

        Private Sub DateBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' Dates typed or picked by the user turn the filter to "the dates typed".
            If m_SettingPeriod Then Return
            If m_CmbPeriod.SelectedIndex <> 1 Then
                m_SettingPeriod = True
                Try
                    ' Switching to index 1 runs Period_SelectedIndexChanged, which falls to Case
                    ' Else and keeps the typed dates.
                    m_CmbPeriod.SelectedIndex = 1
                Finally
                    m_SettingPeriod = False
                End Try
            End If
        End Sub

        Private Sub DateBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            ' F4 opens the same calendar as a double click, and Handled stops the box from
            ' processing the key further.
            If e.KeyCode = Keys.F4 Then
                DateBox_Pick(sender, EventArgs.Empty)
                e.Handled = True
            End If
        End Sub

        ''' <summary>
        ''' The calendar starts on the box's date when that text parses; otherwise it starts on its
        ''' own default. Only OK writes back, and because that write bypasses SetDateText, it
        ''' switches the period to "the dates typed". Using disposes the dialog on every path.
        ''' </summary>
        Private Sub DateBox_Pick(ByVal sender As Object, ByVal e As EventArgs)
            Dim box As MITextBox = DirectCast(sender, MITextBox)
            Using calendar As New CalendarForm()
                Dim current As Date = ParseDate(box.Text)
                If current <> Date.MinValue Then calendar.MyCalendar.Date = current
                If calendar.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    box.Text = calendar.MyCalendar.SystemDate
                End If
            End Using
        End Sub

    End Class

End Namespace
