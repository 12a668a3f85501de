' Builds the filter form for the operations-grouping report, which gathers document-number and
' date ranges, name and group filters for goods, partners, objects and users, quantity and price
' comparisons, operation type and sort order. It overrides hooks of the base report filter form.
' InitControls fills the combo boxes and SetDefaults selects their first entries. InitDBLayer
' installs an OperationsGrouping_DBL, and FillDBLayer copies every control into typed report
' parameters on it. Name boxes pass their Text, while group and date boxes pass their Tag, which
' the picker and Delete handlers set.
Imports Telbebex.Common.CommonModule
Imports Telbebex.Setup
Imports Telbebex.Data
Imports Telbebex.Reports.BaseClasses

Public Class OperationsGrouping
    Inherits StandartReportsFilterForm

#Region "Constructor"

    Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByRef currentConfig As Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)
        InitializeComponent()
    End Sub

#End Region

#Region "Private methods"

    Private Sub OperGrouping_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Lock(tbObject)
        LockObjectGroup(tbObjectGroup)
    End Sub

    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbDateTo.KeyPress, tbDateFrom.KeyPress
        ' Every typed character is discarded, so a date changes only through F4 or double-click,
        ' and FillDBLayer reads the date from Tag, not Text.
        e.Handled = True
    End Sub

    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbGood.KeyDown, tbPartner.KeyDown, tbObject.KeyDown, tbDateFrom.KeyDown, tbDateTo.KeyDown, tbUser.KeyDown
        If e.KeyCode = Keys.F4 Then
            ' The cast assumes every wired sender is an MITextBox; any other control would throw
            ' an InvalidCastException here.
            CompleteFields(CType(sender, Telbebex.Controls.MITextBox))
        End If
    End Sub

    Private Sub tbGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbGoodsGroup.KeyDown, tbPartnerGroup.KeyDown, tbObjectGroup.KeyDown, tbUserGroup.KeyDown
        ' Group boxes accept only F4 and Delete, and every other key is suppressed, so a group
        ' cannot be typed by hand.
        Select Case e.KeyCode
            Case Keys.F4, Keys.Delete
                '--F4
                If e.KeyCode = Keys.F4 Then
                    CompleteGroups(CType(sender, Telbebex.Controls.MITextBox))
                End If
                '--Delete
                If e.KeyCode = Keys.Delete Then
                    ' Clearing both Text and Tag matters because FillDBLayer sends the Tag, not
                    ' the visible Text, as the group value.
                    CType(sender, Telbebex.Controls.MITextBox).Text = String.Empty
                    CType(sender, Telbebex.Controls.MITextBox).Tag = Nothing
                    e.Handled = False
                End If
            Case Else
                e.SuppressKeyPress = True
        End Select

    End Sub

    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles tbGood.DoubleClick, tbPartner.DoubleClick, tbDateFrom.DoubleClick, tbDateTo.DoubleClick, tbUser.DoubleClick, tbUserGroup.DoubleClick, tbObject.DoubleClick, tbObjectGroup.DoubleClick, tbPartnerGroup.DoubleClick, tbGoodsGroup.DoubleClick
        ' A double-click replays an F4 KeyDown through the field handler, so it opens the same
        ' completion as the key.
        TextBoxes_KeyDown(sender, New System.Windows.Forms.KeyEventArgs(Keys.F4))
    End Sub

    Private Sub Groups_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPartnerGroup.DoubleClick, tbGoodsGroup.DoubleClick, tbObjectGroup.DoubleClick, tbUserGroup.DoubleClick
        ' For group boxes, a double-click replays F4 through the group handler.
        tbGroup_KeyDown(sender, New System.Windows.Forms.KeyEventArgs(Keys.F4))
    End Sub

    Private Sub chbGood_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbGood.CheckedChanged, chbGoodsGroup.CheckedChanged, chbPartner.CheckedChanged, chbPartnerGroup.CheckedChanged, chbObject.CheckedChanged, chbObjectGroup.CheckedChanged, chbUser.CheckedChanged, chbUserGroup.CheckedChanged
        ' At least one grouping option stays checked. If the user unchecks the last one, chbGood
        ' is checked again, which raises this handler once more, finds one box checked and stops.
        If Not (chbGood.Checked Or chbGoodsGroup.Checked Or chbPartner.Checked Or chbPartnerGroup.Checked Or chbObject.Checked Or chbObjectGroup.Checked Or chbUser.Checked Or chbUserGroup.Checked) Then chbGood.Checked = True
    End Sub

