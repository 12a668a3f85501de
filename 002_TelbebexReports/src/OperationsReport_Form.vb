' Filter form for the operations reports. It picks one data layer per report type, handles
' keyboard and double-click shortcuts on the filter boxes, and copies every filter value into that
' data layer as report parameters. InitDBLayer must choose the layer before FillDBLayer fills it.
' FillDBLayer reads the date and group filters from each box's Tag rather than its Text, so Delete
' clears both. In the operation checklist, an item whose Value is 0 stands for all operations,
' both in the list's check logic and in the operation filter that is sent.
Imports Telbebex.Setup
Imports Telbebex.Common
Imports Telbebex.Common.CommonModule
Imports Telbebex.Controls
Imports Telbebex.Nomenclatures
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Resources

Partial Public Class OperationsReport_Form
    Inherits Telbebex.Reports.BaseClasses.StandartReportsFilterForm

    ''' <summary>
    ''' The base constructor gets the two databases and the configuration before InitializeComponent
    ''' runs, so the controls are created after the base form is set up.
    ''' </summary>
    Public Sub New(ByVal dbApp As Telbebex.Data.Database, ByVal dbRep As Telbebex.Data.Database, ByRef currentConfig As Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)
        Me.InitializeComponent()
    End Sub

#Region "Form"
    Private Sub OperationsReport_Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' For sales and order reports, an active user found with Employee level gets the report
        ' type forced to its first entry and the combo disabled. If the user is not found, the
        ' combo stays as it is.
        Me.Lock(Me.cmbObject)
        If Me.ReportType = CommonModule.ReportType.dbOperations_Sales _
           Or Me.ReportType = CommonModule.ReportType.Document_Orders Then
            If Me.m_Users.Find(Me.m_Config.ActiveUserID) = INomenclature.SearchResultsType.Found AndAlso Me.m_Users.User.UserLevel = CommonModule.UserLevel.Employee Then
                Me.cmbReportType.SelectedIndex = 0
                Me.cmbReportType.Enabled = False
            End If
        End If
        Me.LocalizeControlsByLanguage()
    End Sub
#End Region

