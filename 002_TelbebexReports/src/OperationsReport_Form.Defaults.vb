Imports Telbebex.Common.CommonModule
Partial Public Class OperationsReport_Form
    Inherits Telbebex.Reports.BaseClasses.StandartReportsFilterForm

    ''' <summary>
    ''' The base defaults run first, then this method sets status and one checked operation per
    ''' report type. The numbers passed to SetItemChecked are item positions in ccbOperation, so
    ''' they must match the order in which the list was filled for that report type.
    ''' </summary>
    Protected Overrides Sub SetDefaults()
        MyBase.SetDefaults()
        ' Index 0 is the "All" entry, the first of the four status items InitControls adds.
        cmbStatus.SelectedIndex = 0
        Select Case ReportType
            Case Common.CommonModule.ReportType.OperationsReport_Sale, _
                Common.CommonModule.ReportType.OperationsReport_Buy, _
                Common.CommonModule.ReportType.OperationsReport_Return
                ' Sale, buy and return reports all start with position 1 checked.
                ccbOperation.SetItemChecked(1, True, True)

            Case Common.CommonModule.ReportType.OperationsReport_PKO, _
                 Common.CommonModule.ReportType.OperationsReport_Reval, _
                 Common.CommonModule.ReportType.OperationsReport_PCO
                ccbOperation.SetItemChecked(2, True, True)

            ' Enabled is set to True explicitly. If InitHelp ran earlier, it disabled the picker
            ' for every type outside its four listed ones, and these types are not among them.
            Case Common.CommonModule.ReportType.OperationsReport_Expense _
               , Common.CommonModule.ReportType.AccountRegistersWithAxpense_Report
                ccbOperation.SetItemChecked(0, True, True)
                ccbOperation.Enabled = True

            Case Common.CommonModule.ReportType.OperationsReport_Moving
                ccbOperation.SetItemChecked(5, True, True)

            Case Common.CommonModule.ReportType.OperationsReport_Production
                ccbOperation.SetItemChecked(6, True, True)


            Case Common.CommonModule.ReportType.OperationsReport_Reservation
                ccbOperation.SetItemChecked(8, True, True)

            ' Index 1 is the all-prices variant (standard, all prices, then the optional profit
            ' item), and locking the combo keeps this report on it.
            Case Common.CommonModule.ReportType.OperationsReport_for_Sale
                ccbOperation.SetItemChecked(0, True, True)
                ccbOperation.Enabled = True
                cmbReportType.SelectedIndex = 1
                cmbReportType.Enabled = False

            ' In cmbSort, index 0 is ID for every report except the documents list, where it is
            ' doc number.
            Case Common.CommonModule.ReportType.OperationsReport_for_PKO
                ccbOperation.SetItemChecked(0, True, True)
                cmbReportType.SelectedIndex = 0
                cmbSort.SelectedIndex = 0

            ' Barcode, common and group reports lock the picker on position 0 so the user cannot
            ' change the operation.
            Case Common.CommonModule.ReportType.Barcode_Report
                ccbOperation.SetItemChecked(0, True, True)
                ccbOperation.Enabled = False
                cmbReportType.SelectedIndex = 0

            Case Common.CommonModule.ReportType.Common_Report
                ccbOperation.SetItemChecked(0, True, True)
                ccbOperation.Enabled = False
                cmbReportType.SelectedIndex = 0
                cmbSort.SelectedIndex = 0

            Case Common.CommonModule.ReportType.Group_Report
                ccbOperation.SetItemChecked(0, True, True)
                ccbOperation.Enabled = False
                cmbReportType.SelectedIndex = 0

            ' The variant combo is locked without changing its index, so it keeps whatever
            ' SelectedIndex it already had, 0 after InitControls.
            Case Common.CommonModule.ReportType.Story_Report
                ccbOperation.SetItemChecked(0, True, True)
                cmbReportType.Enabled = False

            Case Common.CommonModule.ReportType.OperationsReport_AccountReches
                ccbOperation.SetItemChecked(0, True, True)
                cmbReportType.Enabled = False

            ' Positions 9, 10 and 11 are checked and locked for these three types, so the list
            ' must hold at least twelve items.
            Case Common.CommonModule.ReportType.OperationsReport_PKO_for_CompletenessOfSale
                ccbOperation.SetItemChecked(9, True, True)
                ccbOperation.Enabled = False

            Case Common.CommonModule.ReportType.OperationsReport_CPKO_for_CompletenessOfSale
                ccbOperation.SetItemChecked(10, True, True)
                ccbOperation.Enabled = False

            Case Common.CommonModule.ReportType.OperationReport_Bussiness_Offer
                ccbOperation.SetItemChecked(11, True, True)
                ccbOperation.Enabled = False

            Case Common.CommonModule.ReportType.Stock_Moduls_Operations

                ' The picker is enabled before the check here, the reverse of the order used for
                ' the expense reports.
                ccbOperation.Enabled = True
                ccbOperation.SetItemChecked(0, True, True)

            ' These five types get only the base defaults and the "All" status. With no Case Else,
            ' any unlisted type behaves the same way.
            Case Common.CommonModule.ReportType.OperationReport_Bussiness_Offer_for_Service
            Case Common.CommonModule.ReportType.OperationsReport_Returns_Goods
            Case Common.CommonModule.ReportType.OperationsReport_Returns_Goods_dogovor
            Case Common.CommonModule.ReportType.OperationsReport_Returns_Services_dogovor
            Case Common.CommonModule.ReportType.OperationsReport_Returns_Services
        End Select
    End Sub

    ''' <summary>
    ''' Only the Check and Russian layouts are adjusted. Each call for Check moves lblLotLocation
    ''' another 5 pixels left, so the method must run once per form.
    ''' </summary>
    Private Sub LocalizeControlsByLanguage()
        Select Case m_Config.Language
            Case TLanguage.Check
                lblLotLocation.Location = New Point(lblLotLocation.Location.X - 5, lblLotLocation.Location.Y)
            Case TLanguage.Russian
                lblProductionDate.Width = 100
        End Select
    End Sub

    ''' <summary>
    ''' Lays the form out as a short documents list. It hides every goods, group, user, quantity,
    ''' price, note and variant row, then moves the object, partner, operation and sort rows into
    ''' the slots of goods code, goods name, barcode and catalog. A second call would widen the
    ''' moved controls by another 18 pixels.
    ''' </summary>
    Private Sub ArrangeDocumentsListControls()

        lblGoodCode.Visible = False : tbGoodCode.Visible = False : chbGoodCode.Visible = False

        lblGoodName.Visible = False : tbGood.Visible = False
        lblBarcode.Visible = False : tbBarCode.Visible = False : chbBarcode.Visible = False

        lblCatalog.Visible = False : tbCatalog.Visible = False : chbCatalog.Visible = False

        lblGroup.Visible = False : tbGoodsGroup.Visible = False : chbGroup.Visible = False
        lblPartnerGroup.Visible = False : tbPartnerGroup.Visible = False : chbPartnerGroup.Visible = False
        lblUser.Visible = False : tbUser.Visible = False : chbUser.Visible = False

        lblQtty.Visible = False : cmbQtty.Visible = False : tbQtty.Visible = False : chbQtty.Visible = False
        lblPrice.Visible = False : cmbPrice.Visible = False : tbPrice.Visible = False

        lblNote.Visible = False : tbNote.Visible = False : chbNote.Visible = False

        lblReportType.Visible = False : cmbReportType.Visible = False
        chbObject.Visible = False
        ' The hidden controls keep their Location, which is what makes their slots usable as
        ' targets.
        lblObject.Location = lblGoodCode.Location
        cmbObject.Location = tbGoodCode.Location
        cmbObject.Width += 18
        ' Top and Left are separate flags, so adding them gives the same value as Or. Anchoring to
        ' top-left keeps the moved controls fixed when the form is shrunk below.
        lblObject.Anchor = AnchorStyles.Top + AnchorStyles.Left
        cmbObject.Anchor = AnchorStyles.Top + AnchorStyles.Left
        chbPartner.Visible = False

        lblPartner.Location = lblGoodName.Location
        tbPartner.Location = tbGood.Location
        tbPartner.Width += 18
        lblPartner.Anchor = AnchorStyles.Top + AnchorStyles.Left
        tbPartner.Anchor = AnchorStyles.Top + AnchorStyles.Left
        chbOperation.Visible = False
        lblOperation.Location = lblBarcode.Location
        ccbOperation.Location = tbBarCode.Location
        ccbOperation.Width += 18
        lblOperation.Anchor = AnchorStyles.Top + AnchorStyles.Left
        ccbOperation.Anchor = AnchorStyles.Top + AnchorStyles.Left

        lblSort.Location = lblCatalog.Location
        cmbSort.Location = tbCatalog.Location
        lblSort.Anchor = AnchorStyles.Top + AnchorStyles.Left
        cmbSort.Anchor = AnchorStyles.Top + AnchorStyles.Left

        ' The height is cut to 10 pixels under the sort combo. For example, cmbSort.Top 100 and
        ' Height 21 give a client height of 131.
        Me.ClientSize = New System.Drawing.Size(Me.Width, cmbSort.Top + cmbSort.Height + 10)


    End Sub

End Class
