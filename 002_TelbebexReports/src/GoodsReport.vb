' A filter form for a goods report collects criteria from text boxes, combo boxes and check boxes
' and turns them into report parameters on a GoodsReport_DBL data layer. It overrides hooks of
' StandartReportsFilterForm: InitDBLayer creates the layer, InitControls fills the combo lists,
' SetDefaults picks the starting items, and FillDBLayer copies the current filter state into the
' layer. Several parameters carry a combo's SelectedIndex as an integer, so the order in which
' InitControls adds items sets the values the data layer receives. The barcode boxes share a
' ControlOnFocus stack, and some labels are moved or resized on load to suit the UI language.
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Common
Imports Telbebex.Resources
Imports Telbebex.Data
Imports Telbebex.Nomenclatures
Imports Telbebex.Controls
Imports Telbebex.Setup

Public Class GoodsReport
    Inherits StandartReportsFilterForm

    ''' <summary>
    ''' The base constructor runs first with the two databases and the configuration, and only then
    ''' does InitializeComponent create the designer controls.
    ''' </summary>
    Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByRef currentConfig As Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The language layout tweaks run on Load, after InitializeComponent has placed the labels at
    ''' their designer positions.
    ''' </summary>
    Private Sub GoodsReport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        LocalizeControlsByLanguage()
    End Sub

    ''' <summary>
    ''' F4 in the name, print name or code box passes that box to CompleteFields. Other keys go
    ''' through untouched, so these boxes still accept typing.
    ''' </summary>
    Private Sub TextBoxes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbGoodName.KeyDown, tbGoodPrintName.KeyDown, tbGoodCode.KeyDown

        If e.KeyCode = Keys.F4 Then
            CompleteFields(CType(sender, MITextBox))
        End If

    End Sub

    ''' <summary>
    ''' A synthetic F4 KeyEventArgs is built and sent to TextBoxes_KeyDown, so a double-click takes
    ''' the same path as pressing F4.
    ''' </summary>
    Private Sub tbName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbGoodName.DoubleClick, tbGoodPrintName.DoubleClick, tbGoodCode.DoubleClick, tbGoodGroup.DoubleClick

        TextBoxes_KeyDown(sender, New System.Windows.Forms.KeyEventArgs(Keys.F4))

    End Sub

    ''' <summary>
    ''' The group box is effectively read-only to typing. Every key except F4 and Delete has its key
    ''' press suppressed, so its text changes only through CompleteGroups or by being cleared.
    ''' </summary>
    Private Sub tbGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbGoodGroup.KeyDown

        Select Case e.KeyCode
            Case Keys.F4, Keys.Delete
                If e.KeyCode = Keys.F4 Then CompleteGroups(CType(sender, MITextBox))
                If e.KeyCode = Keys.Delete Then
                    ' Text and Tag are cleared together because FillDBLayer reads the group filter
                    ' from Tag, not Text. Clearing only the text would leave the old group in the
                    ' report.
                    CType(sender, MITextBox).Text = String.Empty
                    CType(sender, MITextBox).Tag = Nothing
                    e.Handled = False
                End If
            Case Else
                e.SuppressKeyPress = True
        End Select

    End Sub

    ''' <summary>
    ''' A barcode box is pushed when it gains focus unless it is already on top of the stack,
    ''' compared by hash code. For example, entering tbBarcode1 on an empty stack gives a count of
    ''' 1, and entering it again while it is on top keeps the count at 1.
    ''' </summary>
    Private Sub tbBarcode1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBarcode1.Enter, tbBarcode2.Enter, tbBarcode3.Enter
        If ControlOnFocus.Count > 0 Then
            If ControlOnFocus.Peek.GetHashCode <> sender.GetHashCode Then
                ControlOnFocus.Push(sender)
            End If
        Else
            ControlOnFocus.Push(sender)
        End If
    End Sub

    Private Sub tbBarcode1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBarcode1.Leave, tbBarcode2.Leave, tbBarcode3.Leave
        ' Leave pops whatever is on top, so this relies on Enter having pushed the box being left.
        ' The Count check keeps Pop from running on an empty stack.
        If ControlOnFocus.Count > 0 Then ControlOnFocus.Pop()
    End Sub

    Protected Overrides Sub InitDBLayer()
        ' The goods-specific layer is assigned before the base InitDBLayer runs, so the base code
        ' works on this instance.
        m_dbLayer = New GoodsReport_DBL
        MyBase.InitDBLayer()
    End Sub

    ''' <summary>
    ''' Each parameter wraps a control value with its type and, where given, the check box that
    ''' enables it. The Restrict variants add the SelectedIndex of a comparison combo filled by
    ''' CompareComboFill.
    ''' </summary>
    Protected Overrides Sub FillDBLayer()

        DBLayer.pGoodCode = New ReportParameterClass(tbGoodCode.Text, GetType(String))
        DBLayer.pGoodName = New ReportParameterClass(tbGoodName.Text, GetType(String))
        DBLayer.pNote = New ReportParameterClass(tbGoodPrintName.Text, GetType(String))
        DBLayer.pGoodMeasure1 = New ReportParameterClass(cbMeasure1.Text, GetType(String), chbMeasure1.Checked)
        DBLayer.pGoodMeasure2 = New ReportParameterClass(cbMeasure2.Text, GetType(String), chbMeasure2.Checked)
        DBLayer.pGoodVATGroup = New ReportParameterClass(cbVATGroup.Text, GetType(String), chbVATGroup.Checked)
        DBLayer.pExtraRestrict = New ReportParameterRestrictClass(tbRatio.Text, GetType(String), chbRatio.Checked, cbRatio.SelectedIndex)
        ' The price group index maps as follows: 0 is all, 1 wholesale, 2 retail, and 3 to 10 are
        ' groups 1 to 8, matching the item order in InitControls.
        DBLayer.pExtra2 = New ReportParameterClass(cbPriceOutGroup.SelectedIndex.ToString, GetType(Integer), False)
        DBLayer.pGoodPrice = New ReportParameterRestrictClass(tbPriceOut.Text, GetType(String), chbPriceOut.Checked, cbPriceOut.SelectedIndex)
        DBLayer.pGoodPriceIn = New ReportParameterRestrictClass(tbPriceIn.Text, GetType(String), chbPriceIn.Checked, cbPriceIn.SelectedIndex)
        DBLayer.pGoodBarCode = New ReportParameterClass(tbBarcode1.Text, GetType(String), chbBarcode1.Checked)
        DBLayer.pGoodBarcode2 = New ReportParameterClass(tbBarcode2.Text, GetType(String), chbBarcode2.Checked)
        DBLayer.pGoodBarcode3 = New ReportParameterClass(tbBarcode3.Text, GetType(String), chbBarcode3.Checked)
        DBLayer.pGoodCatalog = New ReportParameterClass(tbCatalog1.Text, GetType(String), chbCatalog1.Checked)
        DBLayer.pGoodCatalog2 = New ReportParameterClass(tbCatalog2.Text, GetType(String), chbCatalog2.Checked)
        DBLayer.pGoodCatalog3 = New ReportParameterClass(tbCatalog3.Text, GetType(String), chbCatalog3.Checked)
        DBLayer.pGoodMinQtty = New ReportParameterRestrictClass(tbMinQtty.Text, GetType(String), chbMinQtty.Checked, cbMinQtty.SelectedIndex)
        DBLayer.pGoodNomQtty = New ReportParameterRestrictClass(tbNormQtty.Text, GetType(String), chbNormQtty.Checked, cbNormQtty.SelectedIndex)
        DBLayer.pGoodType = New ReportParameterClass(cbType.SelectedIndex.ToString, GetType(Integer), chbType.Checked)
        DBLayer.pExtra3 = New ReportParameterClass(cbIsRecipe.SelectedIndex.ToString, GetType(Integer), chbIsRecipe.Checked)
        DBLayer.pGoodDescription = New ReportParameterClass(tbDescription.Text, GetType(String), chbDescription.Checked)
        ' The group value comes from Tag, which InitControls sets to an empty string and the
        ' Delete key sets to Nothing.
        DBLayer.pGoodGroup = New ReportParameterClass(CStr(tbGoodGroup.Tag), GetType(String), chbGroup.Checked)
        ' The same cmbStatus index feeds both pExtra and pGoodIsVeryUsed: 0 all, 1 available, 2
        ' frequently used, 3 discontinued.
        DBLayer.pExtra = New ReportParameterClass(cmbStatus.SelectedIndex.ToString, GetType(Integer))
        DBLayer.pGoodIsVeryUsed = New ReportParameterClass(cmbStatus.SelectedIndex.ToString, GetType(Integer))
        DBLayer.pSortBy = New ReportParameterClass(cbSort.SelectedIndex.ToString, GetType(Integer))
    End Sub

    Protected Overrides Sub LoadNomenclatures()
        ' This loads m_Goods, whose AutoCompleteSource InitControls hands to the name box.
        m_Goods.Load()
    End Sub

    Protected Overrides Sub InitHelp()
        ' One resource string serves as both the help keyword and the window title.
        SetHelpKeyword(Me, GetResource("strHelpGoodsReportForm"))
        Me.Text = GetResource("strHelpGoodsReportForm")
    End Sub

    Protected Overrides Sub InitControls()
        ' The group Tag starts as an empty string, so FillDBLayer has a string to read before any
        ' group is chosen.
        tbGoodGroup.Tag = String.Empty

        FillMeasures()

        FillVATGroups()

        ' The ratio and quantity comparison combos pass True to CompareComboFill, while the two
        ' price combos pass False.
        CompareComboFill(cbRatio, True)

        CompareComboFill(cbPriceOut, False)

        CompareComboFill(cbPriceIn, False)

        cbPriceOutGroup.Items.Clear()
        cbPriceOutGroup.Items.Add(GetResource("strAll"))
        cbPriceOutGroup.Items.Add(GetResource("strWholesale"))
        cbPriceOutGroup.Items.Add(GetResource("strRetail"))
        cbPriceOutGroup.Items.Add(GetResource("strGroup") + " 1")
        cbPriceOutGroup.Items.Add(GetResource("strGroup") + " 2")
        cbPriceOutGroup.Items.Add(GetResource("strGroup") + " 3")
        cbPriceOutGroup.Items.Add(GetResource("strGroup") + " 4")
        cbPriceOutGroup.Items.Add(GetResource("strGroup") + " 5")
        cbPriceOutGroup.Items.Add(GetResource("strGroup") + " 6")
        cbPriceOutGroup.Items.Add(GetResource("strGroup") + " 7")
        cbPriceOutGroup.Items.Add(GetResource("strGroup") + " 8")

        CompareComboFill(cbMinQtty, True)

        CompareComboFill(cbNormQtty, True)

        ' The type index sent by FillDBLayer is 0 for all, and 1 to 10 for the types in the order
        ' added here, so inserting an item shifts every later value.
        cbType.Items.Clear()
        cbType.Items.Add(GetResource("strAll"))
        cbType.Items.Add(GetResource("strTypeStandard"))
        cbType.Items.Add(GetResource("strTypeExcise"))
        cbType.Items.Add(GetResource("strTypeDraughtBeer"))
        cbType.Items.Add(GetResource("strTypeWork"))
        cbType.Items.Add(GetResource("strTypeService"))
        cbType.Items.Add(GetResource("strTypePayment"))
        cbType.Items.Add(GetResource("strTypeLottaryTicket"))
        cbType.Items.Add(GetResource("strTypeStandardWithPacking"))
        cbType.Items.Add(GetResource("strTypePacking"))
        cbType.Items.Add(GetResource("strTypeOther"))

        ' The recipe index is 0 for all, 1 for recipes only and 2 for non-recipes.
        cbIsRecipe.Items.Clear()
        cbIsRecipe.Items.Add(GetResource("strAll"))
        cbIsRecipe.Items.Add(GetResource("strRecipes"))
        cbIsRecipe.Items.Add(GetResource("strNotRecipes"))

        cmbStatus.Items.Clear()
        cmbStatus.Items.Add(GetResource("strAll"))
        cmbStatus.Items.Add(GetResource("strStateAvailable"))
        cmbStatus.Items.Add(GetResource("strFrequently"))
        cmbStatus.Items.Add(GetResource("strStateDiscontinued"))

        ' The sort index is 0 for sort by name and 1 for sort by code.
        cbSort.Items.Clear()
        cbSort.Items.Add(GetResource("strGoodsName"))
        cbSort.Items.Add(GetResource("strGoodsCode"))

        ' Autocomplete suggestions for the name box come from the goods loaded into m_Goods.
        InitAutoComplete(tbGoodName, m_Goods.AutoCompleteSource)

    End Sub

    Protected Overrides Sub SetDefaults()
        ' The base defaults are applied first, then each combo is set to its first item. For
        ' measures and VAT this assumes FillComboFromDB added at least one row, because setting
        ' index 0 on an empty ComboBox throws.
        MyBase.SetDefaults()

        cbMeasure1.SelectedIndex = 0
        cbMeasure2.SelectedIndex = 0
        cbVATGroup.SelectedIndex = 0
        cbRatio.SelectedIndex = 0
        cbPriceOut.SelectedIndex = 0
        cbPriceIn.SelectedIndex = 0
        cbPriceOutGroup.SelectedIndex = 0
        cbMinQtty.SelectedIndex = 0
        cbNormQtty.SelectedIndex = 0
        cbType.SelectedIndex = 0
        cbIsRecipe.SelectedIndex = 0
        ' Status starts at index 1, so by default the report lists available goods rather than all
        ' of them.
        cmbStatus.SelectedIndex = 1
        cbSort.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Long captions in some languages get taller labels moved up, so wrapped text stays centred on
    ''' the row. For example, in German a label at Y 100 becomes 28 high at Y 95. Vietnamese and
    ''' Romanian keep the designer layout.
    ''' </summary>
    Private Sub LocalizeControlsByLanguage()

        Select Case m_Config.Language
            Case Common.CommonModule.TLanguage.lgDeutsch
                lblPrintName.Height = 28
                lblMeasure1.Height = 28
                lblMeasure2.Height = 28
                lblPriceIn.Height = 28
                lblMinQtty.Height = 28
                ' The norm quantity label is shrunk to 18 and moved down 6, the opposite of the
                ' other labels. For example, a label at Y 100 moves to Y 106.
                lblNormQtty.Height = 18
                ' The shifts are relative to the current position, so running this method a second
                ' time would move the labels again.
                lblPrintName.Location = New Point(lblPrintName.Location.X, lblPrintName.Location.Y - 5)
                lblMeasure1.Location = New Point(lblMeasure1.Location.X, lblMeasure1.Location.Y - 5)
                lblMeasure2.Location = New Point(lblMeasure2.Location.X, lblMeasure2.Location.Y - 5)
                lblPriceIn.Location = New Point(lblPriceIn.Location.X, lblPriceIn.Location.Y - 5)
                lblMinQtty.Location = New Point(lblMinQtty.Location.X, lblMinQtty.Location.Y - 5)
                lblNormQtty.Location = New Point(lblNormQtty.Location.X, lblNormQtty.Location.Y + 6)
            Case Common.CommonModule.TLanguage.lgFrançais
                lblPrintName.Height = 28
                lblMeasure1.Height = 28
                lblMeasure2.Height = 28
                lblMinQtty.Height = 28
                lblNormQtty.Height = 18
                lblPrintName.Location = New Point(lblPrintName.Location.X, lblPrintName.Location.Y - 7)
                lblMeasure1.Location = New Point(lblMeasure1.Location.X, lblMeasure1.Location.Y - 6)
                lblMeasure2.Location = New Point(lblMeasure2.Location.X, lblMeasure2.Location.Y - 5)
                lblMinQtty.Location = New Point(lblMinQtty.Location.X, lblMinQtty.Location.Y - 5)
                lblNormQtty.Location = New Point(lblNormQtty.Location.X, lblNormQtty.Location.Y + 6)
            Case Common.CommonModule.TLanguage.lgEspañol, Common.CommonModule.TLanguage.lgPolski
                lblMeasure1.Height = 28
                lblMeasure2.Height = 28
                lblMeasure1.Location = New Point(lblMeasure1.Location.X, lblMeasure1.Location.Y - 5)
                lblMeasure2.Location = New Point(lblMeasure2.Location.X, lblMeasure2.Location.Y - 5)
            Case Common.CommonModule.TLanguage.lgLV
                lblVATGroup.Height = 28
                lblVATGroup.Location = New Point(lblVATGroup.Location.X, lblVATGroup.Location.Y - 5)
            Case Common.CommonModule.TLanguage.lgVietnamese, Common.CommonModule.TLanguage.lgRomana
        End Select
    End Sub

    Private Sub FillMeasures()

        ' The two measure lists come from the goods table's Measure1 and Measure2 columns.
        FillComboFromDB(Me.cbMeasure1, "goods", "Measure1")
        FillComboFromDB(Me.cbMeasure2, "goods", "Measure2")

    End Sub

    Private Sub FillVATGroups()

        ' The VAT group list is filled from the Name column of the vatgroups table.
        FillComboFromDB(cbVATGroup, "vatgroups", "Name")

    End Sub


End Class
