' Provides the filter form for document reports: published and received invoices, debit and credit
' notes, received notes and proformas. The overridden hooks of the base filter form divide the
' work. InitDBLayer picks a report-specific database layer from ReportType, and LoadNomenclatures
' loads the goods, partner and user lists. InitControls fills the combos and autocomplete sources
' from those lists, and SetDefaults resets the selections. FillDBLayer copies every filter control
' into parameter objects on that layer. Date boxes hold their chosen value in Tag rather than
' Text, and FillDBLayer reads it from Tag.
Imports Telbebex.Common
Imports Telbebex.Common.CommonModule
Imports Telbebex.Common.CommonModule.TForm
Imports Telbebex.Controls
Imports Telbebex.Nomenclatures
Imports Telbebex.Resources

Public Class DocumentsReport_Form
    Inherits BaseClasses.StandartReportsFilterForm

    ''' <summary>
    ''' Both databases and the configuration go to the base form before the designer controls are
    ''' created.
    ''' </summary>
    Public Sub New(ByVal dbApp As Data.Database, _
                   ByVal dbRep As Data.Database, _
                   ByRef currentConfig As Setup.Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub DocumentsReport_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The per-language label layout is applied on Load, after InitializeComponent has placed
        ' the controls, so it overrides the designer positions.
        LocalizeControlsByLanguage()
        Lock(cmbObject)
    End Sub

    ''' <summary>
    ''' Every character typed into a date box is swallowed, so a date can only be set through F4 or
    ''' a double-click. Delete still works because it raises KeyDown but no KeyPress.
    ''' </summary>
    Private Sub tbDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbDateTo.KeyPress, tbDateFrom.KeyPress
        e.Handled = True
    End Sub

    Private Sub TextBoxes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles tbDateFrom.KeyDown, _
           tbDateTo.KeyDown, _
           tbGood.KeyDown, _
           tbGoodCode.KeyDown, _
           tbPartner.KeyDown, tbUser.KeyDown
        ' The cast assumes every control wired to this handler is an MITextBox.
        If e.KeyCode = Keys.F4 Then
            CompleteFields(CType(sender, MITextBox))
        End If

        ' Delete clears only the two date boxes. Other boxes keep the default Delete behaviour.
        If e.KeyCode = Keys.Delete Then
            Select Case CType(sender, Control).Name
                Case "tbDateFrom", "tbDateTo"
                    CType(sender, Control).Text = String.Empty
                    ' Tag is cleared along with Text because FillDBLayer reads the date from Tag.
                    ' Clearing only Text would leave the old date in the filter.
                    CType(sender, Control).Tag = Nothing
                    e.Handled = False
            End Select
        End If
    End Sub

    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbGood.DoubleClick, tbGoodCode.DoubleClick, tbDateFrom.DoubleClick, tbDateTo.DoubleClick, tbUser.DoubleClick, tbPartner.DoubleClick
        ' A double-click goes through the F4 path by building a KeyEventArgs with KeyCode F4, so
        ' the Delete branch never runs here.
        TextBoxes_KeyDown(sender, New System.Windows.Forms.KeyEventArgs(Keys.F4))
    End Sub

    Private Sub tbBarCode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarCode.Enter
        ' The barcode box is pushed onto ControlOnFocus on entry unless it is already on top,
        ' which is checked by hash code. This keeps repeated Enter events from stacking
        ' duplicates.
        If ControlOnFocus.Count > 0 Then
            If ControlOnFocus.Peek.GetHashCode <> sender.GetHashCode Then
                ControlOnFocus.Push(sender)
            End If
        Else
            ControlOnFocus.Push(sender)
        End If
    End Sub

    Private Sub tbBarCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBarCode.Leave
        ' Leaving removes the top entry of the stack, if there is one.
        If ControlOnFocus.Count > 0 Then ControlOnFocus.Pop()
    End Sub

    ''' <summary>
    ''' Initializes correct report database layer according to report type.
    ''' </summary>
    Protected Overrides Sub InitDBLayer()
        ' Proformas reuse DocumentsReport_Invoices_DBL. A report type not listed here leaves
        ' m_dbLayer unchanged before the base initialisation runs.
        Select Case ReportType
            Case CommonModule.ReportType.rtPublishedInvoices
                m_dbLayer = New DocumentsReport_PublishedInvoices_DBL
            Case CommonModule.ReportType.rtReceivedInvoices
                m_dbLayer = New DocumentsReport_ReceivedInvoices_DBL()
            Case CommonModule.ReportType.rtDebitNotes
                m_dbLayer = New DocumentsReport_DebitNotes_DBL
            Case CommonModule.ReportType.rtCreditNotes
                m_dbLayer = New DocumentsReport_CreditNotes_DBL
            Case CommonModule.ReportType.rtReceivedDebitNotes
                m_dbLayer = New DocumentsReport_ReceivedDebitNotes_DBL
            Case CommonModule.ReportType.rtReceivedCreditNotes
                m_dbLayer = New DocumentsReport_ReceivedCreditNotes_DBL
            Case CommonModule.ReportType.rtProforms
                m_dbLayer = New DocumentsReport_Invoices_DBL()
        End Select
        MyBase.InitDBLayer()
    End Sub

    ''' <summary>
    ''' Fills the DB layer with user-defined parameters.
    ''' </summary>
    Protected Overrides Sub FillDBLayer()
        ' Each numeric or date range is a From/To pair with the operators >= and <=. Only the From
        ' half carries the checkbox state. Dates are taken from Tag, which holds the chosen value,
        ' not the displayed text.
        DBLayer.pInvoiceNoFrom = New BaseClasses.ReportParameterRestrictClass(tbInvoiceFrom.Text, GetType(Integer), chbInvoice.Checked, ">=")
        DBLayer.pInvoiceNoTo = New BaseClasses.ReportParameterRestrictClass(tbInvoiceTo.Text, GetType(Integer), "<=")
        DBLayer.pDateFrom = New BaseClasses.ReportParameterRestrictClass(CStr(tbDateFrom.Tag), GetType(Date), chbDate.Checked, ">=")
        DBLayer.pDateTo = New BaseClasses.ReportParameterRestrictClass(CStr(tbDateTo.Tag), GetType(Date), "<=")
        DBLayer.pDocNoFrom = New BaseClasses.ReportParameterRestrictClass(tbDocFrom.Text, GetType(Integer), chbDoc.Checked, ">=")
        DBLayer.pDocNoTo = New BaseClasses.ReportParameterRestrictClass(tbDocTo.Text, GetType(Integer), "<=")
        DBLayer.pGoodCode = New BaseClasses.ReportParameterClass(tbGoodCode.Text, GetType(String), chbGoodCode.Checked)
        DBLayer.pGoodName = New BaseClasses.ReportParameterClass(tbGood.Text, GetType(String), chbGood.Checked)
        DBLayer.pGoodBarCode = New BaseClasses.ReportParameterClass(tbBarCode.Text, GetType(String), chbBarcode.Checked)
        DBLayer.pGoodCatalog = New BaseClasses.ReportParameterClass(tbCatalog.Text, GetType(String), chbCatalog.Checked)
        DBLayer.pPartnerCompany = New BaseClasses.ReportParameterClass(tbPartner.Text, GetType(String), chbPartner.Checked)
        DBLayer.pPartnerBulstat = New BaseClasses.ReportParameterClass(tbBulstat.Text, GetType(String), chbBulstat.Checked)
        DBLayer.pPartnerBankVATCode = New BaseClasses.ReportParameterClass(tbTaxNo.Text, GetType(String), chbTaxNo.Checked)
        ' Index 0 of the object combo counts as no selection and is passed as an empty string with
        ' the checkbox state.
        If cmbObject.SelectedIndex > 0 Then
            m_dbLayer.pObjectName = New BaseClasses.ReportParameterClass(cmbObject.Text, GetType(String), chbObject.Checked)
        Else
            m_dbLayer.pObjectName = New BaseClasses.ReportParameterClass("", GetType(String), chbObject.Checked)
        End If
        DBLayer.pUserName = New BaseClasses.ReportParameterClass(tbUser.Text, GetType(String), chbUser.Checked)
        DBLayer.pExtra = New BaseClasses.ReportParameterClass(tbReceipe.Text, GetType(String), chbReceipe.Checked)

        ' Index 0 is the "all" row that FillPaymentCombo adds with ID 0, so it is sent as an empty
        ' value. Because only DisplayMember is set on the bound table, SelectedValue is usually
        ' the DataRowView itself, and the ID is read from that row. For example, choosing the row
        ' whose ID is 3 gives "3".
        If cmbPaymentType.SelectedIndex > 0 Then
            If TypeOf (cmbPaymentType.SelectedValue) Is DataRowView Then
                DBLayer.pExtra2 = New BaseClasses.ReportParameterClass(CStr(CType(cmbPaymentType.SelectedValue, DataRowView)("ID")), GetType(Integer), chbPaymentType.Checked)
            Else
                DBLayer.pExtra2 = New BaseClasses.ReportParameterClass(cmbPaymentType.SelectedValue.ToString, GetType(Integer), chbPaymentType.Checked)
            End If
        Else
            DBLayer.pExtra2 = New BaseClasses.ReportParameterClass("", GetType(Integer), chbPaymentType.Checked)
        End If

        ' The sort is passed as the selected index. Its meaning depends on the item order built in
        ' InitControls: index 2 is the invoice number for debit and credit notes, but the document
        ' number for the other reports.
        DBLayer.pSortBy = New BaseClasses.ReportParameterClass(cmbSort.SelectedIndex.ToString, GetType(Integer))
    End Sub

    ''' <summary>
    ''' Loads needed nomenclatures for form.
    ''' </summary>
    Protected Overrides Sub LoadNomenclatures()
        ' These lists must be loaded before InitControls reads their AutoCompleteSource.
        m_Goods.Load()
        m_Partners.Load()
        m_Users.Load()
    End Sub

    ''' <summary>
    ''' Initializes topic info.
    ''' </summary>
    Protected Overrides Sub InitHelp()
        ' set topic according to ReportType
        Dim strHelpTopic As String
        ' The same resource string serves as the help keyword and as the window caption. An
        ' unlisted report type leaves both empty.
        Select Case ReportType
            Case CommonModule.ReportType.rtPublishedInvoices
                strHelpTopic = Dictionary.GetResource("strHelpInvoiceReportForm")
            Case CommonModule.ReportType.rtReceivedInvoices
                strHelpTopic = Dictionary.GetResource("strHelpDelInvoiceReportForm")
            Case CommonModule.ReportType.rtDebitNotes
                strHelpTopic = Dictionary.GetResource("strHelpDebitNotesDoc")
            Case CommonModule.ReportType.rtCreditNotes
                strHelpTopic = Dictionary.GetResource("strHelpCreditNotesDoc")
            Case CommonModule.ReportType.rtReceivedDebitNotes
                strHelpTopic = Dictionary.GetResource("strReceivedDebitNotesReport")
            Case CommonModule.ReportType.rtReceivedCreditNotes
                strHelpTopic = Dictionary.GetResource("strReceivedCreditNotesReport")
            Case CommonModule.ReportType.rtProforms
                strHelpTopic = Dictionary.GetResource("strHelpReportProforms")
            Case Else
                strHelpTopic = String.Empty
        End Select

        SetHelpKeyword(Me, strHelpTopic)

        Me.Text = strHelpTopic
    End Sub

    ''' <summary>
    ''' The payment combo is filled first so that SetDefaults can select its index 0.
    ''' </summary>
    Protected Overrides Sub InitControls()
        'fill the payment type combo
        FillPaymentCombo()

        'fill the sort by combobox
        Select Case ReportType
            ' Only debit and credit notes use this list. Received notes fall to the Else list.
            ' Keep the positions in step with the sort indexes the DB layers expect.
            Case CommonModule.ReportType.rtDebitNotes, CommonModule.ReportType.rtCreditNotes
                With cmbSort.Items
                    .Clear()
                    .Add(Dictionary.GetResource("strNoteNumber"))
                    .Add(Dictionary.GetResource("strDate"))
                    .Add(Dictionary.GetResource("strInvoiceNumber"))
                    .Add(Dictionary.GetResource("strGoodsCode"))
                    .Add(Dictionary.GetResource("strGoodsName"))
                    .Add(Dictionary.GetResource("strPartner"))
                    .Add(Dictionary.GetResource("strUser"))
                End With
            Case Else
                With cmbSort.Items
                    .Clear()
                    .Add(Dictionary.GetResource("strInvoiceNumber"))
                    .Add(Dictionary.GetResource("strDate"))
                    .Add(Dictionary.GetResource("strByDocNum"))
                    .Add(Dictionary.GetResource("strGoodsCode"))
                    .Add(Dictionary.GetResource("strGoodsName"))
                    .Add(Dictionary.GetResource("strPartner"))
                    .Add(Dictionary.GetResource("strUser"))
                End With
        End Select

        ' FillDBLayer treats index 0 of this combo as no object.
        FillComboFromDB(cmbObject, "objects", "Name")

        InitAutoComplete(tbGood, m_Goods.AutoCompleteSource)
        InitAutoComplete(tbPartner, m_Partners.AutoCompleteSource)
        InitAutoComplete(tbUser, m_Users.AutoCompleteSource)

        ' For debit and credit notes the invoice-number field holds the note number and the
        ' document field holds the invoice number. The labels follow the same order as the sort
        ' list.
        Select Case ReportType
            Case CommonModule.ReportType.rtDebitNotes, CommonModule.ReportType.rtCreditNotes
                lblInvoice.Text = Dictionary.GetResource("strNoteNumber")
                lblDocNumber.Text = Dictionary.GetResource("strInvoiceNumber")
        End Select
    End Sub

    ''' <summary>
    ''' After the base defaults, this selects "all" payment types and the first sort key, and turns
    ''' off the goods code, goods name and partner filters.
    ''' </summary>
    Protected Overrides Sub SetDefaults()
        MyBase.SetDefaults()
        cmbPaymentType.SelectedIndex = 0
        cmbSort.SelectedIndex = 0

        chbGoodCode.Checked = False
        chbGood.Checked = False
        chbPartner.Checked = False
    End Sub

    ''' <summary>
    ''' Localize controls per language requirements
    ''' </summary>
    Private Sub LocalizeControlsByLanguage()
        ' For some languages, the listed labels get AutoSize off and a fixed 100 by 26 size at set
        ' positions, leaving room for a second line of caption. LangIT runs no statements, and
        ' unlisted languages keep the designer layout.
        Select Case m_Config.Language

            Case CommonModule.TLanguage.LangMK
                lblBulstat.AutoSize = False
                lblBulstat.Height = 26
                lblBulstat.Width = 100
                lblBulstat.Location = New Point(3, 196)

            Case CommonModule.TLanguage.LangES
                lblInvoice.AutoSize = False
                lblInvoice.Height = 26
                lblInvoice.Width = 100
                lblInvoice.Location = New Point(3, 4)
                lblGoodCode.AutoSize = False
                lblGoodCode.Height = 26
                lblGoodCode.Width = 100
                lblGoodCode.Location = New Point(3, 76)
                lblGoodName.AutoSize = False
                lblGoodName.Height = 26
                lblGoodName.Width = 100
                lblGoodName.Location = New Point(3, 100)

            Case CommonModule.TLanguage.LangEL
                lblInvoice.AutoSize = False
                lblInvoice.Height = 26
                lblInvoice.Width = 100
                lblInvoice.Location = New Point(3, 4)
                lblPaymentType.AutoSize = False
                lblPaymentType.Height = 26
                lblPaymentType.Width = 100
                lblPaymentType.Location = New Point(3, 316)

            Case CommonModule.TLanguage.LangFR
                lblGoodName.AutoSize = False
                lblGoodName.Height = 26
                lblGoodName.Width = 100
                lblGoodName.Location = New Point(3, 100)
            Case CommonModule.TLanguage.LangIT
            Case CommonModule.TLanguage.LangBG
                lblInvoice.AutoSize = False
                lblInvoice.Height = 26
                lblInvoice.Width = 100
                lblInvoice.Location = New Point(3, 4)
        End Select
    End Sub

    ''' <summary>
    ''' Fills the paymentType combobox
    ''' </summary>
    Private Sub FillPaymentCombo()
        ' Any existing items are removed before the combo is bound to the new table.
        cmbPaymentType.Items.Clear()

        Dim dtPaymentTypes As New DataTable("PaymentTypes")
        ' The columns are added without a type, so they are String columns, and IDs are stored as
        ' text. FillDBLayer passes them on with CStr.
        dtPaymentTypes.Columns.Add("ID")
        dtPaymentTypes.Columns.Add("Name")

        Try
            'Add "all" row
            Dim dr = dtPaymentTypes.NewRow
            ' The "all" row is added first with ID 0, so index 0 always means no payment-type
            ' filter.
            dr("ID") = 0
            dr("Name") = Dictionary.GetResource("strAll")
            dtPaymentTypes.Rows.Add(dr)

            ' Payment types are read from the replication database, not the application database.
            Dim dataReader = m_dbReplication.ExecuteReader("SELECT ID, Name FROM paymenttypes")

            Do While dataReader.Read
                dr = dtPaymentTypes.NewRow
                dr("ID") = dataReader("ID")
                dr("Name") = dataReader("Name")
                dtPaymentTypes.Rows.Add(dr)
            Loop
            dataReader.Close()
            dataReader.Dispose()

            cmbPaymentType.DisplayMember = "Name"
            cmbPaymentType.DataSource = dtPaymentTypes
            ' The "all" row is selected right after binding.
            cmbPaymentType.SelectedIndex = 0

        Catch ex As Exception
            ' On a failure the error is shown and the combo keeps whatever rows were bound before
            ' the failure, possibly none.
            ErrorReport.ShowError(ex, "BaseReportForms.FillPaymentCombo", "")
        End Try
    End Sub
End Class
