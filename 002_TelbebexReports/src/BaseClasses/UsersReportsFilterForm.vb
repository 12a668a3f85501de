' Builds a report filter dialog at run time from a meta document that describes a user report,
' then writes what the user enters back onto that meta document so it can generate the report SQL.
' On Load, the report layout path is derived, LoadControls creates a caption label and a panel of
' inputs for each meta component, and Deserialize restores the values last saved for this report.
' Each panel's Tag holds a ComponentDetailsClass with the component name and type. Each input's
' Tag holds a ControlDetailsClass: its Behavior names the meta-component slot the input fills, and
' its Value carries hidden data such as dates and group codes. GenerateSQL walks the panels
' through LoadComponent and LoadValue, Serialize writes the same panels to XML, and ClearReport
' resets them.
Imports Telbebex.Data
Imports Telbebex.Setup
Imports System.Xml
Imports Telbebex.Controls
Imports Telbebex.Common
Imports System.IO

Namespace BaseClasses

''' <summary>
''' The filter layout is a two-column grid, with caption labels in column 0 and one MIPanel per meta
''' component in column 1. Every method below finds its inputs by walking that grid and reading the
''' Tags, rather than by keeping references to the controls it created.
''' </summary>
Public Class UsersReportsFilterForm

    ''' <summary>
    ''' Appended to the saved file name, so changing this value makes Serialize and Deserialize use
    ''' a new file and ignore anything saved under the old name.
    ''' </summary>
    Protected Const urSerializationVer As String = "5"

    ''' <summary>
    ''' Must be set before the form loads, because the Load handler at once reads the document's
    ''' file path, caption, description and items. There is no getter, so the rest of the form
    ''' reaches the document only through m_MetaDoc.
    ''' </summary>
    Public WriteOnly Property MetaDocument() As UsersReports.MetaDocument
        Set(value As UsersReports.MetaDocument)
            m_MetaDoc = value
        End Set
    End Property

#Region "Private members"
    ''' <summary>
    ''' The meta document that the inputs are generated from and that GenerateSQL writes their
    ''' values back into, component by component.
    ''' </summary>
    Private m_MetaDoc As UsersReports.MetaDocument
#End Region

#Region "Constructors"

    ''' <summary>
    ''' Parameterless constructor for the forms designer; it relies on the base class's
    ''' parameterless constructor, so no databases or configuration are passed on.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Да генерира потребителски отчет
    ''' </summary>
    ''' <param name="dbApp"></param>
    ''' <param name="dbRep"></param>
    ''' <param name="currentConfig"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByRef currentConfig As Configuration)
        ' Hands the application and replication databases and the configuration to the base form
        ' before the designer builds the controls.
        MyBase.New(dbApp, dbRep, currentConfig)
        InitializeComponent()

    End Sub

#End Region

#Region "Controls procedures"

    ''' <summary>
    ''' Returns the component details stored on the control's parent panel. It returns Nothing when
    ''' the control has no parent or the parent has no Tag, and DirectCast throws if the parent Tag
    ''' holds some other type.
    ''' </summary>
    Private Function GetComponentDetails(ByVal control As Control) As UsersReports.ComponentDetailsClass
        Dim cmpDetails As UsersReports.ComponentDetailsClass = Nothing
        If control.Parent IsNot Nothing Then
            If Not (control.Parent.Tag Is Nothing) Then
                cmpDetails = DirectCast(control.Parent.Tag, UsersReports.ComponentDetailsClass)
            End If
        End If
        Return cmpDetails
    End Function

    ''' <summary>
    ''' Returns the control's own details object, or Nothing when the Tag is empty; a Tag of another
    ''' type, such as a checkbox's Boolean, makes DirectCast throw.
    ''' </summary>
    Private Function GetControlDetails(ByVal control As Control) As UsersReports.ControlDetailsClass
        Dim contDetails As UsersReports.ControlDetailsClass = Nothing

        If Not (control.Tag Is Nothing) Then
            contDetails = DirectCast(control.Tag, UsersReports.ControlDetailsClass)
        End If
        Return contDetails
    End Function

    ''' <summary>
    ''' Puts every input back into the state GenerateControl gave it, panel by panel. Checkboxes go
    ''' back to the Checked value that GenerateControl stored in their Tag, and they fall back to
    ''' unchecked when that Tag is empty.
    ''' </summary>
    Protected Overrides Sub ClearReport()
        Dim cntDetails As UsersReports.ControlDetailsClass = Nothing
        ' Only MIPanel children of the grid are visited, so caption labels and the lone
        ' description label of an empty report are left alone.
        For Each pnl As Control In componentsLayoutPanel.Controls
            If TypeOf pnl Is MIPanel Then
                For Each ctrl As Control In DirectCast(pnl, MIPanel).Controls
                    ' Dispatches on the exact full type name string, so a control of a subclass of
                    ' these types, or of a type in another namespace, matches no case and is left
                    ' untouched.
                    Select Case ctrl.GetType().ToString()
                        Case "Telbebex.Controls.MICheckBox"
                            If DirectCast(ctrl, MICheckBox).Tag IsNot Nothing Then
                                DirectCast(ctrl, MICheckBox).Checked = CType(DirectCast(ctrl, MICheckBox).Tag, Boolean)
                            Else
                                DirectCast(ctrl, MICheckBox).Checked = False
                            End If
                        Case "Telbebex.Controls.MITextBox"
                            cntDetails = DirectCast(DirectCast(ctrl, MITextBox).Tag, UsersReports.ControlDetailsClass)

                            ' A OneDate box returns to today. Its hidden Value gets the yyyy-MM-dd
                            ' form that LoadComponent later parses with CDate, and its text shows
                            ' today's date. Every other text box, including the date boxes of
                            ' range components and the lookup boxes, has its text emptied and
                            ' loses its hidden Value.
                            If DirectCast(pnl.Tag, UsersReports.ComponentDetailsClass).ItemType = UsersReports.TItemType.OneDate Then
                                cntDetails.Value = Format(Now, "yyyy-MM-dd")
                                DirectCast(ctrl, MITextBox).Text = Now.Date
                            Else
                                cntDetails.Value = Nothing
                                DirectCast(ctrl, MITextBox).Text = String.Empty
                            End If
                            DirectCast(ctrl, MITextBox).Tag = cntDetails
                        Case "Telbebex.Controls.MIComboBox"
                            ' Combo details are cleared in place on the object held by the Tag, so
                            ' the hidden value is dropped even for a combo whose selection is kept
                            ' below.
                            cntDetails = DirectCast(DirectCast(ctrl, MIComboBox).Tag, UsersReports.ControlDetailsClass)
                            cntDetails.Value = Nothing
                            ' Only enabled combos go back to their first entry. A disabled combo
                            ' keeps its current selection.
                            If DirectCast(ctrl, MIComboBox).Enabled Then
                                DirectCast(ctrl, MIComboBox).SelectedIndex = 0
                                DirectCast(ctrl, MIComboBox).Tag = cntDetails
                            End If
                        Case "Telbebex.Controls.MIMaskedTextBox"
                            cntDetails = DirectCast(DirectCast(ctrl, MIMaskedTextBox).Tag, UsersReports.ControlDetailsClass)
                            ' In a time pair, the SetValue1 box is the start and is reset to the
                            ' start of the day. The other box is the end and gets the last second.
                            ' These match the defaults GenerateControl sets for both TimeRestrict
                            ' and DateTimeRestrict.
                            If cntDetails.Behavior = UsersReports.ControlBehavior.SetValue1 Then
                                DirectCast(ctrl, MIMaskedTextBox).Text = "00:00:00"
                            Else
                                DirectCast(ctrl, MIMaskedTextBox).Text = "23:59:59"
                            End If
                            cntDetails.Value = Nothing
                            DirectCast(ctrl, MIMaskedTextBox).Tag = cntDetails
                    End Select
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies the panel inputs onto the meta document, then asks the document for its final SQL and
    ''' result view and stores them in the base form's fields. Busy is switched off before any error
    ''' box, so the form is not left busy behind the message.
    ''' </summary>
    Protected Overrides Sub GenerateSQL()
        Busy(True)

        ' Зареждане на данните върху метаобекта
        For Each component As Control In componentsLayoutPanel.Controls
            If TypeOf component Is MIPanel Then
                ' Each panel's component is looked up by the Name kept in the panel's Tag, so
                ' panel names must match the meta document's component names. LoadComponent writes
                ' into that component directly.
                LoadComponent(m_MetaDoc.Component(DirectCast(component.Tag, UsersReports.ComponentDetailsClass).Name), DirectCast(component, MIPanel))
            End If
        Next

        ' The outcome is held until Busy is cleared. FinalSQL and ResultView are copied even when
        ' generation reports failure.
        Dim result As Boolean = m_MetaDoc.GenerateSQL()
        m_SQL = m_MetaDoc.FinalSQL
        m_resultViewType = m_MetaDoc.ResultView

        Busy(False)

        If Not result Then
            MIMessageBox.Show(Resources.Dictionary.GetResource("strErrorGenerateingReport"), _
                Resources.Dictionary.GetResource("strErrorCaption"), MIMessageBox.MIMessageBoxButtons.OK, _
                MIMessageBox.MIMessageBoxIcon.Error)
        End If
    End Sub

#End Region

