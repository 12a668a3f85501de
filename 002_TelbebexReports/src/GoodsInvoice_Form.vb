' Builds the filter dialog for the invoiced-goods report and copies each control's value into
' parameter objects on a GoodsInvoice_DBL instance. Date boxes refuse typed characters, so their
' values come from CompleteFields on F4 or double-click and are read from each box's Tag rather
' than its Text. Delete clears both Text and Tag. When the configuration disables lots,
' SpecifyDesign hides the lot panel, and FillDBLayer then skips every lot parameter because tbLot
' is no longer visible. The barcode box pushes itself onto the shared ControlOnFocus stack on
' Enter and pops it on Leave.
Imports Telbebex.Common
Imports Telbebex.Common.CommonModule
Imports Telbebex.Controls
Imports Telbebex.Data
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Nomenclatures
Imports Telbebex.Setup

''' <summary>
''' Форма за настройка на справка Фактурирани стоки
''' </summary>
Public Class GoodsInvoice_Form : Inherits StandartReportsFilterForm

    ''' <summary>
    ''' Контструктор по подразбиране
    ''' </summary>
    ''' <param name="dbApp">Обект за връзка към работната базата</param>
    ''' <param name="dbRep">Обект за връзка към базата на справките</param>
    ''' <param name="currentConfig">Настройки на програмата</param>
    Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByRef currentConfig As Configuration)
        MyBase.new(dbApp, dbRep, currentConfig)
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Обработва събитието "Зареждане на формата"
    ''' </summary>
    Private Sub GoodsInvoice_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Lock(cmbObject)
        ' Localization runs on each load and shifts labels relative to their designer positions.
        LocalizeControlsByLanguage()
    End Sub

    ''' <summary>
    ''' Обработва натискането на бутон от клавиатурата
    ''' </summary>
    Private Overloads Sub tbDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbDateFrom.KeyPress, tbDateTo.KeyPress, _
                                                                                                                                    tbProductionDateTo.KeyPress, tbProductionDateFrom.KeyPress, _
                                                                                                                                    tbEndDateTo.KeyPress, tbEndDateFrom.KeyPress
        ' Marking every KeyPress as handled blocks typing in the date boxes. Delete still works,
        ' because it raises KeyDown but no character, so TextBoxes_KeyDown can still clear the
        ' box.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Обработва натискането на бутони от клавиатурата
    ''' </summary>
    Private Overloads Sub TextBoxes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
                         Handles tbGoodCode.KeyDown, tbGood.KeyDown, tbPartner.KeyDown, _
                                 tbUser.KeyDown, tbDateTo.KeyDown, tbDateFrom.KeyDown, _
                                 tbProductionDateFrom.KeyDown, tbProductionDateTo.KeyDown, _
                                 tbEndDateFrom.KeyDown, tbEndDateTo.KeyDown

        ' The cast assumes every control wired to this handler is an MITextBox; any other sender
        ' would throw here.
        If e.KeyCode = Keys.F4 Then
            CompleteFields(CType(sender, MITextBox))
        End If

        ' Delete is intercepted only for the date boxes. In the other boxes it keeps its normal
        ' editing behaviour.
        If e.KeyCode = Keys.Delete Then
            Select Case CType(sender, MITextBox).Name
                Case "tbDateFrom", "tbDateTo", _
                     "tbProductionDateFrom", "tbProductionDateTo", _
                     "tbEndDateFrom", "tbEndDateTo"
                    ' Both Text and Tag must be cleared, because FillDBLayer reads dates from Tag.
                    ' Clearing only the Text would leave the old date in the filter.
                    CType(sender, MITextBox).Text = String.Empty
                    CType(sender, MITextBox).Tag = Nothing
                    e.Handled = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Обработва двойното щракване върху текстовите полета
    ''' </summary>
    Private Sub TextBoxes_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                         Handles tbGoodCode.DoubleClick, tbGood.DoubleClick, tbPartner.DoubleClick, _
                                 tbUser.DoubleClick, tbDateTo.DoubleClick, tbDateFrom.DoubleClick, _
                                 tbProductionDateFrom.DoubleClick, tbProductionDateTo.DoubleClick, _
                                 tbEndDateFrom.DoubleClick, tbEndDateTo.DoubleClick
        ' A double-click reuses the F4 path through a synthetic KeyEventArgs. Since its KeyCode is
        ' F4, the Delete branch cannot run.
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

    ''' <summary>
    ''' Обработва събитието, когато контролата получи фокус
    ''' </summary>
    Private Sub tbBarCode_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBarCode.Enter
        ' A control is pushed only if it is not already on top, so repeated Enter events without a
        ' Leave do not stack duplicates. Identity is compared through GetHashCode.
        If ControlOnFocus.Count > 0 Then
            If ControlOnFocus.Peek.GetHashCode <> sender.GetHashCode Then
                ControlOnFocus.Push(sender)
            End If
        Else
            ControlOnFocus.Push(sender)
        End If
    End Sub

    ''' <summary>
    ''' Обработва събитието, когато контрола губи фокус
    ''' </summary>
    Private Sub tbBarCode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBarCode.Leave
        ' The count check keeps Pop from running on an empty stack. Whatever is on top is removed,
        ' without checking that it is the barcode box.
        If ControlOnFocus.Count > 0 Then
            ControlOnFocus.Pop()
        End If
    End Sub

    ''' <summary>
    ''' Инициализира обекта за връзка със базата данни
    ''' </summary>
    Protected Overrides Sub InitDBLayer()
        ' The report-specific layer is assigned before the base call, so the base initialization
        ' works on this instance.
        m_dbLayer = New GoodsInvoice_DBL()
        MyBase.InitDBLayer()
    End Sub

    ''' <summary>
    ''' Попълва обекта за връзка със базата данни с текущите настройки на контролите във формата
    ''' </summary>
    Protected Overrides Sub FillDBLayer()
        'Основнни
        DBLayer.pInvoiceNoFrom = New ReportParameterRestrictClass(tbInvoiceFrom.Text, _
                                                                  GetType(Integer), chbInvoice.Checked, ">=")
        ' The invoice range pairs a ">=" lower bound with a "<=" upper bound. Only the lower bound
        ' receives the chbInvoice flag.
        DBLayer.pInvoiceNoTo = New ReportParameterRestrictClass(tbInvoiceTo.Text, _
                                                                GetType(Integer), "<=")
        ' Dates come from Tag, which holds the picked value, or Nothing after Delete clears it.
        DBLayer.pDateFrom = New ReportParameterRestrictClass(tbDateFrom.Tag, _
                                                             GetType(Date), ">=")
        DBLayer.pDateTo = New ReportParameterRestrictClass(tbDateTo.Tag, _
                                                           GetType(Date), "<=")
        DBLayer.pGoodCode = New ReportParameterClass(tbGoodCode.Text, _
                                                    GetType(String))
        DBLayer.pGoodName = New ReportParameterClass(tbGood.Text, _
                                                     GetType(String))
        DBLayer.pGoodBarCode = New ReportParameterClass(tbBarCode.Text, _
                                                   GetType(String), chbBarcode.Checked)
        DBLayer.pGoodCatalog = New ReportParameterClass(tbCatalog.Text, _
                                                        GetType(String), chbCatalog.Checked)
        ' The first combo entry counts as no object and sends an empty string. Selecting, say,
        ' index 2 sends that item's text.
        If cmbObject.SelectedIndex > 0 Then
            DBLayer.pObjectName = New ReportParameterClass(cmbObject.Text, _
                                                           GetType(String), chbObject.Checked)
        Else
            DBLayer.pObjectName = New ReportParameterClass(String.Empty, _
                                                           GetType(String), chbObject.Checked)
        End If
        DBLayer.pPartnerCompany = New ReportParameterClass(tbPartner.Text, _
                                                              GetType(String), chbPartner.Checked)
        DBLayer.pUserName = New ReportParameterClass(tbUser.Text, _
                                                     GetType(String), chbUser.Checked)
        ' Operation type travels as the combo index, in the order InitControls adds the items: 0
        ' for deliveries, 1 for sales. Sorting follows the same pattern: index 0 sorts by name, 1
        ' by code.
        DBLayer.pOperationType = New ReportParameterClass(cmbOperationType.SelectedIndex, _
                                                              GetType(Integer), chbOperationType.Checked)
        'Сортиране
        DBLayer.pSortBy = New ReportParameterClass(cmbSort.SelectedIndex.ToString, _
                                                      GetType(Integer))
        'Партиди
        If tbLot.Visible Then
            ' These lot parameters are assigned only while tbLot is visible. When SpecifyDesign
            ' hides pnlLots, this block is skipped and the lot properties are left untouched.
            ' pExtra carries the lot text.
            DBLayer.pExtra = New ReportParameterClass(tbLot.Text, _
                                                       GetType(String), chbLot.Checked)
            DBLayer.pLotSerial = New ReportParameterClass(tbSerial.Text, _
                                                               GetType(String), chbSerial.Checked)
            ' Production dates share one checkbox for both bounds, and end dates do the same with
            ' chbEndDate.
            DBLayer.pLotProductionDateFrom = New ReportParameterRestrictClass(tbProductionDateFrom.Tag, _
                                                                                 GetType(Date), chbProductionDate.Checked, ">=")
            DBLayer.pLotProductionDateTo = New ReportParameterRestrictClass(tbProductionDateTo.Tag, _
                                                                                 GetType(Date), chbProductionDate.Checked, "<=")
            DBLayer.pLotEndDateFrom = New ReportParameterRestrictClass(tbEndDateFrom.Tag, _
                                                                       GetType(Date), chbEndDate.Checked, ">=")
            DBLayer.pLotEndDateTo = New ReportParameterRestrictClass(tbEndDateTo.Tag, _
                                                                       GetType(Date), chbEndDate.Checked, "<=")
            DBLayer.pLotLocation = New ReportParameterClass(tbLocation.Text, _
                                                                 GetType(String), chbLocation.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Указва помощния файл за контекста на тази форма
    ''' </summary>
    Protected Overrides Sub InitHelp()
        Dim strRep As String
        ' The same localized string serves as the help keyword and the window caption.
        strRep = Resources.Dictionary.GetResource("strHelpInvoicedGoods")
        SetHelpKeyword(Me, strRep)
        Me.Text = strRep
    End Sub

    ''' <summary>
    '''  Инициализира контролите във формата със стойности от базата данни
    ''' </summary>
    Protected Overrides Sub InitControls()
        'Основнни
        FillComboFromDB(cmbObject, "objects", "Name")
        ' The order of these items fixes the integer sent as pOperationType, so reordering them
        ' changes the filter's meaning.
        With cmbOperationType.Items
            .Clear()
            .Add(Resources.Dictionary.GetResource("strDeliveries"))
            .Add(Resources.Dictionary.GetResource("strSell"))
        End With
        ' Selecting the first item means the index is never -1 when the form opens.
        cmbOperationType.SelectedIndex = 0
        With cmbSort.Items
            .Clear()
            .Add(Resources.Dictionary.GetResource("strGoodsName"))
            .Add(Resources.Dictionary.GetResource("strGoodsCode"))
        End With
        ' The goods, partner and user boxes take their suggestions from the AutoCompleteSource of
        ' the matching m_ objects.
        InitAutoComplete(tbGood, m_Goods.AutoCompleteSource)
        InitAutoComplete(tbPartner, m_Partners.AutoCompleteSource)
        InitAutoComplete(tbUser, m_Users.AutoCompleteSource)
    End Sub

    ''' <summary>
    ''' Прилага дизайн, който указва начина, по който да изглежда в зависимост от конфигурацията
    ''' </summary>
    Protected Overrides Sub SpecifyDesign()
        ' With lots off, the form shrinks by the panel's 120 units and moves down by half that,
        ' keeping its vertical centre. For example, a DpiYRatio of 1.25 gives a height of -150 and
        ' a top of +75.
        If Not m_Config.Lot Then
            Me.pnlLots.Hide()
            Me.Height -= CInt(120 * DpiYRatio)
            Me.Top += CInt(60 * DpiYRatio)
        End If
    End Sub

    ''' <summary>
    ''' Задава начални стойности на потребителските контроли в диалоговия прозорец
    ''' </summary>
    Protected Overrides Sub SetDefaults()
        ' Base defaults are applied first, and the lines below then override them for this report.
        MyBase.SetDefaults()
        cmbOperationType.SelectedIndex = 0
        cmbSort.SelectedIndex = 0
        ' The lot checkbox follows the Lot setting, while every other lot criterion starts
        ' unchecked.
        chbLot.Checked = m_Config.Lot
        chbSerial.Checked = False
        chbProductionDate.Checked = False
        chbEndDate.Checked = False
        chbLocation.Checked = False
    End Sub

    ''' <summary>
    ''' Променя размера, разположението, типа, цвета и т.н. на текста в контролите в зависимост от избраният в програмата език
    ''' </summary>
    Private Sub LocalizeControlsByLanguage()
        ' English, Russian and German turn off AutoSize on the invoice label, fix it at 100x26 and
        ' raise it 7 pixels. Turkish does the same for the production-date label with a 5-pixel
        ' shift. Other languages keep the designer layout.
        Select Case m_Config.Language
            Case TLanguage.English, TLanguage.Russian, TLanguage.German
                lblInvoice.AutoSize = False
                lblInvoice.Width = 100
                lblInvoice.Height = 26
                lblInvoice.Location = New Point(lblInvoice.Location.X, lblInvoice.Location.Y - 7)
            Case TLanguage.Turkish
                lblProductionDate.Width = 100
                lblProductionDate.Height = 26
                lblProductionDate.Location = New Point(lblProductionDate.Location.X, lblProductionDate.Location.Y - 5)
        End Select
    End Sub

End Class
