' Hosts an MDI child window where the user builds up to four report-viewer diagrams from a
' settings task pane, lays them out in a panel, and zooms, prints or exports them together. The
' constructor fills the theme, category and group arrays before building the settings frame,
' because the frame's combos are filled from them. The Create and Add buttons both run NewReport.
' NewReport reads the pane's controls by name, builds a caption and a BaseReportViewer, and
' appends the viewer to listDiagrams before adding it to pnlReport; adding to the panel or
' resizing the form reruns SetDiagramsSize over that list. Toolbar actions and zoom menu items
' work on the same list, and viewers raise ReportFormClosing to be taken out of it.
Imports System.IO
Imports System.Runtime.InteropServices

Imports Telbebex.Controls
Imports Telbebex.Data
Imports Telbebex.Resources

Imports Microsoft.Office.Interop
Imports Microsoft.Reporting.WinForms


Partial Public Class VisualReport
    ''' <summary>Максимальное количество одновременно открытых диаграм.</summary>
    Private Const maxCountDiagrams As Integer = 4

    ''' <summary>Список открытых диаграм</summary>
    Private listDiagrams As New List(Of BaseReportViewer)

    ''' <summary>База данных приложения</summary>
    Private dbApp As Database

    ''' <summary>Список тем диаграм</summary>
    Private listThemes As String()

    ''' <summary>Список категорий диаграм</summary>
    Private listCategories As String()

    ''' <summary>Список групп диаграм</summary>
    Private listGroups As String()

    ''' <summary>
    ''' Конструктор
    ''' </summary>
    ''' <param name="parent">Mdi parent</param>
    ''' <param name="dbApplication">Database</param>
    Public Sub New(ByVal parent As Form, ByVal dbApplication As Database)
        InitializeComponent()

        ' Kept for NewReport, which passes it to every BaseReportViewer it creates.
        dbApp = dbApplication

        MdiParent = parent

        ' Must run after InitializeComponent, because the toolbar is added by name to the
        ' designer's pnlMenu panel.
        InitToolBar()

        'initful
        listThemes = New String() {Resources.Dictionary.GetResource("strSales"), _
                                   Resources.Dictionary.GetResource("strIncoming"), _
                                   Resources.Dictionary.GetResource("strPayments"), _
                                   Resources.Dictionary.GetResource("strDue"), _
                                   Resources.Dictionary.GetResource("strHeaderTextProfitsTotal"), _
                                   Resources.Dictionary.GetResource("strHeaderTextExpenses"), _
                                   Resources.Dictionary.GetResource("strProfit")}

        ' Categories and groups share entries but in different orders, and positions matter:
        ' SetItemsCategGroupCmb drops entry 0 for themes above 1, and NewReport passes the raw
        ' combo indices on.
        listCategories = New String() {Resources.Dictionary.GetResource("strGoods"), _
                                       Resources.Dictionary.GetResource("strCustomer") + "/" + Resources.Dictionary.GetResource("strRPTDeliverer"), _
                                       Resources.Dictionary.GetResource("strObjects"), _
                                       Resources.Dictionary.GetResource("strOperators"), _
                                       Resources.Dictionary.GetResource("strChronology_Report")}

        ' The trailing empty entry is a selectable choice that NewReport leaves out of the
        ' caption. All three arrays must be filled before the settings frame is built below, since
        ' DiagramSettingsFrame reads them.
        listGroups = New String() {Resources.Dictionary.GetResource("strGoods"), _
                                   Resources.Dictionary.GetResource("strObjects"), _
                                   Resources.Dictionary.GetResource("strCustomer") + "/" + Resources.Dictionary.GetResource("strRPTDeliverer"), _
                                   Resources.Dictionary.GetResource("strOperators"), _
                                   Resources.Dictionary.GetResource("strDay_Report"), _
                                   Resources.Dictionary.GetResource("strWeek_Report"), _
                                   Resources.Dictionary.GetResource("strMonth_Report"), _
                                   ""}

        'add task-pane frame
        tpChoice.Controls.Add(DiagramSettingsFrame)

        'set max report size
        SetDiagramsSize(Me.pnlReport.Width, Me.pnlReport.Height)

        Me.Text = Resources.Dictionary.GetResource("strVisualReport")
    End Sub

    ''' <summary>
    ''' Контрол диаграм. Событие изменения выбора диаграм
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ComboBoxThemes_ItemSelected(ByVal sender As Object, ByVal e As EventArgs)
        ' Settings controls are found by name inside the task frame built by DiagramSettingsFrame;
        ' a name that is not found gives Nothing, which the checks below allow for the two check
        ' boxes.
        Dim chbCount As MICheckBox = Me.tpChoice.Controls("DiagramSettings").Controls("chbCount")
        Dim chbMoney As MICheckBox = Me.tpChoice.Controls("DiagramSettings").Controls("chbMoney")
        Dim cmbCat As MIComboBox = Me.tpChoice.Controls("DiagramSettings").Controls("cmbCategories")
        Dim cmbGroups As MIComboBox = Me.tpChoice.Controls("DiagramSettings").Controls("cmbGroups")

        ' Themes 0 and 1 are the only ones that offer a choice of units; for example index 2
        ' disables both unit boxes and forces the count box off.
        Dim tmpSelIdx As Integer = CType(sender, MIComboBox).SelectedIndex

        If chbCount IsNot Nothing Then
            chbCount.Enabled = tmpSelIdx < 2
            ' Unchecking count makes Units_CheckedChanged check the money box, so later themes are
            ' left showing money.
            If chbCount.Checked AndAlso tmpSelIdx > 1 Then
                chbCount.Checked = False
            End If
        End If

        If chbMoney IsNot Nothing Then
            chbMoney.Enabled = tmpSelIdx < 2
        End If

        ' Both combos are reshaped for the new theme; SetItemsCategGroupCmb shifts their selection
        ' so the same item stays chosen where it still exists.
        SetItemsCategGroupCmb(tmpSelIdx, listCategories, cmbCat)
        SetItemsCategGroupCmb(tmpSelIdx, listGroups, cmbGroups)
    End Sub

    ''' <summary>
    ''' Обработчик событий ввода даты в DateTime.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub tbDates_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Wired to both date boxes. Typed characters are swallowed by tbDates_KeyPress, so Delete
        ' and F4 are the only ways to change the text.
        Dim TextBox1 As MITextBox
        TextBox1 = sender

        Select Case e.KeyCode
            ' Delete button
            Case Keys.Delete
                ' Delete empties the box and drops its tag; e.Handled stays False so the key still
                ' reaches the control.
                TextBox1.Text = ""
                TextBox1.Tag = Nothing
                e.Handled = False
            Case Keys.F4
                ' F4 opens the calendar as a modal dialog; the box changes only when the dialog
                ' returns OK.
                Dim calendarForm As New Controls.CalendarForm
                calendarForm.ShowDialog()
                If calendarForm.DialogResult = DialogResult.OK Then
                    ' The visible text and the tag come from the calendar separately: the text as
                    ' the calendar formats it, the tag as a short date string.
                    Dim selectedText As String = calendarForm.MyCalendar.SystemDate
                    Dim selectedTag As Object = calendarForm.MyCalendar.Date.ToShortDateString()

                    ' An end date before the start date is replaced by the start box's text and
                    ' tag. For example, picking an end date a week before the start leaves both
                    ' boxes on the start date.
                    If TextBox1.Name = "tbDateTo" Then
                        ' The start box's text is converted to Date implicitly, using the current
                        ' culture's parsing rules.
                        Dim tbDateFrom As Date = Me.tpChoice.Controls("DiagramSettings").Controls("groupBox").Controls("tbDateFrom").Text
                        If tbDateFrom > calendarForm.MyCalendar.Date Then
                            selectedText = CType(Me.tpChoice.Controls("DiagramSettings").Controls("groupBox").Controls("tbDateFrom"), MITextBox).Text
                            selectedTag = Me.tpChoice.Controls("DiagramSettings").Controls("groupBox").Controls("tbDateFrom").Tag
                        End If
                    End If

                    TextBox1.Text = selectedText
                    TextBox1.Tag = selectedTag
                    TextBox1.SelectAll()
                End If
                ' Disposed after every F4, because ShowDialog does not dispose the form when it
                ' closes.
                calendarForm.Dispose()
        End Select
    End Sub


    ''' <summary>
    ''' Изменения размера формы.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ReportForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'set max report size
        SetDiagramsSize(Me.pnlReport.Width, Me.pnlReport.Height)
    End Sub

    ''' <summary>
    ''' Изменение единиц. 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Units_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Keeps the two unit boxes opposite. Changing one sets the other to the inverse; the
        ' other's handler then writes a value the first box already holds, which ends the chain.
        Select Case CType(sender, MICheckBox).Name
            Case "chbMoney"
                CType(Me.tpChoice.Controls("DiagramSettings").Controls("chbCount"), MICheckBox).Checked = Not CType(Me.tpChoice.Controls("DiagramSettings").Controls("chbMoney"), MICheckBox).Checked
            Case "chbCount"
                CType(Me.tpChoice.Controls("DiagramSettings").Controls("chbMoney"), MICheckBox).Checked = Not CType(Me.tpChoice.Controls("DiagramSettings").Controls("chbCount"), MICheckBox).Checked
        End Select
    End Sub

    ''' <summary>
    ''' Обработчик добавления в панель с выводом диаграм. 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub panelReport_AddControl(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlReport.ControlAdded
        'set max report size
        SetDiagramsSize(Me.pnlReport.Width, Me.pnlReport.Height)
    End Sub

#Region "ToolBar"
    ''' <summary>
    ''' Skinned MIToolBar
    ''' </summary>
    Private WithEvents reportToolBar As MISkinnedToolBar

    ''' <summary>
    ''' Обработчик нажатий на кнопки ToolBar's.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ViewerToolbar_ButtonClick(ByVal sender As System.Object, _
                                          ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles reportToolBar.ButtonClick
        ' Busy(True) wraps every action, including Close. The button's position picks the action,
        ' in the order InitToolBar adds them: exit, print, export, zoom. The zoom button has no
        ' case here because it acts through its drop-down menu.
        Common.CommonModule.Busy(True)
        Select Case Me.reportToolBar.Buttons.IndexOf(e.Button)
            Case 0
                ' Close report viewer
                Me.Close()
            Case 1
                ' Print report viewer
                PrintDiagrams()
            Case 2
                ' Export report viewer
                ExportDiagrams()
        End Select

        Common.CommonModule.Busy(False)
    End Sub

    ''' <summary>
    ''' Обработчик события кнопки подтверждения формы в окне пользовательского изменения
    ''' масштабирования диаграмм.
    ''' </summary>
    ''' <param name="sender">Объект, вызвавший событие</param>
    ''' <param name="e">System.EventArgs</param>
    ''' <remarks></remarks>
    Private Sub ButtonOK_UserZoom_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The OK button sits directly on the dialog built by SetUserZoom, so its parent is that
        ' form, and the value box is found there by the name TbZoomValue.
        Dim ParentForm = TryCast(CType(sender, System.Windows.Forms.Button).Parent, System.Windows.Forms.Form)

        If ParentForm IsNot Nothing Then
            Dim tb = CType(ParentForm.Controls("TbZoomValue"), System.Windows.Forms.TextBox)
            If tb IsNot Nothing Then
                Dim zoomValue As Integer
                ' Accepts whole numbers from 25 to 400 percent inclusive. For example, "150" is
                ' applied to every open diagram, while "10" or "500" shows the error message.
                If Integer.TryParse(tb.Text.Trim, zoomValue) AndAlso zoomValue <= 400 And zoomValue >= 25 Then
                    ' 400% max   25% min
                    For Each Diag As BaseReportViewer In listDiagrams
                        ' ZoomMode is set to Percent so that the ReportViewer uses the ZoomPercent
                        ' value.
                        Diag.repViewer.ZoomMode = ZoomMode.Percent
                        Diag.repViewer.ZoomPercent = CType(tb.Text, Integer)
                    Next
                Else
                    ' SHOW ERROR MESSAGE
                    MIMessageBox.Show("'" + tb.Text + "'" + Dictionary.GetResource("strInvalidZoomValue"), _
                                      Dictionary.GetResource("strErrorCaption"), _
                                      MIMessageBox.MIMessageBoxButtons.OK, _
                                      MIMessageBox.MIMessageBoxIcon.[Error])
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Обработчик событий нажатия на ContextMenu кнопки Zoom в ReportToolBar.
    ''' </summary>
    ''' <param name="sender">Объект, вызвавший событие.</param>
    ''' <param name="e">EventArgs.</param>
    ''' <remarks></remarks>
    Private Sub ZoomContextMenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Menu item positions map to fixed percentages in the order SetZoomContextMenu adds them.
        ' Position 8 opens the custom dialog instead and leaves percentValue at 0, so the loop
        ' below is skipped.
        Dim zoomItem As MIMenuItem = CType(sender, MIMenuItem)
        Dim percentValue As Integer = 0

        If zoomItem IsNot Nothing Then
            Select Case zoomItem.Index
                Case 0
                    percentValue = 400
                Case 1
                    percentValue = 300
                Case 2
                    percentValue = 200
                Case 3
                    percentValue = 150
                Case 4
                    percentValue = 100
                Case 5
                    percentValue = 75
                Case 6
                    percentValue = 50
                Case 7
                    percentValue = 25
                Case 8
                    SetUserZoom()
            End Select

            ' Every open diagram gets the same zoom; with no diagrams nothing changes.
            If percentValue > 0 Then
                For Each Diag As BaseReportViewer In listDiagrams
                    Diag.repViewer.ZoomMode = ZoomMode.Percent
                    Diag.repViewer.ZoomPercent = percentValue
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Добавление/удаление категорий и групп в ComboBox от типов графиков.
    ''' </summary>
    ''' <param name="themeIndex">Индекс выбранного типа диаграмы.</param>
    ''' <param name="baseListItems">Исходный список компонентов в ComboBox.</param>
    ''' <param name="targetCombo">Ссылка на комбо.</param>
    ''' <remarks></remarks>
    Private Sub SetItemsCategGroupCmb(ByVal themeIndex As Integer, _
                                      ByVal baseListItems As String(), _
                                      ByRef targetCombo As MIComboBox)
        ' Themes 0 and 1 show the whole base list; later themes show it without its first entry,
        ' and the selection is shifted to keep the same item. With the five categories, a
        ' selection at index 3 becomes index 2 in the four-item list. A selection at index 0 (the
        ' dropped entry) or no selection clears the combo. Switching back restores the full list
        ' and adds one to the index.
        Dim selectedIndx As Integer = targetCombo.SelectedIndex

        If themeIndex > 1 Then
            ' The list is rebuilt only when the item count differs from the wanted length, so
            ' moving between two themes of the same kind leaves the list and its selection
            ' untouched.
            If targetCombo.Items.Count <> baseListItems.Length - 1 Then
                ' VB array bounds are upper indices, so this array holds Length - 1 items, copied
                ' from base index 1 onward.
                Dim tmp(baseListItems.Length - 2) As String
                For i As Integer = 1 To baseListItems.Length - 1
                    tmp(i - 1) = baseListItems(i)
                Next

                targetCombo.Items.Clear()
                targetCombo.Items.AddRange(tmp)

                If selectedIndx > 0 Then
                    targetCombo.SelectedIndex = selectedIndx - 1
                    targetCombo.Text = tmp(selectedIndx - 1)
                Else
                    targetCombo.SelectedIndex = -1
                    targetCombo.Text = ""
                End If
            End If
        Else
            If targetCombo.Items.Count <> baseListItems.Length Then
                targetCombo.Items.Clear()
                targetCombo.Items.AddRange(baseListItems)
                ' Index -1 stays -1; any other index moves up one, so 2 in the short list becomes
                ' 3 in the full list.
                targetCombo.SelectedIndex = IIf(selectedIndx = -1, selectedIndx, selectedIndx + 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Create a MIToolBarButton(s).
    ''' </summary>
    Private Sub InitToolBar()
        ' Built in code and docked at the top of pnlMenu. Buttons are added in the order that
        ' ViewerToolbar_ButtonClick relies on, and each ImageIndex points into
        ' ToolBarIconsImageList.
        reportToolBar = New MISkinnedToolBar
        reportToolBar.Name = "myToolBar"
        reportToolBar.Dock = DockStyle.Top
        reportToolBar.CustomizeModeEnabled = False
        reportToolBar.ImageList = ToolBarIconsImageList()
        reportToolBar.ButtonSize = New Drawing.Size(32, 32)
        Me.Controls("pnlMenu").Controls.Add(reportToolBar)
        ' One variable is reused and replaced by a new instance before each later Add, so every
        ' toolbar entry is a separate button object.
        Dim TmpButton As New MIToolBarButton

        ' create exit button
        TmpButton.ToolTipText = Dictionary.GetResource("strExitStatus")
        TmpButton.ImageIndex = 0
        TmpButton.IsDefault = True
        reportToolBar.MIButtons.Add(TmpButton)

        ' create print button
        TmpButton = New MIToolBarButton
        TmpButton.ToolTipText = Dictionary.GetResource("strPrint")
        TmpButton.ImageIndex = 1
        TmpButton.IsDefault = True
        reportToolBar.MIButtons.Add(TmpButton)

        ' create export button
        TmpButton = New MIToolBarButton
        TmpButton.ToolTipText = Dictionary.GetResource("strExport")
        TmpButton.ImageIndex = 2
        TmpButton.IsDefault = True
        reportToolBar.MIButtons.Add(TmpButton)

        ' Текст по Zoom
        TmpButton = New MIToolBarButton
        TmpButton.ToolTipText = Dictionary.GetResource("strZoom")
        TmpButton.ImageIndex = 3
        TmpButton.IsDefault = True
        ' The zoom button is a drop-down whose menu comes from SetZoomContextMenu; clicks on its
        ' items go to ZoomContextMenuClick rather than to the toolbar handler.
        TmpButton.Style = ToolBarButtonStyle.DropDownButton
        TmpButton.DropDownMenu = SetZoomContextMenu()
        reportToolBar.MIButtons.Add(TmpButton)

        Exit Sub
    End Sub

    ''' <summary>
    ''' Создание ContextMenu для кнопки Zoom в ReportToolBar.
    ''' </summary>
    ''' <returns>Созданное меню.</returns>
    ''' <remarks></remarks>
    Private Function SetZoomContextMenu() As System.Windows.Forms.ContextMenu
        ' Создаем пустое меню под кнопкой Zoom
        Dim zoomMenu As New Windows.Forms.ContextMenu
        ' Each item gets an explicit Index equal to its position, which ZoomContextMenuClick turns
        ' into a percentage. The order here must stay in step with that Select Case.
        Dim zoomItem As MIMenuItem

        ' Начинаем заполнять "выпадающим" списком
        zoomItem = New MIMenuItem
        zoomItem.Index = 0
        zoomItem.Text = Dictionary.GetResource("mnuZoom400.Text")
        AddHandler zoomItem.Click, AddressOf ZoomContextMenuClick
        zoomMenu.MenuItems.Add(zoomItem)

        zoomItem = New MIMenuItem
        zoomItem.Index = 1
        zoomItem.Text = Dictionary.GetResource("mnuZoom300.Text")
        AddHandler zoomItem.Click, AddressOf ZoomContextMenuClick
        zoomMenu.MenuItems.Add(zoomItem)

        zoomItem = New MIMenuItem
        zoomItem.Index = 2
        zoomItem.Text = Dictionary.GetResource("mnuZoom200.Text")
        AddHandler zoomItem.Click, AddressOf ZoomContextMenuClick
        zoomMenu.MenuItems.Add(zoomItem)

        zoomItem = New MIMenuItem
        zoomItem.Index = 3
        zoomItem.Text = Dictionary.GetResource("mnuZoom150.Text")
        AddHandler zoomItem.Click, AddressOf ZoomContextMenuClick
        zoomMenu.MenuItems.Add(zoomItem)

        zoomItem = New MIMenuItem
        zoomItem.Index = 4
        zoomItem.Text = Dictionary.GetResource("mnuZoom100.Text")
        AddHandler zoomItem.Click, AddressOf ZoomContextMenuClick
        zoomMenu.MenuItems.Add(zoomItem)

        zoomItem = New MIMenuItem
        zoomItem.Index = 5
        zoomItem.Text = Dictionary.GetResource("mnuZoom75.Text")
        AddHandler zoomItem.Click, AddressOf ZoomContextMenuClick
        zoomMenu.MenuItems.Add(zoomItem)

        zoomItem = New MIMenuItem
        zoomItem.Index = 6
        zoomItem.Text = Dictionary.GetResource("mnuZoom50.Text")
        AddHandler zoomItem.Click, AddressOf ZoomContextMenuClick
        zoomMenu.MenuItems.Add(zoomItem)

        zoomItem = New MIMenuItem
        zoomItem.Index = 7
        zoomItem.Text = Dictionary.GetResource("mnuZoom25.Text")
        AddHandler zoomItem.Click, AddressOf ZoomContextMenuClick
        zoomMenu.MenuItems.Add(zoomItem)

        zoomItem = New MIMenuItem
        zoomItem.Index = 8
        ' The last item reuses the browse-button text and opens the custom zoom dialog.
        zoomItem.Text = Dictionary.GetResource("btnBrowse.Text") ' "..."
        AddHandler zoomItem.Click, AddressOf ZoomContextMenuClick
        zoomMenu.MenuItems.Add(zoomItem)

        Return zoomMenu
    End Function

    ''' <summary>
    ''' Событие для установки пользовательского масштабирования диаграмм.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetUserZoom()
        ' Builds a small modal dialog in code. ButtonOK carries the OK result, and its Click
        ' handler, ButtonOK_UserZoom_Click, does the work of applying the zoom.
        Dim LabelHeading As New Controls.MILabel
        Dim ButtonOK As New Controls.MIButton
        Dim ButtonCancel As New Controls.MIButton
        Dim Tb As New Controls.MITextBox
        Dim ParentForm As New Controls.MIForm

        'init components

        'set label properties
        LabelHeading.Text = Dictionary.GetResource("strChooseZoom")
        ' Layout is derived from the label width: the text box matches 240, the buttons sit at x =
        ' 260, and the form is 260 + 100 + 20 = 380 pixels wide.
        LabelHeading.Width = 240
        LabelHeading.Location = New Point(10, 12)

        'set textbox properties
        Tb.Name = "TbZoomValue"
        Tb.Location = New Point(10, 38)
        Tb.Width = LabelHeading.Width
        Tb.Text = ""
        ' Input is limited to three characters and to digits only; the OK handler still checks for
        ' the 25 to 400 range.
        Tb.MaxLength = 3
        Tb.NumbersOnly = True

        'set buttonOK properties
        ButtonOK.Text = Dictionary.GetResource("strConfirm")
        ButtonOK.FlatStyle = FlatStyle.System
        ButtonOK.Location = New Point(LabelHeading.Width + 20, 10)
        ButtonOK.Width = 100
        ButtonOK.DialogResult = Windows.Forms.DialogResult.OK

        'set ButtonCancel properties
        ButtonCancel.Text = Dictionary.GetResource("strCancel")
        ButtonCancel.FlatStyle = FlatStyle.System
        ' Cancel sits 3 pixels below OK, and the form's height adds 40 pixels below Cancel.
        ButtonCancel.Location = New Point(LabelHeading.Width + 20, ButtonOK.Top + ButtonOK.Height + 3)
        ButtonCancel.Width = 100

        'set ParentForm properties
        ParentForm.StartPosition = FormStartPosition.CenterScreen
        ParentForm.FormBorderStyle = FormBorderStyle.FixedDialog
        ParentForm.MinimizeBox = False
        ParentForm.MaximizeBox = False
        ParentForm.Text = Dictionary.GetResource("strZoom")
        ParentForm.Width = ButtonOK.Left + ButtonOK.Width + 20
        ParentForm.Height = ButtonCancel.Top + ButtonCancel.Height + 40

        'picking all together
        ParentForm.Controls.Add(LabelHeading)
        ParentForm.Controls.Add(Tb)
        ParentForm.Controls.Add(ButtonOK)
        ParentForm.Controls.Add(ButtonCancel)
        ' AcceptButton and CancelButton make Enter and Escape act as the two buttons.
        ParentForm.AcceptButton = ButtonOK
        ParentForm.CancelButton = ButtonCancel

        'set buttonOK.Click handler
        AddHandler ButtonOK.Click, AddressOf ButtonOK_UserZoom_Click

        'show main window
        ParentForm.ShowDialog()

        'clear trash
        ParentForm.Dispose()
        LabelHeading.Dispose()
        ButtonOK.Dispose()
    End Sub


    ''' <summary>
    ''' Returns an ImageList for ToolBarButtons.
    ''' </summary>
    ''' <returns>ImageList</returns>
    Private Function ToolBarIconsImageList() As ImageList
        ' Images are added in the order of ImageIndex 0 to 2 (exit, print, export). Each is loaded
        ' as an embedded resource whose name is resolved against the namespace of
        ' MIDataGridViewer.
        Dim iconsList As ImageList
        Dim icon As Image

        iconsList = New ImageList
        iconsList.ColorDepth = ColorDepth.Depth32Bit
        iconsList.ImageSize = New Drawing.Size(24, 24)

        icon = New Bitmap(GetType(MIDataGridViewer), "ReportExit.png")
        iconsList.Images.Add(icon)
        icon = New Bitmap(GetType(MIDataGridViewer), "ReportPrint.png")
        iconsList.Images.Add(icon)
        icon = New Bitmap(GetType(MIDataGridViewer), "ReportExport.png")
        iconsList.Images.Add(icon)

        Return iconsList
    End Function
#End Region

#Region "Таблица действий"
    ''' <summary>
    ''' Print diagrams.
    ''' </summary>
    Private Sub PrintDiagrams()
        ' One printer dialog serves all diagrams: each is printed in list order with the same
        ' PrinterSettings, and Cancel prints nothing.
        Dim Printer As New PrintDialog
        Printer.UseEXDialog = True

        If Printer.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            For Each Diag As BaseReportViewer In listDiagrams
                Diag.PrintReport(Printer.PrinterSettings)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Export diagrams.
    ''' </summary>
    Private Sub ExportDiagrams()
        ' The file type is decided by the extension of the name the user ends up with, not by the
        ' filter index chosen in the dialog.
        Dim saveFileDial As New SaveFileDialog

        saveFileDial.Filter = "PDF files (*.pdf)|*.pdf|Excel Worksheets (*.xls)|*.xls|PNG (*.png)|*.png|JPEG (*.jpg)|*.jpg"

        If saveFileDial.ShowDialog() = DialogResult.OK Then
            ' With no diagrams, the chosen file is not written.
            If listDiagrams.Count > 0 Then
                Dim saveFileName As String = saveFileDial.FileName
                ' The extension is the text after the last dot and is compared without regard to
                ' case below; "sales.xls" gives "xls".
                Dim fileExtensionFilter As String = saveFileName.Substring(saveFileName.LastIndexOf(".") + 1, saveFileName.Length - saveFileName.LastIndexOf(".") - 1)
                ' The temp file shares the chosen extension and holds each diagram after the first
                ' during the Excel export. A name without a dot gives LastIndexOf -1, so the whole
                ' name becomes the "extension"; it then matches no case below and nothing is
                ' written.
                Dim tempFileName As String = Path.Combine(Path.GetTempPath(), "TempMIReportFile." + fileExtensionFilter)

                Dim typeExport As String = String.Empty
                Dim exportFormat As String = String.Empty

                ' Each case hands format strings to GetReportBytesArray. PDF and Excel output
                ' comes straight from the report renderer, while image output is composed in
                ' ExportToImage.
                Select Case fileExtensionFilter.ToLower()
                    Case "pdf"
                        typeExport = "PDF"
                        exportFormat = "PDF"
                        ExportToPdf(saveFileName, exportFormat, typeExport)
                    Case "xls"
                        typeExport = "EXCEL"
                        exportFormat = "EXCEL"

                        ' Excel is started through COM interop for this export only, and it is
                        ' quit in Finally.
                        Dim wbExcelApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application()
                        Dim wbExcelFile As Microsoft.Office.Interop.Excel.Workbook = Nothing
                        Dim exportBook As Microsoft.Office.Interop.Excel.Workbook = Nothing

                        Try
                            For i As Integer = 0 To listDiagrams.Count - 1
                                ' The first diagram is rendered straight into the chosen file,
                                ' which then becomes the workbook every later sheet is copied
                                ' into.
                                If i = 0 Then
                                    File.WriteAllBytes(saveFileName, listDiagrams(i).GetReportBytesArray(exportFormat, typeExport))

                                    wbExcelFile = wbExcelApp.Workbooks.Open(saveFileName)
                                    CType(wbExcelFile.Worksheets(1), Excel.Worksheet).Name = "Diagram"
                                Else
                                    ' Each later diagram is rendered to the temp file, opened as
                                    ' its own workbook, and its first sheet is copied after sheet
                                    ' i of the target. Diagram 1 lands after sheet 1 and diagram 2
                                    ' after sheet 2, which keeps list order.
                                    File.WriteAllBytes(tempFileName, listDiagrams(i).GetReportBytesArray(exportFormat, typeExport))

                                    exportBook = wbExcelApp.Workbooks.Open(tempFileName)
                                    With CType(exportBook.Worksheets(1), Excel.Worksheet)
                                        .Name = "Diagram(" + CStr(i) + ")"
                                        .Copy(, wbExcelFile.Worksheets(i))
                                    End With
                                    ' The source workbook is closed without saving, and its
                                    ' reference is cleared so Finally does not close it again. The
                                    ' temp file is removed before the next diagram reuses the same
                                    ' name.
                                    exportBook.Close(False)
                                    exportBook = Nothing

                                    If File.Exists(tempFileName) Then
                                        File.Delete(tempFileName)
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        Finally
                            ' Close(True) saves the target workbook with the sheets copied so far,
                            ' including when an exception ended the loop early.
                            If wbExcelFile IsNot Nothing Then
                                wbExcelFile.Close(True)
                            End If
                            If exportBook IsNot Nothing Then
                                exportBook.Close(False)
                            End If
                            If File.Exists(tempFileName) Then
                                File.Delete(tempFileName)
                            End If

                            ' Quit ends the Excel instance started above, whatever the outcome.
                            If wbExcelApp IsNot Nothing Then
                                wbExcelApp.Quit()
                            End If
                        End Try
                    Case "jpg"
                        ExportToImage(saveFileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                    Case "png"
                        ExportToImage(saveFileName, System.Drawing.Imaging.ImageFormat.Png)
                    Case Else
                        Exit Sub
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Export to PDF function.
    ''' </summary>
    ''' <param name="fileName">Path to new file.</param>
    Private Sub ExportToPdf(ByVal fileName As String, ByVal exportFormat As String, ByVal typeExport As String)
        ' Each diagram renders as a PDF of its own: the first goes to the chosen file and each
        ' later one beside it, numbered like the Excel sheets, e.g. "sales(1).pdf".
        For i As Integer = 0 To listDiagrams.Count - 1
            Dim diagramFileName As String = fileName
            If i > 0 Then
                ' Only the base name changes and the folder stays the same; for example, diagram 2
                ' of "sales.pdf" becomes "sales(2).pdf".
                diagramFileName = Path.Combine(Path.GetDirectoryName(fileName), Path.GetFileNameWithoutExtension(fileName) + "(" + CStr(i) + ")" + Path.GetExtension(fileName))
            End If
            ' WriteAllBytes overwrites any existing file of the same name.
            File.WriteAllBytes(diagramFileName, listDiagrams(i).GetReportBytesArray(exportFormat, typeExport))
        Next
    End Sub

    ''' <summary>
    ''' Export to image function.
    ''' </summary>
    ''' <param name="fileName">Path to new file.</param>
    ''' <param name="imageFormat">The format of the chosen file type.</param>
    Private Sub ExportToImage(ByVal fileName As String, ByVal imageFormat As System.Drawing.Imaging.ImageFormat)
        ' Every diagram is drawn at the same fixed size, stacked top to bottom in one bitmap. With
        ' three diagrams the bitmap is 1170 by 2481, and diagram i starts at y = 827 * i.
        Dim imageWidth As Integer = 1170
        Dim imageHeight As Integer = 827

        Dim exportBitmap As Image = New Bitmap(imageWidth, imageHeight * listDiagrams.Count)
        Dim g As Graphics = Graphics.FromImage(exportBitmap)

        For i As Integer = 0 To listDiagrams.Count - 1
            ' Each diagram is rendered as an EMF image and scaled into its slot.
            g.DrawImage(Image.FromStream(New MemoryStream(listDiagrams(i).GetReportBytesArray("Image", "EMF"))), 0, imageHeight * i, imageWidth, imageHeight)
        Next

        Dim memStream As New MemoryStream()

        ' The bitmap is encoded to the requested format in memory first, then written to the file
        ' in one call.
        exportBitmap.Save(memStream, imageFormat)
        Dim exportBytesArray As Byte() = memStream.ToArray()

        File.WriteAllBytes(fileName, exportBytesArray)
    End Sub

#End Region

#Region "Функции работы с TaskPane"
    ''' <summary>
    ''' Task pane frame for diagram settings. 
    ''' </summary>
    ''' <returns>TaskFrame.</returns>
    ''' <remarks></remarks>
    Private Function DiagramSettingsFrame() As TaskPane.TaskFrame
        ' Builds the settings pane from top to bottom, advancing curYPos by each control's height
        ' plus spacing, then sizes the frame to the total. The control names set here are the keys
        ' every handler uses to find these controls.
        Dim settingsTF = New TaskPane.TaskFrame()
        settingsTF.Name = "DiagramSettings"
        settingsTF.Text = Dictionary.GetResource("strReportParameters")

        Dim curYPos As Integer = 3   ' начальная координата по Y используется для добавления элементов в taskFrame settingsTF
        ' Control widths follow the frame's width at creation, minus 30 pixels.
        Dim cWidth As Integer = settingsTF.Size.Width - 30 ' ширина чекбоксов

        ' первый блок

        ' лэйбл - темы
        Dim labelThemes As New Controls.MILabel
        labelThemes.Name = "lblThemes"
        labelThemes.Text = Dictionary.GetResource("strTheme_Report")
        labelThemes.Size = New Drawing.Size(cWidth, 20)
        labelThemes.Location = New Drawing.Point(3, curYPos)
        labelThemes.Font = New Drawing.Font(labelThemes.Font, FontStyle.Bold)
        settingsTF.Controls.Add(labelThemes)
        curYPos += labelThemes.Height

        Dim cmbThemes As New Controls.MIComboBox
        cmbThemes.Name = "cmbThemes"
        With cmbThemes
            .Items.AddRange(listThemes)
            .Size = New Drawing.Size(cWidth, 20)
            .Location = New Drawing.Point(3, curYPos)
            ' The last theme is selected before the handler is attached. This keeps
            ' ComboBoxThemes_ItemSelected from running now, while the frame is not yet in tpChoice
            ' to be found by name.
            .SelectedIndex = 6
        End With
        AddHandler cmbThemes.SelectedIndexChanged, AddressOf ComboBoxThemes_ItemSelected

        settingsTF.Controls.Add(cmbThemes)
        curYPos += cmbThemes.Height + 3

        ' лейбл - единицы измерения
        Dim labelUnits As New Controls.MILabel
        labelUnits.Name = "lblUnits"
        labelUnits.Text = Dictionary.GetResource("strUnitMeasure")
        labelUnits.Size = New Drawing.Size(cWidth, 20)
        labelUnits.Location = New Drawing.Point(3, curYPos)
        labelUnits.Font = New Drawing.Font(labelUnits.Font, FontStyle.Bold)
        settingsTF.Controls.Add(labelUnits)
        curYPos += labelUnits.Height

        ' чекбокс с единицами измерения - в деньгах
        Dim chbMoney As New Controls.MICheckBox
        chbMoney.Name = "chbMoney"
        chbMoney.Text = Dictionary.GetResource("strRPTSum")
        chbMoney.Size = New Drawing.Size(cWidth, 20)
        chbMoney.Location = New Drawing.Point(3, curYPos)
        ' Money starts checked and, like count, disabled, because theme 6 is above 1. The handler
        ' is attached afterwards, so this initial value does not toggle count.
        chbMoney.Checked = True
        chbMoney.Enabled = cmbThemes.SelectedIndex < 2
        AddHandler chbMoney.CheckedChanged, AddressOf Units_CheckedChanged

        settingsTF.Controls.Add(chbMoney)
        curYPos += chbMoney.Height + 3

        ' чекбокс с единицами измерения - в единицах
        Dim chbCount As New Controls.MICheckBox
        chbCount.Name = "chbCount"
        chbCount.Text = Dictionary.GetResource("strRPTQuantityLong")
        chbCount.Size = New Drawing.Size(cWidth, 20)
        chbCount.Location = New Drawing.Point(3, curYPos)
        chbCount.Enabled = cmbThemes.SelectedIndex < 2
        AddHandler chbCount.CheckedChanged, AddressOf Units_CheckedChanged

        settingsTF.Controls.Add(chbCount)
        curYPos += chbCount.Height + 3


        ' блок 2

        ' лейбл - меню категорий
        Dim labelMenu As New Controls.MILabel
        labelMenu.Name = "lblCategories"
        labelMenu.Text = Dictionary.GetResource("lblMenus.Text")
        labelMenu.Size = New Drawing.Size(cWidth, 20)
        labelMenu.Location = New Drawing.Point(3, curYPos)
        labelMenu.Font = New Drawing.Font(labelMenu.Font, FontStyle.Bold)
        settingsTF.Controls.Add(labelMenu)
        curYPos += labelMenu.Height

        ' комбо категорий
        Dim cmbCategories As New Controls.MIComboBox
        With cmbCategories
            .Name = "cmbCategories"
            .Size = New Drawing.Size(cWidth, 20)
            .Location = New Drawing.Point(3, curYPos)
            ' DropDownList stops free text, so the selection is either one of the current items or
            ' none.
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        ' Filled for the starting theme, so with theme 6 the categories start without their first
        ' entry; the groups combo below is filled the same way.
        SetItemsCategGroupCmb(cmbThemes.SelectedIndex, listCategories, cmbCategories)
        settingsTF.Controls.Add(cmbCategories)
        curYPos += cmbCategories.Height + 3

        ' лейбл - группировка
        Dim labelGroups As New Controls.MILabel
        labelGroups.Name = "lblGroups"
        labelGroups.Text = Dictionary.GetResource("strGroupBy_Report")
        labelGroups.Size = New Drawing.Size(cWidth, 20)
        labelGroups.Location = New Drawing.Point(3, curYPos)
        labelGroups.Font = New Drawing.Font(labelGroups.Font, FontStyle.Bold)
        settingsTF.Controls.Add(labelGroups)
        curYPos += labelGroups.Height

        ' комбо групп
        Dim cmbGroups As New Controls.MIComboBox
        With cmbGroups
            .Name = "cmbGroups"
            .Size = New Drawing.Size(cWidth, 20)
            .Location = New Drawing.Point(3, curYPos)
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        SetItemsCategGroupCmb(cmbThemes.SelectedIndex, listGroups, cmbGroups)
        settingsTF.Controls.Add(cmbGroups)
        curYPos += cmbGroups.Height + 3

        ' чекбокс - сортировать 
        Dim chbSort As New Controls.MICheckBox
        chbSort.Name = "chbSort"
        chbSort.Text = Dictionary.GetResource("strSorting_Report")
        chbSort.Size = New Drawing.Size(cWidth, 20)
        chbSort.Location = New Drawing.Point(3, curYPos)
        chbSort.Font = New Drawing.Font(chbSort.Font, FontStyle.Bold)
        settingsTF.Controls.Add(chbSort)
        curYPos += chbSort.Height

        ' лейблы и поля ввода даты - период
        Dim lblFrom As New Controls.MILabel
        ' The date boxes are placed inside a group box named groupBox; NewReport and the F4
        ' handler reach them through that name.
        Dim tbDateFrom As New Controls.MITextBox
        Dim lblTo As New Controls.MILabel
        Dim tbDateTo As New Controls.MITextBox

        Dim gbDates As New Controls.MIGroupBox
        gbDates.Name = "groupBox"
        gbDates.Location = New Drawing.Point(3, curYPos)
        gbDates.Size = New Drawing.Size(cWidth, gbDates.Height)

        gbDates.Controls.Add(lblFrom)
        gbDates.Controls.Add(tbDateFrom)
        gbDates.Controls.Add(lblTo)
        gbDates.Controls.Add(tbDateTo)

        Dim gbCurY As Integer = 7 ' Initial Y-coordinate in gbDates all controls
        Dim gbWidth As Integer = gbDates.Width - 12 ' controls widths


        '=======================
        ' filling gbDates labels
        '=======================

        lblFrom.Name = "lblFrom"
        lblFrom.Text = Dictionary.GetResource("strFromDate")
        lblFrom.Size = New Drawing.Size(gbWidth, 20)
        lblFrom.Location = New Drawing.Point(6, gbCurY)
        lblFrom.Font = New Drawing.Font(lblFrom.Font, FontStyle.Bold)
        lblFrom.Parent = gbDates
        lblFrom.TextAlign = ContentAlignment.MiddleLeft

        gbCurY += lblFrom.Height

        tbDateFrom.BrowseButton = True
        tbDateFrom.EnableEmpty = False
        tbDateFrom.IsOperational = False
        With tbDateFrom
            .Location = New Drawing.Point(6, gbCurY)
            .Name = "tbDateFrom"
            .NumbersOnly = False
            .Size = New Drawing.Size(gbWidth, tbDateFrom.Height)
            .TabIndex = 0
            .TextAlign = HorizontalAlignment.Center
            ' Both boxes start on DateTime.MinValue: the tag as a short date string and the text
            ' in the UI culture's short date pattern. NewReport treats that value as an unset
            ' bound.
            .Tag = DateTime.MinValue.ToShortDateString()
            .Text = DateTime.MinValue.ToString("d", System.Threading.Thread.CurrentThread.CurrentUICulture.DateTimeFormat)
            .Parent = gbDates
            ' KeyPress swallows typed characters, while KeyDown still lets Delete clear the box
            ' and F4 open the calendar.
            AddHandler .KeyDown, AddressOf Me.tbDates_KeyDown
            AddHandler .KeyPress, AddressOf Me.tbDates_KeyPress
        End With

        gbCurY += tbDateFrom.Height

        lblTo.Name = "lblTo"
        lblTo.Text = Dictionary.GetResource("strToDate")
        lblTo.Size = New Drawing.Size(gbWidth, 20)
        lblTo.Location = New Drawing.Point(6, gbCurY)
        lblTo.Font = New Drawing.Font(lblTo.Font, FontStyle.Bold)
        lblTo.Parent = gbDates
        lblTo.TextAlign = ContentAlignment.MiddleLeft

        gbCurY += lblTo.Height

        tbDateTo.BrowseButton = True
        tbDateTo.EnableEmpty = False
        tbDateTo.IsOperational = False
        With tbDateTo
            .Location = New Drawing.Point(6, gbCurY)
            .Name = "tbDateTo"
            .NumbersOnly = False
            .Size = New Drawing.Size(gbWidth, tbDateTo.Height)
            .TabIndex = 0
            .TextAlign = HorizontalAlignment.Center
            .Tag = DateTime.MinValue.ToShortDateString()
            .Text = DateTime.MinValue.ToString("d", System.Threading.Thread.CurrentThread.CurrentUICulture.DateTimeFormat)
            .Parent = gbDates
            AddHandler .KeyDown, AddressOf Me.tbDates_KeyDown
            AddHandler .KeyPress, AddressOf Me.tbDates_KeyPress
        End With

        gbCurY += tbDateTo.Height

        ' The group box height is fitted to its contents plus 6 pixels.
        gbDates.Size = New Drawing.Size(gbDates.Width, gbCurY + 6)

        settingsTF.Controls.Add(gbDates)
        curYPos += gbDates.Height + 5

        ' две кнопки
        ' createButton
        Dim createButton As New Controls.MIButton
        createButton.Name = "createReport"
        createButton.Text = Dictionary.GetResource("strCreate_Report")
        createButton.Size = New Drawing.Size(83, 20)
        createButton.Location = New Drawing.Point(3, curYPos)
        ' Both buttons run NewReport, which tells them apart by Name: createReport replaces all
        ' diagrams, and addReport appends one.
        AddHandler createButton.Click, AddressOf NewReport

        settingsTF.Controls.Add(createButton)

        ' addButton
        Dim addButton As New Controls.MIButton
        addButton.Name = "addReport"
        addButton.Text = Dictionary.GetResource("strAdd_Report")
        addButton.Size = New Drawing.Size(83, 20)
        addButton.Location = New Drawing.Point(3 + createButton.Width + 5, curYPos)
        AddHandler addButton.Click, AddressOf NewReport

        settingsTF.Controls.Add(addButton)

        curYPos += addButton.Height + 3

        ' The frame keeps its width and takes the accumulated height.
        settingsTF.Size = New Drawing.Size(settingsTF.Width, curYPos)
        Return settingsTF
    End Function
    ''' <summary>
    ''' Form date zone processing events handler.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub tbDates_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Marks every key press as handled, so no typed character reaches the date box.
        e.Handled = True
    End Sub
#End Region

#Region "Диаграммы"
    ''' <summary>
    ''' Установка положения и размера диаграм в главной форме.
    ''' </summary>
    ''' <param name="areaWidth">Ширина главной формы.</param>
    ''' <param name="areaHeight">Высота главной формы.</param>
    Private Sub SetDiagramsSize(ByVal areaWidth As Integer, ByVal areaHeight As Integer)
        ' Lays out the diagrams by count. One fills the panel; two split it into left and right
        ' halves; three put two quarters on top and a full-width half below; four make a 2 by 2
        ' grid. For an 800 by 600 panel with three diagrams, the top two are 400 by 300 at x = 0
        ' and x = 400, and the third is 800 by 300 at y = 300. With no diagrams, nothing is moved.
        Select Case listDiagrams.Count
            Case 1
                listDiagrams(0).Location = New System.Drawing.Point(0, 0)
                listDiagrams(0).Size = New System.Drawing.Size(areaWidth, areaHeight)
            Case 2
                listDiagrams(0).Location = New System.Drawing.Point(0, 0)
                ' The division yields a Double that is converted to Integer on assignment,
                ' rounding halves to even; for example, 801 / 2 = 400.5 gives 400.
                listDiagrams(0).Size = New System.Drawing.Size(areaWidth / 2, areaHeight)
                listDiagrams(1).Size = New System.Drawing.Size(areaWidth / 2, areaHeight)
                ' Later positions come from the earlier diagram's size, so each diagram sits flush
                ' against its neighbour.
                listDiagrams(1).Location = New System.Drawing.Point(listDiagrams(0).Width, listDiagrams(0).Location.Y)
            Case 3
                listDiagrams(0).Location = New System.Drawing.Point(0, 0)
                listDiagrams(0).Size = New System.Drawing.Size(areaWidth / 2, areaHeight / 2)
                listDiagrams(1).Size = New System.Drawing.Size(areaWidth / 2, areaHeight / 2)
                listDiagrams(1).Location = New System.Drawing.Point(listDiagrams(0).Width, listDiagrams(0).Location.Y)
                listDiagrams(2).Size = New System.Drawing.Size(areaWidth, areaHeight / 2)
                listDiagrams(2).Location = New System.Drawing.Point(listDiagrams(0).Location.X, listDiagrams(0).Height)
            Case 4
                listDiagrams(0).Location = New System.Drawing.Point(0, 0)
                listDiagrams(0).Size = New System.Drawing.Size(areaWidth / 2, areaHeight / 2)
                listDiagrams(1).Size = New System.Drawing.Size(areaWidth / 2, areaHeight / 2)
                listDiagrams(1).Location = New System.Drawing.Point(listDiagrams(0).Width, listDiagrams(0).Location.Y)
                listDiagrams(2).Size = New System.Drawing.Size(areaWidth / 2, areaHeight / 2)
                listDiagrams(2).Location = New System.Drawing.Point(listDiagrams(0).Location.X, listDiagrams(0).Height)
                listDiagrams(3).Size = New System.Drawing.Size(areaWidth / 2, areaHeight / 2)
                listDiagrams(3).Location = New System.Drawing.Point(listDiagrams(2).Width, listDiagrams(2).Location.Y)
        End Select
    End Sub
    ''' <summary>
    ''' Обработчик событий на кнопках Add&Create.
    ''' </summary>
    ''' <param name="sender">Объект вызвавший событие</param>
    ''' <param name="e">System.EventArgs</param>
    Private Sub NewReport(ByVal sender As Object, ByVal e As EventArgs)
        ' Reads every setting from the pane by control name and builds a caption from parts joined
        ' by "; ": theme, units, category, then an optional group and an optional period. It then
        ' creates and shows a new viewer.
        Dim tmpCapt As String = String.Empty

        ' тип 
        Dim cmbType As MIComboBox = Me.tpChoice.Controls("DiagramSettings").Controls("cmbThemes")
        Dim tmpTypeIndex As Integer = cmbType.SelectedIndex

        tmpCapt += cmbType.SelectedItem.ToString()

        ' единицы
        Dim chbUnitsCount As MICheckBox = Me.tpChoice.Controls("DiagramSettings").Controls("chbCount")
        ' Units are passed as a single flag, True for count and False for money, because the two
        ' boxes are kept opposite.
        Dim fUnitsCount As Boolean = chbUnitsCount.Checked

        If chbUnitsCount.Checked Then
            tmpCapt += "; " + chbUnitsCount.Text
        Else
            tmpCapt += "; " + CType(Me.tpChoice.Controls("DiagramSettings").Controls("chbMoney"), MICheckBox).Text
        End If

        ' категории
        Dim cmbCategories As MIComboBox = Me.tpChoice.Controls("DiagramSettings").Controls("cmbCategories")
        ' The category index is relative to the combo's current list, which for themes above 1
        ' lacks the first base entry; the viewer receives the index as it is.
        Dim tmpCategoriesIndex As Integer = cmbCategories.SelectedIndex

        ' With no category selected, the method stops here, before Create clears anything.
        If tmpCategoriesIndex = -1 Then
            MIMessageBox.Show(Dictionary.GetResource("strErrorCategoryReportEmpty"), _
                              Dictionary.GetResource("strErrorCaption"), _
                              MIMessageBox.MIMessageBoxButtons.OK, _
                              MIMessageBox.MIMessageBoxIcon.[Error])

            Exit Sub
        Else
            tmpCapt += "; " + cmbCategories.SelectedItem.ToString()
        End If

        ' группировка
        Dim cmbGroups As MIComboBox = Me.tpChoice.Controls("DiagramSettings").Controls("cmbGroups")
        Dim tmpGroupsIndex As Integer = cmbGroups.SelectedIndex

        ' The empty last group entry and no selection both leave the group out of the caption; the
        ' index, possibly -1, is still passed on.
        If cmbGroups.SelectedIndex > -1 AndAlso cmbGroups.SelectedItem.ToString() <> "" Then
            tmpCapt += "; " + cmbGroups.SelectedItem.ToString()
        End If

        ' сортировка
        Dim fSort As Boolean = CType(Me.tpChoice.Controls("DiagramSettings").Controls("chbSort"), MICheckBox).Checked

        ' период
        Dim tmpDateFrom As DateTime = Me.tpChoice.Controls("DiagramSettings").Controls("groupBox").Controls("tbDateFrom").Text
        ' Both texts are converted to DateTime implicitly, using the current culture.
        Dim tmpDateTo As DateTime = Me.tpChoice.Controls("DiagramSettings").Controls("groupBox").Controls("tbDateTo").Text

        ' January 1 of year 1 equals DateTime.MinValue, the value the date boxes start with, so it
        ' marks a bound that was not set.
        Dim dateFrom As New DateTime(1, 1, 1)
        Dim dateTo As New DateTime(1, 1, 1)

        ' Caption period: two bounds give "from - to", only a start gives ">from", and only an end
        ' gives "<to". The slash in the format is replaced by the culture's date separator.
        If tmpDateFrom <> dateFrom AndAlso tmpDateTo <> dateTo Then
            tmpCapt += "; " + tmpDateFrom.ToString("dd/MM/yyyy") + " - " + tmpDateTo.ToString("dd/MM/yyyy")
        ElseIf tmpDateFrom <> dateFrom Then
            tmpCapt += "; >" + tmpDateFrom.ToString("dd/MM/yyyy")
        ElseIf tmpDateTo <> dateTo Then
            tmpCapt += "; <" + tmpDateTo.ToString("dd/MM/yyyy")
        End If

        ' создание/добавление
        If CType(sender, MIButton).Name() = "createReport" Then
            ' очищаем все параметры
            listDiagrams.Clear()
            ' Create removes all viewers from both the list and the panel before adding the new
            ' one; Add keeps the existing viewers.
            pnlReport.Controls.Clear()
        End If

        'add new diagram
        Dim curDiag As New Reports.BaseReportViewer(Nothing, Me.dbApp)
        ' Closing a viewer raises ReportFormClosing, which routes to ReportViewerRemove.
        AddHandler curDiag.ReportFormClosing, AddressOf ReportViewerRemove
        curDiag.CreateReportViewerObject(tmpTypeIndex, tmpCategoriesIndex, tmpGroupsIndex, fUnitsCount, fSort, tmpDateFrom, tmpDateTo, tmpCapt)
        ' The viewer joins the list before the panel, because the panel's ControlAdded handler
        ' runs SetDiagramsSize over the list, which must already include it.
        listDiagrams.Add(curDiag)

        Me.pnlReport.Controls.Add(curDiag)

        ' Add is disabled at four diagrams, the most SetDiagramsSize lays out. Create stays usable
        ' because it starts over.
        Me.tpChoice.Controls("DiagramSettings").Controls("addReport").Enabled = (listDiagrams.Count < 4)
    End Sub
    ''' <summary>
    ''' Обработчик событий закрытия диаграм.
    ''' </summary>
    ''' <param name="reportViewer">Закрываемый объект.</param>
    Private Sub ReportViewerRemove(ByVal reportViewer As BaseReportViewer)
        ' The closing viewer is matched by its window handle.
        For Each viewer As BaseReportViewer In listDiagrams
            If viewer.Handle = reportViewer.Handle Then
                ' The method exits right after the removal, because changing a List inside For
                ' Each makes the next iteration throw.
                listDiagrams.Remove(viewer)
                Me.pnlReport.Controls.Remove(viewer)

                ' The remaining viewers are laid out again for the new count, and Add is
                ' re-enabled once fewer than four remain.
                SetDiagramsSize(Me.pnlReport.Width, Me.pnlReport.Height)

                Me.tpChoice.Controls("DiagramSettings").Controls("addReport").Enabled = (listDiagrams.Count < 4)
                Exit Sub
            End If
        Next viewer
    End Sub
#End Region

End Class
