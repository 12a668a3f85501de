' Builds the filter form for a goods-movement report and hands its values to a GoodsMoves_DBL data
' layer. The base class receives both databases and the configuration, and calls the overrides
' here to create the data layer, load goods and user nomenclatures, fill the combos, adjust the
' layout and reset defaults. Date boxes take no typed input: F4 or a double-click calls
' CompleteFields, and Delete clears them. FillDBLayer then turns each control into a parameter
' object, reading dates and the group from Tag, which Delete clears, and other filters from Text.
Imports System.Windows.Forms
Imports Telbebex.Data
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Common
Imports Telbebex.Setup

Public Class GoodsMovesReport_Form

#Region "Constructor"

    Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByRef currentConfig As Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Form events"

    Private Sub OperationsPeriod_Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Lock(cmbObject)
    End Sub

#End Region

#Region "Field events"

    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles tbDateFrom.KeyPress, tbDateTo.KeyPress, tbProductionDateFrom.KeyPress, tbProductionDateTo.KeyPress, tbEndDateFrom.KeyPress, tbEndDateTo.KeyPress
        ' Marking every keypress handled stops characters from being typed into the date boxes, so
        ' their Text and Tag change only through completion or Delete.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' F4 opens completion for any of these boxes. Delete is acted on only for the six date boxes,
    ''' where it clears both Text and Tag so FillDBLayer reads no date. The code and name boxes keep
    ''' normal Delete editing.
    ''' </summary>
    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbGoodCode.KeyDown, tbGood.KeyDown, tbDateFrom.KeyDown, tbDateTo.KeyDown, tbProductionDateFrom.KeyDown, tbProductionDateTo.KeyDown, tbEndDateFrom.KeyDown, tbEndDateTo.KeyDown
        If e.KeyCode = Keys.F4 Then
            CompleteFields(CType(sender, Controls.MITextBox))
        End If
        If e.KeyCode = Keys.Delete Then
            Select Case CType(sender, Control).Name
                Case "tbDateFrom", "tbDateTo", "tbProductionDateFrom", "tbProductionDateTo", "tbEndDateFrom", "tbEndDateTo"
                    CType(sender, Control).Text = String.Empty
                    CType(sender, Control).Tag = Nothing
                    e.Handled = False
            End Select
        End If
    End Sub
    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbGoodCode.DoubleClick, tbGood.DoubleClick, tbGoodGroup.DoubleClick, tbDateFrom.DoubleClick, tbDateTo.DoubleClick, tbProductionDateFrom.DoubleClick, tbProductionDateTo.DoubleClick, tbEndDateFrom.DoubleClick, tbEndDateTo.DoubleClick
        ' A double-click builds an F4 KeyEventArgs and reuses the keyboard path, so mouse and F4
        ' lead to the same completion call.
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

    ''' <summary>
    ''' Only F4 and Delete reach the group box. Every other key is suppressed, so a group cannot be
    ''' typed and is set only by CompleteGroups. Delete resets Tag to an empty string, not Nothing
    ''' as the date boxes do.
    ''' </summary>
    Private Sub tbGroup_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbGoodGroup.KeyDown
        Select Case e.KeyCode
            Case Keys.F4, Keys.Delete
                If e.KeyCode = Keys.F4 Then
                    CompleteGroups(CType(sender, Controls.MITextBox))
                End If
                If e.KeyCode = Keys.Delete Then
                    CType(sender, Controls.MITextBox).Tag = String.Empty
                    CType(sender, Controls.MITextBox).Text = String.Empty
                    e.Handled = False
                End If
            Case Else
                e.SuppressKeyPress = True
        End Select
    End Sub

    Private Sub tbGoodBarcode_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbGoodBarcode.Enter
        ' The barcode box is pushed onto ControlOnFocus on entry unless it is already on top,
        ' compared by hash code, so repeated Enter events do not stack duplicates.
        If ControlOnFocus.Count > 0 Then
            If ControlOnFocus.Peek.GetHashCode <> sender.GetHashCode Then
                ControlOnFocus.Push(sender)
            End If
        Else : ControlOnFocus.Push(sender)
        End If
    End Sub

    Private Sub tbGoodBarcode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbGoodBarcode.Leave
        ' Leave pops whatever is on top, and the Count check avoids popping an empty stack.
        If ControlOnFocus.Count > 0 Then
            ControlOnFocus.Pop()
        End If
    End Sub

#End Region