#Region "Events"
    ''' <summary>
    ''' Marking every KeyPress as handled throws away typed characters, so the date boxes cannot be
    ''' typed into. Delete still works because it arrives through KeyDown, not KeyPress.
    ''' </summary>
    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles _
    tbDateFrom.KeyPress, tbDateTo.KeyPress, tbEndDateTo.KeyPress, tbEndDateFrom.KeyPress, tbProductionDateTo.KeyPress, tbProductionDateFrom.KeyPress
        e.Handled = True
    End Sub

    Private Sub GroupTextBoxes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbGoodsGroup.KeyDown, tbPartnerGroup.KeyDown
        ' Only F4 and Delete act on the group boxes. Any other key is suppressed, so a group can
        ' only be picked through CompleteGroups or cleared.
        If e.KeyCode = Keys.F4 Or e.KeyCode = Keys.Delete Then

            If e.KeyCode = Keys.F4 Then
                Me.CompleteGroups(DirectCast(sender, MITextBox))
            End If

            If e.KeyCode = Keys.Delete Then
                ' The group filter is sent from Tag, so clearing Tag to "" drops the group
                ' condition; the text is cleared with it.
                DirectCast(sender, MITextBox).Tag = ""
                DirectCast(sender, MITextBox).Text = String.Empty
                e.Handled = False
            End If
        Else
            ' SuppressKeyPress also stops the KeyPress event, so no character reaches the group
            ' box.
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub GroupTextBoxes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbGoodsGroup.DoubleClick, tbPartnerGroup.DoubleClick
        ' A double-click builds an F4 key event and reuses the F4 path, so it opens the same group
        ' completion.
        Me.GroupTextBoxes_KeyDown(sender, New System.Windows.Forms.KeyEventArgs(Keys.F4))
    End Sub

    ''' <summary>
    ''' Unlike the group handler, other keys are not suppressed here, so the code, name, partner and
    ''' user boxes accept typing. F4 runs CompleteFields on any of them.
    ''' </summary>
    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
    tbDateTo.KeyDown, tbDateFrom.KeyDown, tbGoodCode.KeyDown, tbGood.KeyDown, tbPartner.KeyDown, tbUser.KeyDown, tbEndDateTo.KeyDown, _
    tbEndDateFrom.KeyDown, tbProductionDateTo.KeyDown, tbProductionDateFrom.KeyDown
        If e.KeyCode = Keys.F4 Then
            Me.CompleteFields(DirectCast(sender, MITextBox))
        End If
        If e.KeyCode = Keys.Delete Then
            Dim ctrl As Control = DirectCast(sender, Control)
            ' Delete clears only the six date boxes, matched by Name. Renaming one of them would
            ' stop Delete from clearing it.
            If (ctrl.Name = "tbDateTo" Or ctrl.Name = "tbDateFrom" Or ctrl.Name = "tbProductionDateFrom" Or ctrl.Name = "tbProductionDateTo" _
            Or ctrl.Name = "tbEndDateFrom" Or ctrl.Name = "tbEndDateTo") Then
                ctrl.Text = String.Empty
                ' Tag is reset as well as Text because FillDBLayer takes the dates from Tag.
                ' Clearing only the text would leave the old date in the filter.
                ctrl.Tag = Nothing
                e.Handled = False
            End If
        End If
    End Sub

    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDateTo.DoubleClick, tbDateFrom.DoubleClick, tbGoodCode.DoubleClick, tbGood.DoubleClick, tbPartner.DoubleClick, tbUser.DoubleClick, tbEndDateTo.DoubleClick, _
    tbEndDateFrom.DoubleClick, tbProductionDateTo.DoubleClick, tbProductionDateFrom.DoubleClick
        Me.TextBoxes_KeyDown(sender, New System.Windows.Forms.KeyEventArgs(Keys.F4))
    End Sub

    Private Sub tbBarCode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarCode.Enter
        ' The barcode box is pushed on the ControlOnFocus stack on Enter unless it is already on
        ' top, compared by hash code, so repeated Enter events do not stack duplicates.
        If ControlOnFocus.Count > 0 Then
            If ControlOnFocus.Peek.GetHashCode <> sender.GetHashCode Then
                ControlOnFocus.Push(sender)
            End If
        Else
            ControlOnFocus.Push(sender)
        End If
    End Sub

    Private Sub tbBarCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarCode.Leave
        ' Leave pops whatever is on top of the stack, and only when the stack is not empty.
        If ControlOnFocus.Count > 0 Then
            ControlOnFocus.Pop()
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the check state changes, so the code uses e.NewValue instead of the
    ''' list's current state.
    ''' </summary>
    Private Sub ccbOperation_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ccbOperation.ItemCheck
        If Me.ccbOperation.Items.Count > 0 Then
            Dim item = TryCast(Me.ccbOperation.Items(e.Index), ComboItem)
            If Not item Is Nothing Then
                ' The item with Value 0 works as "all". It checks or unchecks every item after its
                ' own index and sets the text to the strAll resource. For example, with items
                ' [All=0, 5, 7], checking All also checks 5 and 7.
                If item.Value = 0 Then
                    For i As Integer = e.Index + 1 To Me.ccbOperation.Items.Count - 1
                        Me.ccbOperation.SetItemChecked(i, e.NewValue = CheckState.Checked, False)
                    Next
                    If e.NewValue = CheckState.Checked Then
                        Me.ccbOperation.Text = Dictionary.GetResource("strAll")
                    Else
                        Me.ccbOperation.Text = ""
                    End If

                Else
                    ' Unchecking any item while the first item (Value 0) is checked unchecks "all"
                    ' too. For example, unchecking 5 in [All, 5, 7] leaves only 7 checked. Either
                    ' way the displayed string is then updated for the changed item.
                    If TryCast(Me.ccbOperation.Items(0), ComboItem).Value = 0 _
                       AndAlso System.Linq.Enumerable.Contains(Me.ccbOperation.CheckedItems, Me.ccbOperation.Items(0)) _
                       AndAlso e.NewValue = CheckState.Unchecked Then
                        Me.ccbOperation.SetItemChecked(0, False, False)
                        Me.ccbOperation.UpdateItemsStringValue(e.Index, e.NewValue = CheckState.Checked)
                    Else
                        Me.ccbOperation.UpdateItemsStringValue(e.Index, e.NewValue = CheckState.Checked)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub ccbOperation_TextChanged(ByVal previousText As String, ByVal newText As String) Handles ccbOperation.ControlTextChanged
        ' When the text contains the strAll resource, it is cut back to just that word, so the
        ' names of the other checked items do not follow it.
        If Me.ccbOperation.Text.Contains(Dictionary.GetResource("strAll")) Then
            Me.ccbOperation.Text = Dictionary.GetResource("strAll")
        End If
    End Sub
#End Region

