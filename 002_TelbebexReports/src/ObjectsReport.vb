' A filter form for an objects report. Its event handlers let the user pick values into text boxes
' with F4 or a double-click, and the group box takes nothing else. The overridden setup methods
' create a dedicated database layer, fill the combo boxes and pick default selections. FillDBLayer
' then turns each control's current state into a typed report parameter. Combo boxes are sent as
' their selected index, so the order of their items is part of what the database layer receives.
Imports Telbebex.Common.CommonModule

Public Class ObjectsReport

#Region ": Class & Structure Declarations"
#Region "New"
    Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByRef currentConfig As Setup.Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)
        InitializeComponent()
    End Sub
#End Region
#End Region

#Region ": Class Events"
#Region "ObjectsReport_Load"
    Private Sub ObjectsReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LocalizeControlsByLanguage()
    End Sub
#End Region
#Region "TextBoxes_KeyDown"
    ''' <summary>
    ''' Applies to the name, print-name and code boxes. Only F4 triggers completion; other keys type
    ''' normally.
    ''' </summary>
    Private Sub TextBoxes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbObjectCode.KeyDown, tbObjectName.KeyDown, tbObjectPrintName.KeyDown
        If e.KeyCode = Keys.F4 Then
            Dim cont As Controls.MITextBox = sender ' Т.к. просто вызвать CompleteFields(sender) нельзя
            CompleteFields(cont)
        End If
    End Sub
#End Region
#Region "tbName_DoubleClick"
    Private Sub tbName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbObjectName.DoubleClick, tbObjectPrintName.DoubleClick, tbObjectCode.DoubleClick, tbObjectGroup.DoubleClick
        ' Passes a synthetic F4 through TextBoxes_KeyDown, so a double-click takes the same path
        ' as pressing F4.
        TextBoxes_KeyDown(sender, New System.Windows.Forms.KeyEventArgs(Keys.F4))
    End Sub
#End Region
#Region "tbGroup_KeyDown"
    ''' <summary>
    ''' The group box accepts only F4 and Delete. Every other key is suppressed, so its Tag can only
    ''' change through CompleteGroups or be cleared.
    ''' </summary>
    Private Sub tbGroup_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbObjectGroup.KeyDown
        Select Case e.KeyCode
            Case Keys.F4
                Dim cont As Controls.MITextBox = CType(sender, Controls.MITextBox)
                CompleteGroups(cont)
            Case Keys.Delete
                ' Delete empties the stored group and the text that shows it.
                CType(sender, Controls.MITextBox).Tag = ""
                CType(sender, Controls.MITextBox).Text = String.Empty
                e.Handled = False
            Case Else
                e.SuppressKeyPress = True
        End Select
    End Sub
#End Region
#End Region

#Region ": Methods"

#Region "Class Configuration"

#Region "InitDBLayer"
    ''' <summary>
    ''' The new layer is assigned before the base call, so base initialisation works on this
    ''' report's layer.
    ''' </summary>
    Protected Overrides Sub InitDBLayer()
        m_dbLayer = New ObjectsReport_DBL
        MyBase.InitDBLayer()
    End Sub
#End Region
#Region "FillDBLayer"
    Protected Overrides Sub FillDBLayer()
        ' The text boxes are passed as typed. The group is read from Tag rather than Text, because
        ' Tag holds the stored group value while Text only displays it.
        DBLayer.pObjectName = New BaseClasses.ReportParameterClass(tbObjectName.Text, GetType(String))
        DBLayer.pExtra2 = New BaseClasses.ReportParameterClass(tbObjectPrintName.Text, GetType(String))
        DBLayer.pObjectCode = New BaseClasses.ReportParameterClass(tbObjectCode.Text, GetType(String))
        ' The matching checkbox state is the third argument for group, usage and price group;
        ' name, code and sort have none.
        DBLayer.pObjectGroup = New BaseClasses.ReportParameterClass(CStr(tbObjectGroup.Tag), GetType(String), chbGroup.Checked)
        ' Index 0 is the "All" entry; for example, choosing the third item sends "2" as an Integer
        ' parameter.
        DBLayer.pObjectIsVeryUsed = New BaseClasses.ReportParameterClass(cbIsVeryUsed.SelectedIndex.ToString, GetType(Integer), chbIsVeryUsed.Checked)
        DBLayer.pExtra3 = New BaseClasses.ReportParameterClass(cbPriceGroup.SelectedIndex.ToString, GetType(Integer), chbPriceGroup.Checked)
        DBLayer.pSortBy = New BaseClasses.ReportParameterClass(cbSort.SelectedIndex.ToString, GetType(Integer))
    End Sub
