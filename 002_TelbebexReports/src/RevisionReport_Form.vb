' Collects the filters for a revision report and hands them to a report data layer. The
' constructor stores a flag that InitDBLayer later uses to pick between two data-layer types.
' FillDBLayer copies each filter into a parameter object, taking the value and, where one exists,
' the paired checkbox state. Most values come from a control's Text, but dates and the goods group
' come from its Tag. Key handlers block typing in the date and group boxes, so those boxes are
' filled through F4 or a double-click and emptied with Delete.
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Common
Imports Telbebex.Controls
Imports Telbebex.Resources

Public Class RevisionReport_Form
    ''' <summary>
    ''' Set in the constructor and read only by InitDBLayer, where it chooses the old or the current
    ''' revisions data layer.
    ''' </summary>
    Private m_IsOldReport As Boolean

    Public Sub New(ByVal dbApp As Telbebex.Data.Database, ByVal dbRep As Telbebex.Data.Database, ByRef currentConfig As Setup.Configuration, ByVal isOldReport As Boolean)
        MyBase.New(dbApp, dbRep, currentConfig)
        InitializeComponent()
        m_IsOldReport = isOldReport
    End Sub

    Private Sub RevisionReport_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Lock(cmbObject)
    End Sub

#Region "TextsHandles"

    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
       Handles tbDateFrom.KeyPress, tbDateTo.KeyPress, tbProductionDateFrom.KeyPress, tbProductionDateTo.KeyPress, _
               tbEndDateFrom.KeyPress, tbEndDateTo.KeyPress
        ' Every typed character is swallowed, so the date boxes can't be edited by hand. Their
        ' values arrive through CompleteFields and are read from Tag in FillDBLayer.
        e.Handled = True
    End Sub

    Private Sub GroupTextBoxes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles tbGoodsGroup.KeyDown
        ' Only F4 and Delete do anything here, and every other key is suppressed. F4 opens
        ' CompleteGroups, and Delete clears both the key held in Tag and the shown text.
        If e.KeyCode = Keys.F4 Or e.KeyCode = Keys.Delete Then

            If e.KeyCode = Keys.F4 Then CompleteGroups(CType(sender, MITextBox))
            If e.KeyCode = Keys.Delete Then
                ' Reset to an empty string, the same value InitControls starts with, because
                ' FillDBLayer reads this Tag as the group value.
                CType(sender, MITextBox).Tag = ""
                CType(sender, MITextBox).Text = String.Empty
                e.Handled = False
            End If
        Else
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub GroupTextBoxes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles tbGoodsGroup.DoubleClick
        ' A double-click is handled as an F4 press, so it opens the same group picker.
        GroupTextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles tbGood.KeyDown, tbGoodCode.KeyDown, tbUser.KeyDown, tbDateFrom.KeyDown, tbDateTo.KeyDown, _
     tbProductionDateFrom.KeyDown, tbProductionDateTo.KeyDown, tbEndDateFrom.KeyDown, tbEndDateTo.KeyDown

        If e.KeyCode = Keys.F4 Then
            ' F4 on any of the handled boxes, whether goods, code, user or dates, opens the
            ' matching completion for that box.
            CompleteFields(CType(sender, MITextBox))
        End If

        ' Delete clears only the six date boxes. In tbGood, tbGoodCode and tbUser, Delete keeps
        ' its normal editing behaviour.
        If e.KeyCode = Keys.Delete AndAlso (CType(sender, Control).Name = "tbDateTo" Or _
           CType(sender, Control).Name = "tbDateFrom" Or _
           CType(sender, Control).Name = "tbProductionDateFrom" Or _
           CType(sender, Control).Name = "tbProductionDateTo" Or _
           CType(sender, Control).Name = "tbEndDateFrom" Or _
           CType(sender, Control).Name = "tbEndDateTo") Then

            CType(sender, Control).Text = String.Empty
            CType(sender, Control).Tag = Nothing
            e.Handled = False
        End If
    End Sub

    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles tbGood.DoubleClick, tbGoodCode.DoubleClick, tbUser.DoubleClick, tbDateFrom.DoubleClick, tbDateTo.DoubleClick, _
     tbProductionDateFrom.DoubleClick, tbProductionDateTo.DoubleClick, tbEndDateFrom.DoubleClick, tbEndDateTo.DoubleClick
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

    Private Sub tbBarCode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles tbBarCode.Enter
        ' Pushes the barcode box onto the shared focus stack, unless the entry already on top has
        ' the same hash code. This prevents two identical entries in a row.
        If CommonModule.ControlOnFocus.Count > 0 Then
            If CommonModule.ControlOnFocus.Peek.GetHashCode <> sender.GetHashCode Then
                CommonModule.ControlOnFocus.Push(sender)
            End If
        Else
            CommonModule.ControlOnFocus.Push(sender)
        End If
    End Sub

    Private Sub tbBarCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles tbBarCode.Leave
        ' Leaving the box removes the top entry. The Count check keeps Pop from failing on an
        ' empty stack.
        If CommonModule.ControlOnFocus.Count > 0 Then
            CommonModule.ControlOnFocus.Pop()
        End If
    End Sub

