''' <summary>
''' A filter form for an advance-payment report that turns its controls into report parameters for
''' an AdvancePaymentReport_DBL data layer. Date boxes cannot be typed into, so F4 or double-click
''' calls CompleteFields to fill them, and Delete clears their text and Tag. The type combo switches
''' between two modes: index 0 uses document-number and date ranges, and index 1 saves those inputs
''' in tempValues, tempAcct and tempDate, then clears and disables them. The sort list is rebuilt
''' whenever the document or date checkbox changes, so FillDBLayer reads the sort choice against
''' whatever list is current.
''' </summary>
Public Class AdvancePaymentReport
    Inherits BaseClasses.StandartReportsFilterForm

#Region "Constructor"
    Public Sub New(ByVal dbApp As Data.Database, ByVal dbRep As Data.Database, ByRef currentConfig As Setup.Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)

        '  This call is required by the Windows Form Designer.
        InitializeComponent()

        '  Add any initialization after the InitializeComponent() call.


    End Sub
#End Region

#Region "Events handlers"
    Private Sub AdvancePaymentReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Lock(cmbObject)
    End Sub
    ''' <summary>
    ''' Rejecting every key press leaves the dates set only through CompleteFields, via F4 or
    ''' double-click, or cleared with Delete.
    ''' </summary>
    Private Sub tbDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbDateFrom.KeyPress, tbDateTo.KeyPress
        'To prevent writing in the text Boxes
        e.Handled = True
    End Sub
    Private Sub TextBoxes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDateFrom.KeyDown, tbDateTo.KeyDown, tbUser.KeyDown, tbPartner.KeyDown
        If e.KeyCode = Keys.F4 Then
            Dim tb As Telbebex.Controls.MITextBox = CType(sender, Telbebex.Controls.MITextBox)
            CompleteFields(tb)
        End If
        ' FillDBLayer reads the date range from Tag, not Text, so both are reset to keep a cleared
        ' box from still filtering by the old date.
        If (e.KeyCode = Keys.Delete) Then
            Select Case DirectCast(sender, Control).Name
                Case "tbDateFrom", "tbDateTo"
                    DirectCast(sender, Telbebex.Controls.MITextBox).Text = String.Empty : DirectCast(sender, Control).Tag = Nothing : e.Handled = False
            End Select
        End If
    End Sub
    ''' <summary>
    ''' A double-click is routed through the KeyDown handler with a synthetic F4, so both gestures
    ''' share one path.
    ''' </summary>
    Private Sub TextBoxes_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDateFrom.DoubleClick, tbDateTo.DoubleClick, tbUser.DoubleClick, tbPartner.DoubleClick
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub
    ''' <summary>
    ''' The first sort entries depend on these two checkboxes, so the list is rebuilt when either
    ''' changes.
    ''' </summary>
    Private Sub CheckboxChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbDate.CheckedChanged, chbAcct.CheckedChanged
        FillSortCombo()
    End Sub
    ''' <summary>
    ''' Switching to mode 1 stashes the range inputs and checkbox states before clearing them, and
    ''' switching back to mode 0 puts them back. Clearing the checkboxes here also fires
    ''' CheckboxChanged, which rebuilds the sort list.
    ''' </summary>
    Private Sub cmbType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged
        Select Case cmbType.SelectedIndex
            Case 0
                tbDocFrom.Enabled = True
                tbDocTo.Enabled = True
                tbDateFrom.Enabled = True
                tbDateTo.Enabled = True
                ' Exceptions from the restore are swallowed, so a failed copy leaves whatever the
                ' boxes already held.
                Try
                    If tempValues Is Nothing = False Then

                        tbDocFrom.Text = tempValues(0)
                        tbDocTo.Text = tempValues(1)
                        tbDateFrom.Text = tempValues(2)
                        tbDateFrom.Tag = tempValues(3)
                        tbDateTo.Text = tempValues(4)
                        tbDateTo.Tag = tempValues(5)

                    End If
                Catch ex As Exception

                End Try

                chbAcct.Enabled = True
                chbDate.Enabled = True
                chbAcct.Checked = tempAcct
                chbDate.Checked = tempDate
            Case 1
                Try
                    If tempValues Is Nothing = False Then

                        tempValues(0) = tbDocFrom.Text
                        tempValues(1) = tbDocTo.Text
                        tempValues(2) = tbDateFrom.Text
                        tempValues(3) = tbDateFrom.Tag
                        tempValues(4) = tbDateTo.Text
                        tempValues(5) = tbDateTo.Tag

                    End If
                Catch ex As Exception

                End Try

                tbDocFrom.Enabled = False
                tbDocTo.Enabled = False
                tbDateFrom.Enabled = False
                tbDateTo.Enabled = False
                tbDocFrom.Text = String.Empty
                tbDocTo.Text = String.Empty
                tbDateFrom.Text = String.Empty
                tbDateTo.Text = String.Empty
                tempAcct = chbAcct.Checked
                tempDate = chbDate.Checked
                chbAcct.Checked = False
                chbDate.Checked = False
                chbAcct.Enabled = False
                chbDate.Enabled = False
        End Select
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' m_dbLayer is assigned this report's data layer before the base initialization runs.
    ''' </summary>
    Protected Overrides Sub InitDBLayer()
        m_dbLayer = New AdvancePaymentReport_DBL()
        MyBase.InitDBLayer()
    End Sub
    ''' <summary>
    ''' Document and date ranges are applied only in mode 0. In mode 1 they are sent empty with
    ''' their flag set to False.
    ''' </summary>
    Protected Overrides Sub FillDBLayer()

        If cmbType.SelectedIndex = 0 Then
            DBLayer.pDocNoFrom = New BaseClasses.ReportParameterRestrictClass(tbDocFrom.Text, GetType(Integer), chbAcct.Checked, ">=")
            DBLayer.pDocNoTo = New BaseClasses.ReportParameterRestrictClass(tbDocTo.Text, GetType(Integer), chbAcct.Checked, "<=")
            DBLayer.pDateFrom = New BaseClasses.ReportParameterRestrictClass(CStr(tbDateFrom.Tag), GetType(Date), chbDate.Checked, ">=")
            DBLayer.pDateTo = New BaseClasses.ReportParameterRestrictClass(CStr(tbDateTo.Tag), GetType(Date), chbDate.Checked, "<=")
        Else
            DBLayer.pDocNoFrom = New BaseClasses.ReportParameterRestrictClass(String.Empty, GetType(Integer), False, ">=")
            DBLayer.pDocNoTo = New BaseClasses.ReportParameterRestrictClass(String.Empty, GetType(Integer), False, "<=")
            DBLayer.pDateFrom = New BaseClasses.ReportParameterRestrictClass(String.Empty, GetType(Date), False, ">=")
            DBLayer.pDateTo = New BaseClasses.ReportParameterRestrictClass(String.Empty, GetType(Date), False, "<=")
        End If
        DBLayer.pPartnerCompany = New BaseClasses.ReportParameterClass(tbPartner.Text, GetType(String), True)
        ' Index 0 of the object list is treated as no selection and sent as an empty name. The
        ' flag still follows chbObject.
        If cmbObject.SelectedIndex > 0 Then
            m_dbLayer.pObjectName = New BaseClasses.ReportParameterClass(cmbObject.Text, GetType(String), chbObject.Checked)
        Else
            m_dbLayer.pObjectName = New BaseClasses.ReportParameterClass("", GetType(String), chbObject.Checked)
        End If

        m_dbLayer.pUserName = New BaseClasses.ReportParameterClass(tbUser.Text, GetType(String), chbUser.Checked)
        ' The comparison operator is passed as the index of cmbSum, which CompareComboFill fills.
        DBLayer.pQuantity = New BaseClasses.ReportParameterRestrictClass(tbSum.Text, GetType(Double), True, cmbSum.SelectedIndex)
        DBLayer.pExtra = New BaseClasses.ReportParameterClass(cmbType.SelectedIndex.ToString, GetType(Integer))
        ' The sort value is a 1-based position in the current list, not a fixed field. With both
        ' checkboxes ticked, 1 means document number. With both unticked, the list starts at
        ' Partner, so 1 means Partner.
        DBLayer.pSortBy = New BaseClasses.ReportParameterClass((cmbSort.SelectedIndex + 1).ToString(), GetType(Integer))
    End Sub
    Protected Overrides Sub LoadNomenclatures()
        m_Partners.Load()
        m_Users.Load()
    End Sub
    Protected Overrides Sub InitHelp()
        Common.CommonModule.SetHelpKeyword(Me, Resources.Dictionary.GetResource("strHelpAdvancePayments"))
        Me.Text = Resources.Dictionary.GetResource("strHelpAdvancePayments")
    End Sub
    ''' <summary>
    ''' The sort list is built before the object and type combos are filled, using the checkbox
    ''' states at that moment.
    ''' </summary>
    Protected Overrides Sub InitControls()
        CompareComboFill(cmbSum, False)

        FillSortCombo()

        FillComboFromDB(Me.cmbObject, "objects", "Name")

        With cmbType.Items
            .Clear()
            .Add(Resources.Dictionary.GetResource("strIncom"))
            .Add(Resources.Dictionary.GetResource("strRPTBalance"))
        End With

        InitAutoComplete(tbPartner, m_Partners.AutoCompleteSource)
    End Sub

    ''' <summary>
    ''' Setting cmbType to 0 may fire SelectedIndexChanged, which restores the checkboxes from
    ''' tempAcct and tempDate. The explicit Checked assignments after it fix the final defaults, and
    ''' each change rebuilds the sort list again.
    ''' </summary>
    Protected Overrides Sub SetDefaults()
        MyBase.SetDefaults()
        tempAcct = False
        tempAcct = True
        FillSortCombo()
        cmbSum.SelectedIndex = 0
        cmbSort.SelectedIndex = 0
        cmbType.SelectedIndex = 0
        chbAcct.Checked = False
        chbDate.Checked = True
    End Sub
#End Region

#Region "privates"
    ''' <summary>
    ''' These flags hold the document and date checkbox states while mode 1 has them forced off.
    ''' </summary>
    Private tempAcct, tempDate As Boolean
    ''' <summary>
    ''' These hold the document-number text, the date text and the date Tag values while mode 1
    ''' keeps the boxes blank. Indexes 0 to 5 are used.
    ''' </summary>
    Private tempValues(6) As String

    ''' <summary>
    ''' Document number and date are added only when their checkboxes are ticked, ahead of Partner
    ''' and Value. The list therefore has between two and four entries.
    ''' </summary>
    Private Sub FillSortCombo()
        With cmbSort.Items
            .Clear()

            If chbAcct.Checked Then .Add(Resources.Dictionary.GetResource("strByDocNum"))
            If chbDate.Checked Then .Add(Resources.Dictionary.GetResource("strDate"))

            .Add(Resources.Dictionary.GetResource("strPartner"))
            .Add(Resources.Dictionary.GetResource("strRPTValue"))
        End With
        ' The selection is reset to the first entry after every rebuild, so an earlier sort choice
        ' is not kept when the checkboxes change.
        cmbSort.SelectedIndex = 0
    End Sub
#End Region

End Class
