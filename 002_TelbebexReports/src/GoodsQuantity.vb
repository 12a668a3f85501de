' Provides the filter form for the goods-quantity report: it gathers goods, lot, object, quantity,
' type, price-group, status and sort choices and hands them to a report-specific DB layer as
' parameters. Its core builds a list of SQL "SUM(...) AS [alias], " column fragments, one per
' warehouse object, and keeps it in lblSQLObject, with the chosen object ID in lblObjectID. These
' two labels and tbObjectsGroup.Tag act as shared state. They are rewritten by
' cbObject_SelectedIndexChanged and SetObjectsGroup, which call each other and pass a Nothing
' event argument to stop the cycle. Key handlers allow only F4, double-click and Delete on the
' date and group boxes, so those values arrive through completion dialogs and are stored in Tag.
Imports Telbebex.Common
Imports Telbebex.Controls

Public Class GoodsQuantity
    Inherits BaseClasses.StandartReportsFilterForm

    Public Sub New(ByVal dbApp As Telbebex.Data.Database, ByVal dbRep As Telbebex.Data.Database, ByRef currentConfig As Telbebex.Setup.Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub GoodsQuantity_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Lock(cbObject)
    End Sub


#Region "PERFORM FUNCTIONS"

    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                                    Handles tbProductionDateFrom.KeyPress, _
                                                            tbProductionDateTo.KeyPress, _
                                                            tbEndDateFrom.KeyPress, _
                                                            tbEndDateTo.KeyPress
        ' Every typed character is swallowed, so the four date boxes cannot be typed into; they
        ' get values through F4 or double-click, and Delete in TextBoxes_KeyDown clears them.
        e.Handled = True
    End Sub

    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
                                                        Handles tbGoodName.KeyDown, _
                                                                tbGoodCode.KeyDown, _
                                                                tbProductionDateFrom.KeyDown, _
                                                                tbProductionDateTo.KeyDown, _
                                                                tbEndDateFrom.KeyDown, _
                                                                tbEndDateTo.KeyDown
            If e.KeyCode = Keys.F4 Then
                ' F4 opens the completion for the box; the cast assumes every box wired to this
                ' handler is an MITextBox.
                CompleteFields(CType(sender, MITextBox))
            End If

            If e.KeyCode = Keys.Delete Then
                Dim name As String = DirectCast(sender, Control).Name
                ' Only the date boxes are cleared on Delete; the name and code boxes keep normal
                ' Delete editing.
                If name = "tbProductionDateFrom" OrElse _
                   name = "tbProductionDateTo" OrElse _
                   name = "tbEndDateFrom" OrElse _
                   name = "tbEndDateTo" Then
                    DirectCast(sender, Control).Text = String.Empty
                    ' Tag is cleared along with Text because FillDBLayer reads the dates from Tag,
                    ' not from the shown text.
                    DirectCast(sender, Control).Tag = Nothing
                    e.Handled = False
                End If
            End If
    End Sub

    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
                                                            Handles tbGoodName.DoubleClick, _
                                                                    tbGoodCode.DoubleClick, _
                                                                    tbProductionDateFrom.DoubleClick, _
                                                                    tbProductionDateTo.DoubleClick, _
                                                                    tbEndDateFrom.DoubleClick, _
                                                                    tbEndDateTo.DoubleClick
        ' Double-click reuses the F4 path by passing a synthetic F4 key event.
        TextBoxes_KeyDown(sender, New System.Windows.Forms.KeyEventArgs(Keys.F4))
    End Sub

    Private Sub TbGroup_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tbObjectsGroup.DoubleClick, _
                tbGoodsGroup.DoubleClick

        ' Double-click runs the same code as pressing F4 on the group box.
        TbGroup_KeyDown(sender, New System.Windows.Forms.KeyEventArgs(Keys.F4))
    End Sub

    Private Sub TbGroup_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles tbObjectsGroup.KeyDown, _
                tbGoodsGroup.KeyDown

        ' Only Delete and F4 do anything; every other key is suppressed, so the group boxes cannot
        ' be typed into.
        Select Case e.KeyCode
            Case Keys.Delete, Keys.F4
                If e.KeyCode = Keys.F4 Then
                    CompleteGroups(CType(sender, MITextBox))
                    ' Picking an objects group rebuilds the per-object columns straight away,
                    ' limiting them to that group's objects.
                    If CType(sender, MITextBox).Name.Equals("tbObjectsGroup") Then
                        SetObjectsGroup()
                    End If
                End If
                If e.KeyCode = Keys.Delete Then
                    ' For tbObjectsGroup, clearing Text raises TextChanged, so TbGroupsObjects
                    ' runs first (Tag becomes Nothing and the columns are rebuilt without a group)
                    ' and Tag is then set to an empty string here.
                    CType(sender, MITextBox).Text = String.Empty
                    CType(sender, MITextBox).Tag = String.Empty
                    e.Handled = False
                End If
            Case Else
                e.SuppressKeyPress = True
        End Select
    End Sub

    ''' <summary>
    ''' Returns False when no objects group is chosen. Otherwise it rebuilds lblSQLObject from the
    ''' objects in that group and returns True, whether or not any rows come back.
    ''' </summary>
    Private Function SetObjectsGroup() As Boolean
        If tbObjectsGroup.Tag IsNot Nothing AndAlso Not String.IsNullOrEmpty(tbObjectsGroup.Tag.ToString) Then
            Dim sObject As String = String.Empty
            ' LIKE with a trailing % matches the group code as a prefix, so a code such as "01"
            ' also takes in groups coded "0101" or "0102". Single quotes in the code are doubled
            ' so they stay inside the SQL literal.
            Dim sSQLQuery As String = _
                    String.Format("SELECT o.ID, o.Name " & _
                                  "FROM Objects o, ObjectsGroups og " & _
                                  "WHERE og.Code LIKE '{0}%' AND ABS(o.GroupID) = og.ID", CStr(tbObjectsGroup.Tag).Replace("'", "''"))

            Dim ds As DataSet = m_dbApplication.ExecuteDataset(sSQLQuery)
            If ds.Tables.Count > 0 Then
                ' With "All" selected (index 0), or with nothing selected, the column list starts
                ' empty and the object ID becomes "0".
                If cbObject.SelectedIndex <= 0 Then
                    lblObjectID.Text = "0"
                    lblSQLObject.Text = String.Empty
                Else
                    ' If the selected object's ID equals the first object the group query returns,
                    ' the combo handler rebuilds the list for that object alone. It receives
                    ' Nothing as its event, so it does not call back into this method.
                    If ds.Tables(0).Rows.Count > 0 AndAlso ds.Tables(0).Rows(0).Item("ID").ToString.Equals(lblObjectID.Text) Then
                        cbObject_SelectedIndexChanged(cbObject, Nothing)
                        Return True
                    End If
                End If

                For Each row As DataRow In ds.Tables(0).Rows
                    ' Builds the column alias from the name. For example, "Store 1, Main." becomes
                    ' "'Store 1 Main'" once commas, № signs and periods are removed, and then
                    ' "qttyand'Store 1 Main'".
                    sObject = "'" & row.Item("Name").ToString & "'"

                    sObject = sObject.Replace(",", "")
                    sObject = sObject.Replace("№", "")
                    sObject = "qttyand" & sObject.Replace(".", "")
                    ' The Contains check skips any alias already in the list, so objects whose
                    ' cleaned names are the same give only one column.
                    If Not lblSQLObject.Text.Contains(sObject) Then
                        ' The ADO branch picks the quantity with SWITCH and the other branch with
                        ' a nested CASE WHEN. In both, store.Qtty counts only for the seven listed
                        ' good types, and any other type adds 0.
                        If m_Config.DatabaseType = TDBAccessType.ADO Then
                            lblSQLObject.Text &= "SUM(CASE objects.ID WHEN " & row.Item("ID").ToString & " THEN " & _
                                                "SWITCH(" & String.Format("goods.Type IN ({0}, {1}, {2}, {3}, {4}, {5}, {6}), store.Qtty, " & _
                                                                          "goods.Type NOT IN ({0}, {1}, {2}, {3}, {4}, {5}, {6}), 0", _
                                                                          CInt(TGoodType.glExtendedodsType.gtStandard), _
                                                                          CInt(TGoodType.glExtendedodsType.gtExcise), _
                                                                          CInt(TGoodType.glExtendedodsType.gtService), _
                                                                          CInt(TGoodType.glExtendedodsType.gtBeerExcise), _
                                                                          CInt(TGoodType.glExtendedodsType.gtStandardWithMatch), _
                                                                          CInt(TGoodType.glExtendedodsType.gtPayment), _
                                                                          CInt(TGoodType.glExtendedodsType.gtNonTypified)) & _
                                                ") ELSE 0 END) AS [" & sObject & "], "

                        Else
                            ' Example for object ID 5: "SUM(CASE objects.ID WHEN 5 THEN CASE WHEN
                            ' goods.Type IN (...) THEN store.Qtty ELSE 0 END ELSE 0 END) AS
                            ' [qttyand'...'], ". Each fragment ends with a comma and a space.
                            lblSQLObject.Text &= "SUM(CASE objects.ID WHEN " & row.Item("ID").ToString & " THEN " & _
                                                "CASE WHEN " & String.Format("goods.Type IN ({0}, {1}, {2}, {3}, {4}, {5}, {6})", _
                                                                            CInt(TGoodType.glExtendedodsType.gtStandard), _
                                                                            CInt(TGoodType.glExtendedodsType.gtExcise), _
                                                                            CInt(TGoodType.glExtendedodsType.gtService), _
                                                                            CInt(TGoodType.glExtendedodsType.gtBeerExcise), _
                                                                            CInt(TGoodType.glExtendedodsType.gtStandardWithMatch), _
                                                                            CInt(TGoodType.glExtendedodsType.gtPayment), _
                                                                            CInt(TGoodType.glExtendedodsType.gtNonTypified)) & _
                                                 " THEN store.Qtty ELSE 0 END " & _
                                                 "ELSE 0 END) AS [" & sObject & "], "
                        End If
                    End If
                Next row
            End If

            ' True even when the query returned no table or no rows, so the caller does not fall
            ' back to listing every object.
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Rebuilds the SQL column list every time the object selection changes. It is also called
    ''' directly with Nothing as the event argument by SetObjectsGroup and TbGroupsObjects.
    ''' </summary>
    Private Sub cbObject_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbObject.SelectedIndexChanged
        Dim sObject As String = String.Empty
        lblSQLObject.Text = String.Empty

        Select Case cbObject.SelectedIndex
            Case 0  'All
                ' A chosen objects group takes precedence over the full object list when "All" is
                ' selected.
                If Not SetObjectsGroup() Then
                    ' The loop starts at 1 to skip the "All" entry at index 0, so each real object
                    ' gets its own SUM column.
                    For i As Integer = 1 To cbObject.Items.Count - 1
                        ' Unlike SetObjectsGroup, the name first goes through QualifySQLAllias
                        ' before the same comma, period and № removal.
                        sObject = "'" & QualifySQLAllias(DirectCast(cbObject.Items(i), Common.ComboItem).Name) & "'"
                        sObject = sObject.Replace(",", "")
                        sObject = sObject.Replace(".", "")
                        sObject = sObject.Replace("№", "")
                        sObject = "qttyand" & sObject
                        If m_Config.DatabaseType = TDBAccessType.ADO Then
                            lblSQLObject.Text &= "SUM(CASE objects.ID WHEN " & CStr(CType(cbObject.Items(i), Common.ComboItem).Value) & " THEN " & _
                                                "SWITCH(" & String.Format("goods.Type IN ({0}, {1}, {2}, {3}, {4}, {5}, {6}), store.Qtty, " & _
                                                                          "goods.Type NOT IN ({0}, {1}, {2}, {3}, {4}, {5}, {6}), 0", _
                                                                          CInt(TGoodType.glExtendedodsType.gtStandard), _
                                                                          CInt(TGoodType.glExtendedodsType.gtExcise), _
                                                                          CInt(TGoodType.glExtendedodsType.gtService), _
                                                                          CInt(TGoodType.glExtendedodsType.gtBeerExcise), _
                                                                          CInt(TGoodType.glExtendedodsType.gtStandardWithMatch), _
                                                                          CInt(TGoodType.glExtendedodsType.gtPayment), _
                                                                          CInt(TGoodType.glExtendedodsType.gtNonTypified)) & _
                                                ") ELSE 0 END) AS [" & sObject & "], "
                        Else
                            lblSQLObject.Text &= "SUM(CASE objects.ID WHEN " & CStr(CType(cbObject.Items(i), Common.ComboItem).Value) & " THEN " & _
                                                "CASE WHEN " & String.Format("goods.Type IN ({0}, {1}, {2}, {3}, {4}, {5}, {6})", _
                                                                            CInt(TGoodType.glExtendedodsType.gtStandard), _
                                                                            CInt(TGoodType.glExtendedodsType.gtExcise), _
                                                                            CInt(TGoodType.glExtendedodsType.gtService), _
                                                                            CInt(TGoodType.glExtendedodsType.gtBeerExcise), _
                                                                            CInt(TGoodType.glExtendedodsType.gtStandardWithMatch), _
                                                                            CInt(TGoodType.glExtendedodsType.gtPayment), _
                                                                            CInt(TGoodType.glExtendedodsType.gtNonTypified)) & _
                                                 " THEN store.Qtty ELSE 0 END " & _
                                                 "ELSE 0 END) AS [" & sObject & "], "
                        End If
                    Next
                    ' "0" in lblObjectID marks "all objects" and is passed to the DB layer as
                    ' pExtra2.
                    lblObjectID.Text = "0"
                Else
                    ' SetObjectsGroup has already written the columns for the group's objects, so
                    ' nothing more is added here.
                    Exit Sub
                End If
            Case Else
                ' SetObjectsGroup runs only for a real selection change. Internal calls pass
                ' Nothing, which keeps this handler and SetObjectsGroup from calling each other
                ' without end.
                If e IsNot Nothing Then
                    SetObjectsGroup()
                End If
                ' With no selection, "All" is selected so that SelectedItem below is not Nothing.
                If cbObject.SelectedIndex = -1 Then
                    cbObject.SelectedIndex = 0
                End If
                ' At this point lblSQLObject may already hold columns for the objects group that
                ' SetObjectsGroup just added.
                sObject = "'" & QualifySQLAllias(DirectCast(cbObject.SelectedItem, Common.ComboItem).Name) & "'"
                sObject = sObject.Replace(",", "")
                sObject = sObject.Replace("№", "")
                sObject = sObject.Replace(".", "")
                sObject = "qttyand" & sObject
                ' If the chosen object is already among the group columns, the list is replaced by
                ' a LocationID literal (for ID 7: "'7' AS LocationID,"), and only this object's
                ' column is appended after it.
                If lblSQLObject.Text.Contains(sObject) Then
                    lblSQLObject.Text = "'" & CStr(CType(cbObject.SelectedItem, Common.ComboItem).Value) & "' AS LocationID,"
                End If
                If m_Config.DatabaseType = TDBAccessType.ADO Then
                    lblSQLObject.Text &= "SUM(CASE objects.ID WHEN " & CStr(CType(cbObject.SelectedItem, Common.ComboItem).Value) & " THEN " & _
                                            "SWITCH(" & String.Format("goods.Type IN ({0}, {1}, {2}, {3}, {4}, {5}, {6}), store.Qtty, " & _
                                                                      "goods.Type NOT IN ({0}, {1}, {2}, {3}, {4}, {5}, {6}), 0", _
                                                                      CInt(TGoodType.glExtendedodsType.gtStandard), _
                                                                      CInt(TGoodType.glExtendedodsType.gtExcise), _
                                                                      CInt(TGoodType.glExtendedodsType.gtService), _
                                                                      CInt(TGoodType.glExtendedodsType.gtBeerExcise), _
                                                                      CInt(TGoodType.glExtendedodsType.gtStandardWithMatch), _
                                                                      CInt(TGoodType.glExtendedodsType.gtPayment), _
                                                                      CInt(TGoodType.glExtendedodsType.gtNonTypified)) & _
                                            ") ELSE 0 END) AS [" & sObject & "], "
                Else
                    lblSQLObject.Text &= "SUM(CASE objects.ID WHEN " & CStr(CType(cbObject.SelectedItem, Common.ComboItem).Value) & " THEN " & _
                                        "CASE WHEN " & String.Format("goods.Type IN ({0}, {1}, {2}, {3}, {4}, {5}, {6})", _
                                                                        CInt(TGoodType.glExtendedodsType.gtStandard), _
                                                                        CInt(TGoodType.glExtendedodsType.gtExcise), _
                                                                        CInt(TGoodType.glExtendedodsType.gtService), _
                                                                        CInt(TGoodType.glExtendedodsType.gtBeerExcise), _
                                                                        CInt(TGoodType.glExtendedodsType.gtStandardWithMatch), _
                                                                        CInt(TGoodType.glExtendedodsType.gtPayment), _
                                                                        CInt(TGoodType.glExtendedodsType.gtNonTypified)) & _
                                         " THEN store.Qtty ELSE 0 END " & _
                                         "ELSE 0 END) AS [" & sObject & "], "
                End If
                ' The stored ID is what SetObjectsGroup later compares against the first object in
                ' a group.
                lblObjectID.Text = CType(cbObject.SelectedItem, Common.ComboItem).Value.ToString
        End Select
    End Sub

    ''' <summary>
    ''' When the objects group box is emptied, the group is dropped and the column list is rebuilt
    ''' from the combo selection alone.
    ''' </summary>
    Private Sub TbGroupsObjects(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbObjectsGroup.TextChanged
        If String.IsNullOrEmpty(tbObjectsGroup.Text) Then
            tbObjectsGroup.Tag = Nothing
            cbObject_SelectedIndexChanged(cbObject, Nothing)
        End If
    End Sub

    Private Sub tbBarcode_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBarcode.Enter
        ' ControlOnFocus is a shared stack. Entering pushes the barcode box unless it is already
        ' on top (compared by hash code), so focusing the box again does not stack it twice.
        If CommonModule.ControlOnFocus.Count > 0 Then
            If CommonModule.ControlOnFocus.Peek().GetHashCode() <> sender.GetHashCode() Then
                CommonModule.ControlOnFocus.Push(sender)
            End If
        Else
            CommonModule.ControlOnFocus.Push(sender)
        End If
    End Sub

    Private Sub tbBarcode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBarcode.Leave
        ' Leaving pops whatever is on top, and only when the stack is not empty.
        If CommonModule.ControlOnFocus.Count > 0 Then
            CommonModule.ControlOnFocus.Pop()
        End If
    End Sub
#End Region

#Region "REPORTS OVERRIDES"
    ''' <summary>
    ''' Initialize DB layer
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub InitDBLayer()
        ' The layer specific to this report is created first, and the base initialisation then
        ' runs.
        m_dbLayer = New GoodsQuantity_DBL()
        MyBase.InitDBLayer()
    End Sub

    ''' <summary>
    ''' Fills DBLayer with the filter's parameter values
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub FillDBLayer()
        'GoodInfo
        DBLayer.pGoodName = New BaseClasses.ReportParameterClass( _
            tbGoodName.Text, GetType(String), False)

        ' Each parameter takes a value, its type and, as the third argument, the matching check
        ' box state, or a fixed True or False where the field has no check box.
        DBLayer.pGoodCode = New BaseClasses.ReportParameterClass( _
            tbGoodCode.Text, GetType(String), False)

        ' The goods group is passed by its Tag (the code chosen through CompleteGroups), not by
        ' the text shown in the box.
        DBLayer.pGoodGroup = New BaseClasses.ReportParameterClass( _
            CStr(tbGoodsGroup.Tag), GetType(String), chbGoodsGroup.Checked)

        DBLayer.pGoodBarCode = New BaseClasses.ReportParameterClass( _
            tbBarcode.Text, GetType(String), chbBarcode.Checked)

        DBLayer.pGoodCatalog = New BaseClasses.ReportParameterClass( _
            tbCatalog.Text, GetType(String), chbCatalog.Checked)


        'GoodInfo - Lot
        DBLayer.pOperationLot = New BaseClasses.ReportParameterClass( _
            tbLot.Text, GetType(String), chbLot.Checked)

        DBLayer.pLotSerial = New BaseClasses.ReportParameterClass( _
            tbSerial.Text, GetType(String), chbSerial.Checked)

        ' The date limits come from Tag with ">=" or "<=" as the comparison. Each From/To pair
        ' shares one check box, so both limits of a range are switched on or off together.
        DBLayer.pLotProductionDateFrom = New BaseClasses.ReportParameterRestrictClass( _
            CStr(tbProductionDateFrom.Tag), GetType(DateTime), chbProductionDate.Checked, ">=")

        DBLayer.pLotProductionDateTo = New BaseClasses.ReportParameterRestrictClass( _
            CStr(tbProductionDateTo.Tag), GetType(DateTime), chbProductionDate.Checked, "<=")

        DBLayer.pLotEndDateFrom = New BaseClasses.ReportParameterRestrictClass( _
            CStr(tbEndDateFrom.Tag), GetType(DateTime), chbEndDate.Checked, ">=")

        DBLayer.pLotEndDateTo = New BaseClasses.ReportParameterRestrictClass( _
            CStr(tbEndDateTo.Tag), GetType(DateTime), chbEndDate.Checked, "<=")

        DBLayer.pLotLocation = New BaseClasses.ReportParameterClass( _
            tbLocation.Text, GetType(String), chbLocation.Checked)

        'Object
        DBLayer.pObjectName = New BaseClasses.ReportParameterClass( _
                lblSQLObject.Text, GetType(String), False)
        ' The objects group is always passed with True, although its Tag may be Nothing or empty
        ' when no group is chosen.
        DBLayer.pObjectGroup = New BaseClasses.ReportParameterClass( _
            CStr(tbObjectsGroup.Tag), GetType(String), True)
        ' The generated column list goes in as pObjectName. lblObjectID is "0" for all objects, or
        ' else the selected object's ID.
        DBLayer.pExtra2 = New BaseClasses.ReportParameterClass( _
            lblObjectID.Text, GetType(String), False)

        'Quantity
        DBLayer.pQuantity = New BaseClasses.ReportParameterRestrictClass( _
            tbQtty.Text, GetType(String), False, cbQtty.SelectedIndex)

        'GoodToShowType
        DBLayer.pGoodType = New BaseClasses.ReportParameterClass( _
            cbGoodType.SelectedIndex.ToString, GetType(Integer))

        'ReportType
        DBLayer.pExtra = New BaseClasses.ReportParameterClass( _
            cbReportType.SelectedIndex.ToString, GetType(Integer))

        'PriceGroup
        DBLayer.pPartnerPriceGroup = New BaseClasses.ReportParameterClass( _
            cbPriceGroup.SelectedIndex.ToString, GetType(Integer))

        'Goods Status
        DBLayer.pExtra3 = New BaseClasses.ReportParameterClass( _
            cmbStatus.SelectedIndex.ToString, GetType(Integer))

        'SortOrder
        DBLayer.pSortBy = New BaseClasses.ReportParameterClass( _
            cbSort.SelectedIndex.ToString, GetType(Integer))
    End Sub

    ''' <summary>
    ''' Initialize help
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub InitHelp()
        ' The same resource string serves as the help keyword and as the window title.
        SetHelpKeyword(Me, Resources.Dictionary.GetResource("strHelpGoodsQttyReportForm"))
        Me.Text = Resources.Dictionary.GetResource("strHelpGoodsQttyReportForm")
    End Sub
#End Region

#Region "INITIALIZATIONS"
    ''' <summary>
    ''' Set the default values for the fields in the filter
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub InitControls()

        'Init GoodsGroup to be empty
        tbGoodsGroup.Tag = String.Empty

        ' The column list starts empty; FillObjects below selects the "All" entry, and its
        ' selection-change handler then fills the list.
        lblSQLObject.Text = String.Empty


        'Init Quantity combobox for filter
        CompareComboFill(cbQtty, True)

        'Init Object combobox for filter
        FillObjects()

        'Init GoodType combobox for filter
        cbGoodType.Items.Clear()
        ' The item order matters because FillDBLayer passes SelectedIndex, not the text. Index 0
        ' is "All" and index 1 is "Only goods".
        cbGoodType.Items.Add(Resources.Dictionary.GetResource("strAll"))                        'All
        cbGoodType.Items.Add(Resources.Dictionary.GetResource("strOnlyGoods"))
        cbGoodType.Items.Add(Resources.Dictionary.GetResource("strTypeStandard"))
        cbGoodType.Items.Add(Resources.Dictionary.GetResource("strTypeExcise"))
        cbGoodType.Items.Add(Resources.Dictionary.GetResource("strTypeDraughtBeer"))
        cbGoodType.Items.Add(Resources.Dictionary.GetResource("strTypeWork"))
        cbGoodType.Items.Add(Resources.Dictionary.GetResource("strTypeService"))
        cbGoodType.Items.Add(Resources.Dictionary.GetResource("strTypePayment"))
        cbGoodType.Items.Add(Resources.Dictionary.GetResource("strTypeLottaryTicket"))
        cbGoodType.Items.Add(Resources.Dictionary.GetResource("strTypeStandardWithPacking"))
        cbGoodType.Items.Add(Resources.Dictionary.GetResource("strTypePacking"))
        cbGoodType.Items.Add(Resources.Dictionary.GetResource("strTypeOther"))

        'Init ReportType combobox
        cbReportType.Items.Clear()
        ' The report type is sent as its index through pExtra, so inserting or reordering entries
        ' changes which report is chosen.
        cbReportType.Items.Add(Resources.Dictionary.GetResource("strStandard"))                 'Standard
        cbReportType.Items.Add(Resources.Dictionary.GetResource("strStandardWithSign"))
        cbReportType.Items.Add(Resources.Dictionary.GetResource("strRevisionWithQttyType"))     'Revision
        cbReportType.Items.Add(Resources.Dictionary.GetResource("strRevisionWithoutQttyType"))
        cbReportType.Items.Add(Resources.Dictionary.GetResource("strTypeShort"))

        'Init SortOrder combobox
        cbSort.Items.Clear()
        ' Index 0 sorts by goods name and index 1 by goods code; pSortBy receives this index.
        cbSort.Items.Add(Resources.Dictionary.GetResource("strGoodsName"))                      'GoodName
        cbSort.Items.Add(Resources.Dictionary.GetResource("strGoodsCode"))                      'GoodCode

        cbPriceGroup.Items.Clear()
        ' Price groups 1 to 10 map to indexes 0 to 9. SetDefaults selects index 1, which is the
        ' second price group.
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice1"))                   'PriceGroup 1
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice2"))                   'PriceGroup 2
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice3"))                   'PriceGroup 3
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice4"))                   'PriceGroup 4
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice5"))                   'PriceGroup 5
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice6"))                   'PriceGroup 6
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice7"))                   'PriceGroup 7
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice8"))                   'PriceGroup 8
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice9"))                   'PriceGroup 9
        cbPriceGroup.Items.Add(Resources.Dictionary.GetResource("strPrice10"))                  'PriceGroup 10

        'Init Goods Status combobox
        cmbStatus.Items.Clear()
        ' Status index 0 means all goods; the other indexes reach the DB layer as pExtra3.
        cmbStatus.Items.Add(Resources.Dictionary.GetResource("strAll"))                         'All
        cmbStatus.Items.Add(Resources.Dictionary.GetResource("strStateAvailable"))           'Available
        cmbStatus.Items.Add(Resources.Dictionary.GetResource("strFrequently"))
        cmbStatus.Items.Add(Resources.Dictionary.GetResource("strStateDiscontinued"))                   'Discontinued


        ' The goods name box gets autocomplete from the goods nomenclature's completion source.
        InitAutoComplete(tbGoodName, m_Goods.AutoCompleteSource)
    End Sub

    ''' <summary>
    ''' Set the default design (depends on Configuration settings)
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SpecifyDesign()
        ' Without lot tracking, the lot panel is hidden. The form shrinks by 120 scaled pixels and
        ' moves down by half that, which keeps its centre in place. At a DpiYRatio of 1.25 it
        ' becomes 150 pixels shorter and moves down 75.
        If Not m_Config.Lot Then
            pnlLots.Hide()
            Me.Height -= CInt(120 * CommonModule.DpiYRatio)
            Me.Top += CInt(60 * CommonModule.DpiYRatio)
        End If
    End Sub

    ''' <summary>
    ''' If filter has default values, they will be set here.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetDefaults()
        ' Base defaults are applied first, and the values below then override them for this
        ' report.
        MyBase.SetDefaults()

        cbQtty.SelectedIndex = 0
        cbGoodType.SelectedIndex = 0
        cbReportType.SelectedIndex = 0
        cbSort.SelectedIndex = 0
        ' The second price group and the "Available" status (index 1 in both lists) are the
        ' defaults.
        cbPriceGroup.SelectedIndex = 1
        cmbStatus.SelectedIndex = 1

        ' The lot filter starts switched on only when the configuration enables lots.
        chbLot.Checked = m_Config.Lot
        chbSerial.Checked = False
        chbProductionDate.Checked = False
        chbEndDate.Checked = False
        chbLocation.Checked = False
    End Sub

    Private Sub FillObjects()
        Dim objectDataView As DataView = Nothing

        Try
            cbObject.Items.Clear()
            ' The "All" entry with ID -1 always sits at index 0, which is how
            ' cbObject_SelectedIndexChanged recognises it and why its loop starts at 1.
            cbObject.Items.Add(New ComboItem(-1, Resources.Dictionary.GetResource("strAll"), ""))
            objectDataView = New DataView(m_Objects.NomenclatureDataSet.Tables(0))
            ' Objects are ordered by IsVeryUsed, then Name, then ID, all ascending.
            objectDataView.Sort = "IsVeryUsed, Name, ID"
            For Each objectRow As DataRowView In objectDataView      'For All objects in the nomenclature
                cbObject.Items.Add(New ComboItem(CType(objectRow.Item("ID"), Integer), _
                                        CStr(objectRow.Item("Name")), ""))
            Next
            ' Changing the index from -1 to 0 raises SelectedIndexChanged, which builds the column
            ' list for all objects.
            cbObject.SelectedIndex = 0
        Catch exc As Exception
            ' Any failure while loading the objects is shown through ErrorReport instead of being
            ' passed to the caller.
            ErrorReport.ShowError(exc, "GoodsQuantity.FillObjects", "")
        Finally
            ' The DataView is disposed even when filling fails partway through.
            If objectDataView IsNot Nothing Then objectDataView.Dispose()
        End Try
    End Sub
#End Region

End Class
