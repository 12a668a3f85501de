''' <summary>
''' A filter form for a transfer grouping report. The base form drives it through the overridden
''' hooks: InitDBLayer creates the report's data layer, LoadNomenclatures and InitControls fill the
''' lists, and SetDefaults picks the first entries. FillDBLayer then turns the control values into
''' query parameters. When a configured object exists, the source and destination object combos keep
''' that locked object name on exactly one side.
''' </summary>
Public Class TransferGrouping
    Inherits BaseClasses.StandartReportsFilterForm

    ''' <summary>
    ''' Holds the source combo's text if that combo ends up disabled after Load; both
    ''' SelectedIndexChanged handlers compare against it.
    ''' </summary>
    Private lockedObjectName As String

    Private Sub OperGrouping_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Lock(cmbObjectFrom)
        If Not cmbObjectFrom.Enabled Then
            lockedObjectName = cmbObjectFrom.Text
        End If
    End Sub

    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbDateFrom.KeyPress, tbDateTo.KeyPress
        ' Every typed character is swallowed, so dates can only be set through F4 or a
        ' double-click. FillDBLayer reads the dates from Tag rather than Text.
        e.Handled = True
    End Sub

    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDateFrom.KeyDown, tbDateTo.KeyDown, tbGood.KeyDown, tbUser.KeyDown, cmbObjectFrom.KeyDown, cmbObjectTo.KeyDown
        ' The object combos are wired here too, but only MITextBox senders reach CompleteFields.
        If e.KeyCode = Keys.F4 AndAlso TypeOf sender Is Controls.MITextBox Then
            CompleteFields(CType(sender, Controls.MITextBox))
        End If
    End Sub

    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDateFrom.DoubleClick, tbDateTo.DoubleClick, tbGood.DoubleClick, tbUser.DoubleClick
        ' A double-click reuses the F4 path by passing a synthetic KeyEventArgs.
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

    Private Sub cmbObjectFrom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbObjectFrom.SelectedIndexChanged

        ' If the destination combo holds the locked object and the user picks that same name as
        ' the source, the lock moves to the source. The destination is then freed and reset to
        ' entry 0, so both sides never name the locked object.
        If m_Config.GetObjectID(Nothing, False) > 0 AndAlso Not cmbObjectTo.Enabled AndAlso cmbObjectFrom.Text = lockedObjectName Then
            Lock(cmbObjectFrom)
            cmbObjectTo.Enabled = True
            cmbObjectTo.SelectedIndex = 0

        End If
    End Sub

    Private Sub cmbObjectTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbObjectTo.SelectedIndexChanged

        If m_Config.GetObjectID(Nothing, False) > 0 AndAlso Not cmbObjectFrom.Enabled AndAlso cmbObjectTo.Text = lockedObjectName Then
            Lock(cmbObjectTo)
            cmbObjectFrom.Enabled = True
            ' Entry 0 is what FillDBLayer sends as an empty object filter.
            cmbObjectFrom.SelectedIndex = 0
        End If
    End Sub

    Public Sub New(ByVal dbApp As Data.Database, ByVal dbRep As Data.Database, _
                        ByRef currentConfig As Setup.Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)

        Me.InitializeComponent()

    End Sub

    Protected Overrides Sub InitDBLayer()

        ' The concrete layer is assigned before the base initialization runs, so that step works
        ' on this report's layer.
        m_dbLayer = New TransferGrouping_DBL()
        MyBase.InitDBLayer()

    End Sub

    Protected Overrides Sub FillDBLayer()

        ' Document numbers form an inclusive integer range, with >= for the lower bound and <= for
        ' the upper.
        Me.DBLayer.pDocNoFrom = New BaseClasses.ReportParameterRestrictClass(tbDocFrom.Text, GetType(Integer), ">=")
        Me.DBLayer.pDocNoTo = New BaseClasses.ReportParameterRestrictClass(tbDocTo.Text, GetType(Integer), "<=")

        ' Dates come from Tag, which the completion path fills, not from the displayed text.
        Me.DBLayer.pDateFrom = New BaseClasses.ReportParameterRestrictClass(CStr(tbDateFrom.Tag), GetType(Date), ">=")
        Me.DBLayer.pDateTo = New BaseClasses.ReportParameterRestrictClass(CStr(tbDateTo.Tag), GetType(Date), "<=")

        Me.DBLayer.pGoodName = New BaseClasses.ReportParameterClass(tbGood.Text, GetType(String))
        Me.DBLayer.pUserName = New BaseClasses.ReportParameterClass(tbUser.Text, GetType(String))

        ' The comparison operator is passed as the selected index of cbQtty or cbPrice. The price
        ' filter travels as pExtraRestrict.
        Me.DBLayer.pQuantity = New BaseClasses.ReportParameterRestrictClass(tbQtty.Text, GetType(String), False, cbQtty.SelectedIndex)
        Me.DBLayer.pExtraRestrict = New BaseClasses.ReportParameterRestrictClass(tbPrice.Text, GetType(String), False, cbPrice.SelectedIndex)

        ' The sort index follows the cbSort order: 0 is goods name, 1 is source object, 2 is
        ' destination object.
        Me.DBLayer.pSortBy = New BaseClasses.ReportParameterClass(cbSort.SelectedIndex.ToString(), GetType(Integer))


        ' Index 0 or -1 (no selection) sends an empty name.
        If cmbObjectFrom.SelectedIndex > 0 Then
            Me.DBLayer.pObjectFrom = New BaseClasses.ReportParameterClass(cmbObjectFrom.Text, GetType(String))
        Else
            Me.DBLayer.pObjectFrom = New BaseClasses.ReportParameterClass("", GetType(String))
        End If

        If cmbObjectTo.SelectedIndex > 0 Then
            Me.DBLayer.pObjectTo = New BaseClasses.ReportParameterClass(cmbObjectTo.Text, GetType(String))
        Else
            Me.DBLayer.pObjectTo = New BaseClasses.ReportParameterClass("", GetType(String))
        End If

    End Sub

    Protected Overrides Sub LoadNomenclatures()
        m_Goods.Load()
        m_Users.Load()
    End Sub

    Protected Overrides Sub InitHelp()

        Common.CommonModule.SetHelpKeyword(Me, Resources.Dictionary.GetResource("strHelpTransferGroupingReportForm"))
        Me.Text = Resources.Dictionary.GetResource("strHelpTransferGroupingReportForm")

    End Sub

    Protected Overrides Sub InitControls()

        CompareComboFill(cbQtty, True)
        CompareComboFill(cbPrice, False)

        cbOperation.Items.Clear()
        cbOperation.Items.Add(Resources.Dictionary.GetResource("strRPTTransfer"))

        cbSort.Items.Clear()
        cbSort.Items.Add(Resources.Dictionary.GetResource("strGoodName"))
        cbSort.Items.Add(Resources.Dictionary.GetResource("strObjectFrom"))
        cbSort.Items.Add(Resources.Dictionary.GetResource("strObjectReportTo"))

        ' Both combos list the Name column of the objects table.
        FillComboFromDB(cmbObjectFrom, "objects", "Name")
        FillComboFromDB(cmbObjectTo, "objects", "Name")

        ' The suggestions come from the goods and users lists loaded in LoadNomenclatures.
        InitAutoComplete(tbGood, m_Goods.AutoCompleteSource)
        InitAutoComplete(tbUser, m_Users.AutoCompleteSource)

    End Sub

    Protected Overrides Sub SetDefaults()

        ' The base defaults run first, then each combo starts at its first entry, so sorting
        ' defaults to goods name.
        MyBase.SetDefaults()

        cbQtty.SelectedIndex = 0
        cbPrice.SelectedIndex = 0
        cbOperation.SelectedIndex = 0
        cbSort.SelectedIndex = 0

    End Sub

End Class
