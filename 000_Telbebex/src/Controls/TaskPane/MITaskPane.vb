Imports System.ComponentModel

Namespace Controls.TaskPane

    ''' <summary>
    ''' A side panel that stacks its TaskFrames from the top, in the order they were added, each
    ''' under a caption bar. Frames may be added with TaskFrames.Add or Controls.Add.
    ''' </summary>
    Public Class MITaskPane
        Inherits Panel

        ''' <summary>
        ''' Gap in pixels kept left and right of every caption and frame, above the first caption
        ''' and after each frame, the last one included.
        ''' </summary>
        Private Const FrameMargin As Integer = 8
        ''' <summary>
        ''' Fixed pixel height of every caption bar; each frame is placed this far below the top of
        ''' its caption.
        ''' </summary>
        Private Const CaptionHeight As Integer = 21

        ''' <summary>
        ''' Holds no list of its own and reads the pane's Controls on every call, so frames added by
        ''' either route appear in it.
        ''' </summary>
        Private ReadOnly m_Frames As TaskFrameCollection
        ''' <summary>
        ''' One caption per registered frame. ArrangeFrames skips a frame with no entry here, and
        ''' the key check keeps a frame from getting a second caption.
        ''' </summary>
        Private ReadOnly m_Captions As New Dictionary(Of TaskFrame, TaskFrameCaption)
        ''' <summary>
        ''' Set while ArrangeFrames runs, because setting frame bounds and visibility raises
        ''' SizeChanged, which would otherwise call PerformLayout from inside the layout.
        ''' </summary>
        Private m_InLayout As Boolean

        Public Sub New()
            MyBase.New()
            m_Frames = New TaskFrameCollection(Me)
            AutoScroll = True
            BackColor = Color.FromArgb(214, 223, 247)
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            ' Registering with the container lets the container dispose the pane along with its
            ' other components.
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>The frames of the pane, in display order.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property TaskFrames() As TaskFrameCollection
            Get
                Return m_Frames
            End Get
        End Property

        ''' <summary>
        ''' Adding the caption to Controls raises this handler again for the caption, which is not a
        ''' TaskFrame and so passes through untouched.
        ''' </summary>
        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            Dim frame As TaskFrame = TryCast(e.Control, TaskFrame)
            If frame IsNot Nothing AndAlso Not m_Captions.ContainsKey(frame) Then
                Dim caption As New TaskFrameCaption(frame)
                m_Captions.Add(frame, caption)
                AddHandler frame.SizeChanged, AddressOf Frame_Changed
                AddHandler frame.TextChanged, AddressOf Frame_Changed
                Controls.Add(caption)
                PerformLayout()
            End If
        End Sub

        ''' <summary>
        ''' Reverses OnControlAdded: the handlers are detached before the caption is removed and
        ''' disposed, so a removed frame no longer reaches this pane's layout.
        ''' </summary>
        Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            Dim frame As TaskFrame = TryCast(e.Control, TaskFrame)
            If frame IsNot Nothing AndAlso m_Captions.ContainsKey(frame) Then
                Dim caption As TaskFrameCaption = m_Captions(frame)
                m_Captions.Remove(frame)
                RemoveHandler frame.SizeChanged, AddressOf Frame_Changed
                RemoveHandler frame.TextChanged, AddressOf Frame_Changed
                Controls.Remove(caption)
                caption.Dispose()
                PerformLayout()
            End If
        End Sub

        ''' <summary>
        ''' A changed text needs the caption repainted, since the caption draws the frame's Text; a
        ''' changed size moves every frame below it.
        ''' </summary>
        Private Sub Frame_Changed(ByVal sender As Object, ByVal e As EventArgs)
            If m_InLayout Then Return
            Dim frame As TaskFrame = DirectCast(sender, TaskFrame)
            If m_Captions.ContainsKey(frame) Then m_Captions(frame).Invalidate()
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            If Not m_InLayout Then
                m_InLayout = True
                Try
                    ArrangeFrames()
                Finally
                    ' Cleared in Finally even if arranging throws, so later layouts still run.
                    m_InLayout = False
                End Try
            End If
            ' Runs outside the guard, so the base Panel layout happens on every call.
            MyBase.OnLayout(levent)
        End Sub

        ''' <summary>
        ''' Walks frames in Controls order, giving each a caption row and, when expanded, the frame
        ''' below it at full width and its own height; a collapsed frame is hidden and takes only
        ''' its caption row. For a client width of 216 with no scrolling, width is 200, the first
        ''' caption sits at (8, 8), an expanded frame 100 high at y 29, and the next caption at 137.
        ''' </summary>
        Private Sub ArrangeFrames()
            Dim width As Integer = Math.Max(40, ClientSize.Width - 2 * FrameMargin)
            ' AutoScrollPosition is zero or negative, so when scrolled everything moves up by the
            ' scrolled amount.
            Dim y As Integer = AutoScrollPosition.Y + FrameMargin
            Dim x As Integer = AutoScrollPosition.X + FrameMargin
            For Each frame As TaskFrame In m_Frames
                Dim caption As TaskFrameCaption = Nothing
                If Not m_Captions.TryGetValue(frame, caption) Then Continue For
                caption.Bounds = New Rectangle(x, y, width, CaptionHeight)
                y += CaptionHeight
                If frame.IsExpanded Then
                    ' Only x, y and width are imposed; the frame keeps its current height.
                    frame.SetBounds(x, y, width, frame.Height)
                    If Not frame.Visible Then frame.Visible = True
                    y += frame.Height
                Else
                    If frame.Visible Then frame.Visible = False
                End If
                y += FrameMargin
            Next
            ' Subtracting the scroll offset gives the content height whatever the scroll position;
            ' one expanded frame of height 100 gives 8 + 21 + 100 + 8 = 137.
            Dim total As Integer = y - AutoScrollPosition.Y
            ' A zero width sets no horizontal minimum, so the frames only drive vertical
            ' scrolling.
            If AutoScrollMinSize.Height <> total Then AutoScrollMinSize = New Size(0, total)
        End Sub

        ''' <summary>
        ''' The caption bar of a frame: the frame's text and a sign showing whether it is expanded.
        ''' </summary>
        Private Class TaskFrameCaption
            Inherits Control

            Private ReadOnly m_Frame As TaskFrame

            Public Sub New(ByVal frame As TaskFrame)
                MyBase.New()
                m_Frame = frame
                Name = frame.Name & "_Caption"
                TabStop = False
                Cursor = Cursors.Hand
                ' Double-buffered user painting draws the bar in one pass, and ResizeRedraw
                ' repaints it whole when ArrangeFrames changes its width.
                SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
                Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)
                BackColor = Color.FromArgb(99, 117, 214)
                ForeColor = Color.White
            End Sub

            ''' <summary>
            ''' The sign takes a 16-pixel box 2 pixels from the right edge. The text starts at 4 and
            ''' stops 24 short of the right edge, clamped to zero width on a very narrow bar.
            ''' NoPrefix shows an ampersand in the text as itself.
            ''' </summary>
            Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
                MyBase.OnPaint(e)
                Dim sign As String = If(m_Frame.IsExpanded, "-", "+")
                Dim signBounds As New Rectangle(Width - 18, 0, 16, Height)
                Dim textBounds As New Rectangle(4, 0, Math.Max(0, Width - 24), Height)
                TextRenderer.DrawText(e.Graphics, m_Frame.Text, Font, textBounds, ForeColor,
                                      TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
                TextRenderer.DrawText(e.Graphics, sign, Font, signBounds, ForeColor,
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End Sub

            Protected Overrides Sub OnClick(ByVal e As EventArgs)
                MyBase.OnClick(e)
                ' The IsExpanded setter of TaskFrame raises ExpandedChanged and makes the parent
                ' pane lay out again; Invalidate redraws the sign, since the caption's own bounds
                ' need not change.
                m_Frame.IsExpanded = Not m_Frame.IsExpanded
                Invalidate()
            End Sub
        End Class

    End Class

    ''' <summary>
    ''' The frames of a MITaskPane: a view of the pane's TaskFrame controls. Add and Remove add
    ''' the frame to, or take it from, the pane's Controls.
    ''' </summary>
    Public Class TaskFrameCollection
        Implements IEnumerable(Of TaskFrame)

        ''' <summary>
        ''' Every member works on a fresh snapshot of the owner's Controls, so indexes skip captions
        ''' and follow the Controls order.
        ''' </summary>
        Private ReadOnly m_Owner As MITaskPane

        Friend Sub New(ByVal owner As MITaskPane)
            m_Owner = owner
        End Sub

        ''' <summary>
        ''' Copies the TaskFrame children into a new list, so callers may change Controls while
        ''' walking the result.
        ''' </summary>
        Private Function Snapshot() As List(Of TaskFrame)
            Dim result As New List(Of TaskFrame)
            For Each ctrl As Control In m_Owner.Controls
                Dim frame As TaskFrame = TryCast(ctrl, TaskFrame)
                If frame IsNot Nothing Then result.Add(frame)
            Next
            Return result
        End Function

        Public Sub Add(ByVal frame As TaskFrame)
            m_Owner.Controls.Add(frame)
        End Sub

        Public Sub Remove(ByVal frame As TaskFrame)
            m_Owner.Controls.Remove(frame)
        End Sub

        ''' <summary>
        ''' Relies on the snapshot: removing while walking Controls itself would alter the
        ''' collection being enumerated.
        ''' </summary>
        Public Sub Clear()
            For Each frame As TaskFrame In Snapshot()
                m_Owner.Controls.Remove(frame)
            Next
        End Sub

        ''' <summary>
        ''' Each read walks all the pane's controls, and a loop over Count and Item(index) repeats
        ''' that walk at every step.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Snapshot().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As TaskFrame
            Get
                ' An index outside 0 to Count - 1 throws from the List indexer.
                Return Snapshot()(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As TaskFrame
            Get
                For Each frame As TaskFrame In Snapshot()
                    ' The first frame in Controls order whose Name matches, ignoring case, wins.
                    If String.Equals(frame.Name, name, StringComparison.OrdinalIgnoreCase) Then Return frame
                Next
                Return Nothing
            End Get
        End Property

        Public Function Contains(ByVal frame As TaskFrame) As Boolean
            Return Snapshot().Contains(frame)
        End Function

        Public Function GetEnumerator() As IEnumerator(Of TaskFrame) Implements IEnumerable(Of TaskFrame).GetEnumerator
            Return Snapshot().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace
