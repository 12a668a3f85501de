' Builds the filter form for a users report on top of the standard report filter form, supplying
' the overridden hooks the base form expects. It plugs in the UsersReport_DBL data layer, loads
' the user list, fills the combo boxes from resources and database tables, and sets default
' selections. It then copies the filter values into report parameters. F4 or a double-click on the
' user text boxes opens a lookup, while the group box accepts only F4 and Delete.
Imports Telbebex.Common
Imports Telbebex.Controls
Imports Telbebex.Reports.BaseClasses

Public Class UsersReport
    Inherits Telbebex.Reports.BaseClasses.StandartReportsFilterForm

#Region "Constructor"
    ''' <summary>
    ''' Both databases and the configuration go to the base constructor before InitializeComponent
    ''' runs, so the designer controls do not yet exist during base construction.
    ''' </summary>
    Public Sub New(ByVal dbApp As Telbebex.Data.Database, ByVal dbRep As Telbebex.Data.Database, ByRef currentConfig As Telbebex.Setup.Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
#End Region

#Region "Controls events"
    ''' <summary>
    ''' Only F4 triggers the lookup; the cast assumes every wired sender is an MITextBox.
    ''' </summary>
    Private Sub TextBoxes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbUserCode.KeyDown, tbUserName.KeyDown, tbUserPrintName.KeyDown
        If e.KeyCode = Keys.F4 Then
            CompleteFields(CType(sender, MITextBox))
        End If
    End Sub

    ''' <summary>
    ''' A double-click reuses the keyboard path by faking an F4 press.
    ''' </summary>
    Private Sub tbName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbUserName.DoubleClick, tbUserPrintName.DoubleClick, tbUserCode.DoubleClick, tbUserGroup.DoubleClick
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

    ''' <summary>
    ''' Typing into the group box is blocked by suppressing every other key. F4 opens the group
    ''' lookup, and Delete clears both Text and Tag, since FillDBLayer reads the group from Tag.
    ''' </summary>
    Private Sub tbGroup_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbUserGroup.KeyDown
        Select Case e.KeyCode
            Case Keys.F4, Keys.Delete
                If e.KeyCode = Keys.F4 Then CompleteGroups(CType(sender, MITextBox))
                If e.KeyCode = Keys.Delete Then
                    CType(sender, MITextBox).Text = String.Empty
                    CType(sender, MITextBox).Tag = Nothing
                    e.Handled = False
                End If
            Case Else
                e.SuppressKeyPress = True
        End Select
    End Sub
    Private Sub UsersReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
#End Region

#Region "BaseClasses.StandartReportsFilterForm overriden methods"
    ''' <summary>
    ''' The concrete data layer is assigned before the base call, so the base initialisation works
    ''' on UsersReport_DBL.
    ''' </summary>
    Protected Overloads Overrides Sub InitDBLayer()
        MyBase.m_dbLayer = New UsersReport_DBL
        MyBase.InitDBLayer()
    End Sub

    ''' <summary>
    ''' Where given, the third argument passes the matching check box's state. Combo filters send
    ''' SelectedIndex as an Integer, so the item order in InitControls fixes the values: choosing
    ''' Manager in cbLevel sends "2".
    ''' </summary>
    Protected Overloads Overrides Sub FillDBLayer()
        DBLayer.pUserName = New ReportParameterClass(tbUserName.Text, GetType(String))
        DBLayer.pExtra2 = New ReportParameterClass(tbUserPrintName.Text, GetType(String))
        DBLayer.pUserCode = New ReportParameterClass(tbUserCode.Text, GetType(String))
        DBLayer.pUserGroup = New ReportParameterClass(CType(tbUserGroup.Tag, String), GetType(String), chbGroup.Checked)
        DBLayer.pExtra3 = New ReportParameterClass(Me.tbCardNo.Text, GetType(String), Me.chbCardNo.Checked)

        'user level не е задължително въведено
        DBLayer.pUserLevel = New ReportParameterClass(cbLevel.SelectedIndex.ToString, GetType(Integer), chbLevel.Checked)
        'IsVeryUsed не е задължително въведено
        DBLayer.pUserIsVeryUsed = New ReportParameterClass(cbIsVeryUsed.SelectedIndex.ToString, GetType(Integer), chbIsVeryUsed.Checked)
        'Може да са по-малко от посочените, затова не са задължителни за попълване
        DBLayer.pUserObject = New ReportParameterClass(cbObject.SelectedItem.ToString, GetType(String), chbObject.Checked)
        DBLayer.pUserCompany = New ReportParameterClass(cbCompany.SelectedItem.ToString, GetType(String), chbCompany.Checked)
        'тук пълним сортирането
        DBLayer.pSortBy = New ReportParameterClass(cbSort.SelectedIndex.ToString, GetType(Integer))
    End Sub

    Protected Overloads Overrides Sub LoadNomenclatures()
        m_Users.Load()
    End Sub

    Protected Overloads Overrides Sub InitHelp()
        SetHelpKeyword(Me, Telbebex.Resources.Dictionary.GetResource("strHelpUsersReportForm"))
        Me.Text = Telbebex.Resources.Dictionary.GetResource("strHelpUsersReportForm")
    End Sub

    ''' <summary>
    ''' The group Tag is reset so that a selection from an earlier run of the form does not carry
    ''' over. The items are added in a fixed order, because their indices are the parameter values.
    ''' </summary>
    Protected Overloads Overrides Sub InitControls()
        ' Изчистване на групата (ако не е изчистена и отново пуснат справочника)
        tbUserGroup.Tag = String.Empty
        FillObjects()
        FillCompanies()
        'Инициализиране на комбота за нивото на достъп
        Me.cbLevel.Items.Clear()
        Me.cbLevel.Items.Add(Telbebex.Resources.Dictionary.GetResource("strAll"))
        Me.cbLevel.Items.Add(Telbebex.Resources.Dictionary.GetResource("strOperator"))
        Me.cbLevel.Items.Add(Telbebex.Resources.Dictionary.GetResource("strManager"))
        Me.cbLevel.Items.Add(Telbebex.Resources.Dictionary.GetResource("strAdmin"))
        Me.cbLevel.Items.Add(Telbebex.Resources.Dictionary.GetResource("strLevelOwner"))
        'Инициализиране на комбота за състоянието на потребителя
        Me.cbIsVeryUsed.Items.Clear()
        Me.cbIsVeryUsed.Items.Add(Telbebex.Resources.Dictionary.GetResource("strAll"))
        Me.cbIsVeryUsed.Items.Add(Telbebex.Resources.Dictionary.GetResource("strStateEnabledUser"))
        Me.cbIsVeryUsed.Items.Add(Telbebex.Resources.Dictionary.GetResource("strFrequently"))
        Me.cbIsVeryUsed.Items.Add(Telbebex.Resources.Dictionary.GetResource("strStateDisabledUser"))
        Me.cbSort.Items.Clear()
        Me.cbSort.Items.Add(Telbebex.Resources.Dictionary.GetResource("strUserName"))
        Me.cbSort.Items.Add(Telbebex.Resources.Dictionary.GetResource("strUserCode"))
        Me.cbSort.Items.Add(Telbebex.Resources.Dictionary.GetResource("strSequrityLevel"))
        ' Name autocompletion draws on the user list loaded in LoadNomenclatures.
        InitAutoComplete(tbUserName, m_Users.AutoCompleteSource)
    End Sub

    ''' <summary>
    ''' Index 0 selects "all" for level and state, the first loaded row for object and company, and
    ''' user name for sorting.
    ''' </summary>
    Protected Overloads Overrides Sub SetDefaults()
        MyBase.SetDefaults()
        'ниво на достъп
        cbLevel.SelectedIndex = 0
        'Състояние на потребителя
        cbIsVeryUsed.SelectedIndex = 0
        'Обект
        cbObject.SelectedIndex = 0
        'Фирма
        cbCompany.SelectedIndex = 0
        'сортирането
        cbSort.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Lists the Name column of the objects table, matched by text through SelectedItem in
    ''' FillDBLayer.
    ''' </summary>
    Private Sub FillObjects()
        FillComboFromDB(Me.cbObject, "objects", "Name")
    End Sub
    ''' <summary>
    ''' Lists the Company column of the registration table for the company filter.
    ''' </summary>
    Private Sub FillCompanies()
        FillComboFromDB(Me.cbCompany, "registration", "Company")
    End Sub

#End Region

End Class
