Imports System.ComponentModel

Namespace Controls

    ''' <summary>
    ''' The result viewer: a tool bar (close, print, export, dock into the main window, show or hide
    ''' the task pane), the result grid and a task pane at the right. The buttons raise m_Close,
    ''' Print, Export_Click (with the export type) and m_MakeMDIChild; the owner form does the work.
    ''' </summary>
    Public Class MIDataGridViewer
        Inherits UserControl

        ''' <summary>The export types offered, as Export_Click passes them, with their captions.</summary>
        Private Shared ReadOnly ExportTypes As String(,) = {
            {"Excel2003", "Excel 97-2003 (*.xls)"},
            {"Excel2010", "Excel 2007-2010 (*.xlsx)"},
            {"Word", "Word (*.doc)"},
            {"CSV", "CSV (*.csv)"},
            {"TextFile", "Text (*.txt)"},
            {"XML", "XML (*.xml)"},
            {"PDF", "PDF (*.pdf)"},
            {"HTML", "HTML (*.html)"},
            {"OpenOffice", "OpenOffice (*.ods)"}}

        ''' <summary>
        ''' Raised by ExportMenu_Click with the key from column 0 of ExportTypes, such as "CSV". It
        ''' is also raised by Export with whatever key the caller passes, unchecked.
        ''' </summary>
        Public Event Export_Click(ByVal eType As String)
        Public Event m_Close()
        Public Event m_MakeMDIChild()
        Public Event Print(ByVal e As EventArgs)

        Private ReadOnly m_Grid As MIDataGridView
        Private ReadOnly m_TaskPane As Telbebex.Controls.TaskPane.MITaskPane
        Private ReadOnly m_ToolBar As MISkinnedToolBar
        Private ReadOnly m_ExportMenu As ContextMenu
        Private ReadOnly m_btnClose As MIToolBarButton
        Private ReadOnly m_btnPrint As MIToolBarButton
        Private ReadOnly m_btnExport As MIToolBarButton
        Private ReadOnly m_btnMDIChild As MIToolBarButton
        Private ReadOnly m_btnTaskPane As MIToolBarButton
        ''' <summary>
        ''' Read by Grid_CellFormatting each time a cell is formatted. The property setter
        ''' invalidates the grid so that a change shows at once.
        ''' </summary>
        Private m_HideZeroValues As Boolean

        Public Sub New()
            MyBase.New()
            SuspendLayout()

            m_Grid = New MIDataGridView()
            m_Grid.Name = "Grid"
            m_Grid.Dock = DockStyle.Fill
            m_Grid.BackgroundColor = SystemColors.Window
            m_Grid.BorderStyle = BorderStyle.None
            AddHandler m_Grid.CellFormatting, AddressOf Grid_CellFormatting

            m_TaskPane = New Telbebex.Controls.TaskPane.MITaskPane()
            m_TaskPane.Name = "TaskPane"
            m_TaskPane.Dock = DockStyle.Right
            m_TaskPane.Width = 250
            AddHandler m_TaskPane.VisibleChanged, AddressOf TaskPane_VisibleChanged

            m_ToolBar = New MISkinnedToolBar()
            m_ToolBar.Name = "ReportToolBar"
            m_ToolBar.Dock = DockStyle.Top
            ' The image list must be set before NewButton runs below, because NewButton checks
            ' each image index against m_ToolBar.ImageList.
            m_ToolBar.ImageList = ToolBarImages()

            m_ExportMenu = New ContextMenu()
            ' Menu items are added in the row order of ExportTypes. ExportMenu_Click maps a
            ' clicked item back to its key by that same position, so the two must stay in step.
            For i As Integer = 0 To ExportTypes.GetUpperBound(0)
                Dim item As New MIMenuItem(ExportTypes(i, 1), AddressOf ExportMenu_Click)
                m_ExportMenu.MenuItems.Add(item)
            Next

            m_btnClose = NewButton("strExitStatus", "Close", 0)
            m_btnPrint = NewButton("strPrint", "Print", 1)
            m_btnExport = NewButton("strExport", "Export", 2)
            m_btnExport.Style = ToolBarButtonStyle.DropDownButton
            m_btnExport.DropDownMenu = m_ExportMenu
            ' Index -1 leaves the dock and task pane buttons without an image; ToolBarImages loads
            ' icons only for indices 0 to 2.
            m_btnMDIChild = NewButton("strMakeMDIChild", "Dock", -1)
            m_btnTaskPane = NewButton("strTaskPane", "Tasks", -1)
            m_btnTaskPane.Style = ToolBarButtonStyle.ToggleButton
            ' Starts pushed to match the task pane, which is visible when it is created.
            m_btnTaskPane.Pushed = True
            m_ToolBar.Buttons.AddRange(New ToolBarButton() {m_btnClose, m_btnPrint, m_btnExport, m_btnMDIChild, m_btnTaskPane})
            AddHandler m_ToolBar.ButtonClick, AddressOf ToolBar_ButtonClick

            ' Fill first, then the sides: docking follows the reverse of the add order.
            Controls.Add(m_Grid)
            Controls.Add(m_TaskPane)
            Controls.Add(m_ToolBar)
            Size = New Size(600, 400)
            ' Layout was suspended while the children were built. ResumeLayout(False) skips the
            ' pending layout, and PerformLayout then docks everything once.
            ResumeLayout(False)
            PerformLayout()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            ' Registering with the container lets it dispose this control together with its other
            ' components.
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Grid() As MIDataGridView
            Get
                Return m_Grid
            End Get
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property TaskPane() As Telbebex.Controls.TaskPane.MITaskPane
            Get
                Return m_TaskPane
            End Get
        End Property

        ''' <summary>
        ''' The tool bar. Buttons: 0 close, 1 print, 2 export, 3 dock into the main window, 4 task pane.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property ReportToolBar() As MISkinnedToolBar
            Get
                Return m_ToolBar
            End Get
        End Property

        ''' <summary>While True, numeric cells holding zero are shown empty.</summary>
        <DefaultValue(False)>
        Public Property HideZeroValues() As Boolean
            Get
                Return m_HideZeroValues
            End Get
            Set(ByVal value As Boolean)
                m_HideZeroValues = value
                ' Repaints the grid so that CellFormatting runs again for the cells already shown.
                m_Grid.Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Builds a tool bar button whose text and tooltip both come from the resource key, or from
        ''' fallback when TextOf supplies it. The image index is applied only when it lies inside
        ''' the loaded list, so an icon that failed to load leaves a text-only button instead of an
        ''' index past the list.
        ''' </summary>
        Private Function NewButton(ByVal resourceKey As String, ByVal fallback As String, ByVal imageIndex As Integer) As MIToolBarButton
            Dim button As New MIToolBarButton()
            Dim caption As String = Telbebex.Resources.MILocalizableForm.TextOf(resourceKey, fallback)
            button.Text = caption
            button.ToolTipText = caption
            button.IsDefault = True
            If imageIndex >= 0 AndAlso m_ToolBar.ImageList IsNot Nothing AndAlso imageIndex < m_ToolBar.ImageList.Images.Count Then
                button.ImageIndex = imageIndex
            End If
            Return button
        End Function

        ''' <summary>The tool bar icons (blank placeholders embedded under this class's namespace).</summary>
        Private Shared Function ToolBarImages() As ImageList
            Dim images As New ImageList()
            images.ColorDepth = ColorDepth.Depth32Bit
            images.ImageSize = New Size(16, 16)
            ' A failure to load an icon is only traced. The list keeps the icons added before the
            ' failure, and NewButton skips any index beyond its count.
            Try
                For Each name As String In New String() {"ReportExit.png", "ReportPrint.png", "ReportExport.png"}
                    images.Images.Add(New Bitmap(GetType(MIDataGridViewer), name))
                Next
            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine("MIDataGridViewer icons: " & ex.Message)
            End Try
            Return images
        End Function

        ''' <summary>
        ''' Buttons are matched by reference, not by position, so reordering the tool bar does not
        ''' change which event each button raises.
        ''' </summary>
        Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs)
            If e.Button Is m_btnClose Then
                RaiseEvent m_Close()
            ElseIf e.Button Is m_btnPrint Then
                RaiseEvent Print(EventArgs.Empty)
            ElseIf e.Button Is m_btnExport Then
                ' The menu is placed at the button's bottom-left corner, in tool bar coordinates,
                ' so it opens just under the export button.
                m_ExportMenu.Show(m_ToolBar, New Point(e.Button.Rectangle.Left, e.Button.Rectangle.Bottom))
            ElseIf e.Button Is m_btnMDIChild Then
                RaiseEvent m_MakeMDIChild()
            ElseIf e.Button Is m_btnTaskPane Then
                ' The pane's visibility follows the toggle button's pushed state.
                ' TaskPane_VisibleChanged keeps the button in step when the pane is shown or
                ' hidden by other code.
                m_TaskPane.Visible = m_btnTaskPane.Pushed
            End If
        End Sub

        Private Sub ExportMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
            ' A menu item's position equals its row in ExportTypes. For example, the fourth item,
            ' "CSV (*.csv)", gives index 3 and raises Export_Click with "CSV". A sender not found
            ' in the menu gives -1, and nothing is raised.
            Dim index As Integer = m_ExportMenu.MenuItems.IndexOf(DirectCast(sender, MenuItem))
            If index >= 0 Then RaiseEvent Export_Click(ExportTypes(index, 0))
        End Sub

        ''' <summary>Raises Export_Click for an export type ("Excel2003", "PDF", ...).</summary>
        Public Sub Export(ByVal eType As String)
            ' Lets code trigger an export as if the menu had been used. eType is not checked
            ' against ExportTypes.
            RaiseEvent Export_Click(eType)
        End Sub

        Private Sub TaskPane_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' Visible reads False while the viewer itself is hidden, so only a shown viewer updates the button.
            If Me.Visible Then m_btnTaskPane.Pushed = m_TaskPane.Visible
        End Sub

        Private Sub Grid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
            ' Nothing changes while the option is off. Empty and database-null cells are left to
            ' the grid's own formatting.
            If Not m_HideZeroValues OrElse e.Value Is Nothing OrElse IsDBNull(e.Value) Then Return
            ' Only values of numeric types are blanked; a string such as "0" is shown as it is.
            Select Case Type.GetTypeCode(e.Value.GetType())
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    ' Every numeric type is compared through Double, so 0, 0.0F and 0.00D all
                    ' count as zero, while 0.001 stays visible.
                    If Convert.ToDouble(e.Value) = 0.0 Then
                        e.Value = String.Empty
                        ' Marks the value as formatted, so the grid shows the empty string instead
                        ' of applying its own format to it.
                        e.FormattingApplied = True
                    End If
            End Select
        End Sub

    End Class

End Namespace
