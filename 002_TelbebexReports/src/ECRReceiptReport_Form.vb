' Collects the filters for an ECR receipts report and turns them into parameter objects on a
' receipts data layer. InitDBLayer installs the ECRReceiptsReport_DBL. InitControls fills the
' combo boxes and time boxes, and SetDefaults chooses which filters start switched on. FillDBLayer
' then reads every control into m_dbLayer. The two date boxes keep their chosen value in Tag
' rather than in typed text, so the key and mouse handlers below block typing and only set or
' clear them through CompleteFields or the Delete key.
Imports Telbebex.Common.CommonModule
Imports Telbebex.Data
Imports Telbebex.Setup
Imports Telbebex.Resources
Imports Telbebex.Reports.BaseClasses

Public Class ECRReceiptReport_Form
    Inherits BaseClasses.StandartReportsFilterForm

#Region "Initialize declarations"

#End Region

#Region "Initialize components"

#Region "Constructors"

    Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByRef currentConfig As Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)

        InitializeComponent()

    End Sub

#End Region

    Protected Overrides Sub InitDBLayer()
        ' The report's own data layer is assigned before the base version runs, so whatever the
        ' base version does with m_dbLayer acts on this layer.
        m_dbLayer = New ECRReceiptsReport_DBL
        MyBase.InitDBLayer()

    End Sub

    Protected Overrides Sub FillDBLayer()
        ' Without a start date the start time falls back to midnight, and without an end date the
        ' end time falls back to 23:59:59. This stops a leftover time from narrowing a search that
        ' has no date bounds.
        If tbDateFrom.Text = String.Empty Then tbHourFrom.Text = "00:00:00"
        If tbDateTo.Text = String.Empty Then tbHourTo.Text = "23:59:59"

        m_dbLayer.pDocNoFrom = New ReportParameterRestrictClass(tbDocFrom.Text, GetType(Integer), ">=")
        m_dbLayer.pDocNoTo = New ReportParameterRestrictClass(tbDocTo.Text, GetType(Integer), "<=")
        ' Dates come from Tag, not Text. Delete clears both, so an empty box passes a Nothing tag,
        ' which CStr turns into an empty string.
        m_dbLayer.pDateFrom = New ReportParameterRestrictClass(CStr(tbDateFrom.Tag), GetType(DateTime), True, ">=")
        m_dbLayer.pDateTo = New ReportParameterRestrictClass(CStr(tbDateTo.Tag), GetType(DateTime), True, "<=")
        m_dbLayer.pTimeFrom = New ReportParameterRestrictClass(tbHourFrom.Text, GetType(String), True, ">=")
        m_dbLayer.pTimeTo = New ReportParameterRestrictClass(tbHourTo.Text, GetType(String), True, "<=")
        m_dbLayer.pInvoiceNoFrom = New ReportParameterRestrictClass(tbReceiptFrom.Text, GetType(Integer), ">=")
        m_dbLayer.pInvoiceNoTo = New ReportParameterRestrictClass(tbReceiptTo.Text, GetType(Integer), "<=")
        m_dbLayer.pExtra = New ReportParameterClass(tbECRID.Text, GetType(String), chbECRID.Checked)
        ' Index 0 is the "All" entry and sends an empty value. Any other index is sent as the
        ' receipt type number, so index 3 (refund) sends "3".
        If cmbReceiptType.SelectedIndex > 0 Then
            m_dbLayer.pExtra2 = New ReportParameterClass(CStr(cmbReceiptType.SelectedIndex), GetType(Integer), chbReceiptType.Checked)
        Else
            m_dbLayer.pExtra2 = New ReportParameterClass("", GetType(Integer), chbReceiptType.Checked)
        End If
        If cmbOperation.SelectedIndex > 0 Then

            Dim tranType As Integer = 0
            ' The operation list maps to transaction codes: index 1 (sell) sends 2, and index 2
            ' (consignment) sends 16.
            If cmbOperation.SelectedIndex = 1 Then
                tranType = 2
            Else
                tranType = 16
            End If
            m_dbLayer.pOperationType = New ReportParameterClass(CStr(tranType), GetType(Integer), chbOperation.Checked)
        Else
            m_dbLayer.pOperationType = New ReportParameterClass("", GetType(Integer), chbOperation.Checked)
        End If

        m_dbLayer.pUserName = New ReportParameterClass(tbUser.Text, GetType(String), chbUser.Checked)
        m_dbLayer.pExtra3 = New ReportParameterClass(tbNote.Text, GetType(String), chbNote.Checked)
        ' The comparison for the total is passed as the selected index of cmbTotal rather than as
        ' a fixed operator string.
        m_dbLayer.pGoodPrice = New ReportParameterRestrictClass(tbTotal.Text, GetType(Double), True, cmbTotal.SelectedIndex)
        ' The sort choice is sent 1-based: date is 1, document number 2, receipt number 3 and sum
        ' 4.
        m_dbLayer.pSortBy = New ReportParameterClass(CStr(cmbSort.SelectedIndex + 1), GetType(Integer))

    End Sub

    Protected Overrides Sub InitHelp()
        Dim title As String = String.Empty
        title = Dictionary.GetResource("strHelpCashReceipts")

        SetHelpKeyword(Me, title)
        Me.Text = title
    End Sub

    Protected Overrides Sub InitControls()
        ' The time range starts as the whole day. FillDBLayer restores these values whenever the
        ' matching date is empty.
        tbHourFrom.Text = "00:00:00"
        tbHourTo.Text = "23:59:59"
        With Me.cmbOperation.Items
            .Clear()
            .Add(Dictionary.GetResource("strAll"))
            .Add(Dictionary.GetResource("strSell"))
            .Add(Dictionary.GetResource("strConsigmentAcct"))
        End With
        ' Every list starts on its first entry. For the operation and receipt type lists that
        ' entry is "All", which FillDBLayer sends as an empty value.
        cmbOperation.SelectedIndex = 0
        With Me.cmbReceiptType.Items
            .Clear()
            .Add(Dictionary.GetResource("strAll"))
            .Add(Dictionary.GetResource("strTaxReceipt"))
            .Add(Dictionary.GetResource("strServiceReceipt"))
            .Add(Dictionary.GetResource("strRefund"))
            .Add(Dictionary.GetResource("strPayIn"))
            .Add(Dictionary.GetResource("strPayOut"))
            .Add(Dictionary.GetResource("strZReport"))
            .Add(Dictionary.GetResource("strXReport"))
        End With
        cmbReceiptType.SelectedIndex = 0
        With Me.cmbSort.Items
            .Clear()
            .Add(Dictionary.GetResource("strDate"))
            .Add(Dictionary.GetResource("strDocNumber"))
            .Add(Dictionary.GetResource("strReceiptNumber"))
            .Add(Dictionary.GetResource("strRPTSum"))
        End With
        cmbSort.SelectedIndex = 0
        CompareComboFill(cmbTotal, False)

        InitAutoComplete(tbUser, m_Users.AutoCompleteSource)


    End Sub

    Protected Overrides Sub SpecifyDesign()

    End Sub

    Protected Overrides Sub SetDefaults()
        MyBase.SetDefaults()
        ' The operation, receipt type and user filters start switched on, while the ECR ID and
        ' note filters start off. The base defaults are applied first.
        chbOperation.Checked = True
        chbReceiptType.Checked = True
        chbUser.Checked = True
        chbECRID.Checked = False
        chbNote.Checked = False


    End Sub

