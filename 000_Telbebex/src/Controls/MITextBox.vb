Imports System.ComponentModel
Imports System.Globalization

Namespace Controls

    ''' <summary>
    ''' A text box with the options the filter forms set: a browse button (a small "..." button at
    ''' the right edge that raises DoubleClick, where the forms open their pickers), a numbers-only
    ''' input mode and a cue text.
    ''' </summary>
    Public Class MITextBox
        Inherits TextBox

        Private m_BrowseButton As Boolean
        Private m_Button As Label
        Private m_NumbersOnly As Boolean
        Private m_EnableEmpty As Boolean = True
        Private m_IsOperational As Boolean
        Private m_Cue As String

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>
        ''' Shows the "..." button. A click on it raises DoubleClick (the same as F4 in the forms).
        ''' </summary>
        <DefaultValue(False)>
        Public Property BrowseButton() As Boolean
            Get
                Return m_BrowseButton
            End Get
            Set(ByVal value As Boolean)
                m_BrowseButton = value
                If value Then
                    If m_Button Is Nothing Then
                        m_Button = New Label()
                        m_Button.Name = "btnBrowse"
                        m_Button.Text = "..."
                        m_Button.TextAlign = ContentAlignment.MiddleCenter
                        m_Button.BorderStyle = BorderStyle.FixedSingle
                        m_Button.BackColor = SystemColors.Control
                        m_Button.ForeColor = SystemColors.ControlText
                        m_Button.Padding = New Padding(0)
                        m_Button.Cursor = Cursors.Hand
                        m_Button.Dock = DockStyle.Right
                        m_Button.Width = 18
                        AddHandler m_Button.Click, AddressOf BrowseButton_Click
                        Controls.Add(m_Button)
                    End If
                    m_Button.Visible = True
                ElseIf m_Button IsNot Nothing Then
                    m_Button.Visible = False
                End If
            End Set
        End Property

        ''' <summary>The same as BrowseButton (both names are used).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Browse_Button() As Boolean
            Get
                Return BrowseButton
            End Get
            Set(ByVal value As Boolean)
                BrowseButton = value
            End Set
        End Property

        ''' <summary>
        ''' Only digits, one decimal separator and a leading minus can be typed.
        ''' </summary>
        <DefaultValue(False)>
        Public Property NumbersOnly() As Boolean
            Get
                Return m_NumbersOnly
            End Get
            Set(ByVal value As Boolean)
                m_NumbersOnly = value
            End Set
        End Property

        ''' <summary>Whether the field may be left empty (recorded for the forms).</summary>
        <DefaultValue(True)>
        Public Property EnableEmpty() As Boolean
            Get
                Return m_EnableEmpty
            End Get
            Set(ByVal value As Boolean)
                m_EnableEmpty = value
            End Set
        End Property

        ''' <summary>Marks a field of an operation document (recorded for the forms).</summary>
        <DefaultValue(False)>
        Public Property IsOperational() As Boolean
            Get
                Return m_IsOperational
            End Get
            Set(ByVal value As Boolean)
                m_IsOperational = value
            End Set
        End Property

        ''' <summary>A hint text for the field (recorded; not drawn).</summary>
        <DefaultValue(CStr(Nothing))>
        Public Property Cue() As String
            Get
                Return m_Cue
            End Get
            Set(ByVal value As String)
                m_Cue = value
            End Set
        End Property

        Private Sub BrowseButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            If Not Enabled OrElse [ReadOnly] Then Return
            Focus()
            OnDoubleClick(EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If m_NumbersOnly AndAlso Not e.Handled AndAlso Not Char.IsControl(e.KeyChar) Then
                Dim separator As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Dim c As Char = e.KeyChar
                If Char.IsDigit(c) Then
                    ' allowed
                ElseIf c = "-"c Then
                    If SelectionStart <> 0 OrElse (Text.Contains("-") AndAlso SelectionLength = 0) Then e.Handled = True
                ElseIf c = "."c OrElse c = ","c OrElse separator.IndexOf(c) >= 0 Then
                    If Text.Contains(separator) OrElse Text.Contains(".") OrElse Text.Contains(",") Then
                        e.Handled = True
                    ElseIf separator.Length = 1 Then
                        ' the separator of the culture is typed, whichever of the two keys is pressed
                        e.Handled = True
                        SelectedText = separator
                    End If
                Else
                    e.Handled = True
                End If
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso m_Button IsNot Nothing Then
                RemoveHandler m_Button.Click, AddressOf BrowseButton_Click
                m_Button.Dispose()
                m_Button = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
