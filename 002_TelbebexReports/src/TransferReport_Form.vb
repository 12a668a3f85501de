' Collects filters for a report of transfers between a source and a destination object and hands
' them to a TransferReport_DBL instance as parameter objects. The overridden hooks supply the data
' layer, combo contents, help text, layout and defaults, and FillDBLayer turns the current control
' values into parameters. The date boxes can't be typed into: they get their value through the F4
' or double-click completion path, which keeps the chosen date in Tag. When the source combo is
' left disabled at load, lockedObjectName lets that lock move between the source and destination
' combos.
#Region "Imports"

Imports Telbebex.Common
Imports Telbebex.Data
Imports Telbebex.Resources
Imports Telbebex.Nomenclatures

#End Region

Public Class TransferReport_Form
#Region "Variables & Properties"

    ''' <summary>
    ''' Set only when cmbFromObject is disabled after Lock at load. The two SelectedIndexChanged
    ''' handlers compare the selected text against it to decide when to move the lock.
    ''' </summary>
    Dim lockedObjectName As String

#End Region

#Region "Constructor"

    Public Sub New(ByVal dbApp As Telbebex.Data.Database, ByVal dbRep As Telbebex.Data.Database, ByRef currentConfig As Telbebex.Setup.Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)
        InitializeComponent()
    End Sub

#End Region

#Region "Form Handlers"

    Private Sub OperationsPeriod_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Lock(cmbFromObject)
        ' Enabled is read after Lock, so the name is captured only if the combo ended up disabled.
        If Not cmbFromObject.Enabled Then lockedObjectName = cmbFromObject.Text
        LocalizeControlsByLanguage()
    End Sub

#End Region

#Region "TextBoxes' Specific"

    Private Sub tbDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbDateFrom.KeyPress, tbDateTo.KeyPress, tbProductionDateFrom.KeyPress, tbProductionDateTo.KeyPress, tbEndDateFrom.KeyPress, tbEndDateTo.KeyPress
        ' Swallows every typed character in the date boxes. Their values come only from
        ' CompleteFields, and the Delete handling in KeyDown can clear them.
        e.Handled = True
    End Sub

    Private Sub TextBoxes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbGood.KeyDown, tbGoodCode.KeyDown, tbDateTo.KeyDown, tbDateFrom.KeyDown, tbUser.KeyDown, cmbFromObject.KeyDown, cmbToObject.KeyDown, tbProductionDateFrom.KeyDown, tbProductionDateTo.KeyDown, tbEndDateFrom.KeyDown, tbEndDateTo.KeyDown
        ' Completion applies only to MITextBox senders. The combos in this handler list fall
        ' through to the Delete check, which ignores them.
        If e.KeyCode = Keys.F4 AndAlso TypeOf sender Is Telbebex.Controls.MITextBox Then CompleteFields(CType(sender, Telbebex.Controls.MITextBox))
        If e.KeyCode = Keys.Delete Then
            Select Case CType(sender, Control).Name
                Case "tbDateFrom", "tbDateTo", "tbProductionDateFrom", "tbProductionDateTo", "tbEndDateFrom", "tbEndDateTo"
                    ' Tag is cleared too because FillDBLayer reads the dates from Tag, not Text. A
                    ' stale Tag would keep filtering by the removed date.
                    CType(sender, Control).Text = String.Empty
                    CType(sender, Control).Tag = Nothing
                    e.Handled = False
            End Select
        End If
    End Sub

    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles tbGood.DoubleClick, tbGoodCode.DoubleClick, tbDateTo.DoubleClick, tbDateFrom.DoubleClick, tbUser.DoubleClick, cmbFromObject.DoubleClick, cmbToObject.DoubleClick, tbProductionDateFrom.DoubleClick, tbProductionDateTo.DoubleClick, tbEndDateFrom.DoubleClick, tbEndDateTo.DoubleClick
        ' Double-click reuses the F4 path with a synthetic key event, so it never reaches the
        ' Delete branch.
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

    Private Sub tbBarcode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarcode.Enter
        ' ControlOnFocus is used as a stack. Entering pushes the barcode box unless it is already
        ' on top (compared by hash code), so repeated Enter events don't stack duplicates.
        If ControlOnFocus.Count > 0 Then
            If ControlOnFocus.Peek.GetHashCode <> sender.GetHashCode Then
                ControlOnFocus.Push(sender)
            End If
        Else
            ControlOnFocus.Push(sender)
        End If
    End Sub

    Private Sub tbBarcode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarcode.Leave
        ' Leave pops whatever is on top, guarded only against an empty stack.
        If ControlOnFocus.Count > 0 Then
            ControlOnFocus.Pop()
        End If
    End Sub

