' Collects the filters for the cash book report and hands them to a CashBook_DBL data layer. The
' base filter form calls the overrides: InitDBLayer creates the layer, InitControls and
' LoadNomenclatures fill the lists, SetDefaults resets the checkboxes, and FillDBLayer copies
' control values into parameter objects. The date and group boxes take no typed text. Their values
' come from F4 or double-click pickers that store the value in Tag, and Delete clears them.
Imports Telbebex.Data
Imports Telbebex.Common
Imports Telbebex.Common.Setup
Imports Telbebex.Setup
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Controls
Imports Telbebex.Resources


Public Class CashBook_Form
    Inherits BaseClasses.StandartReportsFilterForm

    Public Sub New(ByVal dbApp As Database, _
                  ByVal dbRep As Database, ByRef currentConfig As Configuration)

        MyBase.New(dbApp, dbRep, currentConfig)

        InitializeComponent()

    End Sub

    Private Sub CashBook_Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Lock(cbObject)
        LockObjectGroup(tbObjectGroup)

    End Sub

    ''' <summary>
    ''' Marking every character as handled blocks typing in the date and group boxes. tbUser is not
    ''' listed here, so its text can still be typed.
    ''' </summary>
    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles tbDateFrom.KeyPress, _
tbDateTo.KeyPress, tbObjectGroup.KeyPress, tbObjectGroup.KeyPress
        e.Handled = True
    End Sub

    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbDateFrom.KeyDown, tbDateTo.KeyDown, tbUser.KeyDown

        If e.KeyCode = Keys.F4 Then
            CompleteFields(DirectCast(sender, MITextBox))
        End If

        ' Date values are read from Tag in FillDBLayer, so Delete must clear Tag as well as Text.
        ' Clearing only Text would keep the old date filter.
        If e.KeyCode = Keys.Delete AndAlso (CType(sender, Control).Name = "tbDateTo" Or CType(sender, Control).Name = "tbDateFrom" Or _
                                        CType(sender, Control).Name = "tbPayDateTo" Or CType(sender, Control).Name = "tbPayDateFrom") Then
            CType(sender, MITextBox).Text = String.Empty
            CType(sender, Control).Tag = Nothing
            e.Handled = False
        End If
    End Sub
    Private Sub tbObjectsGroup_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbObjectGroup.KeyDown

        ' Any key other than F4 or Delete is suppressed, so the group box changes only through the
        ' picker or by being cleared.
        If e.KeyCode = Keys.F4 Or e.KeyCode = Keys.Delete Then

            If e.KeyCode = Keys.F4 Then
                CompleteGroups(DirectCast(sender, MITextBox))
            End If

            If e.KeyCode = Keys.Delete Then
                ' The group value is sent from Tag, so this empties the group filter; the text is
                ' cleared with it.
                CType(sender, MITextBox).Tag = ""
                CType(sender, MITextBox).Text = String.Empty
                e.Handled = False
                Exit Sub
            End If
        Else
            e.SuppressKeyPress = True
        End If

    End Sub
    Private Sub tbObjectsGroup_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles tbObjectGroup.DoubleClick
        ' A double-click fakes an F4 press so it reuses the picker path.
        Dim key As New KeyEventArgs(Keys.F4)
        tbObjectsGroup_KeyDown(sender, key)
    End Sub

    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles tbDateFrom.DoubleClick, tbDateTo.DoubleClick, tbUser.DoubleClick
        Dim Key As New KeyEventArgs(Keys.F4)
        TextBoxes_KeyDown(sender, Key)
    End Sub

    Protected Overrides Sub InitDBLayer()
        ' The report-specific layer is assigned to m_dbLayer before the base implementation runs.
        m_dbLayer = New CashBook_DBL
        MyBase.InitDBLayer()
    End Sub

    Protected Overrides Sub FillDBLayer()
        ' Both date bounds are inclusive, using >= and <=. They come from Tag, which holds what
        ' the picker set; Tag is Nothing after Delete.
        DBLayer.pDateFrom = New ReportParameterRestrictClass(CType(tbDateFrom.Tag, String), GetType(Date), ">=")
        DBLayer.pDateTo = New ReportParameterRestrictClass(CType(tbDateTo.Tag, String), GetType(Date), "<=")
        DBLayer.pGoodDescription = New ReportParameterClass(tbDescription.Text, GetType(String))
        ' The profit limit is passed as pQuantity and the expense limit as pGoodPrice. Each
        ' carries its checkbox state and the index of its comparison combo.
        DBLayer.pQuantity = New ReportParameterRestrictClass(tbProfit.Text, GetType(Double), chbProfit.Checked, cbProfit.SelectedIndex)
        DBLayer.pGoodPrice = New ReportParameterRestrictClass(tbExpense.Text, GetType(Double), chbExpense.Checked, cbExpense.SelectedIndex)

        ' Index 0 counts as no object chosen and sends an empty name. Picking the entry at index 2
        ' sends that entry's text.
        If cbObject.SelectedIndex > 0 Then
            DBLayer.pObjectName = New ReportParameterClass(cbObject.Text, GetType(String), chbObject.Checked)
        Else
            DBLayer.pObjectName = New ReportParameterClass("", GetType(String), chbObject.Checked)
        End If
        DBLayer.pObjectGroup = New ReportParameterClass(CType(tbObjectGroup.Tag, String), GetType(String), chbGroup.Checked)
        DBLayer.pUserName = New ReportParameterClass(tbUser.Text, GetType(String), chbUser.Checked)
        ' Report type and sort go out as index strings typed Integer. The item order in
        ' InitControls therefore fixes the codes, so strAdvancePayment, the eleventh item, is sent
        ' as "10".
        DBLayer.pExtra = New ReportParameterClass(cmbReportType.SelectedIndex.ToString, GetType(Integer), chbType.Checked)
        DBLayer.pSortBy = New ReportParameterClass(cmbSort.SelectedIndex.ToString, GetType(Integer))
    End Sub

    ''' <summary>
    ''' Only the users list is loaded here. Objects are filled from the objects table in
    ''' InitControls.
    ''' </summary>
    Protected Overrides Sub LoadNomenclatures()
        'users
        m_Users.Load()
    End Sub

    Protected Overrides Sub InitHelp()
        SetHelpKeyword(Me, Dictionary.GetResource("strHelpReportCashBook"))
        Text = Dictionary.GetResource("strHelpReportCashBook")
    End Sub

    Protected Overrides Sub InitControls()

        CompareComboFill(cbProfit, True)
        CompareComboFill(cbExpense, True)
        FillComboFromDB(cbObject, "objects", "Name")

        ' Reordering these items changes the codes FillDBLayer sends for report type.
        cmbReportType.Items.Clear()
        cmbReportType.Items.Add(Dictionary.GetResource("strExpence0"))
        cmbReportType.Items.Add(Dictionary.GetResource("strExpence1"))
        cmbReportType.Items.Add(Dictionary.GetResource("strExpence2"))
        cmbReportType.Items.Add(Dictionary.GetResource("strExpence3"))
        cmbReportType.Items.Add(Dictionary.GetResource("strExpence4"))
        cmbReportType.Items.Add(Dictionary.GetResource("strExpence5"))
        cmbReportType.Items.Add(Dictionary.GetResource("strExpence6"))
        cmbReportType.Items.Add(Dictionary.GetResource("strExpence7"))
        cmbReportType.Items.Add(Dictionary.GetResource("strExpence8"))
        cmbReportType.Items.Add(Dictionary.GetResource("strExpence9"))
        cmbReportType.Items.Add(Dictionary.GetResource("strAdvancePayment"))


        ' The sort choices reuse the column label texts. Their order fixes the sort index, from 0
        ' for date to 5 for type.
        cmbSort.Items.Clear()
        cmbSort.Items.Add(lblDate.Text)
        cmbSort.Items.Add(lblDescription.Text)
        cmbSort.Items.Add(lblProfit.Text)
        cmbSort.Items.Add(lblExpense.Text)
        cmbSort.Items.Add(lblObject.Text)
        cmbSort.Items.Add(lblType.Text)

        ' These selections are set only after each list is filled, since index 0 must exist first.
        cbProfit.SelectedIndex = 0
        cbExpense.SelectedIndex = 0
        cbObject.SelectedIndex = 0
        cmbReportType.SelectedIndex = 0
        cmbSort.SelectedIndex = 0
    End Sub

    Protected Overrides Sub SetDefaults()
        ' Base defaults are applied first, then the group and user filters are switched off.
        MyBase.SetDefaults()
        chbGroup.Checked = False
        chbUser.Checked = False
    End Sub
End Class
