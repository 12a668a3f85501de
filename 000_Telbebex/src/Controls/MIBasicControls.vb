Imports System.ComponentModel

Namespace Controls

    ' The plain MI* controls: the WinForms control of the same kind, plus the few properties the
    ' designers set on them. Each has New() and New(IContainer), as the designers create them both ways.

    Public Class MILabel
        Inherits Label

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

    Public Class MILinkLabel
        Inherits LinkLabel

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

    Public Class MICheckBox
        Inherits CheckBox

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

    Public Class MIRadioButton
        Inherits RadioButton

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

    Public Class MIComboBox
        Inherits ComboBox

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>
        ''' Draws an item, and the chosen value, with the text the list shows when a designer sets an owner draw mode.
        ''' </summary>
        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 Then TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), e.Font, e.Bounds, e.ForeColor,
                                                       TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix)
            MyBase.OnDrawItem(e)
        End Sub
    End Class

    Public Class MIButton
        Inherits Button

        Private m_IsComboButton As Boolean

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>
        ''' Marks the small button that opens a list next to a field. It only changes the look: the
        ''' button shows "..." when it has no text.
        ''' </summary>
        <DefaultValue(False)>
        Public Property IsComboButton() As Boolean
            Get
                Return m_IsComboButton
            End Get
            Set(ByVal value As Boolean)
                m_IsComboButton = value
                If value AndAlso String.IsNullOrEmpty(Text) Then Text = "..."
            End Set
        End Property
    End Class

    Public Class MIPanel
        Inherits Panel

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

    Public Class MIGroupBox
        Inherits GroupBox

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

    Public Class MIMaskedTextBox
        Inherits MaskedTextBox

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

    Public Class MITabControl
        Inherits TabControl

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

    Public Class MITableLayoutPanel
        Inherits TableLayoutPanel

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

    ''' <summary>
    ''' An item of the old (MainMenu / ContextMenu) menus.
    ''' </summary>
    Public Class MIMenuItem
        Inherits MenuItem

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub

        Public Sub New(ByVal text As String, ByVal onClick As EventHandler)
            MyBase.New(text, onClick)
        End Sub
    End Class

    Public Class MIPrintPreviewDialog
        Inherits PrintPreviewDialog

        Public Sub New()
            MyBase.New()
            ' Mono's preview dialog does not print from its Print button (it only writes "do print
            ' here"), so there the button prints the document on the default printer, as it does elsewhere.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                For Each child As Control In Controls
                    If TypeOf child Is ToolBar Then AddHandler CType(child, ToolBar).ButtonClick, AddressOf ToolBar_ButtonClick
                Next
            End If
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs)
            If Document Is Nothing OrElse CType(sender, ToolBar).Buttons.IndexOf(e.Button) <> 0 Then Return
            Try
                Document.PrintController = New System.Drawing.Printing.StandardPrintController()
                Document.Print()
            Catch ex As Exception
                ErrorReport.ShowError(ex, "MIPrintPreviewDialog.Print")
            End Try
        End Sub
    End Class

End Namespace
