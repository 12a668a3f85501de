' Builds the filter form for the consignment due report and turns its inputs into parameters for
' the report's data layer. A flag given to the constructor picks the consignment-by-supplier
' variant: it goes to the data layer and chooses the help keyword and window caption. FillDBLayer
' copies the partner, due amount, object, user and sort choices into that layer's parameters.
Imports Telbebex.Common
Imports Telbebex.Controls
Imports Telbebex.Data
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Resources
Imports Telbebex.Setup

Partial Public Class ConsignmentDueReport
    Inherits StandartReportsFilterForm

    ''' <summary>
    ''' Fixed per form instance; read by InitDBLayer and InitHelp.
    ''' </summary>
    Private m_isConsignBySupplier As Boolean

    Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByRef currentConfig As Configuration, ByVal isConsignBySupplier As Boolean)
        MyBase.New(dbApp, dbRep, currentConfig)

        'Този кол е задължителен за Windows Form дизайнера
        InitializeComponent()

        'Добавете код за инициализация след извикването на InitializeComponent
        m_isConsignBySupplier = isConsignBySupplier
    End Sub

    Private Sub ConsignmentDueReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Lock(cbObjects)
    End Sub

    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPartner.KeyDown, tbUserName.KeyDown
        ' F4 in the partner or user box runs CompleteFields on that box.
        If e.KeyCode = Keys.F4 Then CompleteFields(CType(sender, MITextBox))
    End Sub

    Private Sub tbPartner_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles tbPartner.DoubleClick, tbUserName.DoubleClick
        ' A double-click takes the same path by passing a made-up F4 key event.
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

    Protected Overrides Sub InitDBLayer()
        ' The layer is created with the variant flag before the base version runs.
        m_dbLayer = New ConsignmentDueReport_DBL(m_isConsignBySupplier)
        MyBase.InitDBLayer()
    End Sub


    Protected Overrides Sub FillDBLayer()

        DBLayer.pPartnerCompany = New ReportParameterClass(tbPartner.Text, GetType(String))

        ' The due text is paired with the comparison chosen in cbQtty, passed by its index.
        DBLayer.pQuantity = New ReportParameterRestrictClass(tbDue.Text, GetType(String), False, cbQtty.SelectedIndex)

        ' Index 0 means no object filter, so an empty name is sent, still with the checkbox state.
        If cbObjects.SelectedIndex > 0 Then
            DBLayer.pObjectName = New ReportParameterClass(cbObjects.Text, GetType(String), chbObjects.Checked)
        Else
            DBLayer.pObjectName = New ReportParameterClass("", GetType(String), chbObjects.Checked)
        End If

        DBLayer.pUserName = New ReportParameterClass(tbUserName.Text, GetType(String), chbUsers.Checked)

        ' Sent as an index, so its meaning follows the cbSort item order: 0 partner, 1 due, 2
        ' object, 3 user.
        DBLayer.pSortBy = New ReportParameterClass(cbSort.SelectedIndex.ToString, GetType(Integer))
    End Sub


    Protected Overrides Sub LoadNomenclatures()
        m_Partners.Load()

        m_Objects.Load()

        m_Users.Load()
    End Sub


    Protected Overrides Sub InitHelp()
        If m_isConsignBySupplier Then
            SetHelpKeyword(Me, Dictionary.GetResource("strHelpConsigBySupplierDueReportForm"))
            Me.Text = Dictionary.GetResource("strHelpConsigBySupplierDueReportForm")
        Else
            SetHelpKeyword(Me, Dictionary.GetResource("strHelpConsigDueReportForm"))
            Me.Text = Dictionary.GetResource("strHelpConsigDueReportForm")
        End If
    End Sub


    Protected Overrides Sub InitControls()
        CompareComboFill(cbQtty, True)

        FillComboFromDB(cbObjects, "objects", "Name")

        ' Reordering these items changes the sort codes FillDBLayer sends.
        cbSort.Items.Clear()
        cbSort.Items.Add(Dictionary.GetResource("strPartner"))
        cbSort.Items.Add(Dictionary.GetResource("strDue"))
        cbSort.Items.Add(Dictionary.GetResource("strObject"))
        cbSort.Items.Add(Dictionary.GetResource("strUser"))

        InitAutoComplete(tbPartner, m_Partners.AutoCompleteSource)
        InitAutoComplete(tbUserName, m_Users.AutoCompleteSource)

    End Sub


    Protected Overrides Sub SetDefaults()
        MyBase.SetDefaults()

        ' Resets to the first comparison and to sorting by partner.
        cbQtty.SelectedIndex = 0
        cbSort.SelectedIndex = 0

        chbObjects.Checked = False
        chbUsers.Checked = False

    End Sub


End Class