#End Region

    Protected Overrides Sub InitDBLayer()
        ' The concrete data layer must exist before the base InitDBLayer runs, so that the base
        ' works on it.
        m_dbLayer = New OperationsGrouping_DBL()
        MyBase.InitDBLayer()
    End Sub

    Protected Overrides Sub FillDBLayer()
        ' Document numbers form an inclusive Integer range. For example, 10 and 20 give >= 10 and
        ' <= 20.
        DBLayer.pDocNoFrom = New ReportParameterRestrictClass(tbDocFrom.Text, GetType(Integer), ">=")
        DBLayer.pDocNoTo = New ReportParameterRestrictClass(tbDocTo.Text, GetType(Integer), "<=")

        ' Dates come from Tag, which the picker fills, because typing is blocked in these boxes.
        DBLayer.pDateFrom = New ReportParameterRestrictClass(CStr(tbDateFrom.Tag), GetType(DateTime), ">=")
        DBLayer.pDateTo = New ReportParameterRestrictClass(CStr(tbDateTo.Tag), GetType(DateTime), "<=")

        DBLayer.pGoodName = New ReportParameterClass(tbGood.Text, GetType(String), chbGood.Checked)
        ' Each name or group value carries its checkbox state, so an unchecked filter is still
        ' sent along with its flag.
        DBLayer.pGoodGroup = New ReportParameterClass(CStr(tbGoodsGroup.Tag), GetType(String), chbGoodsGroup.Checked)

        DBLayer.pPartnerCompany = New ReportParameterClass(tbPartner.Text, GetType(String), chbPartner.Checked)
        DBLayer.pPartnerGroup = New ReportParameterClass(CStr(tbPartnerGroup.Tag), GetType(String), chbPartnerGroup.Checked)

        DBLayer.pObjectName = New ReportParameterClass(tbObject.Text, GetType(String), chbObject.Checked)
        DBLayer.pObjectGroup = New ReportParameterClass(CStr(tbObjectGroup.Tag), GetType(String), chbObjectGroup.Checked)

        DBLayer.pUserName = New ReportParameterClass(tbUser.Text, GetType(String), chbUser.Checked)
        DBLayer.pUserGroup = New ReportParameterClass(CStr(tbUserGroup.Tag), GetType(String), chbUserGroup.Checked)

        ' The comparison operator is passed as the selected index of the combo next to the box,
        ' not as text.
        DBLayer.pQuantity = New ReportParameterRestrictClass(tbQtty.Text, GetType(String), False, cbQtty.SelectedIndex)
        DBLayer.pExtraRestrict = New ReportParameterRestrictClass(tbPrice.Text, GetType(String), False, cbPrice.SelectedIndex)

        ' Only the index is sent, so the item order built in InitControls must match the data
        ' layer. For example, index 1 means the second entry, strSell.
        DBLayer.pOperationType = New ReportParameterClass(cbOperation.SelectedIndex.ToString, GetType(Integer))
        DBLayer.pSortBy = New ReportParameterClass(cbSort.SelectedIndex.ToString, GetType(Integer))

    End Sub

    Protected Overrides Sub InitHelp()
        ' The same resource string serves as both the help keyword and the window title.
        SetHelpKeyword(Me, Telbebex.Resources.Dictionary.GetResource("strHelpOperationsGroupingReportForm"))
        Me.Text = Telbebex.Resources.Dictionary.GetResource("strHelpOperationsGroupingReportForm")
    End Sub

    Protected Overrides Sub InitControls()

        ' Group Tags start as empty strings, so FillDBLayer has a string to send before any group
        ' is picked.
        tbPartnerGroup.Tag = ""
        tbGoodsGroup.Tag = ""
        tbUserGroup.Tag = ""
        tbObjectGroup.Tag = ""

        CompareComboFill(cbQtty, True)
        CompareComboFill(cbPrice, False)

        ' Clearing first keeps repeated initialization from duplicating entries.
        cbOperation.Items.Clear()
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("strDeliveries"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("strSell"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("strRevision"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("strWaste"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("strWriteOut"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("strRequests"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("strOfferTooltip"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("strProforms"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("strConsigmentGive"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("strConsigmentAcct"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("strConsigmentReturn"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("mnuOperReceiveConsignationGive.Text"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("mnuOperReceiveConsignationAccounting.Text"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("mnuOperReceiveConsignationReturn.Text"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("strOrders"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("strClaims"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("strDebitNotes"))
        cbOperation.Items.Add(Telbebex.Resources.Dictionary.GetResource("strCreditNotes"))

        cbSort.Items.Clear()
        cbSort.Items.Add(Telbebex.Resources.Dictionary.GetResource("strGoodName"))
        cbSort.Items.Add(Telbebex.Resources.Dictionary.GetResource("strPartner"))
        cbSort.Items.Add(Telbebex.Resources.Dictionary.GetResource("strObject"))
        cbSort.Items.Add(Telbebex.Resources.Dictionary.GetResource("strUser"))
        cbSort.Items.Add(Telbebex.Resources.Dictionary.GetResource("strQuantity"))
        cbSort.Items.Add(Telbebex.Resources.Dictionary.GetResource("strRPTValue"))

        ' Each name box completes from the AutoCompleteSource of its matching list.
        InitAutoComplete(tbGood, m_Goods.AutoCompleteSource)
        InitAutoComplete(tbPartner, m_Partners.AutoCompleteSource)
        InitAutoComplete(tbUser, m_Users.AutoCompleteSource)
        InitAutoComplete(tbObject, m_Objects.AutoCompleteSource)
    End Sub

    Protected Overrides Sub SetDefaults()
        ' Base defaults are applied first, and this form's choices then override them.
        MyBase.SetDefaults()

        ' Group filters are turned off and all four individual filters on, which keeps the
        ' one-checked rule in chbGood_CheckedChanged satisfied.
        chbGoodsGroup.Checked = False
        chbPartnerGroup.Checked = False
        chbObjectGroup.Checked = False
        chbUserGroup.Checked = False

        chbGood.Checked = True
        chbPartner.Checked = True
        chbObject.Checked = True
        chbUser.Checked = True

        ' Index 0 is valid only after InitControls has filled these combos. On an empty ComboBox,
        ' setting it raises ArgumentOutOfRangeException.
        cbQtty.SelectedIndex = 0
        cbPrice.SelectedIndex = 0
        cbOperation.SelectedIndex = 0
        cbSort.SelectedIndex = 0
    End Sub

End Class