#Region "DBLayer"
    Protected Overrides Sub InitDBLayer()
        ' Each report type gets its own data layer class. Both consignment types share one class,
        ' with True for incoming and False for outgoing. A report type not listed here leaves
        ' m_dbLayer unchanged.
        Select Case ReportType
            Case CommonModule.ReportType.dbOperations_Sales
                m_dbLayer = New OperationsReport_Sales_DBL
            Case CommonModule.ReportType.dbOperations_Deliveries
                m_dbLayer = New OperationsReport_Deliveries_DBL
            Case CommonModule.ReportType.Materials_Recipes
                m_dbLayer = New OperationsReport_Recipe_DBL
            Case CommonModule.ReportType.dbMat_Productions
                m_dbLayer = New OperationsReport_Production_DBL
            Case CommonModule.ReportType.Document_ComplexRecipe
                m_dbLayer = New OperationsReport_ComplexRecipe_DBL
            Case CommonModule.ReportType.dbComplexProduction
                m_dbLayer = New OperationsReport_ComplexProduction_DBL
            Case CommonModule.ReportType.dbOperations_Waste
                m_dbLayer = New OperationsReport_Waste_DBL
            Case CommonModule.ReportType.dbOperations_WriteOuts
                m_dbLayer = New OperationsReport_WriteOuts_DBL
            Case CommonModule.ReportType.dbOperations_SalesReturn
                m_dbLayer = New OperationsReport_Refund_DBL
            Case CommonModule.ReportType.dbOperations_Revisions
                m_dbLayer = New OperationsReport_Revisions_DBL
            Case CommonModule.ReportType.dbOperations_Revisions_Old
                m_dbLayer = New OperationsReport_Revisions_Old_DBL
            Case CommonModule.ReportType.dbOperations_DebitNotes
                m_dbLayer = New OperationsReport_DebitNotes_DBL
            Case CommonModule.ReportType.dbOperations_CreditNotes
                m_dbLayer = New OperationsReport_CreditNotes_DBL
            Case CommonModule.ReportType.dbOperations_ReceivedDebitNotes
                m_dbLayer = New OperationsReport_ReceivedDebitNotes_DBL
            Case CommonModule.ReportType.dbOperations_ReceivedCreditNotes
                m_dbLayer = New OperationsReport_ReceivedCreditNotes_DBL
            Case CommonModule.ReportType.dbOperations_All
                m_dbLayer = New OperationsReport_AllOperations_DBL
            Case CommonModule.ReportType.dbOperations_Consignment
                m_dbLayer = New OperationsReport_Consigments_DBL(False)
            Case CommonModule.ReportType.dbOperations_ConsignmentIn
                m_dbLayer = New OperationsReport_Consigments_DBL(True)
            Case CommonModule.ReportType.Document_Orders
                m_dbLayer = New OperationsReport_Orders_DBL
            Case CommonModule.ReportType.Document_Offers
                m_dbLayer = New OperationsReport_Offers_DBL
            Case CommonModule.ReportType.Document_Proforms
                m_dbLayer = New OperationsReport_Proforms_DBL
            Case CommonModule.ReportType.Document_Inquiries
                m_dbLayer = New OperationsReport_Requests_DBL
            Case CommonModule.ReportType.dbOperations_GuaranteeCards
                m_dbLayer = New OperationsReport_Guarantees_DBL
            Case CommonModule.ReportType.DocumentsList
                m_dbLayer = New OperationsReport_DocumentsList
            Case CommonModule.ReportType.dbOperations_InputControl
                m_dbLayer = New OperationsReport_InputControl_DBL
        End Select

        ' The base InitDBLayer runs only after m_dbLayer has been assigned here.
        MyBase.InitDBLayer()
    End Sub

    Protected Overrides Sub FillDBLayer()

        ' Each parameter is built from one control. Restrict parameters also carry a comparison
        ' operator, so "from" bounds use >= and "to" bounds use <=. The matching checkbox's
        ' Checked value is passed with most of them.
        m_dbLayer.pDocNoFrom = New ReportParameterRestrictClass(tbDocFrom.Text, GetType(Integer), ">=")
        m_dbLayer.pDocNoTo = New ReportParameterRestrictClass(tbDocTo.Text, GetType(Integer), "<=")
        ' The dates come from Tag, not Text, which matches the way the date boxes are cleared.
        m_dbLayer.pDateFrom = New ReportParameterRestrictClass(tbDateFrom.Tag, GetType(Date), ">=")
        m_dbLayer.pDateTo = New ReportParameterRestrictClass(tbDateTo.Tag, GetType(Date), "<=")
        m_dbLayer.pGoodCode = New ReportParameterClass(tbGoodCode.Text, GetType(String), chbGoodCode.Checked)
        m_dbLayer.pGoodName = New ReportParameterClass(tbGood.Text, GetType(String))
        m_dbLayer.pGoodBarCode = New ReportParameterClass(tbBarCode.Text, GetType(String), chbBarcode.Checked)
        m_dbLayer.pGoodCatalog = New ReportParameterClass(tbCatalog.Text, GetType(String), chbCatalog.Checked)
        m_dbLayer.pGoodGroup = New ReportParameterClass(tbGoodsGroup.Tag, GetType(String), chbGroup.Checked)
        m_dbLayer.pOperationLot = New ReportParameterClass(tbLot.Text, GetType(String), chbLot.Checked)
        m_dbLayer.pLotSerial = New ReportParameterClass(tbSerial.Text, GetType(String), chbSerial.Checked)
        m_dbLayer.pLotProductionDateFrom = New ReportParameterRestrictClass(tbProductionDateFrom.Tag, GetType(Date), chbProductionDate.Checked, ">=")
        m_dbLayer.pLotProductionDateTo = New ReportParameterRestrictClass(tbProductionDateTo.Tag, GetType(Date), chbProductionDate.Checked, "<=")
        m_dbLayer.pLotEndDateFrom = New ReportParameterRestrictClass(tbEndDateFrom.Tag, GetType(Date), chbEndDate.Checked, ">=")
        m_dbLayer.pLotEndDateTo = New ReportParameterRestrictClass(tbEndDateTo.Tag, GetType(Date), chbEndDate.Checked, "<=")
        m_dbLayer.pLotLocation = New ReportParameterClass(tbLocation.Text, GetType(String), chbLocation.Checked)
        m_dbLayer.pPartnerCompany = New ReportParameterClass(tbPartner.Text, GetType(String), chbPartner.Checked)
        m_dbLayer.pPartnerGroup = New ReportParameterClass(tbPartnerGroup.Tag, GetType(String), chbPartnerGroup.Checked)
        ' Entry 0 of the object combo sends an empty object name instead of its displayed text.
        If Me.cmbObject.SelectedIndex > 0 Then
            m_dbLayer.pObjectName = New ReportParameterClass(cmbObject.Text, GetType(String), chbObject.Checked)
        Else
            m_dbLayer.pObjectName = New ReportParameterClass("", GetType(String), chbObject.Checked)
        End If
        m_dbLayer.pUserName = New ReportParameterClass(tbUser.Text, GetType(String), chbUser.Checked)
        ' Quantity and price take their comparison from the combo's SelectedIndex instead of an
        ' operator string. The price parameter always passes True in place of a checkbox.
        m_dbLayer.pQuantity = New ReportParameterRestrictClass(tbQtty.Text, GetType(Double), chbQtty.Checked, cmbQtty.SelectedIndex)
        m_dbLayer.pGoodPrice = New ReportParameterRestrictClass(tbPrice.Text, GetType(Double), True, cmbPrice.SelectedIndex)
        ' The revision data layers also read these two; this form has no boxes for them.
        m_dbLayer.pExtraRestrict = New ReportParameterRestrictClass(String.Empty, GetType(Double), ">=")
        m_dbLayer.pExtraRestrict2 = New ReportParameterRestrictClass(String.Empty, GetType(Double), ">=")
        m_dbLayer.pNote = New ReportParameterClass(tbNote.Text, GetType(String), chbNote.Checked)
        m_dbLayer.pManufacturer = New ReportParameterClass(tbManufacturer.Text, GetType(String), chbManufacturer.Checked)
        ' Sort order, report type and status are sent as item indexes, so reordering the items in
        ' those combos changes what the data layer receives.
        m_dbLayer.pSortBy = New ReportParameterClass(Me.cmbSort.SelectedIndex.ToString, GetType(Integer))
        m_dbLayer.pExtra = New ReportParameterClass(Me.cmbReportType.SelectedIndex.ToString, GetType(Integer))
        m_dbLayer.pExtra3 = New ReportParameterClass(Me.cmbStatus.SelectedIndex.ToString, GetType(Integer))
        ' For sales returns, the operation filter is fixed to "17" and the checklist is ignored.
        ' ReportID is compared with the enum value converted to a string.
        If Me.ReportID = CStr(CommonModule.ReportType.dbOperations_SalesReturn) Then
            m_dbLayer.pOperationType = New ReportParameterClass("17", GetType(Integer), chbOperation.Checked)
        Else
            Dim operation_list As String = String.Empty
            ' This builds a comma-separated list of the checked Values. If Value 0 is met, the
            ' list is replaced by "0" and the loop stops. For example, checked 3 and 5 give "3, 5,
            ' ", and the trailing separator is then cut to leave "3, 5".
            For Each item As ComboItem In Me.ccbOperation.CheckedItems
                operation_list &= item.Value & ", "
                If item.Value = 0 Then
                    operation_list = item.Value.ToString
                    Exit For
                End If
            Next
            ' A lone "0" has no ", ", so LastIndexOf returns -1 and the list is left as it is.
            Dim last_comma_index As Integer = operation_list.LastIndexOf(", ")
            If last_comma_index > -1 Then
                operation_list = operation_list.Substring(0, last_comma_index)
            End If
            ' When nothing is checked the list is empty, and "0" is sent, the same value as the
            ' "all" item.
            m_dbLayer.pOperationType = New ReportParameterClass(IIf(String.IsNullOrEmpty(operation_list), "0", operation_list).ToString, GetType(String), chbOperation.Checked)
        End If
    End Sub
#End Region
End Class
