Imports System.ComponentModel

Namespace Controls

    ''' <summary>
    ''' The old WinForms ToolBar (ButtonClick gives a ToolBarButtonClickEventArgs), without a skin.
    ''' </summary>
    Public Class MISkinnedToolBar
        Inherits ToolBar

        Private m_CustomizeModeEnabled As Boolean

        Public Sub New()
            MyBase.New()
            Appearance = ToolBarAppearance.Flat
            TextAlign = ToolBarTextAlign.Right
            ShowToolTips = True
            Wrappable = False
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>Whether the user may rearrange the buttons (recorded; not offered).</summary>
        <DefaultValue(False)>
        Public Property CustomizeModeEnabled() As Boolean
            Get
                Return m_CustomizeModeEnabled
            End Get
            Set(ByVal value As Boolean)
                m_CustomizeModeEnabled = value
            End Set
        End Property

        ''' <summary>The buttons of the tool bar (the same collection as Buttons).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property MIButtons() As ToolBar.ToolBarButtonCollection
            Get
                Return Buttons
            End Get
        End Property

    End Class

    ''' <summary>
    ''' A button of a MISkinnedToolBar.
    ''' </summary>
    Public Class MIToolBarButton
        Inherits ToolBarButton

        Private m_IsDefault As Boolean

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub

        ''' <summary>Marks a button that belongs to the default set of the tool bar (recorded).</summary>
        <DefaultValue(False)>
        Public Property IsDefault() As Boolean
            Get
                Return m_IsDefault
            End Get
            Set(ByVal value As Boolean)
                m_IsDefault = value
            End Set
        End Property

    End Class

End Namespace