#End Region

#Region "Methods"

    Protected Overrides Sub InitDBLayer()
        ' The data layer is created before the base InitDBLayer runs, so the base works on the
        ' instance chosen here.
        If m_IsOldReport Then
            m_dbLayer = New OperationsReport_Revisions_Old_DBL
        Else
            m_dbLayer = New OperationsReport_Revisions_DBL
        End If

        MyBase.InitDBLayer()
    End Sub

    Protected Overrides Sub FillDBLayer()
        ' Document numbers and issue dates become a range, joined by >= and <=. The dates are read
        ' from Tag because the picker stores the value there and not in the text.
        m_dbLayer.pDocNoFrom = New ReportParameterRestrictClass(tbDocFrom.Text, GetType(Integer), ">=")
        m_dbLayer.pDocNoTo = New ReportParameterRestrictClass(tbDocTo.Text, GetType(Integer), "<=")
        m_dbLayer.pDateFrom = New ReportParameterRestrictClass(CStr(tbDateFrom.Tag), GetType(Date), ">=")
        m_dbLayer.pDateTo = New ReportParameterRestrictClass(CStr(tbDateTo.Tag), GetType(Date), "<=")
        ' Each value is sent together with the state of its paired checkbox.
        m_dbLayer.pGoodCode = New ReportParameterClass(tbGoodCode.Text, GetType(String), chbGoodCode.Checked)
        m_dbLayer.pGoodName = New ReportParameterClass(tbGood.Text, GetType(String))
        m_dbLayer.pGoodBarCode = New ReportParameterClass(tbBarCode.Text, GetType(String), chbBarcode.Checked)
        m_dbLayer.pGoodCatalog = New ReportParameterClass(tbCatalog.Text, GetType(String), chbCatalog.Checked)
        ' The group is read from Tag rather than from the displayed text.
        m_dbLayer.pGoodGroup = New ReportParameterClass(CStr(tbGoodsGroup.Tag), GetType(String), chbGroup.Checked)
        m_dbLayer.pOperationLot = New ReportParameterClass(tbLot.Text, GetType(String), chbLot.Checked)
        m_dbLayer.pLotSerial = New ReportParameterClass(tbSerial.Text, GetType(String), chbSerial.Checked)
        m_dbLayer.pLotProductionDateFrom = New ReportParameterRestrictClass(CStr(tbProductionDateFrom.Tag), GetType(Date), chbProductionDate.Checked, ">=")
        m_dbLayer.pLotProductionDateTo = New ReportParameterRestrictClass(CStr(tbProductionDateTo.Tag), GetType(Date), chbProductionDate.Checked, "<=")
        m_dbLayer.pLotEndDateFrom = New ReportParameterRestrictClass(CStr(tbEndDateFrom.Tag), GetType(Date), chbEndDate.Checked, ">=")
        m_dbLayer.pLotEndDateTo = New ReportParameterRestrictClass(CStr(tbEndDateTo.Tag), GetType(Date), chbEndDate.Checked, "<=")
        m_dbLayer.pLotLocation = New ReportParameterClass(tbLocation.Text, GetType(String), chbLocation.Checked)
        ' Index 0 and -1 (no selection) both send an empty object name, but the checkbox state is
        ' still passed.
        If cmbObject.SelectedIndex > 0 Then
            m_dbLayer.pObjectName = New ReportParameterClass(cmbObject.Text, GetType(String), chbObject.Checked)
        Else
            m_dbLayer.pObjectName = New ReportParameterClass("", GetType(String), chbObject.Checked)
        End If
        m_dbLayer.pUserName = New ReportParameterClass(tbUser.Text, GetType(String), chbUser.Checked)
        m_dbLayer.pNote = New ReportParameterClass(tbNote.Text, GetType(String), chbNote.Checked)
        ' Sort and report type are sent as index strings. For example, choosing the goods-code
        ' sort entry sends "3".
        m_dbLayer.pSortBy = New ReportParameterClass(cmbSort.SelectedIndex.ToString, GetType(Integer))
        m_dbLayer.pExtra = New ReportParameterClass(cmbReportType.SelectedIndex.ToString, GetType(Integer))
        ' For quantity, counted quantity and difference, the comparison is sent as the combo index
        ' produced by CompareComboFill, not as an operator string.
        m_dbLayer.pQuantity = New ReportParameterRestrictClass(tbQtty.Text, GetType(Double), True, cmbQtty.SelectedIndex)
        m_dbLayer.pExtraRestrict = New ReportParameterRestrictClass(tbCountedQtty.Text, GetType(Double), True, cmbCountedQtty.SelectedIndex)
        m_dbLayer.pExtraRestrict2 = New ReportParameterRestrictClass(tbDifference.Text, GetType(Double), True, cmbDifference.SelectedIndex)
    End Sub

    Protected Overrides Sub InitHelp()
        ' One resource string serves as both the help keyword and the window caption.
        Dim helpText As String = Dictionary.GetResource("strHelpReportRevision")
        CommonModule.SetHelpKeyword(Me, helpText)
        Me.Text = helpText
    End Sub

    Protected Overrides Sub InitControls()
        InitAutoComplete(tbGood, m_Goods.AutoCompleteSource)
        CompareComboFill(cmbQtty, True)
        CompareComboFill(cmbCountedQtty, True)
        CompareComboFill(cmbDifference, True)
        FillComboFromDB(cmbObject, "objects", "Name")
        With cmbSort.Items
            .Clear()
            .Add(Dictionary.GetResource("strByID"))
            .Add(Dictionary.GetResource("strByDocNum"))
            .Add(Dictionary.GetResource("strGoodsName"))
            .Add(Dictionary.GetResource("strGoodsCode"))
        End With
        ' Starting at index 0 means pSortBy is "0" rather than "-1" until the user picks a sort.
        cmbSort.SelectedIndex = 0
        With cmbReportType.Items
            .Clear()
            .Add(Dictionary.GetResource("strStandard"))
            .Add(Dictionary.GetResource("strAllPrices"))

            ' The profit entry, index 2, is added only when Find for the active user returns 0 and
            ' that user's level is not SellerUser. Otherwise the list has two entries.
            If m_Users.Find(m_Config.ActiveUserID) = 0 AndAlso m_Users.User.UserLevel <> CommonModule.UserLevel.SellerUser Then .Add(Dictionary.GetResource("strProfitCalcolate"))
        End With
        cmbReportType.SelectedIndex = 0
        ' Gives the group box a string Tag before any group is picked, which is the value
        ' FillDBLayer reads.
        tbGoodsGroup.Tag = String.Empty
        InitAutoComplete(tbGood, m_Goods.AutoCompleteSource)
        InitAutoComplete(tbUser, m_Users.AutoCompleteSource)
    End Sub

    Protected Overrides Sub SpecifyDesign()
        ' Without lots enabled, the lot panel is hidden and the form shrinks by 120 units scaled
        ' by DpiYRatio. For example, a ratio of 1.25 removes 150 pixels.
        If Not m_Config.Lot Then
            pnlLots.Hide()
            Me.Height = Me.Height - CInt(120.0F * DpiYRatio)
        End If
    End Sub

#End Region

End Class
