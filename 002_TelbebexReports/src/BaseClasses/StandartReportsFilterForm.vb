Imports Telbebex.Common
Imports Telbebex.Common.Serialization
Imports Telbebex.Common.CommonModule
Imports Telbebex.Controls

Namespace BaseClasses
''' <summary>
''' Base for report filter forms. Subclasses supply m_dbLayer and FillDBLayer; this class clears,
''' saves, restores and describes whatever filter controls they place on the form.
''' </summary>
Public Class StandartReportsFilterForm
    Inherits BaseReportsFilterForm
    'this is a class that implements  many controls and functionality that are common for many standart reports
    Protected m_dbLayer As BaseDBLayer

    Private m_reportType As ReportType

    Public ReadOnly Property DBLayer() As BaseDBLayer
        Get
            Return m_dbLayer
        End Get
    End Property

    Public ReadOnly Property ReportType() As ReportType
        Get
            Return m_reportType
        End Get
    End Property
    ''' <summary>
    ''' Initializes a new instance of the <see cref="StandartReportsFilterForm"/> class.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Public Sub New(dbApp As Telbebex.Data.Database, dbRep As Telbebex.Data.Database, ByRef currentConfig As Telbebex.Setup.Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Controls are matched by exact type name, so subclasses of these controls are skipped. Only
    ''' direct children and controls one MIPanel level down are reset.
    ''' </summary>
    Protected Overrides Sub ClearReport()
        For Each item As Control In Me.Controls
            Select Case item.[GetType]().ToString()
                Case "Telbebex.Controls.MITextBox"
                    If item.Enabled Then
                        item.Text = String.Empty
                        item.Tag = String.Empty
                    End If
                ' Masked boxes are reset even when disabled. The "To" time fields get the end of
                ' the day so an empty range covers the whole day.
                Case "Telbebex.Controls.MIMaskedTextBox"
                    Select Case item.Name
                        Case "tbHourTo", "tbTimeTo"
                            item.Text = "23:59:59"
                        Case Else
                            item.Text = "00:00:00"
                    End Select
                Case "Telbebex.Controls.MIComboBox"
                    Dim combo As MIComboBox = DirectCast(item, MIComboBox)
                    If combo.Enabled And combo.Items.Count > 0 Then
                        combo.SelectedIndex = 0
                    End If
                Case "Telbebex.Controls.MIPanel"
                    Dim panel As MIPanel = DirectCast(item, MIPanel)
                    For Each actualControl As Control In panel.Controls
                        Select Case actualControl.[GetType]().ToString()
                            Case "Telbebex.Controls.MITextBox"
                                If actualControl.Enabled Then
                                    actualControl.Text = String.Empty
                                    actualControl.Tag = String.Empty
                                End If
                            Case "Telbebex.Controls.MIComboBox"
                                Dim combo As MIComboBox = DirectCast(actualControl, MIComboBox)
                                If combo.Enabled AndAlso combo.Items.Count > 0 Then
                                    combo.SelectedIndex = 0
                                End If
                        End Select

                    Next
            End Select
        Next
        ' Runs after the blanking so report-specific defaults replace the empty values.
        SetDefaults()
    End Sub

    ''' <summary>
    ''' FillDBLayer must have set up m_dbLayer first. If GetSQL returns False, m_SQL and
    ''' m_expressionColumns keep their previous values, but m_queriesList is always replaced.
    ''' </summary>
    Protected Overrides Sub GenerateSQL()
        FillDBLayer()
        If m_dbLayer.GetSQL Then
            m_SQL = m_dbLayer.SQL
            m_expressionColumns = m_dbLayer.ExtraColumns
        End If
        m_queriesList = m_dbLayer.QueriesList
    End Sub

    Protected Overridable Sub InitControls()
        'provides control intialization logic of every specific report on Filer Form
    End Sub

    Protected Overridable Sub InitHelp()
    End Sub

    Protected Overridable Sub SpecifyDesign()

    End Sub

    ''' <summary>
    ''' Both branches just return when no layer exists. An override must create m_dbLayer before
    ''' calling this base version, or the connections and config are never passed on.
    ''' </summary>
    Protected Overridable Sub InitDBLayer()
        If m_dbLayer Is Nothing Then
            If DesignMode Then
                Exit Sub
            Else
                Exit Sub
            End If
        End If

        m_dbLayer.Config = m_Config
        m_dbLayer.DBApplication = m_dbApplication
        m_dbLayer.DBReplication = m_dbReplication
    End Sub

    ''' <summary>
    ''' Every report that builds SQL must override this, because GenerateSQL calls it first.
    ''' </summary>
    Protected Overridable Sub FillDBLayer()
        Throw New System.NotImplementedException("FillDBLayer is not implemented!")
    End Sub

    ''' <summary>
    ''' Runs last in Load, after Deserialize, so checkbox captions stay blank even if they were
    ''' restored. Only goes one level of children deep.
    ''' </summary>
    Private Sub ClearCheckboxesText()
        For Each item As Control In Controls
            If item.GetType().ToString() = "Telbebex.Controls.MICheckBox" Then
                item.Text = String.Empty
            End If
            If item.HasChildren Then
                For Each ctrl As Control In item.Controls
                    If ctrl.[GetType]().ToString() = "Telbebex.Controls.MICheckBox" Then
                        ctrl.Text = String.Empty
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Flags are reset first so LoadNomenclatures loads only the lists that some top-level control,
    ''' matched by name, needs.
    ''' </summary>
    Private Sub SetNomenclaturesFlags()
        m_loadGoods = False
        m_loadPartners = False
        m_loadObjects = False
        m_loadUsers = False

        For Each item As Control In Controls
            Select Case item.Name
                Case "tbGood", "tbGoodName", "tbGoodCode", "tbProductName"
                    m_loadGoods = True
                Case "tbPartner", "tbPartnerCode", "tbPartnerMOL", "tbPartnerCompany"
                    m_loadPartners = True
                Case "tbObject", "tbObjectName", "tbObjectCode", "cbObject", "tbFromObject", "tbToObject"
                    m_loadObjects = True
                Case "tbUser", "tbUserName", "tbUserCode"
                    m_loadUsers = True
            End Select
        Next
    End Sub


    ''' <summary>
    ''' The file name depends on the report id, e.g. id 12 gives "report_12v5.dat". The form is
    ''' always the first element. Deserialize builds its list by the same rules, so keep the two in
    ''' step. MICheckedComboBox is collected only at top level, not inside panels.
    ''' </summary>
    Protected Overrides Sub Serialize()
        Dim filename As String = "report_" + m_ReportID.ToString + "v5.dat"
        Dim arrayList As New ArrayList
        arrayList.Add(Me)

        For Each item As Control In Controls
            If item.[GetType]().ToString() = "Telbebex.Controls.MITextBox" Or item.[GetType]().ToString() = "Telbebex.Controls.MIMaskedTextBox" Or item.[GetType]().ToString() = "Telbebex.Controls.MICheckBox" Or item.[GetType]().ToString() = "Telbebex.Controls.MIComboBox" Or item.[GetType].ToString = "Telbebex.Controls.MICheckedComboBox" Then
                arrayList.Add(item)
            End If
            If item.[GetType]().ToString() = "Telbebex.Controls.MIPanel" Then
                For Each actualItem As Control In DirectCast(item, MIPanel).Controls
                    If actualItem.[GetType]().ToString() = "Telbebex.Controls.MITextBox" Or actualItem.[GetType]().ToString() = "Telbebex.Controls.MIMaskedTextBox" Or actualItem.[GetType]().ToString() = "Telbebex.Controls.MICheckBox" Or actualItem.[GetType]().ToString() = "Telbebex.Controls.MIComboBox" Then
                        arrayList.Add(actualItem)
                    End If
                Next
            End If
        Next
        Save(filename, arrayList.toArray)
    End Sub

    Protected Overrides Sub Deserialize()
        Dim filename As String = "report_" + m_ReportID.ToString + "v5.dat"
        Dim arrayList As New ArrayList
        arrayList.Add(Me)

        For Each item As Control In Controls
            If item.[GetType]().ToString() = "Telbebex.Controls.MITextBox" Or item.[GetType]().ToString() = "Telbebex.Controls.MIMaskedTextBox" Or item.[GetType]().ToString() = "Telbebex.Controls.MICheckBox" Or item.[GetType]().ToString() = "Telbebex.Controls.MIComboBox" Or item.[GetType].ToString = "Telbebex.Controls.MICheckedComboBox" Then
                arrayList.Add(item)
            End If

            If item.[GetType]().ToString() = "Telbebex.Controls.MIPanel" Then
                For Each actualItem As Control In DirectCast(item, MIPanel).Controls
                    If actualItem.[GetType]().ToString() = "Telbebex.Controls.MITextBox" Or actualItem.[GetType]().ToString() = "Telbebex.Controls.MIMaskedTextBox" Or actualItem.[GetType]().ToString() = "Telbebex.Controls.MICheckBox" Or actualItem.[GetType]().ToString() = "Telbebex.Controls.MIComboBox" Then
                        arrayList.Add(actualItem)
                    End If
                Next
            End If
        Next
        Restore(filename, arrayList.toArray)
    End Sub


    ''' <summary>
    ''' Gets the filter description - report name, period, companies, objects, etc.
    ''' </summary>
    ''' <returns>Table name, [Name + (1st Value) + (2nd Value)] rows from all UserControls and controls on Form</returns>
    Protected Overrides Function GenerateFilterDescriptionTable() As DataTable
        ' Each row holds Name, Value1 and Value2 as strings.
        Dim description As DataTable = New DataTable
        description.Columns.Add("Name", GetType(String))
        description.Columns.Add("Value1", GetType(String))
        description.Columns.Add("Value2", GetType(String))

        ' Every filter has many labels according to their layout. Every label is a content description depends of its position - coordinates.
        ' The purpose is to generate Name - (Value1 | Value2) fields for the report descriptive table.
        ' For example [Name: Period] - [Value1: 01 Jan 2010] - [Value2: 31 Dec 2010]. Value1 and Value2 could be LookUpEdit controls or 
        ' fields for selecting and displaying a text, date or time. In a positive case, generated field is adding in the table.
        ' Every description row consist of COMPARED Name, Value1 and Value2, thus is possible to keep tidiness of displayed data on the report.

        ' Step#1 - Sort all labels by their Y-coordinate value to sequenced obtain Name, Value1 and Value2;  
        Dim sortedLabels As List(Of KeyValuePair(Of String, Point)) = GetLabelsInContainerControl(Me)
        sortedLabels.Sort(AddressOf CompareLabelDescriptionPositions)

        ' Step#2 - Find labels which have second control next to its Label;
        '          Values of sequenced Name and Values are NOT compared
        For Each labelInfo As KeyValuePair(Of String, Point) In sortedLabels
            ' Step#2.1 - Find all controls on the same Y-Coordinate
            Dim sameYControls As List(Of Control) = GetSameYControls(labelInfo.Value, Me)

            ' Step#2.2 - Sort founded controls by their X-coordinate value
            sameYControls.Sort(AddressOf CompareControlXPositions)

            'Step#2.3 Create description row to add it into the report's descriptive table
            Select Case sameYControls.Count
                ' Three controls on one line: the first two are joined as "a | b" in Value1, and
                ' the third goes in Value2.
                Case 3
                    ' The label is Name and the controls - Value1 and Value2;
                    Dim descriptionFields As Object() = New Object(2) {labelInfo.Key, _
                                                                       Me.GetContent(sameYControls(0)) & " | " & _
                                                                       Me.GetContent(sameYControls(1)), _
                                                                       Me.GetContent(sameYControls(2))}
                    description.Rows.Add(descriptionFields)
                Case 2
                    ' The label is Name and the controls - Value1 and Value2;
                    Dim descriptionFields As Object() = New Object(2) {labelInfo.Key, _
                                                                       Me.GetContent(sameYControls(0)), _
                                                                       Me.GetContent(sameYControls(1))}
                    description.Rows.Add(descriptionFields)
                ' A label with no controls on its line, or with more than three, produces no row.
                Case 1
                    'The label is Name and the control - only Value2;
                    Dim descriptionFields As Object() = New Object(2) {labelInfo.Key, _
                                                                       String.Empty, _
                                                                       Me.GetContent(sameYControls(0))}
                    description.Rows.Add(descriptionFields)
            End Select

        Next

        Return description
    End Function


    ''' <summary>
    ''' Only visible labels with more than one character and not "--" are kept. Controls inside a
    ''' hidden label are never searched, but hidden containers are.
    ''' </summary>
    Private Function GetLabelsInContainerControl(ByVal containerControl As Control) As List(Of KeyValuePair(Of String, Point))
        '-- Get labels from the specified control recursively for each existing Label
        '-- Returns Key-Value list, where Key = label text and Value = label coordinates
        Dim filterDescriptionLabels As New List(Of KeyValuePair(Of String, Point))
        Dim label As MILabel = Nothing
        Dim labelCoordinates As New Point
        For Each item As Control In containerControl.Controls
            If TypeOf item Is MILabel AndAlso item.Visible Then
                label = DirectCast(item, MILabel)
                labelCoordinates = label.Location

                ' Check if there is no Label with empty text or '--' separators
                ' or few characters separators like : '-' '_' ':' '|' ','
                If label.Text <> "--" AndAlso label.Text.Length > 1 Then
                    ' For UserControl we need to add the coordinates of its owner
                    ' because the child controls have relative coordinates and they depends on the UserControl's coordinates
                    If Not TypeOf containerControl Is MIForm Then
                        ' Only Y is shifted into the caller's coordinates. X stays relative,
                        ' because only Y is used for matching.
                        labelCoordinates.Y += containerControl.Location.Y
                    End If

                    filterDescriptionLabels.Add(New KeyValuePair(Of String, Point)(label.Text, labelCoordinates))
                End If
            Else
                If item.Controls.Count > 0 Then
                    ' Recursively get the child controls including DateRangePicker (as ButtonList), 
                    ' because they have relative position to its owner - the UserControl, if exists
                    ' GroupBoxes could be relative too, if they are used for Grouping controls - TextBox + ComboBox
                    filterDescriptionLabels.AddRange(GetLabelsInContainerControl(item))
                End If
            End If

        Next
        Return filterDescriptionLabels
    End Function

    ''' <summary>
    ''' Point is a structure, so the caller's value is unchanged. Each recursion level subtracts its
    ''' own container's Y to turn the position back into that container's coordinates.
    ''' </summary>
    Protected Function GetSameYControls(ByVal labelCoordinates As Point, ByVal containerControl As Control) As List(Of Control)
        Dim controlsWithSameYCoordinate As New List(Of Control)
        If Not TypeOf containerControl Is MIForm Then
            labelCoordinates.Y = labelCoordinates.Y - containerControl.Location.Y
        End If

        For Each item As Control In containerControl.Controls
            If TypeOf item Is MITextBox Or TypeOf item Is MIComboBox Or TypeOf item Is MIMaskedTextBox Then
                ' The tolerance is ±8 px. A label at Y=40 matches a control at Y=46 but not one at
                ' Y=49.
                If item.Visible AndAlso item.Location.Y >= labelCoordinates.Y - 8 AndAlso _
                        item.Location.Y <= labelCoordinates.Y + 8 Then
                    controlsWithSameYCoordinate.Add(item)
                End If
            Else
                If item.Controls.Count > 0 Then
                    ' Recursively get the child controls including DateRangePicker (as ButtonList), 
                    ' because they have relative position to its owner - the UserControl, if exists
                    ' GroupBoxes could be relative too, if they are used for Grouping controls - TextBox + ComboBox
                    controlsWithSameYCoordinate.AddRange(GetSameYControls(labelCoordinates, item))
                End If
            End If
        Next

        Return controlsWithSameYCoordinate
    End Function

    ''' <summary>
    ''' The order matters. The flags must be set before LoadNomenclatures. The layer must be set up
    ''' before controls are initialised. SetDefaults runs before Deserialize so saved values
    ''' override the defaults.
    ''' </summary>
    Private Sub StandartReportsFilterForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The cast does not check that the id is a defined ReportType value.
        Me.m_reportType = CType(m_ReportID, ReportType)
        SetNomenclaturesFlags()
        LoadNomenclatures()
        InitDBLayer()
        InitControls()
        SpecifyDesign()
        SetDefaults()
        InitHelp()
        ' Outside design mode m_dbLayer must already exist by now, or this line throws.
        If Not DesignMode Then
            m_dbLayer.ReportType = m_reportType
        End If
        Deserialize()
        ClearCheckboxesText()
    End Sub
End Class
End Namespace
