' Collects the filters for a goods-operations report and turns them into parameter objects on the
' form's data layer. The form overrides base-class hooks: InitDBLayer creates an
' OperationsPeriod_DBL, InitControls and SetDefaults fill and reset the choice lists,
' SpecifyDesign hides the lot panel when lots are off, and FillDBLayer reads the controls into
' DBLayer parameters. Date boxes cannot be typed into; their value comes through F4 or a
' double-click, and FillDBLayer reads each chosen Date from the box's Tag. The barcode box records
' its focus on the shared CommonModule.ControlOnFocus stack.
Imports Telbebex.Data
Imports Telbebex.Setup
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Common
Imports Telbebex.Controls
Imports System.Windows.Forms
Imports Telbebex.Resources

Public Class OperationsPeriod_Form
    Inherits StandartReportsFilterForm

    Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByRef currentConfig As Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)
        Me.InitializeComponent()
    End Sub

    Private Sub OperationsPeriod_Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Lock(Me.cmbObject)
        ' Label positions are adjusted here, after InitializeComponent has created the controls in
        ' the constructor.
        LocalizeControlsByLanguage()
    End Sub
    Protected Overrides Sub InitDBLayer()
        ' Assigned before MyBase.InitDBLayer runs, so any base setup that uses m_dbLayer works
        ' with this report's layer.
        m_dbLayer = New OperationsPeriod_DBL
        MyBase.InitDBLayer()
    End Sub

    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles tbDateFrom.KeyPress, tbDateTo.KeyPress, _
    tbProductionDateFrom.KeyPress, tbProductionDateTo.KeyPress, tbEndDateFrom.KeyPress, tbEndDateTo.KeyPress
        ' Every character is swallowed, so a date box changes only through F4, double-click or
        ' Delete, and its Text cannot drift away from its Tag.
        e.Handled = True
    End Sub
    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbGood.KeyDown, _
    tbPartner.KeyDown, tbGoodCode.KeyDown, tbUser.KeyDown, tbDateFrom.KeyDown, tbDateTo.KeyDown, _
    tbProductionDateFrom.KeyDown, tbProductionDateTo.KeyDown, tbEndDateFrom.KeyDown, tbEndDateTo.KeyDown
        If e.KeyCode = Keys.F4 Then
            ' The cast assumes every handled sender is an MITextBox, which holds for all ten boxes
            ' wired above.
            CompleteFields(CType(sender, MITextBox))
        End If

        If e.KeyCode = Keys.Delete Then
            Select Case CType(sender, Control).Name
                ' Only date boxes are cleared here, so empty Text together with a Nothing Tag
                ' marks an unset date; other boxes keep normal Delete editing.
                Case "tbDateFrom", "tbDateTo", "tbProductionDateFrom", "tbProductionDateTo", "tbEndDateFrom", "tbEndDateTo"
                    CType(sender, MITextBox).Text = String.Empty
                    CType(sender, Control).Tag = Nothing

                    ' The key is left unhandled, so Delete continues through normal key processing
                    ' after the clear.
                    e.Handled = False
            End Select
        End If
    End Sub
    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles tbGoodCode.DoubleClick, tbGood.DoubleClick, tbPartner.DoubleClick, _
    tbUser.DoubleClick, tbDateFrom.DoubleClick, tbDateTo.DoubleClick, tbProductionDateFrom.DoubleClick, tbProductionDateTo.DoubleClick, _
    tbEndDateFrom.DoubleClick, tbEndDateTo.DoubleClick
        ' A synthetic F4 sends double-clicks down the same CompleteFields path; the Delete branch
        ' is never reached from here.
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub
    Private Sub tbBarCode_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles tbBarCode.Enter
        If CommonModule.ControlOnFocus.Count > 0 Then
            ' Comparing against the top entry keeps repeated Enter events without a matching Leave
            ' from stacking the same box twice.
            If (CommonModule.ControlOnFocus.Peek().GetHashCode() <> sender.GetHashCode()) Then
                CommonModule.ControlOnFocus.Push(sender)
            End If
        Else
            CommonModule.ControlOnFocus.Push(sender)
        End If
    End Sub
    Private Sub tbBarCode_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles tbBarCode.Leave
        ' Pops whatever is on top, assuming the barcode box is still the most recent entry.
        If CommonModule.ControlOnFocus.Count > 0 Then CommonModule.ControlOnFocus.Pop()
    End Sub

    ''' <summary>
    ''' Report type index 1 caps the range at 62 days; index 0 looks back three years. Example: only
    ''' To set to day D gives From = D-62 for type 1, or D minus three years for type 0.
    ''' </summary>
    Protected Overrides Sub FillDBLayer()
        Dim ReportDateFrom As Date
        Dim ReportDateTo As Date

        ' With no dates at all, the range ends now.
        If tbDateFrom.Text.Trim() = "" And tbDateTo.Text.Trim() = "" Then
            ReportDateTo = Date.Now
            'CHANGED AT 27.07.2010
            If cbReportType.SelectedIndex = 1 Then
                ReportDateFrom = ReportDateTo.AddDays(-62) ' Достатъчно е за инвентаризацията
            Else
                ReportDateFrom = ReportDateTo.AddYears(-3)
            End If
        End If

        If tbDateFrom.Text.Trim() <> "" And tbDateTo.Text.Trim() = "" Then
            ' Tag holds the picked Date; for type 1 a From on day D gives To = D+62.
            ReportDateFrom = tbDateFrom.Tag
            If cbReportType.SelectedIndex = 1 Then
                ReportDateTo = ReportDateFrom.AddDays(62) ' Достатъчно е за инвентаризацията
            Else
                ReportDateTo = Date.Now
            End If
        End If

        If tbDateFrom.Text.Trim() = "" And tbDateTo.Text.Trim() <> "" Then
            ReportDateTo = tbDateTo.Tag
            If cbReportType.SelectedIndex = 1 Then
                ReportDateFrom = ReportDateTo.AddDays(-62) ' Достатъчно е за инвентаризацията
            Else
                ReportDateFrom = ReportDateTo.AddYears(-3)
            End If
        End If

        ' Both dates given: for type 0 they are used as entered, while type 1 keeps To and moves
        ' From up. Example: From 200 days before To becomes To-62.
        If tbDateFrom.Text.Trim() <> "" And tbDateTo.Text.Trim() <> "" Then
            ReportDateFrom = tbDateFrom.Tag
            ReportDateTo = tbDateTo.Tag
            If cbReportType.SelectedIndex = 1 Then
                'CHANGED AT 27.07.2010
                If ReportDateTo.AddDays(-62) > ReportDateFrom Then ' Достатъчно е за инвентаризацията
                    ReportDateFrom = ReportDateTo.AddDays(-62)
                End If
            End If
        End If


        ' Both bounds are always passed with True and use >= and <=, so each end of the range is
        ' inclusive.
        DBLayer.pDateFrom = New ReportParameterRestrictClass(ReportDateFrom, GetType(System.DateTime), True, ">=")
        DBLayer.pDateTo = New ReportParameterRestrictClass(ReportDateTo, GetType(System.DateTime), True, "<=")

        DBLayer.pGoodCode = New ReportParameterClass(tbGoodCode.Text, GetType(String))
        DBLayer.pGoodName = New ReportParameterClass(tbGood.Text, GetType(String))

        ' Barcode and catalog pass their checkbox state together with the text.
        DBLayer.pGoodBarCode = New ReportParameterClass(tbBarCode.Text, GetType(String), _
                                                        chbBarcode.Checked)
        DBLayer.pGoodCatalog = New ReportParameterClass(tbCatalog.Text, GetType(String), _
                                                        chbCatalog.Checked)

        ' Index 0 and no selection (-1) both send an empty object name.
        If cmbObject.SelectedIndex > 0 Then
            DBLayer.pObjectName = New ReportParameterClass(cmbObject.Text, GetType(String))
        Else
            DBLayer.pObjectName = New ReportParameterClass("", GetType(String))
        End If

        DBLayer.pUserName = New ReportParameterClass(tbUser.Text, GetType(String))
        DBLayer.pPartnerCompany = New ReportParameterClass(tbPartner.Text, GetType(String))

        ' The index follows the order in InitControls: 0 deliveries, 1 sell, 2 revision, 3 waste.
        DBLayer.pOperationType = New ReportParameterClass(cmbOperationType.SelectedIndex(), GetType(Integer))
        ' Sort index: 0 by ID, 1 by goods name, 2 by goods code.
        DBLayer.pSortBy = New ReportParameterClass(cmbSort.SelectedIndex.ToString, GetType(Integer))

        ' Lot parameters are set only when lots are enabled; otherwise DBLayer keeps whatever
        ' those properties already held.
        If m_Config.Lot Then
            DBLayer.pExtra = New ReportParameterClass(tbLot.Text, GetType(String), chbLot.Checked)
            DBLayer.pLotSerial = New ReportParameterClass(tbSerial.Text, GetType(String), chbSerial.Checked)

            ' Production and end dates read Tag, which is Nothing for a box never picked or
            ' cleared with Delete.
            DBLayer.pLotProductionDateFrom = New ReportParameterRestrictClass(tbProductionDateFrom.Tag, GetType(System.DateTime), chbProductionDate.Checked, ">=")
            DBLayer.pLotProductionDateTo = New ReportParameterRestrictClass(tbProductionDateTo.Tag, GetType(System.DateTime), chbProductionDate.Checked, "<=")

            DBLayer.pLotEndDateFrom = New ReportParameterRestrictClass(tbEndDateFrom.Tag, GetType(System.DateTime), chbEndDate.Checked, ">=")
            DBLayer.pLotEndDateTo = New ReportParameterRestrictClass(tbEndDateTo.Tag, GetType(System.DateTime), chbEndDate.Checked, "<=")

            DBLayer.pLotLocation = New ReportParameterClass(tbLocation.Text, GetType(String), chbLocation.Checked)
        End If
        ' CHANGED AT 27.07.2010
        DBLayer.pExtra2 = New ReportParameterClass(cbReportType.SelectedIndex.ToString, GetType(Integer))
    End Sub
    Protected Overrides Sub InitHelp()
        ' One resource string serves both as the help keyword and as the window caption.
        Dim sReportName As String = GetResource("strHelpGoodsOperationsReportForm")
        SetHelpKeyword(Me, sReportName)
        Text = sReportName
    End Sub
    Protected Overrides Sub InitControls()
        InitAutoComplete(tbGood, m_Goods.AutoCompleteSource)
        InitAutoComplete(tbPartner, m_Partners.AutoCompleteSource)
        InitAutoComplete(tbUser, m_Users.AutoCompleteSource)
        FillComboFromDB(Me.cmbObject, "objects", "Name")

        With cmbOperationType.Items
            .Clear()
            .Add(GetResource("strDeliveries"))
            .Add(GetResource("strSell"))
            .Add(GetResource("strRevision"))
            .Add(GetResource("strWaste"))
        End With

        'CHANGED AT 27.07.2010
        With cbReportType.Items
            .Clear()
            .Add(GetResource("strStandard"))
            .Add(GetResource("strByDays"))
        End With
        ' Selecting index 0 right after filling ensures FillDBLayer always sees a valid report
        ' type.
        cbReportType.SelectedIndex = 0

        With cmbSort.Items
            .Clear()
            .Add(GetResource("strByID"))
            .Add(GetResource("strGoodsName"))
            .Add(GetResource("strGoodsCode"))
        End With
    End Sub
    Protected Overrides Sub SpecifyDesign()
        ' The 120-pixel shrink is offset by moving the form down 60 pixels, half of it, so its
        ' vertical midpoint stays put.
        If Not m_Config.Lot Then
            pnlLots.Hide()
            Me.Height -= 120
            Me.Top += 60
        End If
    End Sub
    Protected Overrides Sub SetDefaults()
        MyBase.SetDefaults()

        cmbOperationType.SelectedIndex = 0
        cbReportType.SelectedIndex = 0
        cmbSort.SelectedIndex = 0

        ' Lot filtering is checked by default only when the configuration enables lots.
        chbLot.Checked = m_Config.Lot
        chbSerial.Checked = False
        chbProductionDate.Checked = False
        chbEndDate.Checked = False
        chbLocation.Checked = False
    End Sub
    ''' <summary>
    ''' English and Ukrainian give lblReportType a fixed 94×26 box raised 5 pixels; Romanian shifts
    ''' lblLotLocation left. Russian, Turki and unlisted languages keep the designer layout.
    ''' </summary>
    Private Sub LocalizeControlsByLanguage()
        ' CHANGED AT 27.07.2010

        Select Case m_Config.Language
            Case CommonModule.TLanguage.English
                lblReportType.AutoSize = False
                lblReportType.Width = 94
                lblReportType.Height = 26
                lblReportType.Location = New Point(lblReportType.Location.X, lblReportType.Location.Y - 5)

                lblGoodCode.Location = New Point(lblGoodCode.Location.X, lblGoodCode.Location.Y - 5)

            Case CommonModule.TLanguage.Romanian
                lblLotLocation.Location = New Point(lblLotLocation.Location.X - 5, lblLotLocation.Location.Y)

            Case CommonModule.TLanguage.Russian, CommonModule.TLanguage.Turki

            Case CommonModule.TLanguage.Ukrainian
                lblReportType.AutoSize = False
                lblReportType.Width = 94
                lblReportType.Height = 26
                lblReportType.Location = New Point(lblReportType.Location.X, lblReportType.Location.Y - 5)
        End Select
    End Sub
End Class