#End Region

#Region "User Interface"

    Protected Overrides Sub InitDBLayer()
        ' Assigned before the base call so the base initialisation works with this report's data
        ' layer.
        m_dbLayer = New TransferReport_DBL
        MyBase.InitDBLayer()
    End Sub

    Protected Overrides Sub FillDBLayer()
        ' Restrict parameters carry a comparison operator, so each From/To pair forms an inclusive
        ' range. For example, document numbers 10 and 20 become >= 10 and <= 20.
        DBLayer.pDocNoFrom = New BaseClasses.ReportParameterRestrictClass(tbDocNumFrom.Text.Trim, GetType(Integer), True, ">=")
        DBLayer.pDocNoTo = New BaseClasses.ReportParameterRestrictClass(tbDocNumTo.Text.Trim, GetType(Integer), True, "<=")
        DBLayer.pDateFrom = New BaseClasses.ReportParameterRestrictClass(CStr(tbDateFrom.Tag), GetType(Date), True, ">=")
        DBLayer.pDateTo = New BaseClasses.ReportParameterRestrictClass(CStr(tbDateTo.Tag), GetType(Date), True, "<=")
        DBLayer.pGoodCode = New BaseClasses.ReportParameterClass(tbGoodCode.Text, GetType(String))
        DBLayer.pGoodName = New BaseClasses.ReportParameterClass(tbGood.Text, GetType(String))
        DBLayer.pGoodBarCode = New BaseClasses.ReportParameterClass(tbBarcode.Text, GetType(String), chbBarcode.Checked)
        DBLayer.pGoodCatalog = New BaseClasses.ReportParameterClass(tbCatalog.Text, GetType(String), chbCatalog.Checked)
        ' Only a selection past the first item filters by object name. Index 0, or -1 with nothing
        ' selected, sends an empty value.
        If cmbFromObject.SelectedIndex > 0 Then
            DBLayer.pObjectFrom = New BaseClasses.ReportParameterClass(cmbFromObject.Text, GetType(String))
        Else
            DBLayer.pObjectFrom = New BaseClasses.ReportParameterClass("", GetType(String))
        End If
        If cmbToObject.SelectedIndex > 0 Then
            DBLayer.pObjectTo = New BaseClasses.ReportParameterClass(cmbToObject.Text, GetType(String))
        Else
            DBLayer.pObjectTo = New BaseClasses.ReportParameterClass("", GetType(String))
        End If
        DBLayer.pUserName = New BaseClasses.ReportParameterClass(tbUser.Text, GetType(String), chbUser.Checked)
        ' Report type and sort order are sent as indexes, following the item order added in
        ' InitControls: type 0 is standard and 1 is all prices, and sort runs 0 to 4.
        DBLayer.pExtra = New BaseClasses.ReportParameterClass(cmbReportType.SelectedIndex.ToString, GetType(Integer))
        DBLayer.pSortBy = New BaseClasses.ReportParameterClass(cmbSort.SelectedIndex.ToString, GetType(Integer))
        'Lots

        If tbLot.Visible Then
            DBLayer.pExtra2 = New BaseClasses.ReportParameterClass(tbLot.Text, GetType(String), chbLot.Checked)
            DBLayer.pLotSerial = New BaseClasses.ReportParameterClass(tbSerial.Text, GetType(String), chbSerial.Checked)
            ' One checkbox enables each date pair, so both bounds of the production range, and
            ' likewise of the end range, are switched on or off together.
            DBLayer.pLotProductionDateFrom = New BaseClasses.ReportParameterRestrictClass(CStr(tbProductionDateFrom.Tag), GetType(DateTime), chbProductionDate.Checked, ">=")
            DBLayer.pLotProductionDateTo = New BaseClasses.ReportParameterRestrictClass(CStr(tbProductionDateTo.Tag), GetType(DateTime), chbProductionDate.Checked, "<=")
            DBLayer.pLotEndDateFrom = New BaseClasses.ReportParameterRestrictClass(CStr(tbEndDateFrom.Tag), GetType(DateTime), chbEndDate.Checked, ">=")
            DBLayer.pLotEndDateTo = New BaseClasses.ReportParameterRestrictClass(CStr(tbEndDateTo.Tag), GetType(DateTime), chbEndDate.Checked, "<=")
            DBLayer.pLotLocation = New BaseClasses.ReportParameterClass(tbLocation.Text, GetType(String), chbLocation.Checked)
        End If
        DBLayer.pNote = New BaseClasses.ReportParameterClass(tbNote.Text, GetType(String), chbNote.Checked)
    End Sub

    Protected Overrides Sub LoadNomenclatures()
        m_Goods.Load()
        m_Objects.Load()
        m_Users.Load()
    End Sub

    Protected Overrides Sub InitHelp()
        ' The same resource string serves as both the help keyword and the window title.
        Dim helpConst As String = Dictionary.GetResource("strHelpTransferReportForm")
        SetHelpKeyword(Me, helpConst)
        Me.Text = helpConst
    End Sub

    Protected Overrides Sub InitControls()
        ' Items are cleared first so repeated initialisation doesn't duplicate the entries.
        With cmbReportType.Items
            .Clear()
            .Add(Dictionary.GetResource("strStandard"))
            .Add(Dictionary.GetResource("strAllPrices"))
        End With
        cmbReportType.SelectedIndex = 0
        With cmbSort.Items
            .Clear()
            .Add(Dictionary.GetResource("strByID"))
            .Add(Dictionary.GetResource("strDate"))
            .Add(Dictionary.GetResource("strGoodsName"))
            .Add(Dictionary.GetResource("strGoodsCode"))
            .Add(Dictionary.GetResource("strObject"))
        End With
        FillComboFromDB(cmbFromObject, "objects", "Name")
        FillComboFromDB(cmbToObject, "objects", "Name")
        cmbSort.SelectedIndex = 0
        InitAutoComplete(tbGood, m_Goods.AutoCompleteSource)
        InitAutoComplete(tbUser, m_Users.AutoCompleteSource)
    End Sub

    Protected Overrides Sub SpecifyDesign()
        If Not m_Config.Lot Then
            pnlLots.Hide()
            ' The height shrinks by 120 while Top moves down by 60, so the form keeps its previous
            ' vertical centre.
            Me.Height -= 120
            Me.Top += 60
        End If
    End Sub

    Protected Overrides Sub SetDefaults()
        MyBase.SetDefaults()
        cmbReportType.SelectedIndex = 0
        cmbSort.SelectedIndex = 0
        ' The lot checkbox defaults to on exactly when lots are enabled in the configuration.
        chbLot.Checked = m_Config.Lot
        chbSerial.Checked = False
        chbProductionDate.Checked = False
        chbEndDate.Checked = False
        chbLocation.Checked = False
    End Sub

    Private Sub cmbFromObject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFromObject.SelectedIndexChanged
        ' Runs only when GetObjectID returns above zero, the destination is currently locked, and
        ' the source has just been set to the locked object's name. The lock then moves back to
        ' the source, and the destination is re-enabled and reset to index 0, so the locked object
        ' never sits on both sides.
        If m_Config.GetObjectID(Nothing, False) > 0 AndAlso Not cmbToObject.Enabled AndAlso cmbFromObject.Text = lockedObjectName Then
            Lock(cmbFromObject)
            cmbToObject.Enabled = True
            cmbToObject.SelectedIndex = 0
        End If
    End Sub

    Private Sub cmbToObject_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbToObject.SelectedIndexChanged
        ' Mirror of the source handler: choosing the locked object as the destination moves the
        ' lock onto cmbToObject, then re-enables and resets the source combo.
        If m_Config.GetObjectID(Nothing, False) > 0 AndAlso Not cmbFromObject.Enabled AndAlso cmbToObject.Text = lockedObjectName Then
            Lock(cmbToObject)
            cmbFromObject.Enabled = True
            cmbFromObject.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Resets labels location to fit better in different dictionary
    ''' </summary>
    Private Sub LocalizeControlsByLanguage()
        Select Case m_Config.Language
            ' The empty case leaves the designer layout unchanged for these languages.
            Case TLanguage.lngNone, TLanguage.lngBulgarian
            Case TLanguage.lngAlbanian
                lblLocation.Location = New Point(lblLocation.Location.X - 5, lblLocation.Location.Y)
            ' These languages get a taller report-type label, raised 5 pixels, so a longer caption
            ' can wrap onto two lines.
            Case TLanguage.lngGreek, TLanguage.lngRomanian, TLanguage.lngSerbian
                lblReportType.Height = 26
                lblReportType.Location = New Point(lblReportType.Location.X, lblReportType.Location.Y - 5)
            Case TLanguage.lngTurkish
                lblSortBy.Height = 26
                lblSortBy.Location = New Point(lblSortBy.Location.X, lblSortBy.Location.Y - 5)
        End Select
    End Sub

#End Region

End Class
