Imports Telbebex.Common.CommonModule
Imports Telbebex.Controls
Imports Telbebex.Resources

''' <summary>
''' Report form for nested production: it reads the product name, goods group and object filters
''' into a ProductionNestedReport_DBL layer, runs its query, and shows the result as a text string
''' rather than a grid.
''' </summary>
Public Class ProductionNestedReport_Form

    Public Sub New(ByVal db As Data.Database, ByRef cfg As Setup.Configuration)
        MyBase.New(db, db, cfg)
        InitializeComponent()

        'сетваме на получаване на стринг
        ResultView = Common.CommonModule.ReportResultViewType.TextString
    End Sub

    Private Sub ProductionNestedReport_Form_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Lock(cmbObject)
    End Sub

    ''' <summary>
    ''' Handles F4 for both text boxes. tbGoodGroup also raises GroupTextBoxes_KeyDown, so F4 there
    ''' runs both CompleteFields and CompleteGroups.
    ''' </summary>
    Private Sub TextBoxes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbProductName.KeyDown, tbGoodGroup.KeyDown
        If (e.KeyCode = Keys.F4) Then
            CompleteFields(CType(sender, MITextBox))
        End If
    End Sub

    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbProductName.DoubleClick, tbGoodGroup.DoubleClick
        ' Double-click fakes an F4 press through this handler only. On the group box this runs
        ' CompleteFields but not CompleteGroups.
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

    Private Sub GroupTextBoxes_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles tbGoodGroup.KeyDown
        ' Only F4 and Delete are let through; every other key is suppressed, so the group box
        ' cannot be typed into. Delete clears Tag as well as Text because FillDBLayer reads the
        ' group from Tag.
        If (e.KeyCode = Keys.F4 Or e.KeyCode = Keys.Delete) Then
            If (e.KeyCode = Keys.F4) Then
                CompleteGroups(CType(sender, MITextBox))
            End If
            If (e.KeyCode = Keys.Delete) Then
                CType(sender, MITextBox).Tag = String.Empty
                CType(sender, MITextBox).Text = String.Empty
                e.Handled = False
            End If
        Else
            e.SuppressKeyPress = True
        End If
    End Sub

    Protected Overrides Sub SpecifyDesign()
        Me.Height -= 172
    End Sub

    Protected Overrides Sub InitHelp()
        SetHelpKeyword(Me, Resources.Dictionary.GetResource("strHelpNestedProduction"))
    End Sub

    Protected Overrides Sub InitControls()
        'списък с обекти 
        FillComboFromDB(cmbObject, "objects", "Name")

        Me.Text = Resources.Dictionary.GetResource("strHelpNestedProduction")
    End Sub

    Protected Overrides Sub InitDBLayer()
        ' The layer is created before the base InitDBLayer runs, so the base initialisation works
        ' on this nested-production layer.
        m_dbLayer = New ProductionNestedReport_DBL()

        MyBase.InitDBLayer()
    End Sub

    Protected Overrides Sub FillDBLayer()
        Try
            Busy(True)
            'productname, groupname
            m_dbLayer.pGoodGroup = New BaseClasses.ReportParameterClass(CStr(tbGoodGroup.Tag), GetType(String), True)
            m_dbLayer.pGoodName = New BaseClasses.ReportParameterClass(tbProductName.Text, GetType(String))

            ' Index 0 and no selection (-1) both send an empty object name instead of a combo
            ' entry.
            If cmbObject.SelectedIndex > 0 Then
                m_dbLayer.pObjectName = New BaseClasses.ReportParameterClass(cmbObject.Text, GetType(String), True)
            Else
                m_dbLayer.pObjectName = New BaseClasses.ReportParameterClass(String.Empty, GetType(String), True)
            End If

            m_resultDataSet = m_dbLayer.GetResultDataSet(m_dbReplication)
        Catch ex As Exception
            ' The error is shown and then rethrown, so the caller still sees the failure; Finally
            ' clears the busy state in both cases.
            MIMessageBox.Show(Resources.Dictionary.GetResource("strErrorGenerateingReport"), Resources.Dictionary.GetResource("strErrorCaption"), MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Error)
            Throw
        Finally
            Busy(False)
        End Try
    End Sub

End Class

''' <summary>
''' Builds a per-good quantity report in SQL parts (select, from, where, group by, having, order by)
''' and adds a computed Difference column. m_ColumnCounter counts the select columns so that ORDER
''' BY can refer to them by position.
''' </summary>
Public Class QttyBalance_DBL
    Inherits BaseClasses.BaseDBLayer

    Protected Overrides Sub GenerateSelectStatement()
        ' The counter is reset on each build, because GenerateOrderbyStatement derives column
        ' positions from it.
        m_ColumnCounter = 0
        m_sSQL = "SELECT "
        ' With numeric code sorting on, codes that IsNumeric accepts are cast to float and all
        ' others sort as 0. For example, "0012" becomes 12 and "A5" becomes 0.
        If Config.CodeSort Then
            m_sSQL += "CASE IsNumeric(goods.Code) WHEN 1 THEN CAST(goods.Code AS float) ELSE 0 END AS CodeSort, "
        Else
            m_sSQL += "goods.Code AS CodeSort, "
        End If
        m_ColumnCounter += 1

        m_sSQL += "goods.ID AS ItemID, "
        m_ColumnCounter += 1

        m_sSQL += "goods.Code AS Code, goods.Name AS GoodName, "
        m_ColumnCounter += 2

        ' The location columns are added only when the object parameter is in the select list.
        ' This moves every later column two positions to the right.
        If pObjectName.InSELECT Then
            m_sSQL += "objects.ID AS [LocationID], "
            m_ColumnCounter += 1
            m_sSQL += "objects.Name AS [Object], "
            m_ColumnCounter += 1
        End If

        m_sSQL += OperationTypeString()
        m_ColumnCounter += 1

        m_sSQL += "goods.Measure1 AS Measure1, "
        m_ColumnCounter += 1

        m_sSQL += " SUM(Qtty) AS Qtty, "
        m_ColumnCounter += 1

        ' Availability is a correlated subquery: the signed sum of all operations for the good
        ' with a nonzero Sign, limited to the row's object when grouping by location. It ignores
        ' the date and type filters. For example, +10 and -4 give 6; with no rows, ISNULL gives 0.
        m_sSQL += " (SELECT ISNULL(SUM(Qtty*Sign),0) FROM operations WHERE Sign <> 0 AND operations.goodID=goods.ID"
        If pObjectName.InSELECT Then
            m_sSQL += " AND operations.objectID=objects.ID"
        End If
        m_sSQL += ") AS Availability "
        m_ColumnCounter += 1
    End Sub

    Protected Overrides Sub GenerateFromStatement()
        ' Goods, partner, object and user groups are joined on ABS(GroupID), so a negative group
        ' ID still matches its group.
        m_fSQL = " FROM ((((((((operations  LEFT JOIN goods ON operations.GoodID=goods.ID)  LEFT JOIN goodsgroups ON ABS(goods.GroupID) = goodsgroups.ID)  LEFT JOIN partners ON operations.PartnerID=partners.ID)  LEFT JOIN partnersgroups ON ABS(partners.GroupID) = partnersgroups.ID)  LEFT JOIN [objects] ON operations.ObjectID=objects.ID)  LEFT JOIN objectsgroups ON ABS(objects.GroupID) = objectsgroups.ID)  LEFT JOIN users ON operations.OperatorID=users.ID)  LEFT JOIN usersgroups ON ABS(users.GroupID) = usersgroups.ID)  LEFT JOIN operationtype ON operations.OperType = operationtype.ID "
    End Sub

    Protected Overrides Sub GenerateWhereStatement()
        m_wSQL = "WHERE "

        ' Operations with PartnerID 0 are always excluded.
        m_wSQL += "operations.PartnerID <> 0 AND "

        ' The selector index picks the operation types. Index 0 combines delivery with
        ' supplier-consignment receipt, and index 1 combines sale with consignment accounting. An
        ' index outside 0–11 adds no type condition.
        Select Case CInt(pOperationType.Parameter)
            Case 0
                m_wSQL += "operations.OperType IN (" & TOperType.Delivery & "," & TOperType.ReceiveConsignationBySupplier & ") AND "
            Case 1
                m_wSQL += "operations.OperType IN (" & TOperType.Sale & "," & TOperType.ConsignationAccounting & ") AND "
            Case 2
                m_wSQL += "operations.OperType=" & TOperType.Revision & " AND "
            Case 3
                m_wSQL += "operations.OperType=" & TOperType.Waste & " AND "
            Case 4
                m_wSQL += "operations.OperType=" & TOperType.WriteOut & " AND "
            Case 5
                m_wSQL += "operations.OperType=" & TOperType.Request & " AND "
            Case 6
                m_wSQL += "operations.OperType=" & TOperType.Offer & " AND "
            Case 7
                m_wSQL += "operations.OperType=" & TOperType.ProformaInvoice & " AND "
            Case 8
                m_wSQL += "operations.OperType=" & TOperType.Consignation & " AND "
            Case 9
                m_wSQL += "operations.OperType=" & TOperType.ReturnConsignation & " AND "
            Case 10
                m_wSQL += "operations.OperType=" & TOperType.ConsignationBySupplier & " AND "
            Case 11
                m_wSQL += "operations.OperType=" & TOperType.ReceiveConsignationReturnBySupplier & " AND "
        End Select


        If Not pDateFrom.Empty Then
            m_wSQL += "Date >= '" & pDateFrom.ParameterText & "' AND "
        End If
        If Not pDateTo.Empty Then
            m_wSQL += "Date <= '" & pDateTo.ParameterText & "' AND "
        End If

        If Not pGoodName.Empty Then
            ' The trailing % makes this a prefix match on the processed name text.
            m_wSQL += "goods.Name LIKE '" & m_dbApplication.ParseInputParameter(pGoodName.ParameterText, False) & "%' AND "
        End If
        If Not pGoodGroup.EmptyGroup Then
            ' The group parameter text is inserted as a whole condition in parentheses, not as a
            ' quoted value.
            m_wSQL += "(" + pGoodGroup.ParameterText + ") AND "
        End If
        If Not pPartnerCompany.Empty Then

            m_wSQL += "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "
        End If
        If Not pPartnerGroup.EmptyGroup Then
            m_wSQL += "partnersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) & "%' AND "
        End If
        If Not pObjectName.Empty Then
            m_wSQL += "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND "
        End If
        If Not pObjectGroup.EmptyGroup Then
            m_wSQL += "objectsgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pObjectGroup.ParameterText, False) & "%' AND "
        End If
        If Not pUserName.Empty Then
            m_wSQL += "users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "
        End If
        If Not pUserGroup.EmptyGroup Then
            m_wSQL += "usersgroups.Code LIKE '" & m_dbApplication.ParseInputParameter(pUserGroup.ParameterText, False) & "%' AND "
        End If

        ' Every condition ends in " AND ". Cutting four characters removes "AND " and leaves a
        ' trailing space, e.g. "WHERE operations.PartnerID <> 0 ".
        If m_wSQL <> "WHERE " Then
            m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
        Else
            m_wSQL = ""
        End If
    End Sub

    Protected Overrides Sub GenerateGroupByStatement()
        m_gSQL = "GROUP BY "
        ' Every non-aggregated select column, including objects.ID used by the Availability
        ' subquery, must appear here.
        m_gSQL += " goods.Code, goods.ID, goods.Name, operations.goodID, goods.Measure1, "
        If pObjectName.InSELECT Then
            m_gSQL += "objects.Name, operations.ObjectID, "
        End If
        m_gSQL += "goods.ID,"
        If pObjectName.InSELECT Then
            m_gSQL += " objects.ID, "
        End If
        m_gSQL += OperationTypeString()
        If m_gSQL <> "GROUP BY " Then
            ' Removes the last two characters, the separator left after the final appended item.
            m_gSQL = m_gSQL.Substring(0, m_gSQL.Length - 2) + " "
        Else
            m_gSQL = " "
        End If
    End Sub

    Protected Overrides Sub GenerateHavingStatement()
        ' A zero or empty quantity means no HAVING clause. Otherwise the sign is inserted as text;
        ' sign ">" with 5 gives "HAVING SUM(operations.Qtty) > 5".
        If Not pQuantity.Empty AndAlso pQuantity.ParameterText <> 0 Then
            m_hSQL = "HAVING SUM(operations.Qtty) " & pQuantity.Sign & " " & pQuantity.ParameterText
        Else
            m_hSQL = String.Empty
        End If
    End Sub

    Protected Overrides Sub GenerateOrderbyStatement()
        m_oSQL = " ORDER BY "
        ' Sorting uses select-list positions, so GenerateSelectStatement must have set
        ' m_ColumnCounter first. 3 is Code and 6 is Object. Without the object columns there are 8
        ' columns, so 7 is Qtty and 8 is Availability; with them these become 9 and 10. Choice 1
        ' without object columns adds no sort.
        Select Case CInt(pSortBy.Parameter)
            Case 0
                m_oSQL += " 3, "
            Case 1
                If pObjectName.InSELECT Then
                    m_oSQL += " 6 ,3 ,"
                End If
            Case 2
                m_oSQL += " " & m_ColumnCounter - 1 & ",3 ,"
            Case 3
                m_oSQL += " " & m_ColumnCounter & ",3 ,"
        End Select
        If m_oSQL <> " ORDER BY " Then
            ' Dropping two characters strips the trailing " ," or ", ", e.g. " ORDER BY  3, "
            ' becomes " ORDER BY  3".
            m_oSQL = m_oSQL.Substring(0, m_oSQL.Length - 2)
        Else
            m_oSQL = " "
        End If
    End Sub

    Protected Overrides Sub ExpColumns()
        ' Difference is computed by the DataTable expression engine per row from the two query
        ' columns. For example, Qtty 10 and Availability 6 give 4. It is handed to the base class
        ' through m_arrExtraColumns.
        Dim col As New DataColumn("Difference")
        col.Caption = "Difference"
        col.DataType = Type.GetType("System.Double")
        col.DefaultValue = 0
        col.Expression = "Qtty-Availability"
        m_arrExtraColumns = {col}
    End Sub
End Class