#Region "Initialize Classes"

    Protected Overrides Sub InitDBLayer()
        m_dbLayer = New GoodsMoves_DBL()
        MyBase.InitDBLayer()
    End Sub

    Protected Overrides Sub FillDBLayer()
        ' The main date range is always passed as True with the >= and <= bounds. The dates come
        ' from Tag, so a cleared box gives Nothing through CStr.
        DBLayer.pDateFrom = New ReportParameterRestrictClass(CStr(tbDateFrom.Tag), GetType(System.DateTime), True, ">=")
        DBLayer.pDateTo = New ReportParameterRestrictClass(CStr(tbDateTo.Tag), GetType(System.DateTime), True, "<=")

        DBLayer.pGoodCode = New ReportParameterClass(tbGoodCode.Text, GetType(System.String))
        DBLayer.pGoodName = New ReportParameterClass(tbGood.Text, GetType(System.String))
        ' The optional filters pass their checkbox state as the third argument, while the good
        ' code and name are passed without one.
        DBLayer.pGoodBarCode = New ReportParameterClass(tbGoodBarcode.Text, GetType(System.String), chbBarcode.Checked)
        DBLayer.pGoodCatalog = New ReportParameterClass(tbGoodCatalog.Text, GetType(System.String), chbCatalog.Checked)

        DBLayer.pGoodGroup = New BaseClasses.ReportParameterClass(CStr(tbGoodGroup.Tag), GetType(System.String), chbGroup.Checked)

        DBLayer.pOperationLot = New ReportParameterClass(tbLot.Text, GetType(System.String), chbLot.Checked)
        DBLayer.pLotSerial = New ReportParameterClass(tbSerial.Text, GetType(System.String), chbSerial.Checked)
        DBLayer.pLotProductionDateFrom = New ReportParameterRestrictClass(CStr(tbProductionDateFrom.Tag), GetType(System.DateTime), chbProductionDate.Checked, ">=")
        DBLayer.pLotProductionDateTo = New ReportParameterRestrictClass(CStr(tbProductionDateTo.Tag), GetType(System.DateTime), chbProductionDate.Checked, "<=")
        DBLayer.pLotEndDateFrom = New ReportParameterRestrictClass(CStr(tbEndDateFrom.Tag), GetType(System.DateTime), chbEndDate.Checked, ">=")
        DBLayer.pLotEndDateTo = New ReportParameterRestrictClass(CStr(tbEndDateTo.Tag), GetType(System.DateTime), chbEndDate.Checked, "<=")
        DBLayer.pLotLocation = New ReportParameterClass(tbLocation.Text, GetType(System.String), chbLocation.Checked)

        ' The good type is sent as the selected index, so the number depends on the item order in
        ' InitControls: 0 is strAll, 1 is strOnlyGoods and so on.
        DBLayer.pGoodType = New ReportParameterClass(cbGoodType.SelectedIndex.ToString, GetType(System.Int32))

        ' Index 0 of the object combo is treated as no particular object and sends an empty name,
        ' and so is -1 when nothing is selected.
        If cmbObject.SelectedIndex > 0 Then
            DBLayer.pObjectName = New ReportParameterClass(cmbObject.Text, GetType(System.String), chbObjects.Checked)
        Else
            DBLayer.pObjectName = New ReportParameterClass("", GetType(System.String), chbObjects.Checked)
        End If

        ' The sort value is the index in cmbSort: 0 sorts by goods name and 1 by goods code, in
        ' the order they are added below.
        DBLayer.pSortBy = New ReportParameterClass(cmbSort.SelectedIndex.ToString, GetType(System.Int32))
    End Sub


    Protected Overrides Sub LoadNomenclatures()
        m_Goods.Load()
        m_Users.Load()
    End Sub
#End Region

#Region "Interface Initializations"
    Protected Overrides Sub InitHelp()
        Dim resourcesStrName As String = Telbebex.Resources.Dictionary.GetResource("strHelpGoodsPath")
        SetHelpKeyword(Me, resourcesStrName)
        Text = resourcesStrName
    End Sub

    ''' <summary>
    ''' The items here are added in a fixed order, and FillDBLayer sends that position as the
    ''' integer good type, so inserting or reordering items changes the value the report receives.
    ''' </summary>
    Protected Overrides Sub InitControls()
        'Fill goods type
        cbGoodType.Items.Clear()
        cbGoodType.Items.Add(Telbebex.Resources.Dictionary.GetResource("strAll"))
        cbGoodType.Items.Add(Telbebex.Resources.Dictionary.GetResource("strOnlyGoods"))
        cbGoodType.Items.Add(Telbebex.Resources.Dictionary.GetResource("strTypeStandard"))
        cbGoodType.Items.Add(Telbebex.Resources.Dictionary.GetResource("strTypeExcise"))
        cbGoodType.Items.Add(Telbebex.Resources.Dictionary.GetResource("strTypeDraughtBeer"))
        cbGoodType.Items.Add(Telbebex.Resources.Dictionary.GetResource("strTypeWork"))
        cbGoodType.Items.Add(Telbebex.Resources.Dictionary.GetResource("strTypeService"))
        cbGoodType.Items.Add(Telbebex.Resources.Dictionary.GetResource("strTypePayment"))
        cbGoodType.Items.Add(Telbebex.Resources.Dictionary.GetResource("strTypeLottaryTicket"))
        cbGoodType.Items.Add(Telbebex.Resources.Dictionary.GetResource("strTypeStandardWithPacking"))
        cbGoodType.Items.Add(Telbebex.Resources.Dictionary.GetResource("strTypePacking"))
        cbGoodType.Items.Add(Telbebex.Resources.Dictionary.GetResource("strTypeOther"))

        ' The object list is loaded from the objects table's Name column, and FillDBLayer skips
        ' index 0 as no particular object.
        FillComboFromDB(Me.cmbObject, "objects", "Name")

        With cmbSort.Items
            .Clear()
            .Add(Telbebex.Resources.Dictionary.GetResource("strGoodsName"))
            .Add(Telbebex.Resources.Dictionary.GetResource("strGoodsCode"))
        End With
        cmbSort.SelectedIndex = 0

        'Autocomplete
        InitAutoComplete(tbGood, m_Goods.AutoCompleteSource)

    End Sub

    Protected Overrides Sub SpecifyDesign()
        ' Without lot support the lot panel is hidden, the form shrinks by 120 pixels and moves
        ' down by 60, half the shrink, so its vertical centre stays where it was.
        If m_Config.Lot = False Then
            pnlLots.Hide()
            Height -= 120
            Top += 60
        End If
    End Sub

    Protected Overrides Sub SetDefaults()
        MyBase.SetDefaults()
        cmbSort.SelectedIndex = 0
        cbGoodType.SelectedIndex = 0
        ' The lot filter starts checked only when the configuration enables lots, and the other
        ' lot sub-filters start unchecked.
        chbLot.Checked = m_Config.Lot
        chbSerial.Checked = False
        chbProductionDate.Checked = False
        chbEndDate.Checked = False
        chbLocation.Checked = False
    End Sub
#End Region

End Class
