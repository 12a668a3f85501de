' A filter form for the consignment flow report. It gathers criteria from text boxes, checkboxes
' and combos and copies them into report parameters on a ConsigmentFlowReport_DBL layer built with
' the supplier flag. The flag also picks the help keyword, the window title and one caption shared
' by the report-type and sort lists. Date boxes cannot be typed into: F4 or a double-click hands
' them to CompleteFields, and Delete empties them. The date filters read each box's Tag, not its
' Text. The barcode box keeps itself on the shared ControlOnFocus stack while it has focus.
Imports Telbebex.Common.CommonModule
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Data
Imports Telbebex.Controls
Imports Telbebex.Setup
Public Class ConsigmentFlowReport
    Inherits StandartReportsFilterForm
    ''' <summary>
    ''' Set by the constructor and read by InitDBLayer, InitHelp and InitControls to switch between
    ''' the supplier and non-supplier variants of the report.
    ''' </summary>
    Private m_isConsignBySupplier As Boolean

    Public Sub New(ByVal dbApp As Database, _
                   ByVal dbRep As Database, _
                   ByRef currentConfig As Configuration, _
                   ByVal isConsignBySupplier As Boolean)
        MyBase.New(dbApp, dbRep, currentConfig)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_isConsignBySupplier = isConsignBySupplier
    End Sub
    Private Sub ConsigmentFlowReport_Load(ByVal sender As Object, _
                                                ByVal e As System.EventArgs) Handles MyBase.Load
        Lock(Me.cbObjects)
        LocalizeControlsByLanguage()
    End Sub
    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                Handles tbDateFrom.KeyPress, tbDateTo.KeyPress, _
                                        tbEndDateFrom.KeyPress, tbEndDateTo.KeyPress, _
                                        tbProductionDateFrom.KeyPress, tbProductionDateTo.KeyPress
        ' Swallows every typed character in the six date boxes, so their value can only come from
        ' CompleteFields (F4 or double-click) or be cleared with Delete.
        e.Handled = True
    End Sub
    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbGoodCode.KeyDown, _
                                                                                                                tbPartner.KeyDown, _
                                                                                                                tbUserName.KeyDown, _
                                                                                                                tbGoodName.KeyDown, _
                                                                                                                tbDateFrom.KeyDown, _
                                                                                                                tbDateTo.KeyDown, _
                                                                                                                tbEndDateFrom.KeyDown, _
                                                                                                                tbEndDateTo.KeyDown, _
                                                                                                                tbProductionDateFrom.KeyDown, _
                                                                                                                tbProductionDateTo.KeyDown
        If e.KeyCode = Keys.F4 Then
            ' The cast assumes every control wired to this handler is an MITextBox; CompleteFields
            ' fills the box, and for date boxes the Tag that FillDBLayer reads.
            CompleteFields(CType(sender, MITextBox))
        End If
        If e.KeyCode = Keys.Delete Then
            ' Delete is acted on only for the six date boxes; the other boxes keep normal Delete
            ' editing. Or evaluates all six comparisons, which does not change the result here.
            If CType(sender, Control).Name = "tbDateTo" Or CType(sender, Control).Name = "tbDateFrom" Or _
                CType(sender, Control).Name = "tbProductionDateFrom" Or CType(sender, Control).Name = "tbProductionDateTo" Or _
                CType(sender, Control).Name = "tbEndDateFrom" Or CType(sender, Control).Name = "tbEndDateTo" Then
                CType(sender, Control).Text = String.Empty
                ' Tag must be cleared too, because FillDBLayer builds the date filters from Tag;
                ' clearing only Text would leave the old date in the filter.
                CType(sender, Control).Tag = Nothing
                ' Leaves the key unhandled so the control's default Delete processing still runs.
                e.Handled = False
            End If
        End If
    End Sub
    Private Sub tbName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDateFrom.DoubleClick, _
                                                                                                tbDateTo.DoubleClick, _
                                                                                                tbPartner.DoubleClick, _
                                                                                                tbUserName.DoubleClick, _
                                                                                                tbGoodCode.DoubleClick, _
                                                                                                tbGoodName.DoubleClick, _
                                                                                                tbEndDateFrom.DoubleClick, _
                                                                                                tbEndDateTo.DoubleClick, _
                                                                                                tbProductionDateFrom.DoubleClick, _
                                                                                                tbProductionDateTo.DoubleClick
        ' A double-click is turned into an F4 key event so it takes the same CompleteFields path.
        ' The Delete branch cannot fire because KeyCode is F4.
        Dim args As New KeyEventArgs(Keys.F4)
        Me.TextBoxes_KeyDown(sender, args)
    End Sub
    Private Sub tbBarcode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarcode.Enter
        If ControlOnFocus.Count > 0 Then
            ' Pushes the barcode box only if it is not already on top, so repeated Enter events do
            ' not stack duplicate entries. The check compares hash codes of the top item and the
            ' sender.
            If ControlOnFocus.Peek.GetHashCode <> sender.GetHashCode Then
                ControlOnFocus.Push(sender)
            End If
        Else
            ControlOnFocus.Push(sender)
        End If

    End Sub
    Private Sub tbBarcode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarcode.Leave
        If ControlOnFocus.Count > 0 Then
            ' The count check keeps Pop from throwing on an empty stack. Whatever is on top is
            ' removed.
            ControlOnFocus.Pop()
        End If

    End Sub
    Protected Overrides Sub InitDBLayer()
        ' The data layer is created here with the supplier flag, before the base initialisation
        ' runs.
        m_dbLayer = New ConsigmentFlowReport_DBL(m_isConsignBySupplier)
        MyBase.InitDBLayer()
    End Sub
    Protected Overrides Sub FillDBLayer()
        ' Both document-number bounds share chbDocNumber as their third argument, and the typed
        ' text is declared as Integer.
        DBLayer.pDocNoFrom = New ReportParameterRestrictClass(Me.tbDocFrom.Text, GetType(Integer), Me.chbDocNumber.Checked, ">=")
        DBLayer.pDocNoTo = New ReportParameterRestrictClass(Me.tbDocTo.Text, GetType(Integer), Me.chbDocNumber.Checked, "<=")
        ' Dates come from Tag, not Text; CStr of an empty Tag (Nothing) gives an empty string.
        DBLayer.pDateFrom = New ReportParameterRestrictClass(CStr(Me.tbDateFrom.Tag), GetType(Date), Me.chbByDate.Checked, ">=")
        DBLayer.pDateTo = New ReportParameterRestrictClass(CStr(Me.tbDateTo.Tag), GetType(Date), False, "<=")
        DBLayer.pGoodCode = New ReportParameterClass(Me.tbGoodCode.Text, GetType(String), False)
        DBLayer.pGoodName = New ReportParameterClass(Me.tbGoodName.Text, GetType(String), False)
        DBLayer.pGoodBarCode = New ReportParameterClass(Me.tbBarcode.Text, GetType(String), Me.chbBarcode.Checked)
        DBLayer.pGoodCatalog = New ReportParameterClass(Me.tbCatalog.Text, GetType(String), Me.chbCatalog.Checked)
        DBLayer.pOperationLot = New ReportParameterClass(Me.tbLot.Text, GetType(String), False)
        DBLayer.pLotSerial = New ReportParameterClass(Me.tbSerial.Text, GetType(String), Me.chbSerial.Checked)
        DBLayer.pLotProductionDateFrom = New ReportParameterRestrictClass(CStr(Me.tbProductionDateFrom.Tag), GetType(Date), Me.chbProductionDate.Checked, ">=")
        DBLayer.pLotProductionDateTo = New ReportParameterRestrictClass(CStr(Me.tbProductionDateTo.Tag), GetType(Date), Me.chbProductionDate.Checked, "<=")
        DBLayer.pLotEndDateFrom = New ReportParameterRestrictClass(CStr(Me.tbEndDateFrom.Tag), GetType(Date), Me.chbEndDate.Checked, ">=")
        DBLayer.pLotEndDateTo = New ReportParameterRestrictClass(CStr(Me.tbEndDateTo.Tag), GetType(Date), Me.chbEndDate.Checked, "<=")
        DBLayer.pLotLocation = New ReportParameterClass(Me.tbLocation.Text, GetType(String), Me.chbLocation.Checked)
        DBLayer.pPartnerCompany = New ReportParameterClass(Me.tbPartner.Text, GetType(String), Me.chbByPartners.Checked)
        ' Unlike the other ranges, the comparison here is the cbQtty selected index, from the list
        ' built by CompareComboFill, rather than a literal operator.
        DBLayer.pQuantity = New ReportParameterRestrictClass(Me.tbQtty.Text, GetType(String), False, Me.cbQtty.SelectedIndex)
        ' Index 0 counts as "no object chosen", and so does -1, and both send an empty name. Only
        ' index 1 and above pass the combo text.
        If Me.cbObjects.SelectedIndex > 0 Then
            DBLayer.pObjectName = New ReportParameterClass(Me.cbObjects.Text, GetType(String), Me.chbObjects.Checked)
        Else
            DBLayer.pObjectName = New ReportParameterClass("", GetType(String), Me.chbObjects.Checked)
        End If

        DBLayer.pUserName = New ReportParameterClass(Me.tbUserName.Text, GetType(String), Me.chbUsers.Checked)
        ' Sort and report type are sent as item indexes, so the item order in InitControls is the
        ' contract. For example, cbSort index 2 means the give-quantity column.
        DBLayer.pSortBy = New ReportParameterClass(Me.cbSort.SelectedIndex.ToString, GetType(Integer))
        DBLayer.pExtra = New ReportParameterClass(Me.cmbReportType.SelectedIndex.ToString, GetType(Integer))
    End Sub
    Protected Overrides Sub InitHelp()
        ' The same resource string is used as both the help keyword and the window title, chosen
        ' by the supplier flag.
        If (m_isConsignBySupplier) Then
            SetHelpKeyword(Me, Resources.Dictionary.GetResource("strHelpConsigBySupplierPathReportForm"))
            Me.Text = Resources.Dictionary.GetResource("strHelpConsigBySupplierPathReportForm")
        Else
            SetHelpKeyword(Me, Resources.Dictionary.GetResource("strHelpConsigPathReportForm"))
            Me.Text = Resources.Dictionary.GetResource("strHelpConsigPathReportForm")
        End If
    End Sub
    Protected Overrides Sub InitControls()
        CompareComboFill(Me.cbQtty, True)
        FillComboFromDB(Me.cbObjects, "objects", "Name")
        ' Index mapping sent by FillDBLayer: 0 all, 1 give (supplier or plain caption), 2
        ' accounted, 3 returned, 4 rest.
        cmbReportType.Items.Add(Resources.Dictionary.GetResource("strAll"))
        cmbReportType.Items.Add(Resources.Dictionary.GetResource(If(m_isConsignBySupplier, "strGiveBySupplierQtty", "strGiveQtty")))
        cmbReportType.Items.Add(Resources.Dictionary.GetResource("strAcctQtty"))
        cmbReportType.Items.Add(Resources.Dictionary.GetResource("strReturnQtty"))
        cmbReportType.Items.Add(Resources.Dictionary.GetResource("strRestReportQtty"))
        ' Clearing first makes the list hold exactly these six entries, so indexes 0 to 5 line up
        ' with what pExtra and pSortBy mean.
        cbSort.Items.Clear()
        cbSort.Items.Add(Resources.Dictionary.GetResource("strGoodsCode"))
        cbSort.Items.Add(Resources.Dictionary.GetResource("strGoodsName"))
        Me.cbSort.Items.Add(Resources.Dictionary.GetResource(If(m_isConsignBySupplier, "strGiveBySupplierQtty", "strGiveQtty")))
        Me.cbSort.Items.Add(Resources.Dictionary.GetResource("strAcctQtty"))
        Me.cbSort.Items.Add(Resources.Dictionary.GetResource("strReturnQtty"))
        Me.cbSort.Items.Add(Resources.Dictionary.GetResource("strRestReportQtty"))
        ' Autocomplete lists come from the m_Goods, m_Partners and m_Users sources.
        InitAutoComplete(Me.tbGoodName, m_Goods.AutoCompleteSource)
        InitAutoComplete(Me.tbPartner, m_Partners.AutoCompleteSource)
        InitAutoComplete(Me.tbUserName, m_Users.AutoCompleteSource)
    End Sub
    Protected Overrides Sub SpecifyDesign()
        ' Without lot tracking the lot panel is hidden. The form shrinks by 120 pixels scaled by
        ' DpiYRatio and moves down by half of that, keeping its vertical centre; at a DpiYRatio of
        ' 1.25 it loses 150 and moves down 75.
        If Not m_Config.Lot Then
            Me.pnlLots.Hide()
            Me.Height -= CInt(120 * DpiYRatio)
            Me.Top += CInt(60 * DpiYRatio)
        End If
    End Sub
    Protected Overrides Sub SetDefaults()
        ' Base defaults run first. Then every combo goes to its first item (compare operator,
        ' report type "all", sort by goods code) and each optional filter checkbox is cleared.
        MyBase.SetDefaults()
        Me.cbQtty.SelectedIndex = 0
        Me.cmbReportType.SelectedIndex = 0
        Me.cbSort.SelectedIndex = 0
        Me.chbByDate.Checked = False
        Me.chbByPartners.Checked = False
        Me.chbObjects.Checked = False
        Me.chbUsers.Checked = False
        chbSerial.Checked = False
        chbProductionDate.Checked = False
        chbEndDate.Checked = False
        chbLocation.Checked = False
    End Sub


    Private Sub LocalizeControlsByLanguage()
        ' Layout tweaks for longer captions. Bulgarian, Russian and Macedonian get a taller
        ' report-type label raised 5 pixels. English gets a wider, taller production-date label
        ' raised 5 pixels. Romanian, Ukrainian and any other language keep the designer layout.
        Select Case m_Config.Language
            Case TLanguage.bgWindows1251, TLanguage.ruWindows1251, TLanguage.mkWindows1251
                If True Then
                    lblReportType.Height = 26
                    lblReportType.Location = New Point(lblReportType.Location.X, lblReportType.Location.Y - 5)
                End If
            Case TLanguage.enWindows1252
                If True Then
                    lblProductionDate.Width = 100
                    lblProductionDate.Height = 26
                    lblProductionDate.Location = New Point(lblProductionDate.Location.X, _
                                                           lblProductionDate.Location.Y - 5)
                End If
            Case TLanguage.roWindows1251
            Case TLanguage.ukrWindows1251
        End Select
    End Sub

End Class
