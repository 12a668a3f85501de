Imports System.ComponentModel

Namespace Controls

    ''' <summary>
    ''' A combo box whose items can be checked. Picking an item in the list toggles its check; the
    ''' text shows the checked items joined with ValueSeparator. ItemCheck is raised before an item's
    ''' state changes (as with CheckedListBox) and ControlTextChanged after the text changed.
    ''' </summary>
    Public Class MICheckedComboBox
        Inherits ComboBox

        Public Event ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs)
        Public Event ControlTextChanged(ByVal previousText As String, ByVal newText As String)

        ' Checked items are kept by reference, so the state follows an item when the list changes.
        Private ReadOnly m_Checked As New List(Of Object)
        Private m_ValueSeparator As String = ", "
        Private m_PreviousText As String = String.Empty
        Private m_RaisingTextChanged As Boolean
        Private m_Toggling As Boolean
        Private m_TextAfterPick As String = String.Empty

        Public Sub New()
            MyBase.New()
            DrawMode = DrawMode.OwnerDrawFixed
            DropDownStyle = ComboBoxStyle.DropDown
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>Put between the names of the checked items in the text.</summary>
        <DefaultValue(", ")>
        Public Property ValueSeparator() As String
            Get
                Return m_ValueSeparator
            End Get
            Set(ByVal value As String)
                m_ValueSeparator = If(value, String.Empty)
            End Set
        End Property

        ''' <summary>The checked items, in list order.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property CheckedItems() As Object()
            Get
                PruneChecked()
                Dim result As New List(Of Object)
                For Each item As Object In Items
                    If m_Checked.Contains(item) Then result.Add(item)
                Next
                Return result.ToArray()
            End Get
        End Property

        ''' <summary>The indices of the checked items, in list order.</summary>
        Public Function CheckedIndices() As Integer()
            Dim result As New List(Of Integer)
            For i As Integer = 0 To Items.Count - 1
                If m_Checked.Contains(Items(i)) Then result.Add(i)
            Next
            Return result.ToArray()
        End Function

        Public Function GetItemChecked(ByVal index As Integer) As Boolean
            Return m_Checked.Contains(Items(index))
        End Function

        ''' <summary>
        ''' Checks or unchecks an item. With raiseEvents, ItemCheck is raised first (when the state
        ''' changes) and the text is brought up to date afterwards; without, only the state changes.
        ''' </summary>
        Public Sub SetItemChecked(ByVal index As Integer, ByVal value As Boolean, Optional ByVal raiseEvents As Boolean = True)
            Dim item As Object = Items(index)
            Dim current As Boolean = m_Checked.Contains(item)
            If raiseEvents AndAlso current <> value Then
                Dim args As New ItemCheckEventArgs(index, If(value, CheckState.Checked, CheckState.Unchecked),
                                                   If(current, CheckState.Checked, CheckState.Unchecked))
                RaiseEvent ItemCheck(Me, args)
                value = (args.NewValue = CheckState.Checked)
            End If
            If value Then
                If Not m_Checked.Contains(item) Then m_Checked.Add(item)
            Else
                m_Checked.Remove(item)
            End If
            If raiseEvents Then UpdateItemsStringValue()
            Invalidate()
        End Sub

        ''' <summary>
        ''' Sets the text to the checked items, counting the item at index as checked or not
        ''' (ItemCheck handlers call it before the item's state has changed).
        ''' </summary>
        Public Sub UpdateItemsStringValue(ByVal index As Integer, ByVal isChecked As Boolean)
            Dim names As New List(Of String)
            For i As Integer = 0 To Items.Count - 1
                Dim checkedNow As Boolean = If(i = index, isChecked, m_Checked.Contains(Items(i)))
                If checkedNow Then names.Add(GetItemText(Items(i)))
            Next
            SetText(String.Join(m_ValueSeparator, names.ToArray()))
        End Sub

        ''' <summary>Sets the text to the checked items.</summary>
        Public Sub UpdateItemsStringValue()
            UpdateItemsStringValue(-1, False)
        End Sub

        Private Sub SetText(ByVal value As String)
            If DropDownStyle = ComboBoxStyle.DropDownList Then
                ' a DropDownList can't show free text
                Return
            End If
            Text = value
        End Sub

        Private Sub PruneChecked()
            For i As Integer = m_Checked.Count - 1 To 0 Step -1
                If Not Items.Contains(m_Checked(i)) Then m_Checked.RemoveAt(i)
            Next
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Dim newText As String = Text
            If m_RaisingTextChanged OrElse newText = m_PreviousText Then
                m_PreviousText = newText
                Return
            End If
            Dim previous As String = m_PreviousText
            m_PreviousText = newText
            m_RaisingTextChanged = True
            Try
                RaiseEvent ControlTextChanged(previous, newText)
            Finally
                m_RaisingTextChanged = False
            End Try
            m_PreviousText = Text
        End Sub

        ' Picking an item toggles its check and puts the joined text back.
        Protected Overrides Sub OnSelectionChangeCommitted(ByVal e As EventArgs)
            MyBase.OnSelectionChangeCommitted(e)
            Dim index As Integer = SelectedIndex
            If index < 0 OrElse m_Toggling Then Return
            m_Toggling = True
            Try
                SetItemChecked(index, Not GetItemChecked(index), True)
            Finally
                m_Toggling = False
            End Try
            m_TextAfterPick = Text
            If IsHandleCreated Then
                BeginInvoke(New MethodInvoker(AddressOf RestoreTextAfterPick))
            Else
                RestoreTextAfterPick()
            End If
        End Sub

        Private Sub RestoreTextAfterPick()
            Dim wanted As String = m_TextAfterPick
            If SelectedIndex <> -1 Then SelectedIndex = -1
            If Text <> wanted Then SetText(wanted)
        End Sub

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 AndAlso e.Index < Items.Count Then
                Dim box As New Rectangle(e.Bounds.Left + 2, e.Bounds.Top + (e.Bounds.Height - 13) \ 2, 13, 13)
                ControlPaint.DrawCheckBox(e.Graphics, box,
                                          If(m_Checked.Contains(Items(e.Index)), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                Dim textBounds As New Rectangle(box.Right + 3, e.Bounds.Top, e.Bounds.Width - box.Right - 3, e.Bounds.Height)
                TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), e.Font, textBounds, e.ForeColor,
                                      TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix)
            End If
            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End Sub

    End Class

End Namespace
