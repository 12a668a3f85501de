' Shows the filter dialog for a family of sales analysis reports, ranked by profit, quantity or
' value and grouped by goods, partners, objects or users. The overridden hooks pick a
' report-specific data layer from ReportType, load the combo boxes and autocomplete lists, reshape
' the layout around the report's main dimension and set the defaults. FillDBLayer then copies each
' filter value, with its enabling check box, into parameter objects on DBLayer. Date filters keep
' their real value in Tag: they can't be typed into and are filled with F4 or a double-click. The
' bar code box keeps a shared focus stack in CommonModule while it has focus.
Option Strict Off
Option Explicit On

Imports Telbebex.Common
Imports Telbebex.Data
Imports Telbebex.Controls

Public Class AnalysisReport_Form

    ''' <summary>
    ''' The databases and configuration go to the base constructor before the designer controls
    ''' exist.
    ''' </summary>
    Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByRef currentConfig As Telbebex.Setup.Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)
        Me.InitializeComponent()

    End Sub

#Region "Form Events"
    Private Sub AnalysisReport_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Lock(cmbObject)
    End Sub

    ''' <summary>
    ''' Swallows every typed character in the six date boxes, so they can only be filled through F4
    ''' or a double-click and emptied with Delete; KeyDown runs before KeyPress, so those keys still
    ''' reach TextBoxes_KeyDown.
    ''' </summary>
    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbDateFrom.KeyPress, tbDateTo.KeyPress, tbEndDateFrom.KeyPress, tbEndDateTo.KeyPress, tbProductionDateFrom.KeyPress, tbProductionDateTo.KeyPress
        e.Handled = True
    End Sub

    Private Sub TextBoxes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbGoodCode.KeyDown, tbGood.KeyDown, tbPartner.KeyDown, tbUser.KeyDown, tbDateTo.KeyDown, tbDateFrom.KeyDown, tbEndDateFrom.KeyDown, tbEndDateTo.KeyDown, tbProductionDateFrom.KeyDown, tbProductionDateTo.KeyDown
        If e.KeyCode = Keys.F4 Then
            CompleteFields(CType(sender, MITextBox))
        End If

        ' Delete clears only the date boxes; in the good, partner and user boxes it keeps its
        ' normal editing role. Tag must be cleared as well as Text, because FillDBLayer reads
        ' dates from Tag; clearing only Text would still send the old date.
        If e.KeyCode = Keys.Delete Then
            Select Case CType(sender, Control).Name
                Case "tbDateTo", "tbDateFrom", "tbProductionDateFrom", "tbProductionDateTo", "tbEndDateFrom", "tbEndDateTo"
                    CType(sender, Control).Text = String.Empty
                    CType(sender, Control).Tag = Nothing
                    e.Handled = False
            End Select
        End If
    End Sub

    Private Sub TextBoxes_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbGoodCode.DoubleClick, tbGood.DoubleClick, tbPartner.DoubleClick, tbUser.DoubleClick, tbDateTo.DoubleClick, tbDateFrom.DoubleClick, tbEndDateFrom.DoubleClick, tbEndDateTo.DoubleClick, tbProductionDateFrom.DoubleClick, tbProductionDateTo.DoubleClick
        ' A double-click builds a fake F4 key event, so it runs the same completion path and never
        ' reaches the Delete branch.
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

    Private Sub GroupTextBoxes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPartnerGroup.KeyDown
        ' The partner group box accepts only F4 and Delete; every other key is suppressed, so a
        ' group can only come from CompleteGroups.
        If e.KeyCode = Keys.F4 Or e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.F4 Then CompleteGroups(CType(sender, MITextBox))
            If e.KeyCode = Keys.Delete Then
                ' Tag is reset to an empty string rather than Nothing, unlike the date boxes, and
                ' FillDBLayer sends this Tag as the partner group value, so after Delete that
                ' value is "".
                CType(sender, MITextBox).Tag = ""
                CType(sender, MITextBox).Text = String.Empty
                e.Handled = False
            End If
        Else
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub GroupTextBoxes_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPartnerGroup.DoubleClick
        GroupTextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

    Private Sub tbBarCode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarCode.Enter
        'CHECK THIS CONROLE ON FOCUS THEN PUSH IT
        If CommonModule.ControlOnFocus.Count > 0 Then

            ' The box is pushed only when it is not already on top, compared by GetHashCode, so a
            ' repeated Enter without a Leave does not stack it twice.
            If CommonModule.ControlOnFocus.Peek.GetHashCode = sender.GetHashCode Then
                Exit Sub
            Else
                CommonModule.ControlOnFocus.Push(sender)
            End If

        Else
            CommonModule.ControlOnFocus.Push(sender)
        End If

    End Sub

    Private Sub tbBarCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarCode.Leave
        If CommonModule.ControlOnFocus.Count > 0 Then
            ' Leave pops whatever is on top, and the Count check keeps an empty stack from being
            ' popped.
            CommonModule.ControlOnFocus.Pop()
        End If

    End Sub

#End Region

#Region "Overrides"
    Protected Overrides Sub InitDBLayer()
        ' Each implemented report type gets its own data layer class; the four types marked as not
        ' realized assign nothing, so m_dbLayer keeps whatever it held before.
        Select Case ReportType
            Case Common.CommonModule.ReportType.GoodProfitReport
                m_dbLayer = New AnalysisReport_GoodProfit_DBL
            Case Common.CommonModule.ReportType.GoodSaledValueReport
                m_dbLayer = New AnalysisReport_GoodSaleValue_DBL
            Case Common.CommonModule.ReportType.GoodSaledQttyReport
                m_dbLayer = New AnalysisReport_GoodSaleQtty_DBL
            Case Common.CommonModule.ReportType.PartnersByProfit
                m_dbLayer = New AnalysisReport_ParnersByProfit_DBL
            Case Common.CommonModule.ReportType.PartnersByTurnover
                m_dbLayer = New AnalysisReport_PartnersByTurnover_DBL
            Case Common.CommonModule.ReportType.ObjectsByProfit
                m_dbLayer = New AnalysisReport_ObjectsByProfit_DBL
            Case Common.CommonModule.ReportType.ObjectsByTurnover
                m_dbLayer = New AnalysisReport_ObjectsByTurnover_DBL
            Case Common.CommonModule.ReportType.UsersProfitReport
                m_dbLayer = New AnalysisReport_UsersByProfit_DBL
            Case Common.CommonModule.ReportType.UsersSaleQttyReport
                m_dbLayer = New AnalysisReport_UsersByTurnover_DBL
            Case Common.CommonModule.ReportType.AverageBillReport 'Not realized
            Case Common.CommonModule.ReportType.ZeroOperationsReport 'Not realized
            Case Common.CommonModule.ReportType.ObjectsByOperations 'Not realized
            Case Common.CommonModule.ReportType.UsersByOperations 'Not realized
        End Select

        ' The base method is called last so that it sees the layer chosen above.
        MyBase.InitDBLayer()
    End Sub

    Protected Overrides Sub FillDBLayer()

        ' Both ends of the date range are switched on or off together by chbDate, and the >= and
        ' <= operators make the range include both boundary dates.
        DBLayer.pDateFrom = New Reports.BaseClasses.ReportParameterRestrictClass(tbDateFrom.Tag, GetType(Date), chbDate.Checked, ">=")
        DBLayer.pDateTo = New Reports.BaseClasses.ReportParameterRestrictClass(tbDateTo.Tag, GetType(Date), chbDate.Checked, "<=")

        DBLayer.pGoodCode = New Reports.BaseClasses.ReportParameterClass(tbGoodCode.Text, GetType(String), chbGoodCode.Checked) 'Goods
        DBLayer.pGoodName = New Reports.BaseClasses.ReportParameterClass(tbGood.Text, GetType(String), chbGood.Checked) 'Goods
        DBLayer.pGoodBarCode = New Reports.BaseClasses.ReportParameterClass(tbBarCode.Text, GetType(String), chbBarcode.Checked) 'Goods
        DBLayer.pGoodCatalog = New Reports.BaseClasses.ReportParameterClass(tbCatalog.Text, GetType(String), chbCatalog.Checked) 'Goods

        'fill Lot props to DBLayer
        DBLayer.pOperationLot = New Reports.BaseClasses.ReportParameterClass(tbLot.Text, GetType(String), chbLot.Checked) 'Operations
        DBLayer.pLotSerial = New Reports.BaseClasses.ReportParameterClass(tbSerial.Text, GetType(String), chbSerial.Checked)
        ' Production and end date ranges follow the same pattern as the main date range: values
        ' come from Tag, and a single check box controls both ends.
        DBLayer.pLotProductionDateFrom = New Reports.BaseClasses.ReportParameterRestrictClass(tbProductionDateFrom.Tag, GetType(Date), chbProductionDate.Checked, ">=") 'Lots
        DBLayer.pLotProductionDateTo = New Reports.BaseClasses.ReportParameterRestrictClass(tbProductionDateTo.Tag, GetType(Date), chbProductionDate.Checked, "<=") 'Lots
        DBLayer.pLotEndDateFrom = New Reports.BaseClasses.ReportParameterRestrictClass(tbEndDateFrom.Tag, GetType(Date), chbEndDate.Checked, ">=") 'Lots
        DBLayer.pLotEndDateTo = New Reports.BaseClasses.ReportParameterRestrictClass(tbEndDateTo.Tag, GetType(Date), chbEndDate.Checked, "<=") 'Lots
        DBLayer.pLotLocation = New Reports.BaseClasses.ReportParameterClass(tbLocation.Text, GetType(String), chbLocation.Checked)

        ' Index 0 of the object combo is sent as an empty name, and any other index sends the
        ' displayed text; in both cases the check box state is passed through unchanged.
        If cmbObject.SelectedIndex > 0 Then 'Objects
            DBLayer.pObjectName = New Reports.BaseClasses.ReportParameterClass(cmbObject.Text, GetType(String), chbObject.Checked)
        Else
            DBLayer.pObjectName = New Reports.BaseClasses.ReportParameterClass("", GetType(String), chbObject.Checked)
        End If

        DBLayer.pUserName = New Reports.BaseClasses.ReportParameterClass(tbUser.Text, GetType(String), chbUser.Checked) 'Users
        DBLayer.pPartnerCompany = New Reports.BaseClasses.ReportParameterClass(tbPartner.Text, GetType(String), chbPartner.Checked) 'Partners
        ' The partner group is taken from Tag, not Text, so the value set by CompleteGroups is
        ' what reaches the query.
        DBLayer.pPartnerGroup = New Reports.BaseClasses.ReportParameterClass(tbPartnerGroup.Tag, GetType(String), chbPartnerGroup.Checked) 'Partners

        ' Sort order and report kind are sent as item indexes typed as Integer, and their meaning
        ' depends on the order in which InitControls adds the items. For example, cmbSort index 3
        ' is partner, and cmbReportType indexes 0, 1 and 2 are profit, quantity and value.
        ' Reordering those items changes what the data layer receives.
        DBLayer.pSortBy = New Reports.BaseClasses.ReportParameterClass(cmbSort.SelectedIndex.ToString, GetType(Integer))
        DBLayer.pExtra = New Reports.BaseClasses.ReportParameterClass(cmbReportType.SelectedIndex.ToString, GetType(Integer))
    End Sub

    Protected Overrides Sub InitHelp()
        ' The same resource string becomes both the help keyword and the window title; report
        ' types not listed get an empty keyword and an empty title.
        Dim formName As String
        Select Case ReportType
            Case Common.CommonModule.ReportType.GoodProfitReport
                formName = Resources.Dictionary.GetResource("strHelpGoodsBestProfitReportForm")
            Case Common.CommonModule.ReportType.GoodSaledValueReport
                formName = Resources.Dictionary.GetResource("strHelpGoodsBestSellByPriceForm")
            Case Common.CommonModule.ReportType.GoodSaledQttyReport
                formName = Resources.Dictionary.GetResource("strHelpGoodsBestSellByQttyForm")
            Case Common.CommonModule.ReportType.ObjectsByProfit
                formName = Resources.Dictionary.GetResource("strHelpObjectsByProfitReportForm")
            Case Common.CommonModule.ReportType.ObjectsByTurnover
                formName = Resources.Dictionary.GetResource("strHelpObjectsBySellSummReportForm")
            Case Common.CommonModule.ReportType.PartnersByProfit
                formName = Resources.Dictionary.GetResource("strHelpPartnersByProfitReportForm")
            Case Common.CommonModule.ReportType.PartnersByTurnover
                formName = Resources.Dictionary.GetResource("strHelpPartnersBySellSummForm")
            Case Common.CommonModule.ReportType.UsersProfitReport
                formName = Resources.Dictionary.GetResource("strHelpUsersByProfitForm")
            Case Common.CommonModule.ReportType.UsersSaleQttyReport
                formName = Resources.Dictionary.GetResource("strHelpUsersByTurnoverForm")
            Case Else
                formName = String.Empty
        End Select
        CommonModule.SetHelpKeyword(Me, formName)
        Me.Text = formName
    End Sub


    Protected Overrides Sub InitControls()
        ' The object combo is filled from the Name column of the objects table, which is the text
        ' FillDBLayer later sends as the object filter.
        FillComboFromDB(cmbObject, "objects", "Name")

        ' Item order here defines the indexes sent as pSortBy, so it must stay in step with the
        ' data layers.
        With cmbSort.Items
            .Clear()
            .Add(Resources.Dictionary.GetResource("strStandard"))
            .Add(Resources.Dictionary.GetResource("strGoodsName"))
            .Add(Resources.Dictionary.GetResource("strGoodsCode"))
            .Add(Resources.Dictionary.GetResource("strPartner"))
            .Add(Resources.Dictionary.GetResource("strObject"))
            .Add(Resources.Dictionary.GetResource("strUser"))
        End With
        ' Sort always starts at the standard order.
        cmbSort.SelectedIndex = 0

        With cmbReportType.Items
            .Clear()
            .Add(Resources.Dictionary.GetResource("strProfit"))
            .Add(Resources.Dictionary.GetResource("strQuantity"))
            .Add(Resources.Dictionary.GetResource("strRPTValue"))
        End With
        cmbReportType.SelectedIndex = 0


        ' Good, partner and user names autocomplete from the lists held by the matching
        ' nomenclatures.
        InitAutoComplete(tbGood, CType(m_Goods, Nomenclatures.Nomenclature).AutoCompleteSource)
        InitAutoComplete(tbPartner, CType(m_Partners, Nomenclatures.Nomenclature).AutoCompleteSource)
        InitAutoComplete(tbUser, CType(m_Users, Nomenclatures.Nomenclature).AutoCompleteSource)
    End Sub

    Protected Overrides Sub SpecifyDesign()
        Select Case ReportType
            ' The dimension the report ranks by has its filter check box forced on and then
            ' hidden, so that filter always applies. The text box is widened to the report type
            ' combo's width to fill the freed space.
            Case Common.CommonModule.ReportType.GoodProfitReport, Common.CommonModule.ReportType.GoodSaledValueReport, Common.CommonModule.ReportType.GoodSaledQttyReport
                chbGoodCode.Checked = True
                chbGood.Checked = True
                chbGoodCode.Hide()
                chbGood.Hide()
                tbGoodCode.Width = cmbReportType.Width
                tbGood.Width = cmbReportType.Width

            Case Common.CommonModule.ReportType.PartnersByProfit, Common.CommonModule.ReportType.PartnersByTurnover
                chbPartner.Checked = True
                chbPartner.Hide()
                tbPartner.Width = cmbReportType.Width

            Case Common.CommonModule.ReportType.ObjectsByProfit, Common.CommonModule.ReportType.ObjectsByTurnover
                chbObject.Checked = True
                chbObject.Hide()
                cmbObject.Width = cmbReportType.Width

            Case Common.CommonModule.ReportType.UsersProfitReport, Common.CommonModule.ReportType.UsersSaleQttyReport
                chbUser.Checked = True
                chbUser.Hide()
                tbUser.Width = cmbReportType.Width
        End Select

        ' Without lot support the lot panel is hidden, and the form shrinks by 120 units scaled
        ' for DPI and moves down by half that amount. For example, with DpiYRatio 1.25 the height
        ' drops by 150 and Top rises by 75.
        If Not m_Config.Lot Then
            pnlLots.Hide()
            Me.Height -= CInt(120 * CommonModule.DpiYRatio)
            Me.Top += CInt(60 * CommonModule.DpiYRatio)
        End If

        ' The report kind is fixed by ReportType through SetDefaults, so the user cannot change
        ' it.
        cmbReportType.Enabled = False
    End Sub

    Protected Overrides Sub SetDefaults()
        MyBase.SetDefaults()

        'set default index report type
        Select Case ReportType
            Case Common.CommonModule.ReportType.GoodProfitReport
                cmbReportType.SelectedIndex = 0
            Case Common.CommonModule.ReportType.GoodSaledValueReport
                cmbReportType.SelectedIndex = 2
            Case Common.CommonModule.ReportType.GoodSaledQttyReport
                cmbReportType.SelectedIndex = 1
            Case Common.CommonModule.ReportType.ObjectsByProfit
                cmbReportType.SelectedIndex = 0
            Case Common.CommonModule.ReportType.ObjectsByTurnover
                cmbReportType.SelectedIndex = 2
            Case Common.CommonModule.ReportType.PartnersByProfit
                cmbReportType.SelectedIndex = 0
            Case Common.CommonModule.ReportType.PartnersByTurnover
                cmbReportType.SelectedIndex = 2
            Case Common.CommonModule.ReportType.UsersProfitReport
                cmbReportType.SelectedIndex = 0
            Case Common.CommonModule.ReportType.UsersSaleQttyReport
                cmbReportType.SelectedIndex = 2
            Case Common.CommonModule.ReportType.AverageBillReport 'not realized
            Case Common.CommonModule.ReportType.ZeroOperationsReport 'not realized
            Case Common.CommonModule.ReportType.ObjectsByOperations 'not realized
            Case Common.CommonModule.ReportType.UsersByOperations 'not realized
        End Select

        ' The lot filter is on by default only when lots are enabled in the configuration, and the
        ' other lot filters always start off.
        chbLot.Checked = m_Config.Lot
        chbSerial.Checked = False
        chbProductionDate.Checked = False
        chbEndDate.Checked = False
        chbLocation.Checked = False
    End Sub

#End Region

End Class
