' Builds the filter dialog shared by four payment reports, choosing its data layer, combo
' contents, sort options and layout from ReportType. The overrides below are called by the
' inherited StandartReportsFilterForm. FillDBLayer turns each filter control into a parameter on
' m_dbLayer, which InitDBLayer creates. Dates and the partner group are read from each box's Tag,
' which the F4 and double-click completion fills, not from its Text. The operation combo is
' decoded by position, so FillOperationCombo and SelectedOperationOperType must list operations in
' the same order.
Imports Telbebex.Common.CommonModule
Imports Telbebex.Controls
Imports Telbebex.Nomenclatures
Imports Telbebex.Setup
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Reports.PaymentsReportDBLayer
Public Class PaymentsReport_Form
    Inherits StandartReportsFilterForm
    Public Sub New(ByVal dbApp As Telbebex.Data.Database, ByVal dbRep As Telbebex.Data.Database, ByRef currentConfig As Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Runs the French label adjustment before calling Lock on cmbObject.
    ''' </summary>
    Private Sub PaymentsReport_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LocalizeControlsByLanguage()
        Lock(cmbObject)
    End Sub

    ''' <summary>
    ''' Every typed character is swallowed, so a date can only be set through the F4 or double-click
    ''' completion. Delete raises KeyDown but not KeyPress, so clearing still works.
    ''' </summary>
    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbDateTo.KeyPress, tbDateFrom.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' F4 opens completion for all four boxes. Delete clears only the two date boxes, and it clears
    ''' Tag as well as Text because FillDBLayer reads the date from Tag.
    ''' </summary>
    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDateFrom.KeyDown, tbDateTo.KeyDown, tbUser.KeyDown, tbPartner.KeyDown
        If e.KeyCode = Keys.F4 Then
            CompleteFields(CType(sender, MITextBox))
        End If

        If e.KeyCode = Keys.Delete Then
            Select Case CType(sender, Control).Name
                Case "tbDateFrom", "tbDateTo"
                    CType(sender, Control).Text = String.Empty
                    CType(sender, Control).Tag = Nothing
                    e.Handled = False
            End Select
        End If
    End Sub

    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDateFrom.DoubleClick, tbDateTo.DoubleClick, tbUser.DoubleClick, tbPartner.DoubleClick
        ' A double-click builds an F4 KeyEventArgs and goes through the same handler, so both
        ' gestures open the same completion.
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

    ''' <summary>
    ''' Only F4 and Delete do anything here, so the group can only be chosen through CompleteGroups
    ''' or cleared.
    ''' </summary>
    Private Sub tbPartnerGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPartnerGroup.KeyDown
        If e.KeyCode = Keys.F4 Or e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.F4 Then
                CompleteGroups(CType(sender, MITextBox))
            End If
            If e.KeyCode = Keys.Delete Then
                ' Clears the Tag that FillDBLayer reads, and the text with it. Leaving Handled False
                ' lets the key reach the box as usual.
                CType(sender, MITextBox).Tag = ""
                CType(sender, MITextBox).Text = String.Empty
                e.Handled = False
            End If
        Else
            ' SuppressKeyPress stops the following KeyPress, so no other key puts text into the
            ' box.
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub tbPartnerGroup_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPartnerGroup.DoubleClick
        tbPartnerGroup_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

    ''' <summary>
    ''' An unmatched ReportType leaves m_dbLayer unchanged. The assignment comes before
    ''' MyBase.InitDBLayer, so the base call runs with the new layer already set.
    ''' </summary>
    Protected Overrides Sub InitDBLayer()
        Select Case ReportType
            Case ReportType.PaymentsReport_PaymentsByDocuments
                m_dbLayer = New PaymentsReport_PaymentsByDocuments_DBL
            Case ReportType.PaymentsReport_PaymentsByPartners
                m_dbLayer = New PaymentsReport_PaymentsByPartners_DBL
            Case ReportType.PaymentsReport_PaymentsChronology
                m_dbLayer = New PaymentsReport_PaymentsChronology_DBL
            Case ReportType.PaymentReport_Incomes
                m_dbLayer = New PaymentsReport_Incomes_DBL
        End Select
        MyBase.InitDBLayer()
    End Sub

    Protected Overrides Sub FillDBLayer()

        ' The document number bounds use >= and <=, so the range includes both ends. They take no
        ' checkbox flag, unlike the other filters.
        DBLayer.pDocNoFrom = New ReportParameterRestrictClass(tbDocFrom.Text, GetType(Int32), ">=")
        DBLayer.pDocNoTo = New ReportParameterRestrictClass(tbDocTo.Text, GetType(Int32), "<=")

        ' Dates come from Tag, which completion fills; a cleared date box has a Nothing Tag. Both
        ' date bounds share the chbDate flag.
        DBLayer.pDateFrom = New ReportParameterRestrictClass(CStr(tbDateFrom.Tag), GetType(Date), chbDate.Checked, ">=")
        DBLayer.pDateTo = New ReportParameterRestrictClass(CStr(tbDateTo.Tag), GetType(Date), chbDate.Checked, "<=")

        DBLayer.pPartnerCompany = New ReportParameterClass(tbPartner.Text, GetType(String), chbPartner.Checked)

        DBLayer.pPartnerGroup = New ReportParameterClass(CStr(tbPartnerGroup.Tag), GetType(String), chbPartnerGroup.Checked)

        ' Index 0 sends an empty object name instead of the combo text.
        If cmbObject.SelectedIndex > 0 Then
            m_dbLayer.pObjectName = New ReportParameterClass(cmbObject.Text, GetType(String), chbObject.Checked)
        Else
            m_dbLayer.pObjectName = New ReportParameterClass("", GetType(String), chbObject.Checked)
        End If
        m_dbLayer.pUserName = New ReportParameterClass(tbUser.Text, GetType(String), chbUser.Checked)
        m_dbLayer.pTransactionNumber = New ReportParameterClass(tbTransactionNo.Text, GetType(String), chbTransactionNo.Checked)
        ' The index is decoded by position, for example index 2 (Sale) gives TOperType.Sales,
        ' which CStr then turns into the parameter text. Index 0, "All", sends an empty string.
        If cmbOperation.SelectedIndex > 0 Then
            DBLayer.pOperationType = New ReportParameterClass(CStr(SelectedOperationOperType(cmbOperation.SelectedIndex)), GetType(String), chbOperation.Checked)

        Else
            DBLayer.pOperationType = New ReportParameterClass("", GetType(String), chbOperation.Checked)
        End If

        ' The combo is bound to a DataTable with no ValueMember, so SelectedValue is a DataRowView
        ' and the ID is read from its row. The other branch covers any other SelectedValue. Index
        ' 0 is the added "All" row, sent as "0".
        If cmbPaymentType.SelectedIndex > 0 Then
            If TypeOf cmbPaymentType.SelectedValue Is DataRowView Then
                DBLayer.pExtra2 = New ReportParameterClass(CStr(CType(cmbPaymentType.SelectedValue, DataRowView).Item("ID")), GetType(Int32), chbPaymentType.Checked)
            Else
                DBLayer.pExtra2 = New ReportParameterClass(cmbPaymentType.SelectedValue.ToString(), GetType(Int32), chbPaymentType.Checked)
            End If
        Else
            DBLayer.pExtra2 = New ReportParameterClass("0", GetType(Int32), chbPaymentType.Checked)
        End If

        ' pExtra is the position in cmbReportType: 0 all, 1 unpaid, 2 paid documents, in the order
        ' InitControls adds them.
        DBLayer.pExtra = New ReportParameterClass(cmbReportType.SelectedIndex.ToString, GetType(Int32))

        ' The sort index means different things per report because the list differs. Index 0 is
        ' document number for ByDocuments but partner for ByPartners.
        DBLayer.pSortBy = New ReportParameterClass(cmbSort.SelectedIndex.ToString, GetType(Int32))

    End Sub

    ''' <summary>
    ''' Only partners and users are loaded. InitControls then reads m_Partners.AutoCompleteSource
    ''' for the partner box.
    ''' </summary>
    Protected Overrides Sub LoadNomenclatures()
        m_Partners.Load()
        m_Users.Load()
    End Sub

    ''' <summary>
    ''' One localized string serves as both the help keyword and the window title. An unmatched
    ''' ReportType leaves both empty.
    ''' </summary>
    Protected Overrides Sub InitHelp()
        Dim nameOfForm As String
        Select Case ReportType
            Case ReportType.PaymentsReport_PaymentsByDocuments
                nameOfForm = Resources.Dictionary.GetResource("strHelpPaymentsByDocsReportForm")
            Case ReportType.PaymentsReport_PaymentsByPartners
                nameOfForm = Resources.Dictionary.GetResource("strHelpPaymentsByPartnersReportForm")
            Case ReportType.PaymentsReport_PaymentsChronology
                nameOfForm = Resources.Dictionary.GetResource("strHelpPaymentChronoReportForm")
            Case ReportType.PaymentReport_Incomes
                nameOfForm = Resources.Dictionary.GetResource("strHelpIncomeReportForm")
            Case Else
                nameOfForm = String.Empty
        End Select
        SetHelpKeyword(Me, nameOfForm)
        Me.Text = nameOfForm
    End Sub

    ''' <summary>
    ''' The order matters where noted: each combo is filled before its SelectedIndex is set, and the
    ''' sort list depends on ReportType.
    ''' </summary>
    Protected Overrides Sub InitControls()

        FillOperationCombo()
        FillComboFromDB(cmbObject, "objects", "Name")
        FillPaymentCombo()
        cmbPaymentType.SelectedIndex = 0


        With cmbReportType.Items
            .Clear()
            .Add(Resources.Dictionary.GetResource("strAllDocs"))
            .Add(Resources.Dictionary.GetResource("strUnpaidDocs"))
            .Add(Resources.Dictionary.GetResource("strPaidDocs"))
        End With
        cmbReportType.SelectedIndex = 0


        ' The list length varies by report: ByDocuments has 7 entries (number, date, partner,
        ' object, operation, due, remaining), ByPartners 5, and Chronology and Incomes 6 each.
        With cmbSort.Items
            .Clear()
            If ReportType = ReportType.PaymentsReport_PaymentsByDocuments Or _
                ReportType = ReportType.PaymentsReport_PaymentsChronology Or _
                ReportType = ReportType.PaymentReport_Incomes Then
                .Add(Resources.Dictionary.GetResource("strByDocNum"))
                .Add(Resources.Dictionary.GetResource("strDate"))
            End If
            .Add(Resources.Dictionary.GetResource("strPartner"))
            .Add(Resources.Dictionary.GetResource("strObject"))
            .Add(Resources.Dictionary.GetResource("strOperation"))
            Select Case ReportType
                Case ReportType.PaymentsReport_PaymentsByDocuments, ReportType.PaymentsReport_PaymentsByPartners
                    .Add(Resources.Dictionary.GetResource("strDue"))
                    .Add(Resources.Dictionary.GetResource("strRemaining"))
                Case ReportType.PaymentsReport_PaymentsChronology
                    .Add(Resources.Dictionary.GetResource("strPaymentType"))
                Case ReportType.PaymentReport_Incomes
                    .Add(Resources.Dictionary.GetResource("strPaymentType"))
            End Select
        End With
        cmbSort.SelectedIndex = 0
        InitAutoComplete(tbPartner, m_Partners.AutoCompleteSource)
    End Sub

    ''' <summary>
    ''' Chronology and Incomes hide the report type row. The form shrinks by 24 DPI-scaled pixels
    ''' and moves down by half that, so it stays centred. At DpiYRatio 1.25 that is 30 pixels
    ''' shorter and 15 lower.
    ''' </summary>
    Protected Overrides Sub SpecifyDesign()
        Select Case ReportType
            Case ReportType.PaymentsReport_PaymentsChronology, ReportType.PaymentReport_Incomes
                lblReportType.Hide()
                cmbReportType.Hide()
                Me.Height = Me.Height - CInt(24 * DpiYRatio)
                Me.Top = Me.Top + CInt(12 * DpiYRatio)
            Case Else
                ' The document-based reports keep payment type disabled. ByPartners also hides the
                ' transaction row and the date and partner checkboxes, then moves the rows below
                ' up by ShiftUp.
                cmbPaymentType.Enabled = False
                If ReportType = ReportType.PaymentsReport_PaymentsByPartners Then
                    Dim ShiftUp As Integer = CInt(24 * DpiYRatio)
                    tbPartner.Width = cmbSort.Width
                    tbDateTo.Width = tbDocTo.Width
                    lblTransactionNo.Hide()
                    tbTransactionNo.Hide()
                    chbTransactionNo.Hide()
                    chbDate.Hide()
                    chbPartner.Hide()

                    lblOperation.Top = lblOperation.Top - ShiftUp
                    cmbOperation.Top = cmbOperation.Top - ShiftUp
                    chbOperation.Top = chbOperation.Top - ShiftUp
                    lblPaymentType.Top = lblPaymentType.Top - ShiftUp
                    cmbPaymentType.Top = cmbPaymentType.Top - ShiftUp
                    chbPaymentType.Top = chbPaymentType.Top - ShiftUp
                    lblReportType.Top = lblReportType.Top - ShiftUp
                    cmbReportType.Top = cmbReportType.Top - ShiftUp

                    Me.Height = Me.Height - ShiftUp
                    Me.Top = Me.Top + CInt(12 * DpiYRatio)
                Else
                    tbPartner.Width = cmbOperation.Width

                End If
        End Select
    End Sub


    ''' <summary>
    ''' The base defaults run first, then the per-report presets.
    ''' </summary>
    Protected Overrides Sub SetDefaults()
        MyBase.SetDefaults()

        Select Case ReportType
            Case ReportType.PaymentsReport_PaymentsByDocuments, ReportType.PaymentsReport_PaymentsChronology, ReportType.PaymentsReport_PaymentsByPartners
                cmbPaymentType.SelectedIndex = 0
            Case ReportType.PaymentReport_Incomes
                ' Incomes is preset to index 2, paid documents. SpecifyDesign hides cmbReportType
                ' for Incomes, so the user cannot change it, and FillDBLayer sends 2.
                cmbReportType.SelectedIndex = 2
        End Select
        ' The payment type filter starts unchecked for every report type.
        chbPaymentType.Checked = False
    End Sub

    Private Sub LocalizeControlsByLanguage()
        ' In French the label loses AutoSize, takes a fixed 100 by 26 box and moves up 5 pixels.
        If m_Config.Language = TLanguage.French_Language Then
            lblPaymentType.AutoSize = False
            lblPaymentType.Height = 26
            lblPaymentType.Width = 100
            lblPaymentType.Location = New System.Drawing.Point(lblPaymentType.Location.X, lblPaymentType.Location.Y - 5)
        End If
    End Sub

    ''' <summary>
    ''' The item order must match availableOPerTypes in SelectedOperationOperType. The advance
    ''' payment item is added only for ByPartners, Chronology and Incomes, giving 12 items there and
    ''' 11 for ByDocuments.
    ''' </summary>
    Private Sub FillOperationCombo()
        cmbOperation.Items.Clear()
        cmbOperation.Items.Add(Resources.Dictionary.GetResource("strAll"))
        cmbOperation.Items.Add(Resources.Dictionary.GetResource("strDeliveryOp"))
        cmbOperation.Items.Add(Resources.Dictionary.GetResource("strSale"))
        cmbOperation.Items.Add(Resources.Dictionary.GetResource("strRevision"))
        cmbOperation.Items.Add(Resources.Dictionary.GetResource("strConsigmentAccouting"))
        cmbOperation.Items.Add(Resources.Dictionary.GetResource("mnuOperReceiveConsignationAccounting.Text"))
        cmbOperation.Items.Add(Resources.Dictionary.GetResource("strDebitNote"))
        cmbOperation.Items.Add(Resources.Dictionary.GetResource("strCreditNote"))
        cmbOperation.Items.Add(Resources.Dictionary.GetResource("strReceivedDebitNote"))
        cmbOperation.Items.Add(Resources.Dictionary.GetResource("strReceivedCreditNote"))
        cmbOperation.Items.Add(Resources.Dictionary.GetResource("strRefund"))
        Try
            If ReportType = ReportType.PaymentsReport_PaymentsByPartners Or _
                ReportType = ReportType.PaymentsReport_PaymentsChronology Or _
                ReportType = ReportType.PaymentReport_Incomes Then

                cmbOperation.Items.Add(Resources.Dictionary.GetResource("strAdvancePayment"))

            End If
            cmbOperation.SelectedIndex = 0

        Catch ex As Exception
            ErrorReport.ShowError(ex, "BaseReportForms.FillOperationCombo", "")
        End Try

    End Sub
    ''' <summary>
    ''' Maps a cmbOperation index to an operation type by position. Index 0 is "All", so item n maps
    ''' to availableOPerTypes(n - 1), and the array order must follow the order of items in
    ''' FillOperationCombo. For example, index 1 gives Del and index 11 (the advance payment item)
    ''' gives Advance.
    ''' </summary>
    Private Function SelectedOperationOperType(ByVal index As Int32) As Telbebex.Common.CommonModule.TOperType
        Dim curOperType As Telbebex.Common.CommonModule.TOperType = TOperType.empty

        Dim availableOPerTypes() As Telbebex.Common.CommonModule.TOperType = _
            {TOperType.Del, TOperType.Sales, TOperType.Rev, TOperType.ConsignationAccounting, _
             TOperType.ReceiveConsignationBySupplier, TOperType.DebitNote, TOperType.CreditNote, _
             TOperType.ReceivedDebitNote, TOperType.ReceivedCreditNote, _
             TOperType.Refund, TOperType.Advance}
        ' Index 0 and any index past the array return TOperType.empty, the default value.
        If index > 0 And index <= availableOPerTypes.Length Then
            curOperType = availableOPerTypes(index - 1)
        End If

        Return curOperType

    End Function
    ''' <summary>
    ''' Fills the payment type combo through a DataTable, not its Items. The first row is an added
    ''' "All" with ID 0, followed by every row from paymenttypes read through m_dbReplication. Any
    ''' failure is reported and leaves the combo as far as it got.
    ''' </summary>
    Private Sub FillPaymentCombo()
        cmbPaymentType.Items.Clear()
        Dim ptTable As New DataTable("PaymentTypes")
        ptTable.Columns.Add("ID")
        ptTable.Columns.Add("Name")
        Try

            Dim tmpRow As DataRow = ptTable.NewRow()
            tmpRow.Item("ID") = 0
            tmpRow.Item("Name") = Resources.Dictionary.GetResource("strAll")
            ptTable.Rows.Add(tmpRow)

            Dim ptReader As System.Data.IDataReader = m_dbReplication.ExecuteReader("SELECT ID, Name FROM paymenttypes")
            While ptReader.Read()
                tmpRow = ptTable.NewRow()
                tmpRow.Item("ID") = ptReader.Item("ID")
                tmpRow.Item("Name") = ptReader.Item("Name")
                ptTable.Rows.Add(tmpRow)
            End While
            ptReader.Close()
            ptReader.Dispose()


            cmbPaymentType.DisplayMember = "Name"

            ' No ValueMember is set, which is why FillDBLayer receives a DataRowView as
            ' SelectedValue and reads its "ID" column.
            cmbPaymentType.DataSource = ptTable

            cmbPaymentType.SelectedIndex = 0

        Catch ex As Exception
            ErrorReport.ShowError(ex, "PaymentsReport_Form.FillPaymentCombo", "")
        End Try
    End Sub


End Class
