' Builds a filter form for a goods quantity report as of a chosen date. It collects criteria for
' goods, group, barcode, catalog, lot, serial, production and expiry dates, location, quantity,
' object, goods type, status and sort order. It overrides StandartReportsFilterForm hooks:
' InitDBLayer creates a GoodsQuantityOnDate_DBL, InitControls and SetDefaults fill and preset the
' combo boxes, and FillDBLayer copies the control values into report parameter objects on that
' layer. Date and group boxes accept no typed text: F4 or a double-click opens a chooser, and
' Delete clears both Text and Tag. The barcode box keeps itself on the shared ControlOnFocus stack
' while it has focus.
Imports Telbebex.Common
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Resources

Public Class GoodsQuantityOnDate
    Inherits BaseClasses.StandartReportsFilterForm

    'Конструктор на класа
    Public Sub New(ByVal dbApp As Telbebex.Data.Database, ByVal dbRep As Telbebex.Data.Database, ByRef currentConfig As Telbebex.Setup.Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

#Region "Събития на формата"
    Private Sub GoodQuantityOnDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Lock(cmbObject)
        ' Label heights and positions are adjusted once, on load, relative to their designer
        ' layout.
        LocalizeControlsByLanguage()
    End Sub
#Region "Обработка на datetextbox"

    Private Sub tbDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles tbDateFrom.KeyPress, tbProductionDateFrom.KeyPress, tbProductionDateTo.KeyPress, _
        tbEndDateFrom.KeyPress, tbEndDateTo.KeyPress
        ' Every character is swallowed, so these boxes are filled only through the chooser. Delete
        ' arrives through KeyDown, not KeyPress, so clearing still works.
        e.Handled = True
    End Sub

    Private Sub TextBoxes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles tbGoodCode.KeyDown, tbGood.KeyDown, tbDateFrom.KeyDown, _
    tbProductionDateFrom.KeyDown, tbProductionDateTo.KeyDown, tbEndDateFrom.KeyDown, tbEndDateTo.KeyDown

        ' Every control handled here is cast to MITextBox, so only MITextBox controls may be wired
        ' to this handler.
        If (e.KeyCode = Keys.F4) Then
            'Call the code to display the choose form
            CompleteFields(CType(sender, Telbebex.Controls.MITextBox))
        End If

        If e.KeyCode = Keys.Delete Then
            Select Case CType(sender, Control).Name
                ' Only the four lot date boxes are cleared. tbDateFrom, tbGoodCode and tbGood
                ' ignore Delete here. Tag must be reset as well as Text because FillDBLayer reads
                ' these dates from Tag.
                Case "tbProductionDateFrom", "tbProductionDateTo", "tbEndDateFrom", "tbEndDateTo"
                    CType(sender, Control).Text = String.Empty
                    CType(sender, Control).Tag = Nothing
                    e.Handled = False
            End Select
        End If
    End Sub

    Private Sub tbGoodGroup_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbGoodGroup.DoubleClick
        ' Reuses the F4 branch of tbGroup_KeyDown with a synthetic key event, so a double-click
        ' opens the group chooser.
        tbGroup_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

    Private Sub TextBoxes_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles tbDateFrom.DoubleClick, tbGoodCode.DoubleClick, tbGood.DoubleClick, _
        tbProductionDateFrom.DoubleClick, tbProductionDateTo.DoubleClick, tbEndDateFrom.DoubleClick, tbEndDateTo.DoubleClick
        Dim EventArgs As New System.Windows.Forms.KeyEventArgs(Keys.F4)
        ' A double-click is turned into a synthetic F4 press, so it opens the same chooser as the
        ' key.
        TextBoxes_KeyDown(sender, EventArgs)
    End Sub

    Private Sub tbGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbGoodGroup.KeyDown

        ' Any key other than Delete or F4 is suppressed, so the group box holds only what
        ' CompleteGroups puts there. FillDBLayer sends its Tag, not its Text.
        Select Case e.KeyCode
            Case Keys.Delete, Keys.F4
                If e.KeyCode = Keys.F4 Then
                    CompleteGroups(DirectCast(sender, Telbebex.Controls.MITextBox))
                End If
                If e.KeyCode = Keys.Delete Then
                    DirectCast(sender, Telbebex.Controls.MITextBox).Text = String.Empty
                    DirectCast(sender, Telbebex.Controls.MITextBox).Tag = Nothing
                    e.Handled = False
                End If
            Case Else
                e.SuppressKeyPress = True
        End Select
    End Sub
#End Region

#Region "Обработка на барcode textbox"
    Private Sub tbBarcode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarcode.Enter
        If ControlOnFocus.Count > 0 Then
            ' Pushes only when the top of the stack is not already this box, compared by hash
            ' code. Entering the box twice without leaving it therefore leaves one entry, not two.
            If ControlOnFocus.Peek.GetHashCode() <> sender.GetHashCode() Then
                ControlOnFocus.Push(sender)
            End If
        Else
            ControlOnFocus.Push(sender)
        End If
    End Sub

    Private Sub tbBarcode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarcode.Leave
        ' Pops the top entry whatever it is, without checking that it is this box.
        If ControlOnFocus.Count > 0 Then
            ControlOnFocus.Pop()
        End If
    End Sub
#End Region

#End Region

#Region "Имплементация на абстрактни функции"
    ' Създаване на екземпляр от Data layer
    Protected Overrides Sub InitDBLayer()
        ' The layer is assigned before the base implementation runs, so the base sees a non-empty
        ' m_dbLayer.
        m_dbLayer = New GoodsQuantityOnDate_DBL
        MyBase.InitDBLayer()
    End Sub 'InitDBLayer

    'Запълване на променливи от тип ReportParameterClass с данни от формата 
    Protected Overrides Sub FillDBLayer()
        ' When the box shows only its blank mask, the report date falls back to today in the short
        ' date pattern "d" of SystemDTFI. Otherwise the date comes from Tag, which the chooser
        ' sets, not from the displayed text.
        If tbDateFrom.Text <> "  .  .    " Then
            DBLayer.pDateFrom = New ReportParameterRestrictClass(CStr(tbDateFrom.Tag), GetType(DateTime), "")
        Else
            DBLayer.pDateFrom = New ReportParameterRestrictClass(Now.ToString("d", SystemDTFI), GetType(DateTime), "")
        End If

        DBLayer.pGoodCode = New ReportParameterClass(tbGoodCode.Text, GetType(String))
        DBLayer.pGoodName = New ReportParameterClass(tbGood.Text, GetType(String))
        ' For each optional filter, the matching checkbox state is passed as the third argument.
        ' The group sends Tag, the chosen group's value, rather than the displayed name.
        DBLayer.pGoodGroup = New ReportParameterClass(CStr(tbGoodGroup.Tag), GetType(String), chbGoodGroup.Checked)
        DBLayer.pGoodBarCode = New ReportParameterClass(tbBarcode.Text, GetType(String), chbBarcode.Checked)
        DBLayer.pGoodCatalog = New ReportParameterClass(tbCatalog.Text, GetType(String), chbCatalog.Checked)
        'Изчисление на въведените данни за партида, сериен №, дата на производство и срок на годност
        DBLayer.pOperationLot = New ReportParameterClass(tbLot.Text, GetType(String), chbLot.Checked)
        DBLayer.pLotSerial = New ReportParameterClass(tbSerial.Text, GetType(String), chbSerial.Checked)
        ' Each date range becomes a ">=" lower bound and a "<=" upper bound. Both bounds share one
        ' checkbox, and their values come from Tag, which Delete resets to Nothing.
        DBLayer.pLotProductionDateFrom = New ReportParameterRestrictClass(CStr(tbProductionDateFrom.Tag), GetType(DateTime), chbProductionDate.Checked, ">=")
        DBLayer.pLotProductionDateTo = New ReportParameterRestrictClass(CStr(tbProductionDateTo.Tag), GetType(DateTime), chbProductionDate.Checked, "<=")
        DBLayer.pLotEndDateFrom = New ReportParameterRestrictClass(CStr(tbEndDateFrom.Tag), GetType(DateTime), chbEndDate.Checked, ">=")
        DBLayer.pLotEndDateTo = New ReportParameterRestrictClass(CStr(tbEndDateTo.Tag), GetType(DateTime), chbEndDate.Checked, "<=")
        DBLayer.pLotLocation = New ReportParameterClass(tbLocation.Text, GetType(String), chbLocation.Checked)
        'Изчисление на въведените количества
        DBLayer.pQuantity = New ReportParameterRestrictClass(tbQtty.Text, GetType(String), False, cbQtty.SelectedIndex)
        ' Index 0, or -1 with no selection, sends an empty object name. Any other index sends the
        ' displayed text, including the "all but discontinued" entry inserted at index 1.
        If cmbObject.SelectedIndex > 0 Then
            DBLayer.pObjectName = New ReportParameterClass(cmbObject.Text, GetType(String))
        Else
            DBLayer.pObjectName = New ReportParameterClass("", GetType(String))
        End If
        'Поле за избор на тип наличност
        DBLayer.pGoodType = New ReportParameterClass(cbGoodType.SelectedIndex.ToString, GetType(Integer))
        'Поле за избор на начин на сортиране
        DBLayer.pSortBy = New ReportParameterClass(cbSort.SelectedIndex.ToString, GetType(Integer))
        'Тип информация
        DBLayer.pExtra = New ReportParameterClass(Me.cmbReportType.SelectedIndex.ToString, GetType(Integer))
        ' Type, sort, report type and status are sent as indexes typed Integer. The item order set
        ' in InitControls therefore fixes what each number means to the data layer.
        DBLayer.pExtra3 = New ReportParameterClass(Me.cmbStatus.SelectedIndex.ToString, GetType(Integer))
    End Sub 'FillDBLayer

    ' Зареждане на номенклатури
    Protected Overrides Sub LoadNomenclatures()
        ' m_Goods also supplies the AutoCompleteSource that InitControls attaches to tbGood.
        m_Goods.Load()
    End Sub

    ' Инициализиране на Help
    Protected Overrides Sub InitHelp()
        ' The same resource string serves as both the help keyword and the window title.
        Common.SetHelpKeyword(Me, Dictionary.GetResource("strHelpGoodsQttyOnDateReportForm"))
        Me.Text = Dictionary.GetResource("strHelpGoodsQttyOnDateReportForm")
    End Sub

    Protected Overrides Sub InitControls()
        'Добавяне за autocomple на Наименование на стока
        InitAutoComplete(tbGood, m_Goods.AutoCompleteSource)
        ' Starting Tags as empty strings gives the group and object a defined value before any
        ' chooser runs.
        tbGoodGroup.Tag = String.Empty
        cmbObject.Tag = String.Empty
        'Попълване на комбобоксите за количество, обект с данни от базата от данни 
        'Попълване на комбобокса за количество
        CompareComboFill(cbQtty, True)
        'Добавя се "Всички без прекратените обекти" на второ място в комбото
        FillComboFromDB(cmbObject, "objects", "Name")
        ' The insert must follow FillComboFromDB so that the extra entry lands second, after the
        ' first loaded item.
        cmbObject.Items.Insert(1, Dictionary.GetResource("strAllButDisabledObjects"))
        'Четем от речника имената на видовете стоки и ги слагаме в комбобокса
        cbGoodType.Items.Clear()
        ' Twelve entries give indexes 0 to 11 for pGoodType. SetDefaults selects 0, the "all"
        ' entry.
        cbGoodType.Items.Add(Dictionary.GetResource("strAll"))
        cbGoodType.Items.Add(Dictionary.GetResource("strOnlyGoods"))
        cbGoodType.Items.Add(Dictionary.GetResource("strTypeStandard"))
        cbGoodType.Items.Add(Dictionary.GetResource("strTypeExcise"))
        cbGoodType.Items.Add(Dictionary.GetResource("strTypeDraughtBeer"))
        cbGoodType.Items.Add(Dictionary.GetResource("strTypeWork"))
        cbGoodType.Items.Add(Dictionary.GetResource("strTypeService"))
        cbGoodType.Items.Add(Dictionary.GetResource("strTypePayment"))
        cbGoodType.Items.Add(Dictionary.GetResource("strTypeLottaryTicket"))
        cbGoodType.Items.Add(Dictionary.GetResource("strTypeStandardWithPacking"))
        cbGoodType.Items.Add(Dictionary.GetResource("strTypePacking"))
        cbGoodType.Items.Add(Dictionary.GetResource("strTypeOther"))
        'Четем от речника имената на видовете справки и ги слагаме комбобокса
        cmbReportType.Items.Clear()
        ' Four price modes give indexes 0 to 3, sent as pExtra.
        cmbReportType.Items.Add(Dictionary.GetResource("strUsingCurrentPrices"))
        cmbReportType.Items.Add(Dictionary.GetResource("strUsingCurrentPricesWithSign"))
        cmbReportType.Items.Add(Dictionary.GetResource("strUsingRecalculatedPrices"))
        cmbReportType.Items.Add(Dictionary.GetResource("strUsingRecalculatedPricesWithSign"))
        'Четем от речника имената на начините на сортиране и ги слагаме комбобокса
        cbSort.Items.Clear()
        ' Sort indexes 0 to 2 go to pSortBy in this order: ID, name, code.
        cbSort.Items.Add(Dictionary.GetResource("strByID"))
        cbSort.Items.Add(Dictionary.GetResource("strGoodName"))
        cbSort.Items.Add(Dictionary.GetResource("strGoodsCode"))
        cmbStatus.Items.Clear()
        ' Status indexes 0 to 3 go to pExtra3. SetDefaults starts at 1, the available state, not
        ' at "all".
        cmbStatus.Items.Add(Dictionary.GetResource("strAll"))
        cmbStatus.Items.Add(Dictionary.GetResource("strStateAvailable"))
        cmbStatus.Items.Add(Dictionary.GetResource("strFrequently"))
        cmbStatus.Items.Add(Dictionary.GetResource("strStateDiscontinued"))
    End Sub

    Protected Overrides Sub SpecifyDesign()
        ' When lots are off in the configuration, the lot panel is hidden. The form loses 96
        ' scaled pixels of height and moves down by half that, so its vertical center stays put.
        ' Example: at DpiYRatio 1.25, height drops by 120 and Top grows by 60. FillDBLayer still
        ' reads the hidden lot controls.
        If Not m_Config.Lot Then
            pnlLots.Hide()
            Me.Height = Me.Height - CInt(96 * Common.DpiYRatio)
            Me.Top = Me.Top + CInt(48 * Common.DpiYRatio)
        End If
    End Sub

    Protected Overrides Sub SetDefaults()
        ' Base defaults are applied first, and this form's combo selections then override them.
        MyBase.SetDefaults()
        ' Настройка на тагове на обекта и по подразбиране за бутоните върху формата
        cmbObject.Tag = String.Empty
        'Начални стойности на комбобокса за количество
        cbQtty.SelectedIndex = 0
        'Начални стойности на комбобокса за вид стока
        cbGoodType.SelectedIndex = 0
        ' Report type starts at index 0, current prices.
        cmbReportType.SelectedIndex = 0
        'Начална стойност на комбобоха за начин на сортиране
        cbSort.SelectedIndex = 0
        cmbStatus.SelectedIndex = 1
    End Sub
#End Region

    Private Sub LocalizeControlsByLanguage()
        ' For each language listed, the affected label becomes 28 pixels high and moves up 5
        ' pixels. lgCustom changes both labels, English only the goods type label, and Croatian
        ' and Greek only the report type label. Other languages keep the designer layout.
        Select Case m_Config.Language
            Case Common.TLanguage.lgCustom
                lblGoodType.Height = 28
                lblReportType.Height = 28
                lblGoodType.Location = New Point(lblGoodType.Location.X, lblGoodType.Location.Y - 5)
                lblReportType.Location = New Point(lblReportType.Location.X, lblReportType.Location.Y - 5)
            Case Common.TLanguage.lgEnglish
                lblGoodType.Height = 28
                lblGoodType.Location = New Point(lblGoodType.Location.X, lblGoodType.Location.Y - 5)
            Case Common.TLanguage.lgCroatian, Common.TLanguage.lgGreek
                lblReportType.Height = 28
                lblReportType.Location = New Point(lblReportType.Location.X, lblReportType.Location.Y - 5)
            Case Else
        End Select

    End Sub

End Class
