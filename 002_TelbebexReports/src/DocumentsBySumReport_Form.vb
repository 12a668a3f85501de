' Collects the filters and sort order for a report of documents by sum, either sells or deliveries
' depending on ReportType, and passes them to a matching data layer. The overrides split the work:
' InitDBLayer picks the data-layer class, InitControls fills the combos and autocomplete sources,
' FillDBLayer copies control values into the layer's parameters, and InitHelp and SetDefaults set
' the title, help and sort. Date boxes take no typed input: they are filled through CompleteFields
' on F4 or double-click and cleared with Delete. The barcode box records focus in the shared
' ControlOnFocus stack.
Imports Telbebex.Common.CommonModule
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Resources

Public Class DocumentsBySumReport_Form

    Public Sub New(ByVal dbApp As Data.Database, ByVal dbRep As Data.Database, ByRef currentConfig As Setup.Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)
        InitializeComponent()
    End Sub

    Private Sub ReportsBySumReport_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Lock(cmbObject)
    End Sub

    Private Sub tbDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbDateTo.KeyPress, tbDateFrom.KeyPress
        ' Marking every key press as handled drops typed characters, so the date boxes change only
        ' through CompleteFields or the Delete branch in TextBoxes_KeyDown.
        e.Handled = True
    End Sub

    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbGood.KeyDown, tbGoodCode.KeyDown, tbDateTo.KeyDown, tbDateFrom.KeyDown, _
        tbUser.KeyDown, tbPartner.KeyDown
        If e.KeyCode = Keys.F4 Then
            ' The cast assumes every control wired to this handler is an MITextBox.
            CompleteFields(CType(sender, Telbebex.Controls.MITextBox))
        End If
        If e.KeyCode = Keys.Delete Then
            Dim strName As String = CType(sender, Control).Name
            ' Only the date boxes are cleared. Tag is reset as well as Text because FillDBLayer
            ' reads the dates from Tag, so clearing Text alone would keep the old restriction.
            If (strName = "tbDateFrom" OrElse strName = "tbDateTo") Then
                CType(sender, Control).Text = String.Empty
                CType(sender, Control).Tag = Nothing
                e.Handled = False
            End If
        End If
    End Sub

    Private Sub TextBoxes_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbGood.DoubleClick, tbGoodCode.DoubleClick, tbDateTo.DoubleClick, tbDateFrom.DoubleClick, tbUser.DoubleClick, tbPartner.DoubleClick
        ' Double-click reuses the F4 path by building a KeyEventArgs for F4.
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

    Private Sub tbBarCode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarCode.Enter
        If ControlOnFocus.Count > 0 Then
            ' A push happens only when the top entry is not already this control, so entering
            ' again without leaving adds no duplicate; Leave removes one entry.
            If ControlOnFocus.Peek().GetHashCode() <> sender.GetHashCode Then
                ControlOnFocus.Push(sender)
            End If
        Else
            ControlOnFocus.Push(sender)
        End If
    End Sub

    Private Sub tbBarCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarCode.Leave
        ' The Count check keeps Pop from running when nothing is stored.
        If ControlOnFocus.Count > 0 Then
            ControlOnFocus.Pop()
        End If
    End Sub

    Protected Overrides Sub InitDBLayer()
        ' Any other ReportType leaves m_dbLayer unchanged before the base call.
        Select Case ReportType
            Case ReportType.SellsBySum
                m_dbLayer = New DocumentsBySumReport_SellsBySum_DBL()
            Case ReportType.DeliveryBySum
                m_dbLayer = New DocumentsBySumReport_DeliveriesBySum_DBL()
        End Select
        MyBase.InitDBLayer()
    End Sub

    Protected Overrides Sub FillDBLayer()
        ' The dates come from Tag, not Text, and are Nothing after Delete has cleared the box.
        DBLayer.pDateFrom = New ReportParameterRestrictClass(tbDateFrom.Tag, GetType(Date), ">=")
        DBLayer.pDateTo = New ReportParameterRestrictClass(tbDateTo.Tag, GetType(Date), "<=")
        DBLayer.pGoodCode = New ReportParameterClass(tbGoodCode.Text, GetType(String), chbGoodCode.Checked)
        DBLayer.pGoodName = New ReportParameterClass(tbGood.Text, GetType(String), chbGood.Checked)
        DBLayer.pGoodBarCode = New ReportParameterClass(tbBarCode.Text, GetType(String), chbBarcode.Checked)
        DBLayer.pGoodCatalog = New ReportParameterClass(tbCatalog.Text, GetType(String), chbCatalog.Checked)
        ' Index 0 counts as no object chosen and sends an empty name; for example, index 2 sends
        ' that entry's displayed text.
        If cmbObject.SelectedIndex > 0 Then
            DBLayer.pObjectName = New ReportParameterClass(cmbObject.Text, GetType(String), chbObject.Checked)
        Else
            DBLayer.pObjectName = New ReportParameterClass("", GetType(String), chbObject.Checked)
        End If
        ' Unlike its neighbours, the partner parameter is built without a checkbox flag.
        DBLayer.pPartnerCompany = New ReportParameterClass(tbPartner.Text, GetType(String))
        DBLayer.pUserName = New ReportParameterClass(tbUser.Text, GetType(String), chbUser.Checked)
        ' The sort is sent as the selected index, so the item order in InitControls sets its
        ' meaning: 0 is document number, 1 is date, and so on up to 7 for value.
        DBLayer.pSortBy = New ReportParameterClass(cmbSort.SelectedIndex.ToString(), GetType(Int32))
    End Sub

    Protected Overrides Sub InitHelp()
        Dim strHelp As String
        Select Case ReportType

            Case ReportType.SellsBySum
                strHelp = Dictionary.GetResource("strHelpSellsBySummForm")
            Case ReportType.DeliveryBySum
                strHelp = Dictionary.GetResource("strHelpDeliveryBySum")
            Case Else
                strHelp = String.Empty
        End Select
        SetHelpKeyword(Me, strHelp)
        ' The same resource text serves as help keyword and window title, and is empty for other
        ' report types.
        Me.Text = strHelp
    End Sub

    Protected Overrides Sub InitControls()
        FillComboFromDB(cmbObject, "objects", "Name")
        With cmbSort.Items
            .Clear()
            .Add(Dictionary.GetResource("strByDocNum"))
            .Add(Dictionary.GetResource("strDate"))
            .Add(Dictionary.GetResource("strGoodsCode"))
            .Add(Dictionary.GetResource("strGoodsName"))
            .Add(Dictionary.GetResource("strObject"))
            .Add(Dictionary.GetResource("strPartner"))
            .Add(Dictionary.GetResource("strUser"))
            .Add(Dictionary.GetResource("strRPTValue"))
            cmbSort.SelectedIndex = 0
        End With
        InitAutoComplete(Me.tbGood, m_Goods.AutoCompleteSource)
        InitAutoComplete(Me.tbPartner, m_Partners.AutoCompleteSource)
        InitAutoComplete(Me.tbUser, m_Users.AutoCompleteSource)
    End Sub

    Protected Overrides Sub SetDefaults()
        MyBase.SetDefaults()
        ' This runs after the base defaults, so sorting by document number is the state that
        ' remains.
        cmbSort.SelectedIndex = 0 '  ПО документ
    End Sub
    
End Class
