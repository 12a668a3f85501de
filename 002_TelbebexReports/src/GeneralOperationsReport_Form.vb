' A filter form shared by the general-operations report family: the current ReportType decides
' which data-layer class is created, which help keyword and window title are used, which grouping
' filter is forced on and hidden, and which operation type is fixed. The overridden hooks split
' the work. InitControls fills the lists. SpecifyDesign and SetDefaults set visibility and
' checkbox states. FillDBLayer copies every control's value and checkbox into parameter objects on
' DBLayer. Date boxes reject typing and keep their value in Tag, which FillDBLayer reads, so F4,
' double-click and Delete are the only ways to change them.
Imports Telbebex.Common
Imports Telbebex.Data
Imports Telbebex.Setup
Imports Telbebex.Nomenclatures

Imports Telbebex.Reports.BaseClasses

Public Class GeneralOperationsReport_Form
    Inherits StandartReportsFilterForm

    ''' <summary>
    ''' Base construction runs first, so this form's designer controls exist only after
    ''' InitializeComponent returns.
    ''' </summary>
    Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByRef currentConfig As Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)
        InitializeComponent()
    End Sub

#Region " Private "

    Private Sub GeneralOperationsReport_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Lock(Me.cmbObject)
    End Sub

    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbDateFrom.KeyPress, tbDateTo.KeyPress _
                                                                                                               , tbProductionDateFrom.KeyPress, tbProductionDateTo.KeyPress _
                                                                                                               , tbEndDateFrom.KeyPress, tbEndDateTo.KeyPress
        ' Swallows every typed character in the six date boxes, so their text can change only
        ' through CompleteFields or the Delete handling below.
        e.Handled = True
    End Sub

    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDateFrom.KeyDown, tbDateTo.KeyDown _
                                                                                                            , tbGoodCode.KeyDown, tbGood.KeyDown _
                                                                                                            , tbUser.KeyDown, tbPartner.KeyDown _
                                                                                                            , tbProductionDateFrom.KeyDown, tbProductionDateTo.KeyDown _
                                                                                                            , tbEndDateFrom.KeyDown, tbEndDateTo.KeyDown
        ' Every control wired to this handler must be an MITextBox, or the DirectCast throws
        ' InvalidCastException.
        If e.KeyCode = Keys.F4 Then
            CompleteFields(DirectCast(sender, Telbebex.Controls.MITextBox))
        End If

        If e.KeyCode = Keys.Delete Then
            Select Case DirectCast(sender, Control).Name
                ' Only date boxes are cleared here; Delete in the goods, user and partner boxes
                ' gets normal editing.
                Case "tbDateFrom", "tbDateTo", "tbProductionDateFrom" _
                    , "tbProductionDateTo", "tbEndDateFrom", "tbEndDateTo"

                    DirectCast(sender, Control).Text = String.Empty
                    ' Tag must be cleared too, because FillDBLayer reads dates from Tag; clearing
                    ' only Text would leave the old date filter in force.
                    DirectCast(sender, Control).Tag = Nothing
                    e.Handled = False
            End Select
        End If
    End Sub

    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDateFrom.DoubleClick, tbDateTo.DoubleClick _
                                                                                                 , tbGoodCode.DoubleClick, tbGood.DoubleClick _
                                                                                                 , tbUser.DoubleClick, tbPartner.DoubleClick _
                                                                                                 , tbProductionDateFrom.DoubleClick, tbProductionDateTo.DoubleClick _
                                                                                                 , tbEndDateFrom.DoubleClick, tbEndDateTo.DoubleClick

        ' Double-click builds a synthetic F4 key event so it takes exactly the same CompleteFields
        ' path as pressing F4.
        TextBoxes_KeyDown(sender, New Windows.Forms.KeyEventArgs(Keys.F4))
    End Sub

    Private Sub tbBarCode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarCode.Enter
        If Common.CommonModule.ControlOnFocus.Count > 0 Then
            ' Pushes the barcode box onto the shared focus stack unless it is already on top
            ' (compared by hash code), so repeated Enter events without a Leave do not stack
            ' duplicates.
            If Common.CommonModule.ControlOnFocus.Peek.GetHashCode <> sender.GetHashCode Then
                Common.CommonModule.ControlOnFocus.Push(sender)
            End If
        Else
            Common.CommonModule.ControlOnFocus.Push(sender)
        End If
    End Sub

    Private Sub tbBarCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarCode.Leave
        If Common.CommonModule.ControlOnFocus.Count > 0 Then
            ' Pops the top entry whenever the stack is non-empty, without checking that it is this
            ' box; it pairs with the push in tbBarCode_Enter.
            Common.CommonModule.ControlOnFocus.Pop()
        End If
    End Sub

