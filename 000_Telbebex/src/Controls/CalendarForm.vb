Imports System.ComponentModel

Namespace Controls

    ''' <summary>
    ''' A month calendar with Date (the picked day) and SystemDate (that day as text in the
    ''' system's short date format).
    ''' </summary>
    Public Class MICalendar
        Inherits MonthCalendar

        ''' <summary>
        ''' MaxSelectionCount of 1 keeps the selection to a single day, so SelectionStart alone is
        ''' the picked day that Date reads.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            MaxSelectionCount = 1
        End Sub

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property [Date]() As Date
            Get
                ' .Date drops any time part, so the value is always midnight of the selected day.
                Return SelectionStart.Date
            End Get
            Set(ByVal value As Date)
                ' SetDate selects just this day and raises DateChanged, which refreshes the text
                ' box below unless it has the focus.
                SetDate(value)
            End Set
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property SystemDate() As String
            Get
                ' ToShortDateString follows the current culture, so the same day gives different
                ' text on machines with different regional settings.
                Return [Date].ToShortDateString()
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A small dialog to pick a date. OK (or a click on a day, or Enter) closes it with
    ''' DialogResult.OK; the day is MyCalendar.Date.
    ''' </summary>
    Public Class CalendarForm
        Inherits MIForm

        Private ReadOnly m_Calendar As MICalendar
        Private ReadOnly m_DateText As MITextBox
        Private ReadOnly m_OK As MIButton
        Private ReadOnly m_Cancel As MIButton

        Public Sub New()
            MyBase.New()
            m_Calendar = New MICalendar()
            m_Calendar.Name = "MyCalendar"
            m_Calendar.Location = New Point(8, 8)
            ' A click on a day raises DateSelected, whose handler closes the dialog with OK.
            AddHandler m_Calendar.DateSelected, AddressOf Calendar_DateSelected
            ' The day can be typed too (Mono draws no day numbers in a MonthCalendar).
            m_DateText = New MITextBox()
            m_DateText.Name = "tbDate"
            AddHandler m_DateText.TextChanged, AddressOf DateText_TextChanged
            ' The calendar's day is copied into the box only while the box lacks focus, and
            ' DateText_TextChanged acts only while it has focus, so typing is never overwritten
            ' mid-edit and the two handlers do not feed each other in a loop.
            AddHandler m_Calendar.DateChanged, Sub() If Not m_DateText.Focused Then m_DateText.Text = m_Calendar.Date.ToString("yyyy-MM-dd")

            m_OK = New MIButton()
            m_OK.Name = "btnOK"
            m_OK.Text = Telbebex.Resources.MILocalizableForm.TextOf("strOK", "OK")
            m_OK.DialogResult = System.Windows.Forms.DialogResult.OK
            m_Cancel = New MIButton()
            m_Cancel.Name = "btnCancel"
            m_Cancel.Text = Telbebex.Resources.MILocalizableForm.TextOf("strCancel", "Cancel")
            m_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel

            Controls.Add(m_Calendar)
            Controls.Add(m_DateText)
            Controls.Add(m_OK)
            Controls.Add(m_Cancel)
            AcceptButton = m_OK
            CancelButton = m_Cancel

            Name = "CalendarForm"
            Text = Telbebex.Resources.MILocalizableForm.TextOf("strCalendar", "Calendar")
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ' Layout depends on the calendar's own size, so it runs here and again in OnLoad, when
            ' that size is known for the shown window.
            ArrangeControls()
        End Sub

        ''' <summary>The calendar; its Date is the picked day.</summary>
        Public ReadOnly Property MyCalendar() As MICalendar
            Get
                Return m_Calendar
            End Get
        End Property

        Private Sub ArrangeControls()
            Dim calendarSize As Size = m_Calendar.Size
            ' The box sits 8 px below the calendar and has the calendar's width.
            m_DateText.SetBounds(m_Calendar.Left, m_Calendar.Top + calendarSize.Height + 8, calendarSize.Width, m_DateText.Height)
            m_DateText.Text = m_Calendar.Date.ToString("yyyy-MM-dd")
            Dim y As Integer = m_DateText.Bottom + 8
            ' Cancel is right-aligned under the calendar and OK is 6 px to its left; with the
            ' calendar at x=8 and width w, the client width w+16 leaves an 8 px margin on both
            ' sides.
            m_Cancel.Location = New Point(m_Calendar.Left + calendarSize.Width - m_Cancel.Width, y)
            m_OK.Location = New Point(m_Cancel.Left - m_OK.Width - 6, y)
            ClientSize = New Size(calendarSize.Width + 16, y + m_OK.Height + 8)
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            ArrangeControls()
        End Sub

        Private Sub DateText_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim typed As Date
            ' TryParse uses the current culture; partial text such as "2024-0" fails and leaves
            ' the calendar unchanged until the typed date parses.
            If m_DateText.Focused AndAlso Date.TryParse(m_DateText.Text, typed) Then m_Calendar.Date = typed
        End Sub

        Private Sub Calendar_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs)
            ' A click on a day picks it and closes the dialog.
            DialogResult = System.Windows.Forms.DialogResult.OK
        End Sub

    End Class

End Namespace
