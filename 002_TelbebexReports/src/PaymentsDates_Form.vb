' Collects filter and sort choices for a payments-by-date report and hands them to a
' PaymentsDates_DBL layer through the base form's overridable hooks. Date boxes can't be typed
' into: their value comes from a picker opened with F4 or double-click, and FillDBLayer reads it
' from each box's Tag, while the visible Text is only for display. Delete clears both Text and
' Tag. Combo item order matters, since the selected indexes of the report-type and sort combos are
' passed on as integers.
Imports Telbebex.Common
Imports Telbebex.Data
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Resources
Imports Telbebex.Setup
Imports Telbebex.Controls
Imports System.Windows.Forms

Public Class PaymentsDates_Form
    Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByRef currentConfig As Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)
        Me.InitializeComponent()
    End Sub


    Private Sub PaymentsDates_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Lock(cmbObject)
    End Sub


    ''' <summary>
    ''' Marking every key press handled discards typed characters, so a date box changes only
    ''' through CompleteFields or Delete.
    ''' </summary>
    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles tbPayDateTo.KeyPress, _
        tbPayDateFrom.KeyPress, tbDateTo.KeyPress, tbDateFrom.KeyPress
        e.Handled = True
    End Sub


    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbDateFrom.KeyDown, _
        tbDateTo.KeyDown, tbPayDateFrom.KeyDown, tbPayDateTo.KeyDown, _
        tbPartner.KeyDown

        ' F4 opens the completion picker for the sender, which must be an MITextBox or the cast
        ' throws.
        If e.KeyCode = Keys.F4 Then
            CompleteFields(CType(sender, MITextBox))
        End If
        If e.KeyCode = Keys.Delete Then
            'Изчистват се  полетата тип дата след клавиш Delete
            Select Case DirectCast(sender, Control).Name
                ' tbPartner is not in this list, so Delete leaves the partner text as it is.
                Case "tbDateFrom", "tbDateTo", _
                    "tbPayDateTo", "tbPayDateFrom"
                    DirectCast(sender, MITextBox).Text = String.Empty
                    DirectCast(sender, Control).Tag = Nothing

                    e.Handled = False
            End Select
        End If
    End Sub


    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles tbPartner.DoubleClick, _
        tbDateTo.DoubleClick, tbDateFrom.DoubleClick, _
        tbPayDateFrom.DoubleClick, tbPayDateTo.DoubleClick
        ' Double-click reuses the F4 path by passing a synthetic F4 key event.
        TextBoxes_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub


    Protected Overrides Sub InitDBLayer()
        m_dbLayer = New PaymentsDates_DBL()
        MyBase.InitDBLayer()
    End Sub

    Protected Overrides Sub FillDBLayer()
        ' Document numbers are passed as raw text typed as Int32 and form an inclusive range
        ' through the ">=" and "<=" operators.
        DBLayer.pDocNoFrom = New ReportParameterRestrictClass(Me.tbDocFrom.Text, GetType(System.Int32), ">=")
        DBLayer.pDocNoTo = New ReportParameterRestrictClass(Me.tbDocTo.Text, GetType(System.Int32), "<=")

        ' The issue-date range reads the Tag set by the picker and takes chbDate.Checked as an
        ' extra argument.
        DBLayer.pDateFrom = New ReportParameterRestrictClass(CStr(Me.tbDateFrom.Tag), GetType(System.DateTime), Me.chbDate.Checked, ">=")
        DBLayer.pDateTo = New ReportParameterRestrictClass(CStr(Me.tbDateTo.Tag), GetType(System.DateTime), Me.chbDate.Checked, "<=")

        ' The pay-date range is stored in the pInvoiceNoFrom and pInvoiceNoTo parameters and does
        ' not take a checkbox flag.
        DBLayer.pInvoiceNoFrom = New ReportParameterRestrictClass(CStr(Me.tbPayDateFrom.Tag), GetType(System.DateTime), ">=")
        DBLayer.pInvoiceNoTo = New ReportParameterRestrictClass(CStr(Me.tbPayDateTo.Tag), GetType(System.DateTime), "<=")

        DBLayer.pPartnerCompany = New ReportParameterClass(Me.tbPartner.Text, GetType(System.String), Me.chbPartner.Checked)
        DBLayer.pPartnerGroup = New ReportParameterClass(CStr(Me.tbPartnerGroup.Tag), GetType(System.String), Me.chbPartnerGroup.Checked)


        ' SelectedIndex > 0 rules out both no selection (-1) and the first item. Either of those
        ' sends an empty object name.
        If Me.cmbObject.SelectedIndex > 0 Then
            m_dbLayer.pObjectName = New ReportParameterClass(Me.cmbObject.Text, GetType(System.String), Me.chbObject.Checked)
        Else
            m_dbLayer.pObjectName = New ReportParameterClass("", GetType(System.String), Me.chbObject.Checked)
        End If

        ' Index 0 is the "all" entry added in FillPaymentCombo, so it becomes an empty string. Any
        ' other choice passes the combo's display text, not its index.
        If Me.cmbOperation.SelectedIndex > 0 Then
            DBLayer.pOperationType = New ReportParameterClass(Me.cmbOperation.Text, GetType(System.String), Me.chbOperation.Checked)
        Else
            DBLayer.pOperationType = New ReportParameterClass("", GetType(System.String), Me.chbOperation.Checked)
        End If

        ' The report type goes as its index: 0 is all documents, 1 overdue, 2 not overdue,
        ' following the add order in InitControls.
        DBLayer.pExtra = New ReportParameterClass(Me.cmbReportType.SelectedIndex.ToString(), GetType(System.Int32))
        ' The sort key goes as its index 0 to 6, so reordering the Add calls in InitControls
        ' changes the sort that is sent.
        DBLayer.pSortBy = New ReportParameterClass(Me.cmbSort.SelectedIndex.ToString, GetType(System.Int32))
    End Sub

    Protected Overrides Sub LoadNomenclatures()
        m_Partners.Load()
    End Sub


    Protected Overrides Sub InitHelp()
        CommonModule.SetHelpKeyword(Me, Dictionary.GetResource("strHelpPaymentsDates"))
        Me.Text = Dictionary.GetResource("strHelpPaymentsDates")
    End Sub


    Protected Overrides Sub InitControls()
        ' Filling combos
        Me.FillPaymentCombo()

        Me.FillComboFromDB(Me.cmbObject, "objects", "Name")

        Me.cmbReportType.Items.Clear()
        Me.cmbReportType.Items.Add(Dictionary.GetResource("strAllDocs"))
        Me.cmbReportType.Items.Add(Dictionary.GetResource("strOverdue"))
        Me.cmbReportType.Items.Add(Dictionary.GetResource("strNoOverdue"))

        Me.cmbSort.Items.Clear()
        Me.cmbSort.Items.Add(Dictionary.GetResource("strByDocNum"))
        Me.cmbSort.Items.Add(Dictionary.GetResource("strDate"))
        Me.cmbSort.Items.Add(Dictionary.GetResource("strPayDate"))
        Me.cmbSort.Items.Add(Dictionary.GetResource("strPartner"))
        Me.cmbSort.Items.Add(Dictionary.GetResource("strOperation"))
        Me.cmbSort.Items.Add(Dictionary.GetResource("strDue"))
        Me.cmbSort.Items.Add(Dictionary.GetResource("strRemaining"))

        ' The partner box autocompletes from m_Partners, which LoadNomenclatures fills through
        ' Load.
        Me.InitAutoComplete(Me.tbPartner, m_Partners.AutoCompleteSource)
    End Sub

    Protected Overrides Sub SetDefaults()
        ' The base defaults run first, then every combo here is reset to its first item.
        MyBase.SetDefaults()

        Me.cmbOperation.SelectedIndex = 0
        Me.cmbReportType.SelectedIndex = 0
        Me.cmbSort.SelectedIndex = 0
    End Sub

    Private Sub FillPaymentCombo()
        Me.cmbOperation.Items.Clear()
        Me.cmbOperation.Items.Add(Dictionary.GetResource("strAll"))
        Me.cmbOperation.Items.Add(Dictionary.GetResource("strDeliveryOp"))
        Me.cmbOperation.Items.Add(Dictionary.GetResource("strSale"))
        Me.cmbOperation.Items.Add(Dictionary.GetResource("strRevision"))
        Me.cmbOperation.Items.Add(Dictionary.GetResource("strConsigmentAccouting"))
        Me.cmbOperation.Items.Add(Dictionary.GetResource("mnuOperReceiveConsignationAccounting.Text"))
        Me.cmbOperation.Items.Add(Dictionary.GetResource("strDebitNote"))
        Me.cmbOperation.Items.Add(Dictionary.GetResource("strCreditNote"))
        Me.cmbOperation.Items.Add(Dictionary.GetResource("strRefund"))

        ' An error while selecting the first item is reported through ErrorReport instead of
        ' stopping form setup.
        Try
            Me.cmbOperation.SelectedIndex = 0
        Catch ex As Exception
            ErrorReport.ShowError(ex, "PaymentsDates.FillPaymentCombo", "")
        End Try
    End Sub


    Private Sub tbPartnerGroup_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbPartnerGroup.KeyDown
        ' Only F4 and Delete act on the group box. Every other key is suppressed, so the group can
        ' be set only through CompleteGroups.
        If e.KeyCode = Keys.F4 Or e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.F4 Then
                CompleteGroups(CType(sender, MITextBox))
            End If
            If e.KeyCode = Keys.Delete Then
                CType(sender, MITextBox).Text = String.Empty
                ' Delete resets the Tag to an empty string, while the date boxes set theirs to
                ' Nothing.
                CType(sender, MITextBox).Tag = ""
                e.Handled = False
            End If
        Else
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub tbPartnerGroup_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles tbPartnerGroup.DoubleClick
        tbPartnerGroup_KeyDown(sender, New KeyEventArgs(Keys.F4))
    End Sub

End Class