#Region "Methods"

    ''' Зарежда контролите за въвеждане от потребителски отчет във формата по зададения файл
    Public Sub LoadControls()

        ' Grid row for the next component. GenerateControl takes it by reference and advances it
        ' only after it has added a panel.
        Dim rowCounter As Integer = 0

        ' Running form height: a fixed base of 38 units scaled by DpiYRatio, plus the row height
        ' that each GenerateControl call returns.
        Dim totalHeight As Integer = 38 * CommonModule.DpiYRatio
        ' The four load flags start cleared here and are raised by SetNomenclaturesFlags while
        ' controls are generated. LoadNomenclatures then sees only the lists that this report's
        ' lookup fields use.
        Me.m_loadGoods = False
        Me.m_loadPartners = False
        Me.m_loadObjects = False
        Me.m_loadUsers = False

        ' The window title comes from the meta document's caption.
        Me.Text = m_MetaDoc.Caption

        ' A report with no components shows only its description, in a label spanning both columns
        ' and two rows. The Clear button is hidden because there are no inputs to reset.
        If m_MetaDoc.Items.Count > 0 Then
            ' Генериране на контролите за въвеждане
            For Each item As UsersReports.MetaComponent In m_MetaDoc.Items
                ' Each component adds the height of its row, which is 28 scaled units for one-line
                ' panels and 56 for the two-line date and time panel.
                totalHeight = totalHeight + GenerateControl(item, rowCounter)
            Next
            ' Must run after every control has been generated, because the flags it reads are
            ' raised during generation. It must also run before SetAutocompleteFields, which reads
            ' the loaded lists.
            LoadNomenclatures()
        Else
            Dim lbl As New MILabel() With {.Name = "lblDescription", .Tag = Nothing}
            lbl.AutoSize = False
            lbl.Dock = DockStyle.Fill
            lbl.Text = m_MetaDoc.Description
            componentsLayoutPanel.Controls.Add(lbl, 0, 0)
            componentsLayoutPanel.SetColumnSpan(lbl, 2)
            componentsLayoutPanel.SetRowSpan(lbl, 2)
            ' In this branch no rows add to totalHeight, so the grid is given a fixed 130 scaled
            ' units to leave room for the description text.
            componentsLayoutPanel.Height = 130 * CommonModule.DpiYRatio
            btnClear.Visible = False
        End If

        ' The height never drops below 133 scaled units. At DpiYRatio 1, one plain row gives 38 +
        ' 28 = 66, so the form is 133 tall. A TextBox row plus a DateTimeRestrict row gives 38 +
        ' 28 + 56 = 122, which is still 133. Adding a third plain row gives 150, and at ratio 1
        ' the form is set to 150.
        If totalHeight < (133 * CommonModule.DpiYRatio) Then
            Me.Height = 133 * CommonModule.DpiYRatio
        Else
            Me.Height = totalHeight * CommonModule.DpiYRatio
        End If

        ' Needs the goods, objects, partners and users lists that LoadNomenclatures loaded above.
        SetAutocompleteFields()
    End Sub

    ''' <summary>
    ''' Attaches autocomplete only to the text boxes of name-type lookups: goods name, objects name,
    ''' partner company and user name. Code lookups, group lookups and free text boxes get none.
    ''' Each source list is loaded only when SetNomenclaturesFlags raised its flag, and each of the
    ''' four types handled here raises one.
    ''' </summary>
    Private Sub SetAutocompleteFields()
        For Each ctrl As Control In componentsLayoutPanel.Controls
            If TypeOf ctrl Is MIPanel Then
                For Each childCtrl As Control In ctrl.Controls
                    If TypeOf childCtrl Is MITextBox Then
                        ' Проверяваме по договорка дали има нужда от задаване на автоматично попълване
                        Select Case CType(ctrl.Tag, UsersReports.ComponentDetailsClass).ItemType
                            Case UsersReports.TItemType.GoodsName
                                InitAutoComplete(childCtrl, m_Goods.AutoCompleteSource)
                            Case UsersReports.TItemType.ObjectsName
                                InitAutoComplete(childCtrl, m_Objects.AutoCompleteSource)
                            Case UsersReports.TItemType.PartnerCompany
                                InitAutoComplete(childCtrl, m_Partners.AutoCompleteSource)
                            Case UsersReports.TItemType.UserName
                                InitAutoComplete(childCtrl, m_Users.AutoCompleteSource)
                        End Select
                    End If
                Next
            End If
        Next
    End Sub

    ''' Генерира елементите за въвеждане в контейнера по метаобект
    Private Function GenerateControl(ByVal cmpX As UsersReports.MetaComponent, ByRef rowIndex As Integer) As Integer
        ' Returns the height that this row adds to the form. The default row height of 28 scaled
        ' units is rounded to an integer by CInt before it is stored.
        Dim dblResult As Double = 0
        ' The caption label has no Tag, which lets the grid walkers tell it apart from input
        ' panels by type alone.
        Dim lbl As New MILabel() With {.Tag = Nothing}
        lbl.AutoSize = True
        lbl.Text = cmpX.Caption
        lbl.Margin = New Padding(3, 5, 10, 5)

        ' The panel's Tag carries the component name and type. ClearReport, LoadComponent,
        ' Serialize, Deserialize and the key handlers all read it to decide how to treat the
        ' panel's inputs. Panels are 230 wide by default, and each input is sized to fit inside
        ' that width.
        Dim pnl As New MIPanel With {.Tag = New UsersReports.ComponentDetailsClass(cmpX.Name, cmpX.Type), _
            .Size = New Size(230 * DpiXRatio, 22 * DpiYRatio), _
            .Dock = DockStyle.Fill}
        ' The label goes into column 0 straight away, so it stays on the form even if building the
        ' inputs fails below.
        componentsLayoutPanel.Controls.Add(lbl, 0, rowIndex)

        Try
            ' Set first inside the Try, so this default is also what gets returned when a
            ' component type throws.
            dblResult = CInt(28 * DpiYRatio)
            Select Case cmpX.Type
                Case UsersReports.TItemType.TextBox
                    ' Behavior names the meta-component slot the input fills. SetValue1 means
                    ' LoadValue stores the text in Value1. Inputs are 230 wide, or 212 when a
                    ' checkbox needs the right edge of the panel.
                    Dim cDetails As New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue1, Nothing)
                    ' Tab indexes step by three per row. The first input gets rowIndex * 3, a
                    ' second input gets + 1, and the optional checkbox gets + 2, so row 2 uses 6,
                    ' 7 and 8.
                    Dim txt As New MITextBox() With {.Tag = cDetails, .Location = New Point(0, 2 * CommonModule.DpiYRatio), .TabIndex = rowIndex * 3}
                    If cmpX.ShowCheckbox Then
                        txt.Size = New Size(212 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    Else
                        txt.Size = New Size(230 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    End If
                    pnl.Controls.Add(txt)

                Case UsersReports.TItemType.ComboBox
                    ' A plain combo fills Expression1 rather than a value. Its entries are the
                    ' display texts of the meta items, and LoadComponent later replaces the chosen
                    ' entry with the matching item's Expression.
                    Dim cmb As New MIComboBox() With {.Tag = _
                        New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetExpresion1, Nothing), _
                        .Location = New Point(0, 2 * CommonModule.DpiYRatio), .TabIndex = rowIndex * 3, _
                        .DropDownStyle = ComboBoxStyle.DropDownList}
                    If cmpX.ShowCheckbox Then
                        cmb.Size = New Size(212 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    Else
                        cmb.Size = New Size(230 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    End If
                    For Each mtItem As UsersReports.MetaItem In cmpX.Items
                        cmb.Items.Add(mtItem.Text)
                    Next
                    ' Starts on the first entry. If the component has no items, this assignment
                    ' throws, and the Catch below marks the row as an unknown type.
                    cmb.SelectedIndex = 0
                    pnl.Controls.Add(cmb)

                ' Same layout as TextBox, with the box's NumbersOnly and EnableEmpty options
                ' switched on.
                Case UsersReports.TItemType.OnlyNumberTextBox
                    Dim txt As New MITextBox() With {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue1, Nothing), _
                        .Location = New Point(0, 2 * CommonModule.DpiYRatio), .TabIndex = rowIndex * 3, _
                        .NumbersOnly = True, .EnableEmpty = True}
                    If cmpX.ShowCheckbox Then
                        txt.Size = New Size(212 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    Else
                        txt.Size = New Size(230 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    End If
                    pnl.Controls.Add(txt)

                ' Puts a combo that fills Expression1 and a number box that fills Value1 in one
                ' panel. The combo is 90 wide at x 0 and the box starts at x 92, so 92 + 138 = 230
                ' without a checkbox, or 92 + 120 = 212 with one.
                Case UsersReports.TItemType.ComboOnlyNumberTextBox

                    Dim cmb As New MIComboBox() With {.Tag = _
                        New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetExpresion1, Nothing), _
                        .Location = New Point(0, 2 * CommonModule.DpiYRatio), .Size = New Size(90 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio), .TabIndex = rowIndex * 3, _
                        .DropDownStyle = ComboBoxStyle.DropDownList}
                    ' Entries are the meta items' display texts, in the same order LoadComponent
                    ' later uses to pick an item's Expression.
                    For Each mItem As UsersReports.MetaItem In cmpX.Items
                        cmb.Items.Add(mItem.Text)
                    Next
                    cmb.SelectedIndex = 0

                    Dim txt As MITextBox
                    txt = New MITextBox() With {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue1, Nothing), _
                        .Location = New Point(92 * CommonModule.DpiXRatio, 2 * CommonModule.DpiYRatio), .TabIndex = rowIndex * 3, _
                        .NumbersOnly = True, .EnableEmpty = True}
                    If cmpX.ShowCheckbox Then
                        txt.Size = New Size(120 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    Else
                        txt.Size = New Size(138 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    End If
                    pnl.Controls.Add(cmb)
                    pnl.Controls.Add(txt)

                Case UsersReports.TItemType.DocumentNumberRestrict
                    ' Два текстбокса за диапазон на Номер на документ
                    Dim txtFrom As MITextBox = New MITextBox() With {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue1, Nothing), _
                        .Location = New Point(0, 2 * CommonModule.DpiYRatio), _
                        .NumbersOnly = True, .EnableEmpty = True, _
                        .TabIndex = rowIndex * 3}
                    ' The To box fills Value2 through SetValue2, so the meta component receives
                    ' the lower bound in Value1 and the upper bound in Value2.
                    Dim txtTo As MITextBox = New MITextBox() With {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue2, Nothing), _
                        .NumbersOnly = True, .EnableEmpty = True, _
                        .TabIndex = rowIndex * 3 + 1}
                    ' Two boxes share the panel width. Without a checkbox the layout is 108 + a 14
                    ' gap + 108 = 230, and with one it is 99 + 14 + 99 = 212. The To box starts at
                    ' x 122 or 113.
                    If cmpX.ShowCheckbox Then
                        txtFrom.Size = New Size(99 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                        txtTo.Size = New Size(99 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                        txtTo.Location = New Point(113 * CommonModule.DpiXRatio, 2 * CommonModule.DpiYRatio)
                    Else
                        txtFrom.Size = New Size(108 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                        txtTo.Size = New Size(108 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                        txtTo.Location = New Point(122 * CommonModule.DpiXRatio, 2 * CommonModule.DpiYRatio)
                    End If
                    pnl.Controls.Add(txtFrom)
                    pnl.Controls.Add(txtTo)

                Case UsersReports.TItemType.DateRestrict
                    ' Два текстбокса за диапазон от дати
                    Dim txtFrom As MITextBox = New MITextBox() With {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue1, Nothing), _
                        .Location = New Point(0, 2 * CommonModule.DpiYRatio), _
                        .Name = "tbDateFrom", .TabIndex = rowIndex * 3, _
                        .BrowseButton = True, .EnableEmpty = False, .TextAlign = HorizontalAlignment.Center}

                    ' Date boxes hold the chosen date twice: the text for display, and the details
                    ' Value as a short date string. LoadComponent and Serialize read the Value,
                    ' not the text.
                    Dim txtTo As MITextBox = New MITextBox() With {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue2, Nothing), _
                        .Name = "tbDateTo", .TabIndex = rowIndex * 3 + 1, _
                        .BrowseButton = True, .EnableEmpty = False, .TextAlign = HorizontalAlignment.Center}

                    If cmpX.ShowCheckbox Then
                        txtFrom.Size = New Size(99 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                        txtTo.Size = New Size(99 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                        txtTo.Location = New Point(113 * CommonModule.DpiXRatio, 2 * CommonModule.DpiYRatio)
                    Else
                        txtFrom.Size = New Size(108 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                        txtTo.Size = New Size(108 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                        txtTo.Location = New Point(122 * CommonModule.DpiXRatio, 2 * CommonModule.DpiYRatio)
                    End If
                    ' Double-click and F4 open the calendar through CompleteFieldsByTag, KeyPress
                    ' blocks typing, and Delete clears the date. A date can therefore only be
                    ' entered from the calendar.
                    AddHandler txtFrom.DoubleClick, AddressOf DoubleClick_Component
                    AddHandler txtFrom.KeyPress, AddressOf KeyPress_Component
                    AddHandler txtFrom.KeyDown, AddressOf KeyDown_Control
                    AddHandler txtTo.DoubleClick, AddressOf DoubleClick_Component
                    AddHandler txtTo.KeyPress, AddressOf KeyPress_Component
                    AddHandler txtTo.KeyDown, AddressOf KeyDown_Control

                    pnl.Controls.Add(txtFrom)
                    pnl.Controls.Add(txtTo)

                ' Lookup fields for goods, partners, users and objects. Each is a single box whose
                ' Name comes from GetControlNameByType and whose content comes from a picker
                ' dialog or, for some types, from typing.
                Case UsersReports.TItemType.GoodsCode, UsersReports.TItemType.GoodsName, UsersReports.TItemType.GoodsGroup, _
                    UsersReports.TItemType.PartnerCode, UsersReports.TItemType.PartnerCompany, _
                    UsersReports.TItemType.PartnerMOL, UsersReports.TItemType.PartnerGroup, _
                    UsersReports.TItemType.UserCode, UsersReports.TItemType.UserName, _
                    UsersReports.TItemType.UserGroup, UsersReports.TItemType.ObjectsCode, _
                    UsersReports.TItemType.ObjectsName, UsersReports.TItemType.ObjectsGroup, _
                    UsersReports.TItemType.MultiGoodsGroups

                    Dim txt As New MITextBox() With {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue1, Nothing), _
                        .Location = New Point(0, 2 * CommonModule.DpiYRatio), .Name = GetControlNameByType(cmpX.Type), _
                        .BrowseButton = True, .EnableEmpty = False}
                    If cmpX.ShowCheckbox Then
                        txt.Size = New Size(212 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    Else
                        txt.Size = New Size(230 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    End If
                    ' These are the same three handlers the date boxes use. KeyPress blocks typing
                    ' only for the group types, so code and name lookups can still be typed, and
                    ' name lookups can be autocompleted.
                    AddHandler txt.DoubleClick, AddressOf DoubleClick_Component
                    AddHandler txt.KeyPress, AddressOf KeyPress_Component
                    AddHandler txt.KeyDown, AddressOf KeyDown_Control

                    ' Only the objects name box and the objects group box get extra handling here,
                    ' through Lock and LockObjectGroup. The other listed cases do nothing.
                    Select Case cmpX.Type
                        Case UsersReports.TItemType.ObjectsName
                            Lock(txt)
                        Case UsersReports.TItemType.ObjectsGroup
                            LockObjectGroup(txt)
                        Case UsersReports.TItemType.UserName
                        Case UsersReports.TItemType.UserGroup
                        Case UsersReports.TItemType.ObjectsCode
                    End Select

                    ' Проверка за необходимост да се зарежда съответната номенклатура
                    SetNomenclaturesFlags(cmpX.Type)

                    pnl.Controls.Add(txt)

                ' Objects drop-down that sends its selected text as Value1. LoadComponent treats
                ' the first entry as no filter.
                Case UsersReports.TItemType.ObjectsCombo
                    Dim cmb As New MIComboBox() With {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue1, Nothing), _
                        .Location = New Point(0, 2 * CommonModule.DpiYRatio), .TabIndex = rowIndex * 3, _
                        .DropDownStyle = ComboBoxStyle.DropDownList}
                    If cmpX.ShowCheckbox Then
                        cmb.Size = New Size(212 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    Else
                        cmb.Size = New Size(230 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    End If

                    ' Filled from the Name column of the objects table through FillComboFromDB.
                    FillComboFromDB(cmb, "objects", "Name")
                    ' A component whose caption equals the localized lblObjectTo.Text resource is
                    ' the only objects combo that is not passed to Lock.
                    If cmpX.Caption <> Resources.Dictionary.GetResource("lblObjectTo.Text") Then
                        Lock(cmb)
                    End If

                    pnl.Controls.Add(cmb)

                ' Single date that starts on today. The hidden Value is today's date as
                ' yyyy-MM-dd, and the box shows today in the system short date format. This is the
                ' same state ClearReport returns it to.
                Case UsersReports.TItemType.OneDate
                    Dim tb As MITextBox = New MITextBox() With { _
                        .Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue1, Format(Now, "yyyy-MM-dd")), _
                        .Location = New Point(0, 2 * CommonModule.DpiYRatio), .BrowseButton = True, .Name = "tbDate", _
                        .EnableEmpty = False, .TextAlign = HorizontalAlignment.Center, _
                        .Text = Now.ToString("d", CommonModule.SystemDTFI), .TabIndex = rowIndex * 3}

                    If cmpX.ShowCheckbox Then
                        tb.Size = New Size(212 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    Else
                        tb.Size = New Size(230 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    End If
                    AddHandler tb.DoubleClick, AddressOf DoubleClick_Component
                    AddHandler tb.KeyPress, AddressOf KeyPress_Component
                    AddHandler tb.KeyDown, AddressOf KeyDown_Control


                    pnl.Controls.Add(tb)

                ' Date and time range over two lines. The first line has the From and To date
                ' boxes (SetValue3 and SetValue4), and the second line, at y 29, has the From and
                ' To time boxes (SetValue1 and SetValue2). The row caption is replaced by the
                ' strDateTime resource.
                Case UsersReports.TItemType.DateTimeRestrict
                    ' Диапазон от дата и час
                    lbl.Text = Resources.Dictionary.GetResource("strDateTime")
                    ' The date boxes use SetValue3 and SetValue4, which LoadValue does not handle.
                    ' LoadComponent instead fetches their dates through FindComponent while it
                    ' handles the time boxes.
                    Dim txtFrom As MITextBox = New MITextBox() With {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue3, Nothing), _
                        .Location = New Point(0, 2 * CommonModule.DpiYRatio), _
                        .Name = "tbDateFrom", .TabIndex = rowIndex * 3, _
                        .BrowseButton = True, .EnableEmpty = False, .TextAlign = HorizontalAlignment.Center}
                    Dim txtTo As MITextBox = New MITextBox() With {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue4, Nothing), _
                        .Location = New Point(0, 2 * CommonModule.DpiYRatio), _
                        .Name = "tbDateTo", .TabIndex = rowIndex * 3 + 1, _
                        .BrowseButton = True, .EnableEmpty = False, .TextAlign = HorizontalAlignment.Center}

                    If cmpX.ShowCheckbox Then
                        txtFrom.Size = New Size(99 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                        txtTo.Size = New Size(99 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                        txtTo.Location = New Point(113 * CommonModule.DpiXRatio, 3 * CommonModule.DpiYRatio)
                    Else
                        txtFrom.Size = New Size(108 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                        txtTo.Size = New Size(108 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                        txtTo.Location = New Point(122 * CommonModule.DpiXRatio, 3 * CommonModule.DpiYRatio)
                    End If

                    'timeBoxes
                    Dim tbHourFrom As MIMaskedTextBox = New MIMaskedTextBox() _
                        With {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue1, Nothing), _
                        .Name = "tbHourFrom", _
                        .Size = New Size(108 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio), _
                        .Location = New Point(0, 29 * CommonModule.DpiYRatio)}
                    ' The 00:00:00 mask takes six digits as hours, minutes and seconds, and the
                    ' From box defaults to the start of the day. TabStop is off, so tabbing skips
                    ' the time boxes.
                    tbHourFrom.Mask = "00:00:00"
                    tbHourFrom.Text = "00:00:00"
                    tbHourFrom.PromptChar = "_"c
                    tbHourFrom.TextAlign = HorizontalAlignment.Center
                    tbHourFrom.TabStop = False

                    Dim tbHourTo As MIMaskedTextBox = New MIMaskedTextBox() With _
                        {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue2, Nothing), _
                        .Name = "tbHourTo", _
                        .Size = New Size(108 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio), _
                        .Location = New Point(122 * CommonModule.DpiXRatio, 29 * CommonModule.DpiYRatio)}
                    tbHourTo.Mask = "00:00:00"
                    ' The To time defaults to the last second of the day, so an untouched pair
                    ' covers whole days.
                    tbHourTo.Text = "23:59:59"
                    tbHourTo.PromptChar = "_"c
                    tbHourTo.TextAlign = HorizontalAlignment.Center
                    tbHourTo.TabStop = False
                    'end timeBoxes


                    AddHandler txtFrom.DoubleClick, AddressOf DoubleClick_Component
                    AddHandler txtFrom.KeyPress, AddressOf KeyPress_Component
                    AddHandler txtFrom.KeyDown, AddressOf KeyDown_Control
                    AddHandler txtTo.DoubleClick, AddressOf DoubleClick_Component
                    AddHandler txtTo.KeyPress, AddressOf KeyPress_Component
                    AddHandler txtTo.KeyDown, AddressOf KeyDown_Control

                    ' When focus leaves a time box, its text is replaced by whatever ValidateTime
                    ' returns for it.
                    AddHandler tbHourFrom.LostFocus, AddressOf TimeBox_LostFocus
                    AddHandler tbHourTo.LostFocus, AddressOf TimeBox_LostFocus


                    ' The panel height becomes 49 for the two lines, and the row height returned
                    ' below becomes 56 to match.
                    pnl.Size = New Size(230 * CommonModule.DpiXRatio, 49 * CommonModule.DpiYRatio)


                    ' The add order is date From, date To, time From, time To.
                    ' GenerateFilterDescriptionTable relies on this order when it reports
                    ' Controls(0) and (1) as one row and Controls(2) and (3) as the next.
                    With pnl
                        .Controls.Add(txtFrom)
                        .Controls.Add(txtTo)
                        .Controls.Add(tbHourFrom)
                        .Controls.Add(tbHourTo)
                    End With

                    dblResult = CInt(56 * DpiYRatio)
                ' Payment types come from the PaymentTypes table. This combo keeps the default
                ' drop-down style, and it is always passed to Lock.
                Case UsersReports.TItemType.PaymentType
                    Dim cmb As New MIComboBox() With {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue1, Nothing), _
                        .Location = New Point(0, 2 * CommonModule.DpiYRatio), _
                        .TabIndex = rowIndex * 3}
                    If cmpX.ShowCheckbox Then
                        cmb.Size = New Size(212 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    Else
                        cmb.Size = New Size(230 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    End If

                    FillComboFromDB(cmb, "PaymentTypes", "Name")
                    Lock(cmb)

                    pnl.Controls.Add(cmb)

                ' Time-only range of two masked boxes that fill Value1 and Value2. The defaults
                ' 00:00:00 and 23:59:59 cover a whole day until the user narrows them.
                Case UsersReports.TItemType.TimeRestrict
                    Dim txtFrom As MIMaskedTextBox = New MIMaskedTextBox() _
                        With {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue1, Nothing), _
                        .Name = "tbHourFrom", _
                        .Location = New Point(0, 2 * CommonModule.DpiYRatio)}
                    txtFrom.Mask = "00:00:00"
                    txtFrom.Text = "00:00:00"
                    txtFrom.PromptChar = "_"c
                    txtFrom.TextAlign = HorizontalAlignment.Center
                    txtFrom.TabIndex = rowIndex

                    Dim txtTo As MIMaskedTextBox = New MIMaskedTextBox() _
                        With {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue2, Nothing), _
                        .Name = "tbHourTo"}
                    txtTo.Mask = "00:00:00"
                    txtTo.Text = "23:59:59"
                    txtTo.PromptChar = "_"c
                    txtTo.TextAlign = HorizontalAlignment.Center
                    txtTo.TabIndex = rowIndex + 1

                    If cmpX.ShowCheckbox Then
                        txtFrom.Size = New Size(99 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                        txtTo.Size = New Size(99 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                        txtTo.Location = New Point(113 * CommonModule.DpiXRatio, 2 * CommonModule.DpiYRatio)
                    Else
                        txtFrom.Size = New Size(108 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                        txtTo.Size = New Size(108 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                        txtTo.Location = New Point(122 * CommonModule.DpiXRatio, 2 * CommonModule.DpiYRatio)
                    End If
                    AddHandler txtFrom.LostFocus, AddressOf TimeBox_LostFocus
                    AddHandler txtTo.LostFocus, AddressOf TimeBox_LostFocus

                    pnl.Controls.Add(txtFrom)
                    pnl.Controls.Add(txtTo)

                Case UsersReports.TItemType.YearsCombo
                    Dim cmb As New MIComboBox() With {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue1, Nothing), _
                        .Location = New Point(0, 2 * CommonModule.DpiYRatio), _
                        .TabIndex = rowIndex * 3}
                    If cmpX.ShowCheckbox Then
                        cmb.Size = New Size(212 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    Else
                        cmb.Size = New Size(230 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    End If

                    cmb.Items.Clear()
                    Dim currentYear As Integer = Now.Year

                    ' Lists eleven years, newest first, from the current year down to ten years
                    ' back, so index 0 is always the current year. Serialize saves the index, not
                    ' the year. A saved index of 2 therefore restores to two years before whatever
                    ' year the form is opened in.
                    For tmpYear As Integer = currentYear To Now.Year - 10 Step -1
                        cmb.Items.Add(CType(tmpYear, String))
                    Next
                    cmb.SelectedIndex = 0

                    pnl.Controls.Add(cmb)

                Case UsersReports.TItemType.VATGroupsCombo
                    Dim cmb As New MIComboBox() With {.Tag = New UsersReports.ControlDetailsClass(UsersReports.ControlBehavior.SetValue1, Nothing), _
                        .Location = New Point(0, 2 * CommonModule.DpiYRatio), _
                        .TabIndex = rowIndex * 3}
                    If cmpX.ShowCheckbox Then
                        cmb.Size = New Size(212 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    Else
                        cmb.Size = New Size(230 * CommonModule.DpiXRatio, 20 * CommonModule.DpiYRatio)
                    End If

                    ' VAT groups from the vatgroups table's Name column. Unlike the objects and
                    ' payment combos, this one is never passed to Lock.
                    FillComboFromDB(cmb, "vatgroups", "Name")

                    pnl.Controls.Add(cmb)

                ' Any type without a branch here throws. The Catch turns this into an error report
                ' and an Unknown type caption.
                Case Else
                    Throw New Exception("Unhandled component type in user reports.")
            End Select

            ' The checkbox sits at x 214, in the 18 units left free by the narrowed inputs. Its
            ' Tag keeps the meta component's initial Checked value, so ClearReport can restore it.
            If cmpX.ShowCheckbox Then
                Dim chk As New MICheckBox() With {
                        .Size = New Size(15 * CommonModule.DpiXRatio, 18 * CommonModule.DpiYRatio),
                        .Location = New Point(214 * CommonModule.DpiXRatio, 2 * CommonModule.DpiYRatio),
                        .Tag = cmpX.Checked,
                        .Text = String.Empty,
                        .TabIndex = rowIndex * 3 + 2,
                        .Checked = cmpX.Checked
                        }

                pnl.Controls.Add(chk)
            End If
            ' The panel joins the grid only after its inputs are built. If an exception occurs
            ' above, the panel is never added and rowIndex is not advanced, so the next
            ' component's label is placed in that same row.
            componentsLayoutPanel.Controls.Add(pnl, 1, rowIndex)

            ' Увеличаване на индекса на редовете
            rowIndex = rowIndex + 1

        Catch ex As Exception
            ' The caption shows the failure on the form. The error is reported but not rethrown,
            ' so LoadControls goes on to build the remaining components.
            lbl.Text = "Unknown type"
            ErrorReport.ShowError(ex, "Telbebex.Reports.UsersReports.UsersReportsForm.GenerateControl()", "")
        End Try

        Return dblResult
    End Function

    ''' <summary>
    ''' Gives lookup boxes fixed names by type. Types that are not listed get an empty name, and
    ''' GoodsGroup and MultiGoodsGroups share tbGoodGroup.
    ''' </summary>
    Private Function GetControlNameByType(ByVal itemType As UsersReports.TItemType) As String
        Dim controlName As String = String.Empty
        Select Case itemType
            Case UsersReports.TItemType.GoodsCode
                controlName = "tbGoodCode"
            Case UsersReports.TItemType.GoodsName
                controlName = "tbGoodName"
            Case UsersReports.TItemType.GoodsGroup
                controlName = "tbGoodGroup"
            Case UsersReports.TItemType.PartnerCode
                controlName = "tbPartnerCode"
            Case UsersReports.TItemType.PartnerCompany
                controlName = "tbPartnerCompany"
            Case UsersReports.TItemType.PartnerMOL
                controlName = "tbPartnerMOL"
            Case UsersReports.TItemType.PartnerGroup
                controlName = "tbPartnerGroup"
            Case UsersReports.TItemType.UserCode
                controlName = "tbUserCode"
            Case UsersReports.TItemType.UserName
                controlName = "tbUserName"
            Case UsersReports.TItemType.UserGroup
                controlName = "tbUserGroup"
            Case UsersReports.TItemType.ObjectsCode
                controlName = "tbObjectCode"
            Case UsersReports.TItemType.ObjectsName
                controlName = "tbObjectName"
            Case UsersReports.TItemType.ObjectsGroup
                controlName = "tbObjectGroup"
            Case UsersReports.TItemType.OneDate
                controlName = "tbDateFrom"
            Case UsersReports.TItemType.MultiGoodsGroups
                controlName = "tbGoodGroup"
        End Select
        Return controlName
    End Function

#End Region


#Region "FillFromDB"

    ''' Зарежда данните от базата
    Private Sub CompleteFieldsByTag(ByRef sender As MITextBox)
        ' Opens the picker that matches the panel's component type and writes the choice back into
        ' the box. Code and name lookups put only text in the box, because LoadComponent reads
        ' their text. Group lookups show the full path and keep the group code in the hidden
        ' Value, which is what LoadComponent sends.
        Dim cmpDetails As UsersReports.ComponentDetailsClass = _
            DirectCast(sender.Parent.Tag, UsersReports.ComponentDetailsClass)
        Dim cntDetails As UsersReports.ControlDetailsClass = _
            DirectCast(sender.Tag, UsersReports.ControlDetailsClass)

        Select Case cmpDetails.ItemType
            Case UsersReports.TItemType.DateRestrict, UsersReports.TItemType.OneDate, _
                UsersReports.TItemType.DateTimeRestrict
                'Timed Picker Control
                If (cmpDetails.ItemType = UsersReports.TItemType.DateTimeRestrict) AndAlso (cntDetails.Behavior < UsersReports.ControlBehavior.SetValue3) Then
                    Exit Sub
                End If

                ' On OK, the text gets the calendar's SystemDate and the hidden Value gets its
                ' short date string. LoadComponent and FindComponent parse that Value with CDate,
                ' so it has to be in a form the current culture reads back.
                Dim newClndrFrm As New CalendarForm
                newClndrFrm.ShowDialog()

                ' Cancelling the calendar changes nothing, and the form is disposed either way.
                If newClndrFrm.DialogResult = DialogResult.OK Then
                    sender.Text = newClndrFrm.MyCalendar.SystemDate
                    cntDetails.Value = newClndrFrm.MyCalendar.Date.ToShortDateString()
                    sender.SelectAll()
                End If
                newClndrFrm.Dispose()
                'end Timed Picker Control
            Case UsersReports.TItemType.GoodsCode
                ' Find runs on the typed text before the picker is shown. After OK, the chosen
                ' good is read from m_Goods, the list object the picker was given.
                Dim goodForm As New Nomenclatures.GoodsForm(m_Goods, False, True)

                m_Goods.Find(QualifySQL(sender.Text), False)
                If (goodForm.ShowDialog() = DialogResult.OK) Then
                    sender.Text = m_Goods.Good.Code
                    sender.Focus()
                End If
                goodForm.Dispose()
            Case UsersReports.TItemType.GoodsName
                Dim goodForm As New Nomenclatures.GoodsForm(m_Goods, False, True)

                m_Goods.Find(QualifySQL(sender.Text), False)
                If (goodForm.ShowDialog() = DialogResult.OK) Then
                    sender.Text = m_Goods.Good.Name
                    sender.Focus()
                End If
                goodForm.Dispose()
            Case UsersReports.TItemType.GoodsGroup
                ' A single group pick shows the group's full path in the box and keeps its Code in
                ' the hidden Value. The code is what LoadComponent passes on.
                Dim groupForm As New Nomenclatures.GroupsForm(m_dbApplication, m_dbReplication, enNomencGroups.Goods, Nothing, False)
                If (groupForm.ShowDialog() = DialogResult.OK) Then
                    sender.Text = groupForm.SelectedGroup.FullPath
                    cntDetails.Value = groupForm.SelectedGroup.Code
                End If
                groupForm.Dispose()
            Case UsersReports.TItemType.PartnerCode
                ' The same order as for goods: search the shared partners list for the typed text,
                ' then show the picker, then read the chosen partner's field that this component
                ' type needs.
                m_Partners.Find(QualifySQL(sender.Text), False)
                Dim partnersForm As New Nomenclatures.PartnersForm(m_Partners, False, True)
                If (partnersForm.ShowDialog() = DialogResult.OK) Then
                    sender.Text = m_Partners.Partner.Code
                    sender.Focus()
                End If
                partnersForm.Dispose()
            Case UsersReports.TItemType.PartnerCompany
                m_Partners.Find(QualifySQL(sender.Text), False)
                Dim partnersForm As New Nomenclatures.PartnersForm(m_Partners, False, True)

                If (partnersForm.ShowDialog() = DialogResult.OK) Then
                    sender.Text = m_Partners.Partner.Company
                    sender.Focus()
                End If
                partnersForm.Dispose()
            Case UsersReports.TItemType.PartnerMOL
                m_Partners.Find(QualifySQL(sender.Text), False)
                Dim partnersForm As New Nomenclatures.PartnersForm(m_Partners, False, True)
                If (partnersForm.ShowDialog() = DialogResult.OK) Then
                    sender.Text = m_Partners.Partner.MOL
                    sender.Focus()
                End If
                partnersForm.Dispose()
            Case UsersReports.TItemType.PartnerGroup
                Dim groupForm As New Nomenclatures.GroupsForm(m_dbApplication, m_dbReplication, enNomencGroups.Partners, Nothing, False)
                If (groupForm.ShowDialog() = DialogResult.OK) Then
                    sender.Text = groupForm.SelectedGroup.FullPath
                    cntDetails.Value = groupForm.SelectedGroup.Code
                End If
                groupForm.Dispose()
            Case UsersReports.TItemType.UserCode
                m_Users.Find(QualifySQL(sender.Text), False)
                Dim usersForm As New Nomenclatures.UsersForm(m_Users, False, True)

                If (usersForm.ShowDialog() = DialogResult.OK) Then
                    sender.Text = m_Users.User.Code
                    sender.Focus()
                End If
                usersForm.Dispose()
            Case UsersReports.TItemType.UserName
                m_Users.Find(QualifySQL(sender.Text), False)
                Dim usersForm As New Nomenclatures.UsersForm(m_Users, False, True)

                If (usersForm.ShowDialog() = DialogResult.OK) Then
                    sender.Text = m_Users.User.Name
                    sender.Focus()
                End If
                usersForm.Dispose()
            Case UsersReports.TItemType.UserGroup
                Dim groupForm As New Nomenclatures.GroupsForm(m_dbApplication, m_dbReplication, enNomencGroups.Users, Nothing, False)
                If (groupForm.ShowDialog() = DialogResult.OK) Then
                    sender.Text = groupForm.SelectedGroup.FullPath
                    cntDetails.Value = groupForm.SelectedGroup.Code
                End If
                groupForm.Dispose()
            Case UsersReports.TItemType.ObjectsCode
                m_Objects.Find(QualifySQL(sender.Text), False)
                Dim objectsForm As New Nomenclatures.ObjectsForm(m_Objects, False, True)

                If (objectsForm.ShowDialog() = DialogResult.OK) Then
                    sender.Text = m_Objects.Object.Code
                    sender.Focus()
                End If
                objectsForm.Dispose()
            Case UsersReports.TItemType.ObjectsName
                m_Objects.Find(QualifySQL(sender.Text), False)
                Dim objectsForm As New Nomenclatures.ObjectsForm(m_Objects, False, True)
                If (objectsForm.ShowDialog = DialogResult.OK) Then
                    sender.Text = m_Objects.Object.Name
                    sender.Focus()
                End If
                objectsForm.Dispose()
            Case UsersReports.TItemType.ObjectsGroup
                Dim groupForm As New Nomenclatures.GroupsForm(m_dbApplication, m_dbReplication, enNomencGroups.Objects, Nothing, False)
                If (groupForm.ShowDialog() = DialogResult.OK) Then
                    sender.Text = groupForm.SelectedGroup.FullPath
                    cntDetails.Value = groupForm.SelectedGroup.Code
                End If
                groupForm.Dispose()
            Case UsersReports.TItemType.MultiGoodsGroups
                ' For MultiGoodsGroups, the picker receives the box's current Tag and True as its
                ' last argument. The result is then stored the same way as for a single goods
                ' group.
                Dim goodGroups As New Nomenclatures.GroupsForm(m_dbApplication, m_dbReplication, enNomencGroups.Goods, sender.Tag, True)
                If (goodGroups.ShowDialog() = DialogResult.OK) Then
                    sender.Text = goodGroups.SelectedGroup.FullPath
                    cntDetails.Value = goodGroups.SelectedGroup.Code
                End If
                goodGroups.Dispose()

        End Select
        ' Puts the details object back on the Tag. Any change to Value above was made to this same
        ' object.
        sender.Tag = cntDetails
    End Sub

    ''' <summary>
    ''' Returns True when the panel has no checkbox, so a component without one always counts as
    ''' checked. With a checkbox it returns that box's state.
    ''' </summary>
    Private Function IsChecked(ByVal panelComponent As MIPanel) As Boolean
        Dim result As Boolean = True
        For Each ctrl As Control In panelComponent.Controls
            If TypeOf ctrl Is MICheckBox Then
                result = DirectCast(ctrl, MICheckBox).Checked
            End If
        Next
        Return result
    End Function

    ''' Зарежда компонента по контейнера за стойности по метаобекта
    Private Sub LoadComponent(ByRef mcmpX As UsersReports.MetaComponent, ByVal componentPanel As MIPanel)

        ' Called once per panel by GenerateSQL. Errors are reported and swallowed, so a failing
        ' panel can leave its component partly loaded while the other panels are still processed.
        Try
            Dim cmpX As UsersReports.ComponentDetailsClass = _
                DirectCast(componentPanel.Tag, UsersReports.ComponentDetailsClass)
            Dim cntDetails As UsersReports.ControlDetailsClass

            ' Зареждане на данните от контролите
            For Each ctrl As Control In componentPanel.Controls
                ' Checkboxes are skipped here and read at the end through IsChecked.
                If TypeOf ctrl Is MITextBox Or _
                    TypeOf ctrl Is MIComboBox Or _
                    TypeOf ctrl Is MIMaskedTextBox Then

                    ' The Behavior on these details decides, through LoadValue, which slot of the
                    ' meta component receives each input.
                    cntDetails = GetControlDetails(ctrl)
                    Select Case cmpX.ItemType
                        ' Free text, numbers, document numbers and code or name lookups send their
                        ' trimmed text through QualifySQL into the slot their Behavior names. The
                        ' two document number boxes therefore land in Value1 and Value2.
                        Case UsersReports.TItemType.TextBox, UsersReports.TItemType.OnlyNumberTextBox, _
                            UsersReports.TItemType.DocumentNumberRestrict, _
                            UsersReports.TItemType.GoodsCode, UsersReports.TItemType.GoodsName, _
                            UsersReports.TItemType.PartnerCode, UsersReports.TItemType.PartnerCompany, _
                            UsersReports.TItemType.PartnerMOL, UsersReports.TItemType.UserCode, _
                            UsersReports.TItemType.UserName, UsersReports.TItemType.ObjectsName, UsersReports.TItemType.ObjectsCode

                            LoadValue(mcmpX, cntDetails, QualifySQL(ctrl.Text.Trim()))

                        Case UsersReports.TItemType.ComboBox
                            ' The meta item is read at SelectedIndex + 1, so the first entry reads
                            ' Items(1). When nothing is selected, SelectedIndex is -1, the sum is
                            ' 0, and an empty expression is sent.
                            Dim EtalIndex As Integer = DirectCast(ctrl, MIComboBox).SelectedIndex + 1

                            If EtalIndex > 0 Then
                                LoadValue(mcmpX, cntDetails, DirectCast(mcmpX.Items(EtalIndex), UsersReports.MetaItem).Expression)
                            Else
                                LoadValue(mcmpX, cntDetails, "")

                            End If

                        Case UsersReports.TItemType.ComboOnlyNumberTextBox
                            ' In the combined panel, the combo (tagged SetExpresion1) sends the
                            ' chosen item's expression, and the number box sends its text as a
                            ' value.
                            If cntDetails.Behavior = UsersReports.ControlBehavior.SetExpresion1 Then
                                Dim EtalIndex As Integer = DirectCast(ctrl, MIComboBox).SelectedIndex + 1

                                If EtalIndex > 0 Then

                                    LoadValue(mcmpX, cntDetails, DirectCast(mcmpX.Items(EtalIndex), UsersReports.MetaItem).Expression)
                                Else
                                    LoadValue(mcmpX, cntDetails, "")

                                End If
                            Else
                                LoadValue(mcmpX, cntDetails, QualifySQL(ctrl.Text.Trim()))
                            End If
                        Case UsersReports.TItemType.DateRestrict, UsersReports.TItemType.OneDate
                            ' Dates come from the hidden Value, not from the text. They are sent
                            ' quoted as 'yyyy-MM-dd' with a two-digit month and day. An empty or
                            ' missing Value sends an empty string instead.
                            If (cntDetails.Value IsNot Nothing) AndAlso (CType(cntDetails.Value, String) <> String.Empty) Then
                                LoadValue(mcmpX, cntDetails, "'" & Format(CDate(cntDetails.Value), "yyyy-MM-dd") & "'")
                            Else
                                LoadValue(mcmpX, cntDetails, "")
                            End If

                        Case UsersReports.TItemType.GoodsGroup, UsersReports.TItemType.PartnerGroup, _
                            UsersReports.TItemType.UserGroup, UsersReports.TItemType.ObjectsGroup, _
                            UsersReports.TItemType.MultiGoodsGroups

                            ' Group filters send the stored group code. With no code, Value1 is
                            ' cleared directly, whatever the box's Behavior is.
                            If cntDetails.Value IsNot Nothing Then
                                LoadValue(mcmpX, cntDetails, CType(cntDetails.Value, String))
                            Else
                                mcmpX.Value1 = ""
                            End If

                        Case UsersReports.TItemType.ObjectsCombo, UsersReports.TItemType.PaymentType, _
                            UsersReports.TItemType.VATGroupsCombo
                            ' The first entry counts as no filter, because SelectedIndex + 1 > 1
                            ' holds only from index 1 on. Index 0 or no selection clears Value1,
                            ' while index 2 sends the third entry's text.
                            If DirectCast(ctrl, MIComboBox).SelectedIndex + 1 > 1 Then
                                LoadValue(mcmpX, cntDetails, DirectCast(ctrl, MIComboBox).SelectedItem.ToString())
                            Else
                                mcmpX.Value1 = ""
                            End If

                        Case UsersReports.TItemType.TimeRestrict
                            ' The times go quoted ('HH:mm:ss'), as the dates do.
                            LoadValue(mcmpX, cntDetails, "'" & ctrl.Text.Trim() & "'")

                        Case UsersReports.TItemType.YearsCombo
                            ' Sends the selected year's text without quotes.
                            LoadValue(mcmpX, cntDetails, DirectCast(ctrl, MIComboBox).SelectedItem.ToString())

                        ' Only the time boxes send values. Each one is joined with the date from
                        ' its partner date box, which FindComponent provides. The date boxes
                        ' themselves (SetValue3 and SetValue4) match no case and send nothing.
                        Case UsersReports.TItemType.DateTimeRestrict
                            Select Case cntDetails.Behavior

                                Case UsersReports.ControlBehavior.SetValue1
                                    ' A time of five or fewer characters, or a missing partner
                                    ' date, clears the slot. For a component named Hour the time
                                    ' is used as it stands. Otherwise a time shorter than eight
                                    ' characters gets seconds added: date d with 12:30 becomes 'd
                                    ' 12:30:00' followed by a space, and with 12:30:15 it becomes
                                    ' 'd 12:30:15'.
                                    If (ctrl.Text.Trim.Length > 4) Then
                                        Dim d As String = FindComponent(UsersReports.TItemType.DateTimeRestrict, UsersReports.ControlBehavior.SetValue3)
                                        If (d <> String.Empty) Then
                                            If (mcmpX.Name = "Hour") Then
                                                LoadValue(mcmpX, cntDetails, "'" & d & " " & ctrl.Text.Trim & "'")
                                            Else
                                                LoadValue(mcmpX, cntDetails, "'" & d & " " & ctrl.Text.Trim & If(ctrl.Text.Trim.Length < 8, ":00' ", "'"))
                                            End If
                                        Else
                                            mcmpX.Value1 = ""
                                        End If
                                    Else
                                        mcmpX.Value1 = ""
                                    End If
                                ' Mirrors the start branch: it pairs the end time with the To date
                                ' (SetValue4) and writes Value2.
                                Case UsersReports.ControlBehavior.SetValue2
                                    If (ctrl.Text.Trim.Length > 4) Then
                                        Dim d As String = FindComponent(UsersReports.TItemType.DateTimeRestrict, UsersReports.ControlBehavior.SetValue4)
                                        If (d <> String.Empty) Then
                                            If (mcmpX.Name = "Hour") Then
                                                LoadValue(mcmpX, cntDetails, "'" & d & " " & ctrl.Text.Trim & "'")
                                            Else
                                                LoadValue(mcmpX, cntDetails, "'" & d & " " & ctrl.Text.Trim & If(ctrl.Text.Trim.Length < 8, ":00' ", "'"))
                                            End If
                                        Else
                                            mcmpX.Value2 = ""
                                        End If
                                    Else
                                        mcmpX.Value2 = ""
                                    End If
                            End Select
                    End Select
                End If
            Next
            ' Read after all the inputs, so Checked follows the panel's checkbox, or is True when
            ' the panel has none.
            mcmpX.Checked = IsChecked(componentPanel)
        Catch ex As Exception
            ErrorReport.ShowError(ex, "Telbebex.Reports.UsersReports.UsersReportsForm.LoadComponent()", "")
        End Try

    End Sub

#End Region

#Region "LoadHelpers"
    ''' <summary>
    ''' Looks across the whole grid for an input of the given component type and Behavior and
    ''' returns its date as yyyy-MM-dd, or an empty string. Only DateTimeRestrict is handled; any
    ''' other type gives an empty result.
    ''' </summary>
    Private Function FindComponent(ByVal controlType As UsersReports.TItemType, ByVal tagValueType As UsersReports.ControlBehavior) As String
        Dim result As String = String.Empty
        Dim componentPanel As MIPanel = Nothing
        Dim componentDetails As UsersReports.ComponentDetailsClass = Nothing
        Dim controlDetails As UsersReports.ControlDetailsClass = Nothing

        For Each ctrl As Control In componentsLayoutPanel.Controls
            If TypeOf ctrl Is MIPanel Then
                componentPanel = DirectCast(ctrl, MIPanel)
                componentDetails = DirectCast(componentPanel.Tag, UsersReports.ComponentDetailsClass)

                For Each controlTmp As Control In componentPanel.Controls
                    ' Skips checkboxes, whose Tag is a Boolean rather than a details object, and
                    ' controls without a Tag.
                    If (controlTmp.Tag IsNot Nothing) AndAlso (controlTmp.Parent.Tag IsNot Nothing) AndAlso
                        (Not TypeOf controlTmp Is MICheckBox) Then

                        controlDetails = DirectCast(controlTmp.Tag, UsersReports.ControlDetailsClass)
                        If componentDetails.ItemType = controlType AndAlso controlDetails.Behavior = tagValueType Then
                            Select Case controlType
                                Case UsersReports.TItemType.DateTimeRestrict
                                    ' Exit For leaves only the inner loop, so later panels are
                                    ' still scanned. A later matching panel with a date replaces
                                    ' the result, while one with an empty Value leaves the earlier
                                    ' result in place.
                                    If controlDetails.Value Is Nothing OrElse CType(controlDetails.Value, String) = String.Empty Then
                                        Exit For
                                    End If

                                    ' The Value, a short date from the calendar or from the saved
                                    ' file, is parsed with CDate and rewritten as year-month-day
                                    ' with two-digit parts.
                                    result = Format(CDate(controlDetails.Value.ToString), "yyyy-MM-dd").ToString
                                    Exit For
                                Case Else
                                    result = String.Empty
                            End Select
                        End If
                    End If
                Next

            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Routes a value to the meta-component slot named by the control's Behavior. SetValue3 and
    ''' SetValue4 have no case, so values passed for them are dropped. The DateTimeRestrict date
    ''' boxes reach the SQL only through FindComponent.
    ''' </summary>
    Private Sub LoadValue(ByRef mcmpX As UsersReports.MetaComponent, ByVal controlDetails As UsersReports.ControlDetailsClass, ByVal sValue As String)

        Select Case controlDetails.Behavior
            Case UsersReports.ControlBehavior.SetExpresion1
                mcmpX.Expression1 = sValue

            Case UsersReports.ControlBehavior.SetExpresion2
                mcmpX.Expression2 = sValue

            Case UsersReports.ControlBehavior.SetValue1
                mcmpX.Value1 = sValue

            Case UsersReports.ControlBehavior.SetValue2
                mcmpX.Value2 = sValue
        End Select

    End Sub

    ''' <summary>
    ''' Raises the base form's load flag for the list a lookup type needs, which LoadNomenclatures
    ''' then loads. The last case lists types that need no list and leaves every flag as it was.
    ''' </summary>
    Private Sub SetNomenclaturesFlags(ByVal componentType As UsersReports.TItemType)
        ' Проверка за необходимост да се зарежда съответната номенклатура
        Select Case componentType
            Case UsersReports.TItemType.GoodsCode, UsersReports.TItemType.GoodsName, _
                    UsersReports.TItemType.GoodsGroup, UsersReports.TItemType.MultiGoodsGroups
                m_loadGoods = True
            Case UsersReports.TItemType.PartnerCode, UsersReports.TItemType.PartnerCompany, _
                    UsersReports.TItemType.PartnerMOL, UsersReports.TItemType.PartnerGroup
                m_loadPartners = True
            Case UsersReports.TItemType.UserCode, UsersReports.TItemType.UserName, _
                    UsersReports.TItemType.UserGroup
                m_loadUsers = True
            Case UsersReports.TItemType.ObjectsCode, _
                    UsersReports.TItemType.ObjectsName, UsersReports.TItemType.ObjectsGroup
                m_loadObjects = True
            Case UsersReports.TItemType.ObjectsCombo, UsersReports.TItemType.OneDate, _
                    UsersReports.TItemType.DateTimeRestrict, UsersReports.TItemType.PaymentType, _
                    UsersReports.TItemType.TimeRestrict, UsersReports.TItemType.YearsCombo, _
                    UsersReports.TItemType.VATGroupsCombo
        End Select
    End Sub

    ''' <summary>
    ''' Builds a Name, Value1, Value2 table that describes the current filters, one row per input
    ''' panel, named after the label that precedes the panel in the grid.
    ''' </summary>
    Protected Overrides Function GenerateFilterDescriptionTable() As DataTable
        Dim _dtFilters As DataTable = New DataTable()
        _dtFilters.Columns.Add("Name", GetType(String))
        _dtFilters.Columns.Add("Value1", GetType(String))
        _dtFilters.Columns.Add("Value2", GetType(String))

        Dim lastLabel As String = String.Empty
        ' Walks every TableLayoutPanel on the form. It relies on each panel coming after its label
        ' in the Controls order, which holds because GenerateControl adds the label first.
        For Each ctrl As Control In Me.Controls
            If TypeOf ctrl Is TableLayoutPanel Then
                For Each item As Control In ctrl.Controls
                    If TypeOf item Is MILabel Then
                        lastLabel = item.Text
                    ElseIf TypeOf item Is MIPanel Then
                        ' Rows depend on how many input controls a panel has. Four
                        ' (DateTimeRestrict) give a date row and then a time row with an empty
                        ' name. Two give both bounds. One goes into Value2 with Value1 left empty.
                        ' Any other count adds no row.
                        Select Case NumberOfChildTextControls(item)
                            Case 4
                                _dtFilters.Rows.Add(lastLabel, GetContent(item.Controls(0)), GetContent(item.Controls(1)))
                                _dtFilters.Rows.Add(String.Empty, GetContent(item.Controls(2)), GetContent(item.Controls(3)))
                            Case 2
                                ' Whichever control sits further left is reported as Value1, so
                                ' the order inside Controls does not decide which bound comes
                                ' first.
                                If (item.Controls(0).Location.X < item.Controls(1).Location.X) Then
                                    _dtFilters.Rows.Add(lastLabel, GetContent(item.Controls(0)), GetContent(item.Controls(1)))
                                Else
                                    _dtFilters.Rows.Add(lastLabel, GetContent(item.Controls(1)), GetContent(item.Controls(0)))
                                End If
                            Case 1
                                _dtFilters.Rows.Add(lastLabel, String.Empty, GetContent(item.Controls(0)))
                        End Select
                    End If
                Next

            End If
        Next

        Return _dtFilters
    End Function

    ''' <summary>
    ''' Counts a panel's text boxes, masked boxes and combos. Checkboxes and any other controls are
    ''' not counted.
    ''' </summary>
    Private Function NumberOfChildTextControls(ByVal containerControl As Control) As Integer
        Dim lRet As Integer = 0
        For Each ctrl As Control In containerControl.Controls
            If TypeOf ctrl Is MITextBox Or TypeOf ctrl Is MIMaskedTextBox Or TypeOf ctrl Is MIComboBox Then
                lRet = lRet + 1
            End If
        Next
        Return lRet
    End Function

#End Region


#Region "Public"

    ''' <summary>
    ''' Runs ExecuteReport only when VadidateReport returns True.
    ''' </summary>
    Public Sub DirectReportExecution()
        If VadidateReport() Then
            ExecuteReport()
        End If

    End Sub

#End Region

#Region "Serialization"

    ''' <summary>
    ''' Saves the form position and the current inputs of each panel to an XML file, so Deserialize
    ''' can restore them next time. The file is named after the report file, so a report ID of
    ''' Sales.xml gives report_Sales5.dat.
    ''' </summary>
    Protected Overrides Sub Serialize()
        Try
            Dim cmpDetails As UsersReports.ComponentDetailsClass = Nothing
            Dim cntDetails As UsersReports.ControlDetailsClass = Nothing
            Dim panel As MIPanel = Nothing

            Dim value1 As String = String.Empty
            Dim value2 As String = String.Empty
            Dim value3 As String = String.Empty
            Dim value4 As String = String.Empty
            Dim checkTag As String = "False"

            Dim reportName As String = m_ReportID
            reportName = System.IO.Path.GetFileNameWithoutExtension(reportName)
            reportName = "report_" & reportName & urSerializationVer & ".dat"

            ' Check if form directory exists.
            If Not System.IO.Directory.Exists(Serialization.SerializationFolder) Then
                ' The folder and its SerializationIndex subfolder are created when missing, so the
                ' first save for a report also works.
                System.IO.Directory.CreateDirectory(Serialization.SerializationFolder)
            End If

            ' On form's directory create and format the data file.
            Dim serializationIndexFolder As String = Serialization.SerializationIndex
            If Not System.IO.Directory.Exists(Serialization.SerializationFolder & "\" & serializationIndexFolder) Then
                System.IO.Directory.CreateDirectory(Serialization.SerializationFolder & "\" & serializationIndexFolder)
            End If
            Dim fileName As String = Serialization.SerializationFolder & "\" & serializationIndexFolder & "\" & reportName
            Dim settings As New System.Xml.XmlWriterSettings()
            settings.Indent = True
            settings.NewLineOnAttributes = True

            ' Write the file.
            Using writer As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(fileName, settings)
                writer.WriteStartDocument()
                writer.WriteStartElement("Form")

                writer.WriteStartElement("Location")
                writer.WriteStartAttribute("X")
                writer.WriteValue(CStr(Me.Location.X))
                writer.WriteEndAttribute()
                writer.WriteStartAttribute("Y")
                writer.WriteValue(CStr(Me.Location.Y))
                writer.WriteEndAttribute()
                writer.WriteEndElement()

                ' Walks panels in grid order, which is the same order Deserialize reads them back
                ' in.
                For Each ctrl As Control In componentsLayoutPanel.Controls
                    If TypeOf ctrl Is MIPanel Then
                        panel = DirectCast(ctrl, MIPanel)
                        cmpDetails = DirectCast(panel.Tag, UsersReports.ComponentDetailsClass)
                        writer.WriteStartElement(cmpDetails.Name)

                        For Each childCtrl As Control In panel.Controls

                            ' The checkbox is matched by type name, and its state is stored as the
                            ' string True or False.
                            If childCtrl.GetType().Name = "MICheckBox" Then
                                checkTag = DirectCast(childCtrl, MICheckBox).Checked.ToString()
                            Else
                                cntDetails = DirectCast(childCtrl.Tag, UsersReports.ControlDetailsClass)
                                Select Case cmpDetails.ItemType
                                    ' Text inputs save their visible text, combos their selected
                                    ' index, date ranges their hidden Value, and group and OneDate
                                    ' boxes both their text and their hidden Value. Each kind of
                                    ' input can then be rebuilt on load.
                                    Case UsersReports.TItemType.TextBox, UsersReports.TItemType.OnlyNumberTextBox, _
                                        UsersReports.TItemType.GoodsCode, UsersReports.TItemType.GoodsName, _
                                        UsersReports.TItemType.PartnerCode, UsersReports.TItemType.PartnerCompany, _
                                        UsersReports.TItemType.PartnerMOL, UsersReports.TItemType.UserCode, _
                                        UsersReports.TItemType.UserName, UsersReports.TItemType.ObjectsCode, _
                                        UsersReports.TItemType.ObjectsName
                                        value1 = DirectCast(childCtrl, MITextBox).Text
                                    Case UsersReports.TItemType.ComboBox, UsersReports.TItemType.ObjectsCombo, _
                                        UsersReports.TItemType.PaymentType, UsersReports.TItemType.YearsCombo
                                        ' Saving the position rather than the text means that a
                                        ' restore selects the entry at the same position, even if
                                        ' the list's contents have changed since the save.
                                        value1 = DirectCast(childCtrl, MIComboBox).SelectedIndex.ToString
                                    Case UsersReports.TItemType.ComboOnlyNumberTextBox
                                        If cntDetails.Behavior = UsersReports.ControlBehavior.SetExpresion1 Then
                                            value1 = DirectCast(childCtrl, MIComboBox).SelectedIndex.ToString
                                        Else
                                            value2 = DirectCast(childCtrl, MITextBox).Text
                                        End If
                                    ' DocumentNumberRestrict and TimeRestrict keep From in value1
                                    ' and To in value2, and the Behavior decides which bound each
                                    ' box is.
                                    Case UsersReports.TItemType.DocumentNumberRestrict, UsersReports.TItemType.TimeRestrict
                                        If cntDetails.Behavior = UsersReports.ControlBehavior.SetValue1 Then
                                            value1 = DirectCast(childCtrl, TextBoxBase).Text
                                        Else
                                            value2 = DirectCast(childCtrl, TextBoxBase).Text
                                        End If
                                    Case UsersReports.TItemType.DateRestrict
                                        If cntDetails.Behavior = UsersReports.ControlBehavior.SetValue1 Then
                                            value1 = CType(cntDetails.Value, String)
                                        Else
                                            value2 = CType(cntDetails.Value, String)
                                        End If
                                    Case UsersReports.TItemType.GoodsGroup, UsersReports.TItemType.PartnerGroup, _
                                        UsersReports.TItemType.UserGroup, UsersReports.TItemType.ObjectsGroup, _
                                        UsersReports.TItemType.OneDate, UsersReports.TItemType.MultiGoodsGroups
                                        value1 = DirectCast(childCtrl, MITextBox).Text
                                        value2 = CType(cntDetails.Value, String)
                                    ' DateTimeRestrict uses all four attributes: the times from
                                    ' the masked boxes in value1 and value2, and the dates from
                                    ' the hidden Values of the date boxes in value3 and value4.
                                    Case UsersReports.TItemType.DateTimeRestrict
                                        Select Case cntDetails.Behavior
                                            Case UsersReports.ControlBehavior.SetValue1
                                                value1 = DirectCast(childCtrl, MIMaskedTextBox).Text
                                            Case UsersReports.ControlBehavior.SetValue2
                                                value2 = DirectCast(childCtrl, MIMaskedTextBox).Text
                                            Case UsersReports.ControlBehavior.SetValue3
                                                value3 = CType(cntDetails.Value, String)
                                            Case UsersReports.ControlBehavior.SetValue4
                                                value4 = CType(cntDetails.Value, String)
                                        End Select
                                End Select
                            End If
                        Next

                        ' A Nothing value, such as a cleared hidden Value, is written as an empty
                        ' attribute. Deserialize checks for that empty string before it converts a
                        ' value to a date.
                        writer.WriteStartAttribute("Value1")
                        If value1 Is Nothing Then
                            writer.WriteValue(String.Empty)
                        Else
                            writer.WriteValue(value1)
                        End If
                        writer.WriteEndAttribute()
                        writer.WriteStartAttribute("Value2")
                        If value2 Is Nothing Then
                            writer.WriteValue(String.Empty)
                        Else
                            writer.WriteValue(value2)
                        End If
                        writer.WriteEndAttribute()
                        writer.WriteStartAttribute("Value3")
                        If value3 Is Nothing Then
                            writer.WriteValue(String.Empty)
                        Else
                            writer.WriteValue(value3)
                        End If
                        writer.WriteEndAttribute()
                        writer.WriteStartAttribute("Value4")
                        If value4 Is Nothing Then
                            writer.WriteValue(String.Empty)
                        Else
                            writer.WriteValue(value4)
                        End If
                        writer.WriteEndAttribute()
                        writer.WriteStartAttribute("Checked")
                        writer.WriteValue(checkTag)
                        writer.WriteEndAttribute()
                        writer.WriteEndElement()

                    End If

                Next
                writer.WriteEndElement()

                writer.WriteEndDocument()
                ' flush data in XmlWriter to StreamWriter
                writer.Flush()

            End Using
        Catch ex As Exception
            ErrorReport.ShowError(ex, "Telbebex.Reports.UsersReports.UsersReportsFilterForm.Serialize()", "")
        End Try
    End Sub

    ''' <summary>
    ''' Restores the form position and panel inputs that Serialize wrote for this report, if the
    ''' file exists. The reader only moves forward: after Location, ReadComponentAttributes is
    ''' called for each panel in grid order. The file must therefore list components in the order
    ''' the grid now has them.
    ''' </summary>
    Protected Overrides Sub Deserialize()
        Try
            Dim componentDetails As UsersReports.ComponentDetailsClass = Nothing
            Dim controlDetails As UsersReports.ControlDetailsClass = Nothing
            Dim panel As MIPanel = Nothing

            Dim value1 As String = String.Empty
            Dim value2 As String = String.Empty
            Dim value3 As String = String.Empty
            Dim value4 As String = String.Empty
            Dim checkedValue As Boolean = False
            Dim X As Integer = 0, Y As Integer = 0

            Dim reportName As String = m_ReportID
            reportName = System.IO.Path.GetFileNameWithoutExtension(reportName)
            ' Uses the same naming rule as Serialize, so the two must change together.
            reportName = "report_" & reportName & urSerializationVer & ".dat"
            Dim fileName As String = Serialization.SerializationFolder & "\" & Serialization.SerializationIndex & "\" & reportName

            Dim settings As New System.Xml.XmlReaderSettings()
            ' Fragment conformance, with whitespace and comments skipped, lets ReadToFollowing
            ' move straight from element to element.
            settings.ConformanceLevel = System.Xml.ConformanceLevel.Fragment
            settings.IgnoreWhitespace = True
            settings.IgnoreComments = True

            ' File is open - read it.
            If System.IO.File.Exists(fileName) Then
                Using reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(fileName, settings)
                    reader.ReadToFollowing("Location")

                    ' A saved position is applied only when both X and Y are above zero; otherwise
                    ' the form keeps its default location.
                    X = CInt(reader("X"))
                    Y = CInt(reader("Y"))

                    If (X > 0) AndAlso (Y > 0) Then
                        Me.Location = New Point(X, Y)
                    End If

                    For Each ctrl As Control In componentsLayoutPanel.Controls
                        If TypeOf ctrl Is MIPanel Then
                            panel = CType(ctrl, MIPanel)
                            componentDetails = DirectCast(panel.Tag, UsersReports.ComponentDetailsClass)
                            ' Fills the four values and the checked flag for this panel. If an
                            ' exception occurs while reading, they come back empty and unchecked.
                            ReadComponentAttributes(reader, componentDetails.Name, value1, value2, value3, value4, checkedValue)

                            For Each childCtrl As Control In panel.Controls
                                If childCtrl.GetType().Name = "MICheckBox" Then
                                    DirectCast(childCtrl, MICheckBox).Checked = checkedValue
                                Else
                                    controlDetails = DirectCast(childCtrl.Tag, UsersReports.ControlDetailsClass)
                                    Select Case componentDetails.ItemType
                                        Case UsersReports.TItemType.TextBox, UsersReports.TItemType.OnlyNumberTextBox, _
                                            UsersReports.TItemType.GoodsCode, UsersReports.TItemType.GoodsName, _
                                            UsersReports.TItemType.PartnerCode, UsersReports.TItemType.PartnerCompany, _
                                            UsersReports.TItemType.PartnerMOL, UsersReports.TItemType.UserCode, _
                                            UsersReports.TItemType.UserName, UsersReports.TItemType.ObjectsCode, _
                                            UsersReports.TItemType.ObjectsName
                                            Select Case componentDetails.ItemType
                                                Case UsersReports.TItemType.UserName, UsersReports.TItemType.ObjectsName
                                                    ' A disabled user name or objects name box keeps its
                                                    ' current text instead of the saved one.
                                                    If DirectCast(childCtrl, MITextBox).Enabled Then
                                                        DirectCast(childCtrl, MITextBox).Text = value1
                                                    End If
                                                Case Else
                                                    DirectCast(childCtrl, MITextBox).Text = value1
                                            End Select
                                        Case UsersReports.TItemType.ComboBox, UsersReports.TItemType.ObjectsCombo, _
                                            UsersReports.TItemType.PaymentType, UsersReports.TItemType.YearsCombo
                                            ' The saved index is applied only when it does not
                                            ' exceed the last entry's index. An empty or
                                            ' non-numeric index makes the conversion throw, and
                                            ' the Catch at the end then ends the restore for all
                                            ' remaining panels.
                                            If DirectCast(childCtrl, MIComboBox).Items.Count - 1 >= CType(value1, Integer) Then
                                                DirectCast(childCtrl, MIComboBox).SelectedIndex = CType(value1, Integer)
                                            End If
                                        Case UsersReports.TItemType.ComboOnlyNumberTextBox
                                            If controlDetails.Behavior = UsersReports.ControlBehavior.SetExpresion1 Then
                                                If DirectCast(childCtrl, MIComboBox).Items.Count - 1 >= CType(value1, Integer) Then
                                                    DirectCast(childCtrl, MIComboBox).SelectedIndex = CType(value1, Integer)
                                                End If
                                            Else
                                                DirectCast(childCtrl, MITextBox).Text = value2
                                            End If
                                        Case UsersReports.TItemType.DocumentNumberRestrict, UsersReports.TItemType.TimeRestrict
                                            If controlDetails.Behavior = UsersReports.ControlBehavior.SetValue1 Then
                                                DirectCast(childCtrl, TextBoxBase).Text = value1
                                            Else
                                                DirectCast(childCtrl, TextBoxBase).Text = value2
                                            End If
                                        Case UsersReports.TItemType.DateRestrict
                                            If controlDetails.Behavior = UsersReports.ControlBehavior.SetValue1 Then
                                                ' The hidden Value is restored exactly as saved, and
                                                ' the text is rebuilt from it. Converting the string
                                                ' to Date and assigning it to Text shows it in the
                                                ' current culture's short date form.
                                                controlDetails.Value = value1
                                                If value1 <> String.Empty Then
                                                    DirectCast(childCtrl, MITextBox).Text = CType(value1, Date)
                                                End If
                                            Else
                                                controlDetails.Value = value2
                                                If value2 <> String.Empty Then
                                                    DirectCast(childCtrl, MITextBox).Text = CType(value2, Date)
                                                End If
                                            End If
                                            DirectCast(childCtrl, MITextBox).Tag = controlDetails

                                        Case UsersReports.TItemType.GoodsGroup, UsersReports.TItemType.PartnerGroup, _
                                            UsersReports.TItemType.UserGroup, UsersReports.TItemType.ObjectsGroup, _
                                            UsersReports.TItemType.OneDate, UsersReports.TItemType.MultiGoodsGroups
                                            ' Group and OneDate boxes get both parts back: the
                                            ' display text from value1 and the hidden Value from
                                            ' value2.
                                            Select Case componentDetails.ItemType
                                                Case UsersReports.TItemType.UserGroup, UsersReports.TItemType.ObjectsGroup
                                                    If DirectCast(childCtrl, MITextBox).Enabled Then
                                                        controlDetails.Value = value2
                                                        DirectCast(childCtrl, MITextBox).Text = value1
                                                        DirectCast(childCtrl, MITextBox).Tag = controlDetails
                                                    Else
                                                        ' A locked box keeps the group code it was locked to.
                                                        controlDetails.Value = DirectCast(DirectCast(childCtrl, MITextBox).Tag, UsersReports.ControlDetailsClass).Value
                                                        DirectCast(childCtrl, MITextBox).Tag = controlDetails
                                                    End If
                                                Case Else
                                                    controlDetails.Value = value2
                                                    DirectCast(childCtrl, MITextBox).Text = value1
                                                    DirectCast(childCtrl, MITextBox).Tag = controlDetails
                                            End Select

                                        Case UsersReports.TItemType.DateTimeRestrict
                                            ' Times go straight into the masked boxes. Dates
                                            ' rebuild both the hidden Value and the text, in the
                                            ' same way as DateRestrict.
                                            Select Case controlDetails.Behavior
                                                Case UsersReports.ControlBehavior.SetValue1
                                                    DirectCast(childCtrl, MIMaskedTextBox).Text = value1
                                                Case UsersReports.ControlBehavior.SetValue2
                                                    DirectCast(childCtrl, MIMaskedTextBox).Text = value2
                                                Case UsersReports.ControlBehavior.SetValue3
                                                    controlDetails.Value = value3
                                                    If value3 <> String.Empty Then
                                                        DirectCast(childCtrl, MITextBox).Text = CType(value3, Date)
                                                    End If
                                                    DirectCast(childCtrl, MITextBox).Tag = controlDetails
                                                Case UsersReports.ControlBehavior.SetValue4
                                                    controlDetails.Value = value4
                                                    If value4 <> String.Empty Then
                                                        DirectCast(childCtrl, MITextBox).Text = CType(value4, Date)
                                                    End If
                                                    DirectCast(childCtrl, MITextBox).Tag = controlDetails
                                            End Select
                                    End Select
                                End If
                            Next
                        End If
                    Next
                End Using
            End If
        Catch ex As Exception
            ErrorReport.ShowError(ex, "Telbebex.Reports.UsersReports.UsersReportsFilterForm.Serialize()", "")
        End Try
    End Sub

    ''' <summary>
    ''' Advances the shared reader to the next element named nodeName and reads its attributes into
    ''' the ByRef arguments. If no element of that name follows, the reader reaches the end of the
    ''' file, so no later panel can find its element either.
    ''' </summary>
    Private Sub ReadComponentAttributes(ByVal reader As XmlReader, ByVal nodeName As String, ByRef Value1 As String, ByRef Value2 As String, ByRef Value3 As String, ByRef Value4 As String, ByRef Checked As Boolean)
        Try
            reader.ReadToFollowing(nodeName)

            Value1 = reader("Value1")
            Value2 = reader("Value2")
            Value3 = reader("Value3")
            Value4 = reader("Value4")

            ' A missing or empty Checked attribute becomes 0, which converts to False; the saved
            ' strings True and False convert directly.
            Dim checkValue As String = reader("Checked")
            If checkValue = String.Empty Then
                checkValue = "0"
            End If
            Checked = CType(checkValue, Boolean)
        Catch ex As Exception
            ' Ignore any errors.
            Value1 = String.Empty
            Value2 = String.Empty
            Value3 = String.Empty
            Value4 = String.Empty
            Checked = False
        End Try

    End Sub

#End Region


#Region "EventHandlers"

    ''' <summary>
    ''' Double-click opens the picker for the box. The handler is attached only to MITextBox inputs,
    ''' so the cast matches the sender.
    ''' </summary>
    Private Sub DoubleClick_Component(ByVal sender As Object, ByVal e As System.EventArgs)
        CompleteFieldsByTag(DirectCast(sender, MITextBox))
    End Sub

    Private Sub KeyDown_Control(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim cmpDetails As UsersReports.ComponentDetailsClass = _
            DirectCast(DirectCast(sender, Control).Parent.Tag, UsersReports.ComponentDetailsClass)
        Dim cntDetails As UsersReports.ControlDetailsClass = _
            DirectCast(DirectCast(sender, Control).Tag, UsersReports.ControlDetailsClass)

        ' F4 opens the same picker as a double-click.
        If e.KeyCode = Keys.F4 Then
            CompleteFieldsByTag(DirectCast(sender, MITextBox))
        End If

        ' Delete clears both the hidden Value and the text of date range and group boxes, which
        ' removes that filter. For OneDate the key is marked handled, so the single date cannot be
        ' cleared this way.
        If e.KeyCode = Keys.Delete Then
            Select Case cmpDetails.ItemType
                Case UsersReports.TItemType.DateRestrict, UsersReports.TItemType.GoodsGroup, _
                        UsersReports.TItemType.PartnerGroup, UsersReports.TItemType.UserGroup, _
                        UsersReports.TItemType.ObjectsGroup, _
                        UsersReports.TItemType.MultiGoodsGroups

                    cntDetails.Value = Nothing
                    DirectCast(sender, MITextBox).Tag = cntDetails
                    DirectCast(sender, MITextBox).Text = String.Empty
                    DirectCast(sender, Control).Tag = cntDetails
                Case UsersReports.TItemType.OneDate
                    e.Handled = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Blocks typed characters in picker-driven boxes, so the text and the hidden Value stay in
    ''' step. Code and name lookups, and all other types, can still be typed into.
    ''' </summary>
    Private Sub KeyPress_Component(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim cmpDetails As UsersReports.ComponentDetailsClass = _
            DirectCast(DirectCast(sender, Control).Parent.Tag, UsersReports.ComponentDetailsClass)
        Select Case cmpDetails.ItemType
            Case UsersReports.TItemType.DateRestrict, UsersReports.TItemType.GoodsGroup, _
                    UsersReports.TItemType.PartnerGroup, UsersReports.TItemType.UserGroup, _
                    UsersReports.TItemType.ObjectsGroup, UsersReports.TItemType.OneDate, _
                    UsersReports.TItemType.DateTimeRestrict, UsersReports.TItemType.MultiGoodsGroups

                e.Handled = True
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Runs for the time boxes of both TimeRestrict and DateTimeRestrict panels.
    ''' </summary>
    Private Sub TimeBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        DirectCast(sender, MIMaskedTextBox).Text = ValidateTime(DirectCast(sender, MIMaskedTextBox).Text)
    End Sub

#End Region

    Private Sub UsersReportsFilterForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Derives the report layout path by replacing the last three characters of the meta
        ' document path with rpt, so Sales.xml becomes Sales.rpt. The controls are built next, and
        ' only then can Deserialize put saved values into them.
        m_rptFilePath = m_MetaDoc.FilePath.Substring(0, (m_MetaDoc.FilePath.Length - 3)) & "rpt"

        LoadControls()
        Deserialize()

    End Sub


    Private Sub componentsLayoutPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles componentsLayoutPanel.Resize
        ' Keeps the form 95 scaled units wider than the grid whenever the grid resizes.
        Me.Width = componentsLayoutPanel.Width + CInt(95 * CommonModule.DpiXRatio)
    End Sub

End Class
End Namespace