#End Region

#Region "TextBox events"


#End Region

#Region "Form events"

    Private Sub ECRReceiptReport_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbDateFrom.KeyPress, tbDateTo.KeyPress
        ' Typed characters are discarded, so a date can only be set through F4 or a double-click,
        ' or cleared with Delete.
        e.Handled = True
    End Sub

    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDateFrom.KeyDown, tbDateTo.KeyDown, tbUser.KeyDown
        If e.KeyCode = Keys.F4 Then
            CompleteFields(CType(sender, Controls.MITextBox))
        ElseIf e.KeyCode = Keys.Delete Then
            ' Delete clears the text and the stored value only for the date boxes. For tbUser it
            ' gets no special handling.
            Select Case CType(sender, Controls.MITextBox).Name
                Case "tbDateTo", "tbDateFrom"
                    CType(sender, Controls.MITextBox).Text = String.Empty
                    CType(sender, Controls.MITextBox).Tag = Nothing
                    e.Handled = False
            End Select
        End If
    End Sub
    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDateFrom.DoubleClick, tbDateTo.DoubleClick, tbUser.DoubleClick
        ' A double-click reuses the F4 path by sending a synthetic F4 key event.
        TextBoxes_KeyDown(sender, New System.Windows.Forms.KeyEventArgs(Windows.Forms.Keys.F4))
    End Sub

    Private Sub TimeBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbHourFrom.LostFocus, tbHourTo.LostFocus
        ' On leaving a time box, its text is replaced with whatever ValidateTime returns for it.
        CType(sender, Controls.MIMaskedTextBox).Text = ValidateTime(CType(sender, Controls.MIMaskedTextBox).Text)
    End Sub


#End Region

End Class
