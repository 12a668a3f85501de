' Filter form for two quantity reports, goods minimum quantity and minimum quantity, built on the
' standard report filter form. It overrides that form's hooks. InitDBLayer picks a data-layer
' class by ReportType. InitControls and SpecifyDesign fill the combos and adapt the layout.
' FillDBLayer copies control values into that data layer's parameters. Key handlers limit the
' goods-group box to picker input, and the barcode box keeps a shared stack of focused controls.
Imports Telbebex.Data
Imports Telbebex.Nomenclatures
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Resources
Imports Telbebex.Setup
Public Class QuantityReport_Form
    Inherits StandartReportsFilterForm

    ''' <summary>
    ''' The databases and configuration go to the base form before the designer builds the controls.
    ''' </summary>
    Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByRef currentConfig As Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub OperationsReport_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Lock(cmbObject)
    End Sub

    ''' <summary>
    ''' This handles tbGoodsGroup despite its name. Swallowing every character keeps the group box
    ''' from being typed into, so its value comes only from the F4 picker or is cleared by Delete.
    ''' </summary>
    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbGoodsGroup.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Delete clears both Text and Tag because FillDBLayer reads the group from Tag, not Text.
    ''' Every key other than F4 and Delete is suppressed.
    ''' </summary>
    Private Sub tbGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbGoodsGroup.KeyDown
        Select Case e.KeyCode
            Case Keys.F4, Keys.Delete
                If e.KeyCode = Keys.F4 Then CompleteGroups(CType(sender, Controls.MITextBox))
                If e.KeyCode = Keys.Delete Then
                    CType(sender, Windows.Forms.TextBox).Text = String.Empty
                    CType(sender, Controls.MITextBox).Tag = Nothing
                    e.Handled = False
                End If
            Case Else
                e.SuppressKeyPress = True
        End Select
    End Sub
    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbGood.KeyDown, _
                                                                                                                tbGoodCode.KeyDown
        ' F4 on the good name or code box calls CompleteFields for that box.
        If e.KeyCode = Keys.F4 Then CompleteFields(CType(sender, Controls.MITextBox))
        If e.KeyCode = Keys.Delete Then
            Select Case CType(sender, Windows.Forms.Control).Name
                Case "tbDateFrom", "tbDateTo"
                    CType(sender, Windows.Forms.Control).Tag = Nothing
                    e.Handled = False
            End Select
        End If
    End Sub
    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbGood.DoubleClick, _
                                                                                                   tbGoodCode.DoubleClick, _
                                                                                                   tbGoodsGroup.DoubleClick
        ' A double-click is replayed as an F4 key press through TextBoxes_KeyDown, so the group
        ' box also goes through CompleteFields on double-click.
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub
    Private Sub tbBarCode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarCode.Enter
        ' The barcode box is pushed onto the shared ControlOnFocus stack unless it is already on
        ' top (compared by hash code), so repeated Enter events add no duplicate entries.
        If Common.CommonModule.ControlOnFocus.Count > 0 Then
            If Common.CommonModule.ControlOnFocus.Peek.GetHashCode <> sender.GetHashCode Then
                Common.CommonModule.ControlOnFocus.Push(sender)
            End If
        Else
            Common.CommonModule.ControlOnFocus.Push(sender)
        End If
    End Sub

    Private Sub tbBarCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarCode.Leave
        ' Leaving pops the top entry; an empty stack is left alone.
        If Common.CommonModule.ControlOnFocus.Count > 0 Then Common.CommonModule.ControlOnFocus.Pop()
    End Sub
    Protected Overrides Sub InitDBLayer()
        ' Only the two quantity report types set m_dbLayer here; any other type leaves it as it
        ' was before the base initialisation runs.
        Select Case ReportType
            Case Common.CommonModule.ReportType.GoodsMinQtty
                m_dbLayer = New QuantityReport_GoodMinQtty_DBL
            Case Common.CommonModule.ReportType.MinQtty
                m_dbLayer = New QuantityReport_MinQtty_DBL
        End Select
        MyBase.InitDBLayer()
    End Sub
    Protected Overrides Sub FillDBLayer()
        DBLayer.pGoodCode = New ReportParameterClass(tbGoodCode.Text, GetType(String))
        DBLayer.pGoodName = New ReportParameterClass(tbGood.Text, GetType(String))
        DBLayer.pGoodBarCode = New ReportParameterClass(tbBarCode.Text, GetType(String), chbBarcode.Checked)
        DBLayer.pGoodCatalog = New ReportParameterClass(tbCatalog.Text, GetType(String), chbCatalog.Checked)
        DBLayer.pGoodGroup = New ReportParameterClass(CStr(tbGoodsGroup.Tag), GetType(String), chbGoodsGroup.Checked)
        ' The quantity is a restricted parameter whose comparison comes from the index of cmbQtty,
        ' filled by CompareComboFill.
        DBLayer.pQuantity = New ReportParameterRestrictClass(tbQtty.Text, GetType(Double), True, cmbQtty.SelectedIndex)
        ' Index 0 of the object combo counts as no particular object, so an empty name is passed
        ' while the checkbox state is still sent.
        If cmbObject.SelectedIndex > 0 Then
            DBLayer.pObjectName = New ReportParameterClass(cmbObject.Text, GetType(String), chbObject.Checked)
        Else
            DBLayer.pObjectName = New ReportParameterClass("", GetType(String), chbObject.Checked)
        End If
        ' Sort and status are sent as index strings. For example, choosing the third sort entry
        ' sends "2", which means object for GoodsMinQtty but minimum quantity for MinQtty, so the
        ' item order in InitControls must match the data layer.
        DBLayer.pSortBy = New ReportParameterClass(cmbSort.SelectedIndex.ToString, GetType(Integer))
        DBLayer.pExtra3 = New ReportParameterClass(cmbStatus.SelectedIndex.ToString, GetType(Integer))
    End Sub
    Protected Overrides Sub InitHelp()
        Dim sHelp As String
        Select Case ReportType
            Case Common.CommonModule.ReportType.GoodsMinQtty
                sHelp = Dictionary.GetResource("strHelpGoodsMinQttyReportForm")
            Case Common.CommonModule.ReportType.MinQtty
                sHelp = Dictionary.GetResource("strHelpMinQttyReportForm")
            Case Else
                sHelp = String.Empty
        End Select
        ' The same resource text serves as both the help keyword and the window caption; an
        ' unknown report type gives an empty string for both.
        Common.CommonModule.SetHelpKeyword(Me, sHelp)
        Me.Text = sHelp
    End Sub

    Protected Overrides Sub InitControls()
        CompareComboFill(cmbQtty, True)
        FillComboFromDB(Me.cmbObject, "objects", "Name")
        With cmbSort.Items
            .Clear()
            .Add(Dictionary.GetResource("strGoodsCode"))
            .Add(Dictionary.GetResource("strGoodsName"))
            ' The third sort entry depends on the report type; the first two are shared.
            Select Case ReportType
                Case Common.CommonModule.ReportType.GoodsMinQtty
                    .Add(Dictionary.GetResource("strObject"))
                Case Common.CommonModule.ReportType.MinQtty
                    .Add(Dictionary.GetResource("strMinQttyShort"))
            End Select
        End With

        cmbStatus.Items.Clear()
        cmbStatus.Items.Add(Dictionary.GetResource("strAll"))
        cmbStatus.Items.Add(Dictionary.GetResource("strStateAvailable"))
        cmbStatus.Items.Add(Dictionary.GetResource("strFrequently"))
        cmbStatus.Items.Add(Dictionary.GetResource("strStateDiscontinued"))

        ' Status defaults to index 1, the available state, rather than all.
        cmbStatus.SelectedIndex = 1

        InitAutoComplete(tbGood, m_Goods.AutoCompleteSource)
    End Sub

    Protected Overrides Sub SpecifyDesign()
        Select Case ReportType
            Case Common.CommonModule.ReportType.GoodsMinQtty

            ' MinQtty hides the quantity and object rows, shrinks the form by 48 pixels and moves
            ' it down 24, half of that, so its centre stays in place.
            Case Common.CommonModule.ReportType.MinQtty
                Me.lblQtty.Visible = False
                Me.cmbQtty.Visible = False
                Me.tbQtty.Visible = False
                Me.lblObject.Visible = False
                Me.cmbObject.Visible = False
                Me.chbObject.Visible = False
                Me.Height = Me.Height - 48
                Me.Top = Me.Top + 24
        End Select
    End Sub

    Protected Overrides Sub SetDefaults()
        MyBase.SetDefaults()
        ' After the base defaults, sorting falls back to index 0, the goods code.
        cmbSort.SelectedIndex = 0
    End Sub
End Class
