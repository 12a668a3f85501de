Imports System.ComponentModel

Namespace Controls.TaskPane

    ''' <summary>
    ''' One frame of a MITaskPane: a panel holding the frame's controls. The pane puts a caption bar
    ''' with the frame's Text above it; a click on the caption collapses or expands the frame.
    ''' </summary>
    Public Class TaskFrame
        Inherits Panel

        Private m_IsExpanded As Boolean = True
        Private m_OriginalHeight As Integer

        Public Event ExpandedChanged As EventHandler

        Public Sub New()
            MyBase.New()
            BackColor = SystemColors.Window
            Size = New Size(200, 100)
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>The caption shown above the frame.</summary>
        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always),
         DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Overrides Property Text() As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
            End Set
        End Property

        ''' <summary>False shows only the caption of the frame.</summary>
        <DefaultValue(True)>
        Public Property IsExpanded() As Boolean
            Get
                Return m_IsExpanded
            End Get
            Set(ByVal value As Boolean)
                If m_IsExpanded = value Then Return
                m_IsExpanded = value
                RaiseEvent ExpandedChanged(Me, EventArgs.Empty)
                If Parent IsNot Nothing Then Parent.PerformLayout()
            End Set
        End Property

        ''' <summary>The height of the expanded frame as designed (the current height when unset).</summary>
        <DefaultValue(0)>
        Public Property OriginalHeight() As Integer
            Get
                If m_OriginalHeight <= 0 Then Return Height
                Return m_OriginalHeight
            End Get
            Set(ByVal value As Integer)
                m_OriginalHeight = value
            End Set
        End Property

    End Class

End Namespace