#End Region

#Region " Override Methods "

    Protected Overrides Sub InitDBLayer()

        ' Each report type gets its own data-layer class; a type not listed leaves m_dbLayer as it
        ' was when the base version runs.
        Select Case Me.ReportType
            Case ReportType.GeneralOperationsReportGoodsOperations
                m_dbLayer = New GeneralOperationsReport_GoodOperations_DBL
            Case ReportType.GeneralOperationsReportSellsByPartners
                m_dbLayer = New GeneralOperationsReport_PartnersSales_DBL
            Case ReportType.GeneralOperationsReportDeliveriesByPartners
                m_dbLayer = New GeneralOperationsReport_PartnersDeliveries_DBL
            Case ReportType.GeneralOperationsReportSellsByObjects
                m_dbLayer = New GeneralOperationsReport_ObjectsSales_DBL
            Case ReportType.GeneralOperationsReportDeliveriesByObjects
                m_dbLayer = New GeneralOperationsReport_ObjectsDeliveries_DBL
            Case ReportType.GeneralOperationsReportSellsByUsers
                m_dbLayer = New GeneralOperationsReport_UsersSales_DBL
            Case ReportType.GeneralOperationsReportDeliveriesByUsers
                m_dbLayer = New GeneralOperationsReport_UsersDeliveries_DBL
        End Select

        ' The base version is called only after m_dbLayer has been assigned for this report type.
        MyBase.InitDBLayer()
    End Sub

    Protected Overrides Sub FillDBLayer()
        ' Each From/To pair shares one checkbox and uses ">=" and "<=", so both bounds are
        ' inclusive; the value comes from Tag, not from the displayed Text.
        DBLayer.pDateFrom = New ReportParameterRestrictClass(CStr(tbDateFrom.Tag), GetType(Date), chbDate.Checked, ">=")
        DBLayer.pDateTo = New ReportParameterRestrictClass(CStr(tbDateTo.Tag), GetType(Date), chbDate.Checked, "<=")
        DBLayer.pGoodCode = New ReportParameterClass(Me.tbGoodCode.Text, GetType(String), chbGoodCode.Checked)
        DBLayer.pGoodName = New ReportParameterClass(Me.tbGood.Text, GetType(String), chbGood.Checked)
        DBLayer.pGoodBarCode = New ReportParameterClass(Me.tbBarCode.Text, GetType(String), chbBarcode.Checked)
        DBLayer.pGoodCatalog = New ReportParameterClass(Me.tbCatalog.Text, GetType(String), chbCatalog.Checked)
        DBLayer.pOperationLot = New ReportParameterClass(Me.tbLot.Text, GetType(String), chbLot.Checked)
        DBLayer.pLotSerial = New ReportParameterClass(Me.tbSerial.Text, GetType(String), chbSerial.Checked)
        DBLayer.pLotProductionDateFrom = New ReportParameterRestrictClass(CStr(tbProductionDateFrom.Tag), GetType(Date), chbProductionDate.Checked, ">=")
        DBLayer.pLotProductionDateTo = New ReportParameterRestrictClass(CStr(tbProductionDateTo.Tag), GetType(Date), chbProductionDate.Checked, "<=")
        DBLayer.pLotEndDateFrom = New ReportParameterRestrictClass(CStr(tbEndDateFrom.Tag), GetType(Date), chbEndDate.Checked, ">=")
        DBLayer.pLotEndDateTo = New ReportParameterRestrictClass(CStr(tbEndDateTo.Tag), GetType(Date), chbEndDate.Checked, "<=")
        DBLayer.pLotLocation = New ReportParameterClass(Me.tbLocation.Text, GetType(String), chbLocation.Checked)
        ' Index 0 and no selection (-1) both send an empty object name; for example, SelectedIndex
        ' 3 sends that item's text, while 0 sends "".
        If Me.cmbObject.SelectedIndex > 0 Then
            DBLayer.pObjectName = New ReportParameterClass(Me.cmbObject.Text, GetType(String), chbObject.Checked)
        Else
            DBLayer.pObjectName = New ReportParameterClass("", GetType(String), chbObject.Checked)
        End If
        DBLayer.pUserName = New ReportParameterClass(Me.tbUser.Text, GetType(String), chbUser.Checked)
        DBLayer.pPartnerCompany = New ReportParameterClass(Me.tbPartner.Text, GetType(String), chbPartner.Checked)
        ' Operation type and sort order are sent as the list index text, with no checkbox; for
        ' example, "Sell" at index 1 sends "1", so reordering the items in InitControls changes
        ' what the data layer receives.
        DBLayer.pOperationType = New ReportParameterClass(Me.cmbOperation.SelectedIndex.ToString, GetType(Integer))
        DBLayer.pSortBy = New ReportParameterClass(Me.cmbSort.SelectedIndex.ToString, GetType(Integer))
    End Sub

    Protected Overrides Sub InitHelp()
        Dim helpKeyword As String
        ' Picks a resource text per report type; an unlisted type gets an empty keyword.
        Select Case Me.ReportType
            Case ReportType.GeneralOperationsReportDeliveriesByObjects
                helpKeyword = Resources.Dictionary.GetResource("strHelpDeliveryByObjectsReportForm")
            Case ReportType.GeneralOperationsReportSellsByObjects
                helpKeyword = Resources.Dictionary.GetResource("strHelpSellsByObjectsReportForm")
            Case ReportType.GeneralOperationsReportDeliveriesByPartners
                helpKeyword = Resources.Dictionary.GetResource("strHelpDeliveryByPartnersReportForm")
            Case ReportType.GeneralOperationsReportSellsByPartners
                helpKeyword = Resources.Dictionary.GetResource("strHelpSellsByPartnersReportForm")
            Case ReportType.GeneralOperationsReportDeliveriesByUsers
                helpKeyword = Resources.Dictionary.GetResource("strHelpDeliveryByUsersReportForm")
            Case ReportType.GeneralOperationsReportSellsByUsers
                helpKeyword = Resources.Dictionary.GetResource("strHelpSellsByUsersReportForm")
            Case ReportType.GeneralOperationsReportGoodsOperations
                helpKeyword = Resources.Dictionary.GetResource("strHelpGoodsOperations")
            Case Else
                helpKeyword = String.Empty
        End Select
        SetHelpKeyword(Me, helpKeyword)
        ' The help keyword text also becomes the form's caption.
        Me.Text = helpKeyword
    End Sub

    Protected Overrides Sub InitControls()

        ' FillComboFromDB is given the table name "objects" and the column "Name"; FillDBLayer
        ' treats index 0 of this combo as "no object".
        FillComboFromDB(Me.cmbObject, "objects", "Name")

        ' The item order is the pSortBy contract: 0 date, 1 goods code, 2 goods name, 3 partner, 4
        ' object, 5 user.
        With Me.cmbSort.Items
            .Clear()
            .Add(Resources.Dictionary.GetResource("strDate"))
            .Add(Resources.Dictionary.GetResource("strGoodsCode"))
            .Add(Resources.Dictionary.GetResource("strGoodsName"))
            .Add(Resources.Dictionary.GetResource("strPartner"))
            .Add(Resources.Dictionary.GetResource("strObject"))
            .Add(Resources.Dictionary.GetResource("strUser"))
            ' Date, the first item, is the default sort.
            Me.cmbSort.SelectedIndex = 0
        End With

        ' The item order is the pOperationType contract; SpecifyDesign relies on index 0 being
        ' All, 1 Sell and 2 Deliveries.
        With Me.cmbOperation.Items
            .Clear()
            .Add(Resources.Dictionary.GetResource("strAll"))
            .Add(Resources.Dictionary.GetResource("strSell"))
            .Add(Resources.Dictionary.GetResource("strDeliveries"))
            .Add(Resources.Dictionary.GetResource("strWaste"))
            .Add(Resources.Dictionary.GetResource("strRevision"))
            .Add(Resources.Dictionary.GetResource("strTransfer"))
            .Add(Resources.Dictionary.GetResource("strWriteOut"))
            .Add(Resources.Dictionary.GetResource("strRequest"))
            .Add(Resources.Dictionary.GetResource("strOffer"))
            .Add(Resources.Dictionary.GetResource("strProform"))
            .Add(Resources.Dictionary.GetResource("strConsigmentGive"))
            .Add(Resources.Dictionary.GetResource("strConsigmentAccouting"))
            .Add(Resources.Dictionary.GetResource("strReturnConsignment"))
            .Add(Resources.Dictionary.GetResource("mnuOperReceiveConsignationGive.Text"))
            .Add(Resources.Dictionary.GetResource("mnuOperReceiveConsignationAccounting.Text"))
            .Add(Resources.Dictionary.GetResource("mnuOperReceiveConsignationReturn.Text"))
            .Add(Resources.Dictionary.GetResource("strOrderOp"))
            .Add(Resources.Dictionary.GetResource("strDebitNote"))
            .Add(Resources.Dictionary.GetResource("strCreditNote"))
            .Add(Resources.Dictionary.GetResource("strRefund"))
        End With

        'инициализация AutoComplete-a на попълване на полетата
        InitAutoComplete(Me.tbGood, Me.m_Goods.AutoCompleteSource)
        ' Partner and user names are completed from the sources held in m_Partners and m_Users, as
        ' goods are from m_Goods.
        InitAutoComplete(Me.tbPartner, Me.m_Partners.AutoCompleteSource)
        InitAutoComplete(Me.tbUser, Me.m_Users.AutoCompleteSource)

    End Sub

    Protected Overrides Sub SpecifyDesign()
        ' All three grouping checkboxes are enabled first; then the one matching the report's
        ' grouping is checked, hidden and replaced by a widened input.
        Me.chbPartner.Enabled = True
        Me.chbObject.Enabled = True
        Me.chbUser.Enabled = True

        Select Case Me.ReportType
            Case ReportType.GeneralOperationsReportDeliveriesByObjects, ReportType.GeneralOperationsReportSellsByObjects
                Me.chbObject.Checked = True
                Me.chbObject.Hide()
                ' With its checkbox hidden, the input is stretched to the operation combo's width
                ' so it fills the freed space.
                Me.cmbObject.Width = Me.cmbOperation.Width
            Case ReportType.GeneralOperationsReportDeliveriesByPartners, ReportType.GeneralOperationsReportSellsByPartners
                Me.chbPartner.Checked = True
                Me.chbPartner.Hide()
                Me.tbPartner.Width = Me.cmbOperation.Width
            Case ReportType.GeneralOperationsReportDeliveriesByUsers, ReportType.GeneralOperationsReportSellsByUsers
                Me.chbUser.Checked = True
                Me.chbUser.Hide()
                Me.tbUser.Width = Me.cmbOperation.Width
        End Select

        'Ако партидите не са включени в конфигурацията, скриваме техния панел
        If m_Config.Lot = False Then
            pnlLots.Hide()
            ' The form shrinks by the panel's scaled height and moves down by half of it, keeping
            ' its centre where it was; with DpiYRatio 1.25 it becomes 150 pixels shorter and moves
            ' down 75.
            Me.Height -= CInt(120 * DpiYRatio)
            Me.Top += CInt(60 * DpiYRatio)
        End If

        ' The operation type is locked for grouped reports: "by sells" reports fix index 1 (Sell)
        ' and "by deliveries" reports fix index 2; only the goods-operations report keeps All
        ' selected and lets the user change it.
        Me.cmbOperation.Enabled = False
        Select Case Me.ReportType
            Case ReportType.GeneralOperationsReportSellsByPartners, ReportType.GeneralOperationsReportSellsByObjects, ReportType.GeneralOperationsReportSellsByUsers
                Me.cmbOperation.SelectedIndex = 1
            Case ReportType.GeneralOperationsReportDeliveriesByPartners, ReportType.GeneralOperationsReportDeliveriesByObjects, ReportType.GeneralOperationsReportDeliveriesByUsers
                Me.cmbOperation.SelectedIndex = 2
            Case Else
                Me.cmbOperation.SelectedIndex = 0
                Me.cmbOperation.Enabled = True
        End Select

    End Sub

    Protected Overrides Sub SetDefaults()
        MyBase.SetDefaults()

        ' After the base defaults, the date filter and the grouping filters other than the
        ' report's own are unchecked. The report's own grouping checkbox is left alone because
        ' SpecifyDesign forced it on. The goods-operations report clears all four.
        Select Case Me.ReportType
            Case ReportType.GeneralOperationsReportDeliveriesByObjects
                chbDate.Checked = False
                chbPartner.Checked = False
                chbUser.Checked = False
            Case ReportType.GeneralOperationsReportSellsByObjects
                chbDate.Checked = False
                chbPartner.Checked = False
                chbUser.Checked = False
            Case ReportType.GeneralOperationsReportDeliveriesByPartners
                chbDate.Checked = False
                chbObject.Checked = False
                chbUser.Checked = False
            Case ReportType.GeneralOperationsReportSellsByPartners
                chbDate.Checked = False
                chbObject.Checked = False
                chbUser.Checked = False
            Case ReportType.GeneralOperationsReportDeliveriesByUsers
                chbDate.Checked = False
                chbObject.Checked = False
                chbPartner.Checked = False
            Case ReportType.GeneralOperationsReportSellsByUsers
                chbDate.Checked = False
                chbObject.Checked = False
                chbPartner.Checked = False
            Case ReportType.GeneralOperationsReportGoodsOperations
                chbDate.Checked = False
                chbObject.Checked = False
                chbPartner.Checked = False
                chbUser.Checked = False
        End Select

        ' The lot filter starts checked only when lots are enabled in the configuration; the other
        ' lot filters always start unchecked.
        chbLot.Checked = Me.m_Config.Lot
        chbSerial.Checked = False
        chbProductionDate.Checked = False
        chbEndDate.Checked = False
        chbLocation.Checked = False
    End Sub
#End Region

End Class
