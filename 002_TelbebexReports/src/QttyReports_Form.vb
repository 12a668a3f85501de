' A parameter form for a goods quantity balance report, built on a base report form that owns the
' two databases, the configuration and the data layer. InitControls fills the combo boxes,
' SetDefaults selects their first entries, and the key and mouse handlers limit the filter boxes
' to picking through completion dialogs or clearing with Delete. FillDBLayer then copies every
' filter into the QttyBalance_DBL created by InitDBLayer. Dates and groups are read from each
' box's Tag, while good, partner and user are read from its Text.
Imports Telbebex.Data
Imports Telbebex.Setup
Imports Telbebex.Common

Public Class QttyReports_Form

#Region "Constructor"

    Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByRef currentConfig As Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "User control methods"

    ''' <summary>
    ''' The object combo and the object group box are passed to the base Lock helpers once the form
    ''' loads.
    ''' </summary>
    Private Sub GoodsQttyBalance_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Заключване на :
        ' Търсене на обекти
        Me.Lock(Me.cbObjects)

        ' Търсене в обекти
        Me.LockObjectGroup(Me.tbObjectGroup)

    End Sub

    ''' <summary>
    ''' Marking every key press as handled stops typed characters, so these boxes change only
    ''' through completion or Delete.
    ''' </summary>
    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbDateFrom.KeyPress, tbDateTo.KeyPress, tbPartnerGroup.KeyPress, tbGoodsGroup.KeyPress, tbObjectGroup.KeyPress, tbUserGroup.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Only F4 and Delete pass through. Every other key has its key press suppressed as well, so
    ''' arrows and shortcuts do nothing in group boxes.
    ''' </summary>
    Private Sub tbGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbGoodsGroup.KeyDown, tbPartnerGroup.KeyDown, tbObjectGroup.KeyDown, tbUserGroup.KeyDown
        If e.KeyCode = Keys.F4 Or e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.F4 Then
                Me.CompleteGroups(CType(sender, Controls.MITextBox))
            End If

            If e.KeyCode = Keys.Delete Then
                ' Both Text and Tag are reset, because FillDBLayer reads the group filter from Tag
                ' and would otherwise keep the old group.
                DirectCast(sender, TextBox).Text = String.Empty
                DirectCast(sender, Control).Tag = Nothing
                e.Handled = False
            End If
        Else
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDateFrom.KeyDown, tbDateTo.KeyDown, tbGood.KeyDown, tbPartner.KeyDown, tbUser.KeyDown
        ' Unlike the group boxes, other keys are not suppressed here, so the good, partner and
        ' user boxes still accept keys that are not typed characters.
        If e.KeyCode = Keys.F4 Then
            Me.CompleteFields(CType(sender, Controls.MITextBox))
        End If

        ' For the date boxes both the text and the Tag are cleared here. Good, partner and user are
        ' read from Text, so they need no Tag reset.
        If e.KeyCode = Keys.Delete AndAlso (CType(sender, Control).Name = "tbDateTo" Or CType(sender, Control).Name = "tbDateFrom") Then
            DirectCast(sender, TextBox).Text = String.Empty
            CType(sender, Control).Tag = Nothing
            e.Handled = False
        End If
    End Sub

    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles tbDateFrom.DoubleClick, tbDateTo.DoubleClick, tbGoodsGroup.DoubleClick, tbGood.DoubleClick, tbPartnerGroup.DoubleClick, tbPartner.DoubleClick, tbObjectGroup.DoubleClick, tbUser.DoubleClick, tbUserGroup.DoubleClick
        ' A double-click is replayed as F4 through this handler, so every listed box, the group
        ' boxes included, goes to CompleteFields rather than CompleteGroups.
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

#End Region

