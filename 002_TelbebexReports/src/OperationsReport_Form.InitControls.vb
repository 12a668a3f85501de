' Sets up a report filter form whose contents depend on the inherited ReportType value. InitHelp
' picks a localized help text for the report type, uses it as both the help keyword and the window
' caption, and disables the operation combo for all but four report types. InitControls fills the
' operation combo with ComboItem entries; each Value is a document type code, and 0 marks the
' "all" choice. It then fills the sort, report-kind and status lists and binds autocomplete
' sources. The two methods share ReportType and ccbOperation: InitHelp decides whether
' ccbOperation is enabled, and InitControls decides what it contains.
Imports Telbebex.Common


Partial Public Class OperationsReport_Form
    Inherits Telbebex.Reports.BaseClasses.StandartReportsFilterForm

#Region " Help functions "

    ''' <summary>
    ''' Maps the current ReportType to a help resource key. rpt_DocRevision and rptAccidentList
    ''' share one key. A report type not listed here gets String.Empty, which leaves both the help
    ''' keyword and the form caption blank.
    ''' </summary>
    Protected Overrides Sub InitHelp()
        Dim strHelpMessage As String
        ' Only the resource key differs between branches. The lookup always goes through
        ' Telbebex.Resources.Dictionary.GetResource, so the text follows the active UI language.
        Select Case ReportType
            Case CommonModule.ReportType.rpt_Sell
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpSell")
            Case CommonModule.ReportType.rpt_DocInComing
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpDelivery")
            Case CommonModule.ReportType.rpt_WasteList
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpReportWaste")
            Case CommonModule.ReportType.rpt_WriteOut
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpReportWriteOut")
             ' Given-out consignations and consignations received from a supplier each have their
             ' own help text, even though both belong to the consignation family.
             Case CommonModule.ReportType.rpt_Consignation
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpConsignationsOperationReportForm")
             Case CommonModule.ReportType.rptConsignationFromSupplier
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpConsignationsBySupplierOperationReportForm")
            Case CommonModule.ReportType.rpt_DocOrder
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpOrder")
            Case CommonModule.ReportType.rpt_DocOffer
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpOffer")
            Case CommonModule.ReportType.rpt_DocProformsBS
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpReportProforms")
            Case CommonModule.ReportType.rpt_DocRequests
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpReportRequests")
            ' The accident list reuses the revision help text. It is handled like rpt_DocRevision
            ' throughout this class, including the operation list and sort options.
            Case CommonModule.ReportType.rpt_DocRevision, CommonModule.ReportType.rptAccidentList
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpReportRevision")
            Case CommonModule.ReportType.rpt_AllDocuments
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpAllOperations")
            Case CommonModule.ReportType.rpt_Production
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpReportProduction")
            Case CommonModule.ReportType.rptRecipe
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpRecipe")
            Case CommonModule.ReportType.rptComplexProduction
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpReportComplexProduction")
            Case CommonModule.ReportType.rptComplexRecipe
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpComplexRecipe")
            Case CommonModule.ReportType.rpt_Guarantees
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpReportGuarantees")
            Case CommonModule.ReportType.rptDebitNotes
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpReportDebitNotes")
            Case CommonModule.ReportType.rptCreditNotes
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpReportCreditNotes")
            Case CommonModule.ReportType.rptTakeDebitNotes
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpCreateReceivedDebitNotesReport")
            Case CommonModule.ReportType.rptTakeCreditNotes
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpCreateReceivedCreditNotesReport")
            Case CommonModule.ReportType.rptRefund
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpReportRefund")
            Case CommonModule.ReportType.rptDocumentsList
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strHelpReportDocumentsList")
            ' The key for this case has no "Help" in its name, unlike the keys in the other
            ' branches.
            Case CommonModule.ReportType.rptInputControlReport
                strHelpMessage = Telbebex.Resources.Dictionary.GetResource("strReportInputControl")
            ' The fallback keeps strHelpMessage assigned on every path, so the calls after the
            ' Select never receive an unassigned string.
            Case Else
                strHelpMessage = String.Empty
        End Select

        ' The first branch is deliberately empty. Only these four report types, which let the user
        ' pick among several document kinds, keep ccbOperation enabled.
        Select Case ReportType
            Case CommonModule.ReportType.rpt_AllDocuments,
                 CommonModule.ReportType.rpt_Consignation,
                CommonModule.ReportType.rptConsignationFromSupplier,
                CommonModule.ReportType.rptDocumentsList

            ' Every other report type gets a disabled combo. Its entries are still filled by
            ' InitControls, so the list shows what the report covers but the user cannot change
            ' it.
            Case Else : ccbOperation.Enabled = False
        End Select

        ' The same string serves as the help keyword and the caption. Changing a resource text
        ' therefore changes both.
        Common.CommonModule.SetHelpKeyword(Me, strHelpMessage)
        Me.Text = strHelpMessage

    End Sub

#End Region

#Region "InitControls functions"

    ''' <summary>
    ''' Fills every filter control for the current ReportType: the operation list, the comparison
    ''' combos, the object list, sort options, report kinds, status values and autocomplete sources.
    ''' Each list is cleared before it is refilled, so calling this again does not duplicate
    ''' entries.
    ''' </summary>
    Protected Overrides Sub InitControls()

        ' Goods and partner text boxes get their suggestion lists from the m_Goods and m_Partners
        ' nomenclatures. The same binding is repeated at the end of the method.
        InitAutoComplete(tbGood, m_Goods.AutoCompleteSource)
        InitAutoComplete(tbPartner, m_Partners.AutoCompleteSource)


        ' The operation list is rebuilt from scratch. Most branches start with an "All" entry
        ' whose Value is 0, and the entries after it carry CInt of a DocumentTypes member.
        ccbOperation.Items.Clear()
        Select Case ReportType
            ' For revision and accident lists the only specific choice is the revision item. Its
            ' Value is the literal 4 rather than a DocumentTypes member.
            Case CommonModule.ReportType.rpt_DocRevision,
                 CommonModule.ReportType.rptAccidentList
                Dim cmbItem As New Common.ComboItem
                cmbItem.Value = 0
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strAll")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = 4
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strRevision")
                ccbOperation.Items.Add(cmbItem)


                ' Only revision-style reports relabel the quantity filter as counted quantity. All
                ' other report types keep the label text they already have.
                lblQtty.Text = Telbebex.Resources.Dictionary.GetResource("strCountedQttyShort")

            ' Waste and write-off reports share one list, so each of the two reports can also show
            ' the other document kind.
            Case CommonModule.ReportType.rpt_WasteList,
                CommonModule.ReportType.rpt_WriteOut

                Dim cmbItem As New Common.ComboItem
                cmbItem.Value = 0
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strAll")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                ' CInt turns the DocumentTypes enum member into the integer stored in
                ' ComboItem.Value. This is the code that the filter later compares against.
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Spoil)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strWaste")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_WriteOut)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strWriteOut")
                ccbOperation.Items.Add(cmbItem)

           
            ' Proforma reports offer "All" plus the single proforma document type.
            Case CommonModule.ReportType.rpt_DocProformsBS
                Dim cmbItem As New Common.ComboItem
                cmbItem.Value = 0
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strAll")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Proforms)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strProforms")
                ccbOperation.Items.Add(cmbItem)

           
            ' Given-out consignations offer three stages: give, accounting and return. Each maps
            ' to its own DocumentTypes member.
            Case CommonModule.ReportType.rpt_Consignation
                Dim cmbItem As New Common.ComboItem
                cmbItem.Value = 0
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strAll")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_ConsigAcct)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource( "strConsigmentGive")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_ConsigChrg)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strConsigmentAcct")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_ConsigRtrn)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strConsigmentReturn")
                ccbOperation.Items.Add(cmbItem)


            ' Received consignations mirror the given-out list with the rpt_RecieveConsig*
            ' members. Their labels reuse the resource keys of the matching menu items.
            Case CommonModule.ReportType.rptConsignationFromSupplier

                Dim cmbItem As New Common.ComboItem
                cmbItem.Value = 0
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strAll")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_RecieveConsigAcct)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("mnuOperReceiveConsignationGive.Text")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_RecieveConsigChrg)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("mnuOperReceiveConsignationAccounting.Text")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_RecieveConsigRtrn)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("mnuOperReceiveConsignationReturn.Text")
                ccbOperation.Items.Add(cmbItem)

            ' Ten report types share this list: "All" followed by eleven document kinds, twelve
            ' entries in all. InitHelp disables the combo for every one of these types, so the
            ' full list is shown but cannot be changed. Debit and credit notes here use the
            ' DocumentTypes members rptDebitNotes and rptCreditNotes.
            Case CommonModule.ReportType.rpt_Sell,
                 CommonModule.ReportType.rpt_DocInComing,
                CommonModule.ReportType.rpt_DocOrder,
                 CommonModule.ReportType.rpt_DocOffer,
                CommonModule.ReportType.rpt_DocRequests,
                CommonModule.ReportType.rptDebitNotes,
                CommonModule.ReportType.rptCreditNotes,
                 CommonModule.ReportType.rptRefund,
                CommonModule.ReportType.rptTakeDebitNotes,
                CommonModule.ReportType.rptTakeCreditNotes

                Dim cmbItem As New Common.ComboItem
                cmbItem.Value = 0
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strAll")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                ' The label key is "strSell" here, while the all-documents and documents-list
                ' branches label the same rpt_OutComing code with "strSales".
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_OutComing)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strSell")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_InComing)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strDeliveries")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Spoil)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strWaste")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_WriteOut)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strWriteOut")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_DocOrder)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strOrders")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Offer)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strOfers")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Proforms)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strProforms")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_DocRequests)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strRequests")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rptDebitNotes)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strDebitNotes")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rptCreditNotes)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strCreditNotes")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rptRefund)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strRefund")
                ccbOperation.Items.Add(cmbItem)

            ' The all-documents list holds "All" plus 23 document kinds, 24 entries in total. It
            ' covers sales, deliveries, waste, write-off, both consignation directions, orders,
            ' offers, proformas, requests, production, recipes, refunds and all four note kinds.
            Case CommonModule.ReportType.rpt_AllDocuments
                Dim cmbItem As New Common.ComboItem
                cmbItem.Value = 0
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strAll")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_OutComing)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strSales")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_InComing)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strDeliveries")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Spoil)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strWaste")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_WriteOut)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strWriteOut")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_ConsigAcct)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strConsigmentGive")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_ConsigChrg)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strConsigmentAcct")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_ConsigRtrn)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strConsigmentReturn")
                ccbOperation.Items.Add(cmbItem)


                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_RecieveConsigAcct)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("mnuOperReceiveConsignationGive.Text")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_RecieveConsigChrg)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("mnuOperReceiveConsignationAccounting.Text")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_RecieveConsigRtrn)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("mnuOperReceiveConsignationReturn.Text")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_DocOrder)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strOrders")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Offer)
                ' The offer entry takes its text from the "strOfferTooltip" key instead of
                ' "strOfers", which the branch for the ten report types uses.
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strOfferTooltip")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Proforms)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strProforms")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_DocRequests)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strRequests")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Production)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strProduction")
                ccbOperation.Items.Add(cmbItem)


                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_ComplexProduction)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strComplexProduction")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Recipe)
                ' The recipe label comes from the recipe form's help text key. The single-item
                ' rptRecipe branch below uses the same key.
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strHelpRecipeForm")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_ComplexRecipe)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strComplexRecipe")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rptRefund)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strRefund")
                ccbOperation.Items.Add(cmbItem)


                cmbItem = New Common.ComboItem

                ' Here issued notes use rpt_CreditNote and rpt_DebitNote, and received notes use
                ' rpt_TakedDebitNotes and rpt_TakedCreditNotes. The labels come from tooltip and
                ' check box resource keys.
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_CreditNote)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strCreditNoteTooltip")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem

                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_DebitNote)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strDebitNoteTooltip")
                ccbOperation.Items.Add(cmbItem)
                cmbItem = New Common.ComboItem

                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_TakedDebitNotes)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("chbReceiveDebitNotes.Text")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem

                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_TakedCreditNotes)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("chbReceiveCreditNotes.Text")
                ccbOperation.Items.Add(cmbItem)
            ' The documents list has "All" plus 21 kinds, 22 entries. Unlike the all-documents
            ' list, it adds revision and transfer, and it leaves out recipes and received notes.
            Case CommonModule.ReportType.rptDocumentsList

                Dim cmbItem As New Common.ComboItem
                cmbItem.Value = 0
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strAll")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_OutComing)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strSales")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_InComing)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strDeliveries")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Spoil)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strWaste")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_WriteOut)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strWriteOut")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Revision)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strRevision")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                ' Transfer (rpt_TransferSDS) appears only in this branch of the operation list.
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_TransferSDS)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strTransfer")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_ConsigAcct)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strConsigmentGive")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_ConsigChrg)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strConsigmentAcct")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_ConsigRtrn)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strConsigmentReturn")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_RecieveConsigAcct)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("mnuOperReceiveConsignationGive.Text")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_RecieveConsigChrg)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("mnuOperReceiveConsignationAccounting.Text")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_RecieveConsigRtrn)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("mnuOperReceiveConsignationReturn.Text")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_DocOrder)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strOrders")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Offer)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strOfferTooltip")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Proforms)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strProforms")
                ccbOperation.Items.Add(cmbItem)


                cmbItem = New Common.ComboItem

                ' In this list debit notes come before credit notes, the reverse of the
                ' all-documents branch. Code that reads the chosen item should use its Value, not
                ' its position.
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_DebitNote)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strDebitNotes")
                ccbOperation.Items.Add(cmbItem)
                cmbItem = New Common.ComboItem

                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_CreditNote)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strCreditNotes")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_DocRequests)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strRequests")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Production)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strProduction")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_ComplexProduction)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strComplexProduction")
                ccbOperation.Items.Add(cmbItem)

                cmbItem = New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rptRefund)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strRefund")
                ccbOperation.Items.Add(cmbItem)

            ' Production, recipe, guarantee and input-control reports add exactly one item and no
            ' "All" entry. InitHelp disables the combo for these types, so that one document type
            ' is the only one available.
            Case CommonModule.ReportType.rpt_Production
                Dim cmbItem As New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Production)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strProduction")
                ccbOperation.Items.Add(cmbItem)

            Case CommonModule.ReportType.rptComplexProduction
                Dim cmbItem As New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_ComplexProduction)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strComplexProduction")
                ccbOperation.Items.Add(cmbItem)


            Case CommonModule.ReportType.rptRecipe
                Dim cmbItem As New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_Recipe)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strHelpRecipeForm")
                ccbOperation.Items.Add(cmbItem)

            Case CommonModule.ReportType.rptComplexRecipe
                Dim cmbItem As New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_ComplexRecipe)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strComplexRecipe")
                ccbOperation.Items.Add(cmbItem)

            Case CommonModule.ReportType.rpt_Guarantees
                Dim cmbItem As New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_DocGuarantee)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("strGuarantee")
                ccbOperation.Items.Add(cmbItem)

            ' The input-control item takes its label from the management menu's input-control
            ' resource key.
            Case CommonModule.ReportType.rptInputControlReport
                Dim cmbItem As New Common.ComboItem
                cmbItem.Value = CInt(CommonModule.DocumentTypes.rpt_InputControl)
                cmbItem.Name = Telbebex.Resources.Dictionary.GetResource("mnuOperManagementInputControl.Text")
                ccbOperation.Items.Add(cmbItem)

        End Select

        ' Both comparison combos are filled by the same helper. The quantity combo passes True and
        ' the price combo passes False, so their contents can differ.
        CompareComboFill(cmbQtty, True)
        CompareComboFill(cmbPrice, False)
        ' The object list is loaded by the helper from the "objects" source using its "Name"
        ' field.
        FillComboFromDB(cmbObject, "objects", "Name")

        ' The position of each sort entry depends on the report type, so the same SelectedIndex
        ' means a different key per report. For example, index 2 is "strObject" for
        ' rptDocumentsList but "strGoodsName" for every other type.
        With cmbSort.Items
            .Clear()
            ' The documents list is sorted only by document-level fields: number, date, object,
            ' partner and operation. No goods fields appear here.
            If ReportType = CommonModule.ReportType.rptDocumentsList Then
                .Add(Telbebex.Resources.Dictionary.GetResource("strByDocNum"))
                .Add(Telbebex.Resources.Dictionary.GetResource("strSortDate"))
                .Add(Telbebex.Resources.Dictionary.GetResource("strObject"))
                .Add(Telbebex.Resources.Dictionary.GetResource("strPartner"))
                .Add(Telbebex.Resources.Dictionary.GetResource("strSortOperation"))
            Else
                ' Every other report starts with ID, document number, goods name and goods code.
                ' The optional partner and object entries and the closing user entry follow.
                .Add(Telbebex.Resources.Dictionary.GetResource("strByID"))
                .Add(Telbebex.Resources.Dictionary.GetResource("strByDocNum"))

                .Add(Telbebex.Resources.Dictionary.GetResource("strGoodsName"))
                .Add(Telbebex.Resources.Dictionary.GetResource("strGoodsCode"))

                ' Revision, production, recipe and accident reports get no partner sort. For
                ' example, rpt_Production ends up with ID, DocNum, GoodsName, GoodsCode, Object
                ' and User, six entries.
                Select Case ReportType
                    Case CommonModule.ReportType.rpt_DocRevision,
                        CommonModule.ReportType.rpt_Production,
                        CommonModule.ReportType.rptComplexProduction,
                        CommonModule.ReportType.rptRecipe,
                        CommonModule.ReportType.rptComplexRecipe,
                         CommonModule.ReportType.rptAccidentList
                        'Ничего
                    Case Else
                        .Add(Telbebex.Resources.Dictionary.GetResource("strPartner"))
                End Select

                ' Recipes get no object sort. rptRecipe therefore has five entries (ID, DocNum,
                ' GoodsName, GoodsCode, User), while rpt_Sell has all seven.
                Select Case ReportType
                    Case CommonModule.ReportType.rptRecipe,
                         CommonModule.ReportType.rptComplexRecipe
                        'Ничего
                    Case Else
                        .Add(Telbebex.Resources.Dictionary.GetResource("strObject"))
                End Select
                .Add(Telbebex.Resources.Dictionary.GetResource("strUser"))

            End If
        End With
        ' Index 0 always exists, because both branches above add at least five entries. This makes
        ' the first entry the default sort.
        cmbSort.SelectedIndex = 0

        ' Every report offers the standard and all-prices views. The profit view is a third entry
        ' added only when three conditions hold: the report is not a credit or debit note report,
        ' the active user is found by ID, and that user's level is not Seller.
        With cmbReportType.Items
            .Clear()
            .Add(Telbebex.Resources.Dictionary.GetResource("strStandard"))
            .Add(Telbebex.Resources.Dictionary.GetResource("strAllPrices"))
            ' AndAlso short-circuits from left to right. m_Users.Find runs only for report types
            ' that pass the first two tests, and m_Users.User is read only after Find reports
            ' FoundById. For example, rptDebitNotes never calls Find and always gets just two
            ' entries.
            If ReportType <> CommonModule.ReportType.rptCreditNotes _
                AndAlso ReportType <> CommonModule.ReportType.rptDebitNotes _
                AndAlso m_Users.Find(m_Config.ActiveUserID) = Nomenclatures.INomenclature.SearchResultsType.FoundById _
                AndAlso m_Users.User.UserLevel <> CommonModule.UserLevel.Seller Then
                .Add(Telbebex.Resources.Dictionary.GetResource("strProfitCalcolate"))
            End If
        End With
        ' Index 0, the standard view, is always present and becomes the default.
        cmbReportType.SelectedIndex = 0

        ' Tag is reset to an empty string rather than Nothing. Code that reads it as a string gets
        ' an empty value, not a null.
        tbGoodsGroup.Tag = String.Empty

        ' The status filter always holds four fixed entries, with "All" first. No default
        ' selection is set here.
        cmbStatus.Items.Clear()
        cmbStatus.Items.Add(Telbebex.Resources.Dictionary.GetResource("strAll"))
        cmbStatus.Items.Add(Telbebex.Resources.Dictionary.GetResource("strStateAvailable"))
        cmbStatus.Items.Add(Telbebex.Resources.Dictionary.GetResource("strFrequently"))
        cmbStatus.Items.Add(Telbebex.Resources.Dictionary.GetResource("strStateDiscontinued"))

        ' Autocomplete is bound again for goods and partners. The user text box gets its
        ' suggestions from m_Users only at this point.
        InitAutoComplete(tbGood, m_Goods.AutoCompleteSource)
        InitAutoComplete(tbPartner, m_Partners.AutoCompleteSource)
        InitAutoComplete(tbUser, m_Users.AutoCompleteSource)
    End Sub


#End Region




End Class
