' Builds the filter form for the partners report on top of StandartReportsFilterForm, overriding
' its initialization hooks. InitControls fills the combo boxes and SetDefaults selects their first
' entries. FillDBLayer copies each control into a report parameter on a PartnersReport_DBL
' instance. Combo selections travel as index numbers, so the order in which InitControls adds
' items sets the values the data layer receives. The key and double-click handlers open completion
' lists for the partner fields and the group field.
Imports Telbebex.Common.CommonModule
Imports Telbebex.Controls
Imports Telbebex.Nomenclatures
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Resources.Dictionary

Public Class PartnersReport
    Inherits StandartReportsFilterForm

#Region "Constructor"

    ''' <summary>
    ''' The base constructor runs before InitializeComponent, so the designer controls do not exist
    ''' yet while base construction runs.
    ''' </summary>
    Public Sub New(ByVal dbApp As Data.Database, _
                   ByVal dbRep As Data.Database, _
                   ByRef currentConfig As Setup.Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)
        Me.InitializeComponent()
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Offsets in LocalizeControlsByLanguage are added to the labels' current positions, so it must
    ''' run once, after the designer layout is in place.
    ''' </summary>
    Private Sub PartnersReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LocalizeControlsByLanguage()
    End Sub

    ''' <summary>
    ''' Only F4 opens completion for these four boxes; every other key falls through to normal text
    ''' entry.
    ''' </summary>
    Private Sub TextBoxes_KeyDown(ByVal sender As System.Object, _
                                  ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPartnerCompany.KeyDown, tbPartnerCode.KeyDown, tbPartnerMOL.KeyDown, tbPartnerPrintCompany.KeyDown
        If e.KeyCode = Keys.F4 Then
            CompleteFields(CType(sender, MITextBox))
        End If
    End Sub

    ''' <summary>
    ''' Double-click reuses the F4 path by handing TextBoxes_KeyDown a synthetic F4 event.
    ''' </summary>
    Private Sub tbName_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPartnerCode.DoubleClick, tbPartnerMOL.DoubleClick, tbPartnerCompany.DoubleClick, tbPartnerPrintCompany.DoubleClick, tbPartnerGroup.DoubleClick
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

    ''' <summary>
    ''' The group box takes no typed text: every key other than Delete and F4 is suppressed. Its
    ''' value therefore comes only from CompleteGroups, and Delete clears it.
    ''' </summary>
    Private Sub tbGroup_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPartnerGroup.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete, Keys.F4
                If e.KeyCode = Keys.F4 Then
                    CompleteGroups(CType(sender, MITextBox))
                End If
                If e.KeyCode = Keys.Delete Then
                    CType(sender, MITextBox).Text = String.Empty
                    ' FillDBLayer reads the group from Tag rather than Text, so Tag must be
                    ' cleared together with Text.
                    CType(sender, MITextBox).Tag = Nothing
                    e.Handled = False
                End If
            Case Else
                e.SuppressKeyPress = True
        End Select
    End Sub

#End Region

#Region "Form Initialize Methods"

    ''' <summary>
    ''' The concrete data layer is assigned before the base method runs, so the base initialization
    ''' works on this instance.
    ''' </summary>
    Protected Overrides Sub InitDBLayer()
        m_dbLayer = New PartnersReport_DBL
        MyBase.InitDBLayer()
    End Sub

    Protected Overrides Sub FillDBLayer()

        ' Code, company, print name and MOL use the two-argument constructor without a checkbox
        ' flag. The filters from city onward pass their checkbox state as the third argument.
        DBLayer.pExtra = New ReportParameterClass(tbPartnerCode.Text, GetType(String))
        DBLayer.pPartnerCompany = New ReportParameterClass(tbPartnerCompany.Text, GetType(String))
        DBLayer.pExtra2 = New ReportParameterClass(tbPartnerPrintCompany.Text, GetType(String))

        DBLayer.pPartnerMOL = New ReportParameterClass(tbPartnerMOL.Text, GetType(String))
        DBLayer.pPartnerCity = New ReportParameterClass(tbCity.Text, GetType(String), chbCity.Checked)
        DBLayer.pPartnerAddress = New ReportParameterClass(tbAddress.Text, GetType(String), chbAddress.Checked)
        DBLayer.pPartnerPhone = New ReportParameterClass(tbPhone.Text, GetType(String), chbPhone.Checked)
        DBLayer.pPartnerFax = New ReportParameterClass(tbFax.Text, GetType(String), chbFax.Checked)
        DBLayer.pPartnerBulstat = New ReportParameterClass(tbBulstat.Text, GetType(String), chbBulstat.Checked)
        DBLayer.pPartnerMail = New ReportParameterClass(tbEmail.Text, GetType(String), chbEmail.Checked)

        DBLayer.pPartnerBankName = New ReportParameterClass(tbBank.Text, GetType(String), chbBank.Checked)
        DBLayer.pPartnerBankCode = New ReportParameterClass(tbBIC.Text, GetType(String), chbBIC.Checked)
        DBLayer.pPartnerBankAcct = New ReportParameterClass(tbIBAN.Text, GetType(String), chbIBAN.Checked)
        DBLayer.pPartnerBankVATAcct = New ReportParameterClass(tbVATAccount.Text, GetType(String), chbVATAccount.Checked)
        ' Tag holds the chosen group. InitControls sets it to an empty string, so CStr yields an
        ' empty string until a group is picked.
        DBLayer.pPartnerGroup = New ReportParameterClass(CStr(tbPartnerGroup.Tag), GetType(String), chbPartnerGroup.Checked)
        DBLayer.pExtra3 = New ReportParameterClass(tbCardNo.Text, GetType(String), chbCardNo.Checked)

        ' SelectedIndex is sent as text, typed as Integer. For example, the client entry of cbType
        ' sits at index 3, so "3" is sent, and index 0 is the "All" entry.
        DBLayer.pPartnerType = New ReportParameterClass(cbType.SelectedIndex.ToString, GetType(Integer), chbType.Checked)
        DBLayer.pPartnerPriceGroup = New ReportParameterClass(cbPriceGroup.SelectedIndex.ToString, GetType(Integer), chbPriceGroup.Checked)
        ' cbDiscount's index is passed as a fourth argument. Its items come from CompareComboFill.
        DBLayer.pPartnerDiscount = New ReportParameterRestrictClass(tbDiscount.Text, GetType(String), chbDiscount.Checked, cbDiscount.SelectedIndex)
        DBLayer.pPartnerIsVeryUsed = New ReportParameterClass(cbIsVeryUsed.SelectedIndex.ToString, GetType(Integer), chbIsVeryUsed.Checked)
        ' The sort order has no checkbox. Index 0 sorts by firm name, 1 by MOL and 2 by code.
        DBLayer.pSortBy = New ReportParameterClass(cbSort.SelectedIndex.ToString, GetType(Integer))

    End Sub

    Protected Overrides Sub LoadNomenclatures()
        m_Partners.Load()
    End Sub

    Protected Overrides Sub InitHelp()
        SetHelpKeyword(Me, GetResource("strHelpPartnersReportForm"))
        Me.Text = GetResource("strHelpPartnersReportForm")
    End Sub

    Protected Overrides Sub InitControls()
        ' This keeps CStr(tbPartnerGroup.Tag) in FillDBLayer from receiving Nothing before any
        ' group is chosen.
        tbPartnerGroup.Tag = String.Empty

        CompareComboFill(cbDiscount, False)

        ' The item order here is the numeric value sent by FillDBLayer, so reordering or inserting
        ' items changes what the data layer receives.
        cbIsVeryUsed.Items.Clear()
        cbIsVeryUsed.Items.Add(GetResource("strAll"))
        cbIsVeryUsed.Items.Add(GetResource("strStateEnabledPartner"))
        cbIsVeryUsed.Items.Add(GetResource("strFrequently"))
        cbIsVeryUsed.Items.Add(GetResource("strStateDisabledPartner"))

        cbPriceGroup.Items.Clear()
        cbPriceGroup.Items.Add(GetResource("strAll"))
        cbPriceGroup.Items.Add(GetResource("strWholesale"))
        cbPriceGroup.Items.Add(GetResource("strRetail"))
        ' The numbered price groups start at index 3, so "Group 1" is sent as 3 and "Group 8" as
        ' 10.
        cbPriceGroup.Items.Add(GetResource("strGroup") + " 1")
        cbPriceGroup.Items.Add(GetResource("strGroup") + " 2")
        cbPriceGroup.Items.Add(GetResource("strGroup") + " 3")
        cbPriceGroup.Items.Add(GetResource("strGroup") + " 4")
        cbPriceGroup.Items.Add(GetResource("strGroup") + " 5")
        cbPriceGroup.Items.Add(GetResource("strGroup") + " 6")
        cbPriceGroup.Items.Add(GetResource("strGroup") + " 7")
        cbPriceGroup.Items.Add(GetResource("strGroup") + " 8")

        cbType.Items.Clear()
        cbType.Items.Add(GetResource("strAll"))
        cbType.Items.Add(GetResource("strUniversalType"))
        cbType.Items.Add(GetResource("strRPTDeliverer"))
        cbType.Items.Add(GetResource("strRPTClient"))
        cbType.Items.Add(GetResource("strRPTTourist"))

        cbSort.Items.Clear()
        cbSort.Items.Add(GetResource("strFirmName"))
        cbSort.Items.Add(GetResource("strFirmMOL"))
        cbSort.Items.Add(GetResource("strFirmCode"))

        ' Suggestions come from m_Partners, the same nomenclature that LoadNomenclatures loads.
        InitAutoComplete(tbPartnerCompany, m_Partners.AutoCompleteSource)


        ' For Russia the labels get fixed Russian text, and the VAT label is widened to 170. The
        ' VAT box then starts 2 pixels right of that label, and its width is tbCity.Right minus
        ' lblVATAccount.Right minus 2, so its right edge lines up with tbCity's.
        If (m_Config.Country = TCountry.cRussia) Then
            lblBulstat.Text = "РНН:"
            lblVATAccount.Width = 170
            tbVATAccount.Left = lblVATAccount.Right + 2
            tbVATAccount.Width = tbCity.Right - lblVATAccount.Right - 2
            lblVATAccount.Text = "Свидетельство о постановке на учет по НДС"
        End If

    End Sub

    ''' <summary>
    ''' Setting index 0 needs the combos already filled by InitControls, because SelectedIndex = 0
    ''' on an empty ComboBox throws ArgumentOutOfRangeException.
    ''' </summary>
    Protected Overrides Sub SetDefaults()
        MyBase.SetDefaults()

        cbDiscount.SelectedIndex = 0
        cbIsVeryUsed.SelectedIndex = 0
        cbPriceGroup.SelectedIndex = 0
        cbType.SelectedIndex = 0
        cbSort.SelectedIndex = 0
    End Sub

#End Region

    ''' <summary>
    ''' Labels are made taller and moved relative to their current positions to fit longer captions.
    ''' For example, in Italian lblCompany grows to height 28 and moves up 6 pixels. Languages not
    ''' listed keep the designer layout.
    ''' </summary>
    Private Sub LocalizeControlsByLanguage()
        Select Case m_Config.Language
            Case TLanguage.LNG_ITALIAN
                lblCompany.Height = 28
                lblPrintName.Height = 28
                lblMOL.Height = 18
                lblBankAcct.Height = 28

                lblCompany.Location = New Point(lblCompany.Location.X, lblCompany.Location.Y - 6)
                lblPrintName.Location = New Point(lblPrintName.Location.X, lblPrintName.Location.Y - 3)
                lblMOL.Location = New Point(lblMOL.Location.X, lblMOL.Location.Y + 8)
                lblBankAcct.Location = New Point(lblBankAcct.Location.X, lblBankAcct.Location.Y - 5)

            Case TLanguage.LNG_CROATIAN
                lblCity.Height = 28
                lblCity.Location = New Point(lblCity.Location.X, lblCity.Location.Y - 3)

            Case TLanguage.LNG_BULGARIAN, TLanguage.LNG_DUTCH, TLanguage.LNG_TURKISH
                lblBankAcct.Height = 28
                lblBankAcct.Location = New Point(lblBankAcct.Location.X, lblBankAcct.Location.Y - 6)

            Case TLanguage.LNG_GREEK, TLanguage.LNG_RUSSIAN
                lblPrintName.Height = 28
                lblMOL.Height = 18

                lblPrintName.Location = New Point(lblPrintName.Location.X, lblPrintName.Location.Y - 3)
                lblMOL.Location = New Point(lblMOL.Location.X, lblMOL.Location.Y + 8)
        End Select
    End Sub
End Class