#Region "Report layer methods"

    Protected Overrides Sub InitDBLayer()
        ' The concrete layer is assigned before the base initialization is called.
        Me.m_dbLayer = New QttyBalance_DBL
        MyBase.InitDBLayer()
    End Sub

    Protected Overrides Sub FillDBLayer()
        ' The two date restrictions together give an inclusive range, for example From 01.03 and
        ' To 31.03 keep both end days. A cleared box passes a Nothing Tag.
        MyBase.DBLayer.pDateFrom = New BaseClasses.ReportParameterRestrictClass(Me.tbDateFrom.Tag, GetType(Date), ">=")
        MyBase.DBLayer.pDateTo = New BaseClasses.ReportParameterRestrictClass(Me.tbDateTo.Tag, GetType(Date), "<=")
        MyBase.DBLayer.pGoodGroup = New BaseClasses.ReportParameterClass(Me.tbGoodsGroup.Tag, GetType(String))
        MyBase.DBLayer.pGoodName = New BaseClasses.ReportParameterClass(Me.tbGood.Text, GetType(String))
        MyBase.DBLayer.pPartnerGroup = New BaseClasses.ReportParameterClass(Me.tbPartnerGroup.Tag, GetType(String))
        MyBase.DBLayer.pPartnerCompany = New BaseClasses.ReportParameterClass(Me.tbPartner.Text, GetType(String))
        MyBase.DBLayer.pObjectGroup = New BaseClasses.ReportParameterClass(Me.tbObjectGroup.Tag, GetType(String))

        ' Index 0 is treated as no object selected and sends an empty name. The checkbox state is
        ' passed in both branches.
        If cbObjects.SelectedIndex > 0 Then
            MyBase.DBLayer.pObjectName = New BaseClasses.ReportParameterClass(Me.cbObjects.Text, GetType(String), Me.chbObject.Checked)
        Else
            MyBase.DBLayer.pObjectName = New BaseClasses.ReportParameterClass("", GetType(String), Me.chbObject.Checked)
        End If

        MyBase.DBLayer.pUserGroup = New BaseClasses.ReportParameterClass(Me.tbUserGroup.Tag, GetType(String))
        MyBase.DBLayer.pUserName = New BaseClasses.ReportParameterClass(Me.tbUser.Text, GetType(String))
        ' The value sent is the list position, so it depends on the item order in InitControls: 0
        ' is deliveries, 1 is sales, and so on up to 11.
        MyBase.DBLayer.pOperationType = New BaseClasses.ReportParameterClass(Me.cbOperationType.SelectedIndex.ToString, GetType(Integer))
        ' The comparison sign comes from the cbQtty position through RestrictSign, and the
        ' quantity text is passed unparsed.
        MyBase.DBLayer.pQuantity = New BaseClasses.ReportParameterRestrictClass(Me.tbQtty.Text, GetType(String), BaseClasses.ReportParameterClass.RestrictSign(Me.cbQtty.SelectedIndex))
        ' Sort codes follow the cbSort order: 0 good name, 1 object, 2 quantity, 3 availability.
        MyBase.DBLayer.pSortBy = New BaseClasses.ReportParameterClass(Me.cbSort.SelectedIndex.ToString, GetType(Integer))

    End Sub

#End Region

#Region "Init Controls"

    Protected Overrides Sub InitHelp()
        ' One resource string serves as both the help keyword and the window title.
        Dim strFormText As String = Resources.Dictionary.GetResource("strGoodsBalance")

        ' Задаване на HelpKeyword и текст на формата
        Common.CommonModule.SetHelpKeyword(Me, strFormText)
        Me.Text = strFormText

    End Sub

    Protected Overrides Sub InitControls()
        ' Пълнене на Sort
        With Me.cbSort.Items
            ' Clearing first keeps repeated initialization from duplicating items. Reordering the
            ' items changes the code sent by FillDBLayer.
            .Clear()
            .Add(Resources.Dictionary.GetResource("strGoodName"))
            .Add(Resources.Dictionary.GetResource("strObject"))
            .Add(Resources.Dictionary.GetResource("strQuantity"))
            .Add(Resources.Dictionary.GetResource("strAvailability"))
        End With

        ' Пълнене на OperationType
        With Me.cbOperationType.Items
            .Clear()
            .Add(Resources.Dictionary.GetResource("strDeliveries"))
            .Add(Resources.Dictionary.GetResource("strSell"))
            .Add(Resources.Dictionary.GetResource("strRevision"))
            .Add(Resources.Dictionary.GetResource("strWaste"))
            .Add(Resources.Dictionary.GetResource("strWriteOut"))
            .Add(Resources.Dictionary.GetResource("strRequests"))
            .Add(Resources.Dictionary.GetResource("strOfferTooltip"))
            .Add(Resources.Dictionary.GetResource("strProforms"))
            .Add(Resources.Dictionary.GetResource("strConsigmentGive"))
            .Add(Resources.Dictionary.GetResource("strConsigmentReturn"))
            .Add(Resources.Dictionary.GetResource("mnuOperReceiveConsignationGive.Text"))
            .Add(Resources.Dictionary.GetResource("mnuOperReceiveConsignationReturn.Text"))

        End With

        ' Пълнене на QuantityType
        Me.CompareComboFill(Me.cbQtty, True)
        ' The object list is loaded from the Name column of the objects table.
        Me.FillComboFromDB(Me.cbObjects, "objects", "Name")

    End Sub

    Protected Overrides Sub SetDefaults()
        ' The base defaults run first. After that, each of the three combos gets its first entry,
        ' and cbObjects is left untouched here.
        MyBase.SetDefaults()
        Me.cbSort.SelectedIndex = 0
        Me.cbOperationType.SelectedIndex = 0
        Me.cbQtty.SelectedIndex = 0
    End Sub

#End Region

End Class