#End Region
#Region "LoadNomenclatures"
    Protected Overrides Sub LoadNomenclatures()
        m_Objects.Load()
    End Sub
#End Region
#Region "InitHelp"
    Protected Overrides Sub InitHelp()
        SetHelpKeyword(Me, Resources.Dictionary.GetResource("strHelpObjectsReportForm"))
        Text = Resources.Dictionary.GetResource("strHelpObjectsReportForm")
    End Sub
#End Region
#Region "InitControls"
    ''' <summary>
    ''' Each list is cleared before it is filled, so repeated calls do not duplicate items. The
    ''' group Tag starts empty, so no group is preselected.
    ''' </summary>
    Protected Overrides Sub InitControls()
        tbObjectGroup.Tag = String.Empty
        cbPriceGroup.Items.Clear()
        FillPriceGroups()
        cbIsVeryUsed.Items.Clear()
        cbIsVeryUsed.Items.Add(Resources.Dictionary.GetResource("strAll"))
        cbIsVeryUsed.Items.Add(Resources.Dictionary.GetResource("strStateEnabledLocation"))
        cbIsVeryUsed.Items.Add(Resources.Dictionary.GetResource("strFrequently"))
        cbIsVeryUsed.Items.Add(Resources.Dictionary.GetResource("strStateDisabledLocation"))
        cbSort.Items.Clear()
        cbSort.Items.Add(Resources.Dictionary.GetResource("strObjectsName"))
        cbSort.Items.Add(Resources.Dictionary.GetResource("strObjectsCode"))
        InitAutoComplete(tbObjectName, m_Objects.AutoCompleteSource)
    End Sub
#End Region
#Region "SetDefaults"
    ''' <summary>
    ''' Index 0 selects "All" for price group and usage, and sorts by name. The lists must already
    ''' hold items, or setting SelectedIndex throws ArgumentOutOfRangeException.
    ''' </summary>
    Protected Overrides Sub SetDefaults()
        MyBase.SetDefaults()
        cbPriceGroup.SelectedIndex = 0
        cbIsVeryUsed.SelectedIndex = 0
        cbSort.SelectedIndex = 0
    End Sub
#End Region
#End Region

#Region ":: Other"
#Region "FillPriceGroups"
    ''' <summary>
    ''' Eleven entries: index 0 is "All" and index n is price n, so the index sent for the price
    ''' group equals the price number.
    ''' </summary>
    Private Sub FillPriceGroups()
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strAll"))
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice1"))
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice2"))
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice3"))
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice4"))
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice5"))
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice6"))
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice7"))
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice8"))
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice9"))
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice10"))
    End Sub
#End Region
#Region "LocalizeControlsByLanguage"
    Private Sub LocalizeControlsByLanguage()
        ' For the listed languages, the print-name label becomes 28 pixels tall and moves up 5
        ' pixels; a label at Y=100 ends at Y=95.
        Dim intHeight As Integer = 28

        Select Case m_Config.Language

            Case TLanguage.RUSSIAN, TLanguage.UKRAINIAN, TLanguage.BULGARIAN, TLanguage.SERBIAN, TLanguage.MACEDONIAN
                lblPrintName.Height = intHeight
                lblPrintName.Location = New Drawing.Point(lblPrintName.Location.X, lblPrintName.Location.Y - 5)
        End Select
    End Sub
#End Region
#End Region

#End Region

End Class
