Imports Telbebex.Common
Imports Telbebex.Common.CommonModule
Imports Telbebex.Documents

''' <summary>
''' The Documents part at the start, as the host had it: the print settings on the main menu, and the
''' report windows' "print again" commands printing an operation or an invoice through the print centre.
''' </summary>
Partial Public Class MainForm

    Private Sub BuildDocumentsMenu()
        Dim documents As ToolStripMenuItem = AddItem(m_menu.Items, "&Documents")
        AddItem(documents.DropDownItems, "&Print settings", Sub() Call New PrintController(m_db, m_config).ShowDialog(Me))
        Delegates.PrintAgainOperation = Sub(operType As TOperType, number As Integer) Run(Sub() ReprintOperation(operType, number))
        Delegates.PrintAgainInvoice = Sub(operType As TOperType, number As Integer) Run(Sub() ReprintInvoice(operType, number))
    End Sub

    ''' <summary>
    ''' Prints the documents of an operation (type, document number) again, as the print settings of its
    ''' entry point say, with the operation's data.
    ''' </summary>
    Private Sub ReprintOperation(ByVal operType As TOperType, ByVal number As Integer)
        Dim source As New DocumentsSource(m_db, m_config)
        Dim entryKey As String
        Dim data As DataSet
        Select Case operType
            Case TOperType.Advance
                data = source.GetAdvancePaymentData(number)
                entryKey = "AdvancePayment"
            Case TOperType.Materials, TOperType.Production
                data = source.GetReceiptData(TOperType.Materials, number)
                entryKey = "Production"
            Case Else
                entryKey = OperationEntryKey(operType)
                If entryKey Is Nothing Then
                    SetStatus(String.Format("No documents are printed for operations of type {0}.", operType), Color.Red)
                    Return
                End If
                data = source.GetReceiptData(operType, number)
        End Select
        Using center As New PrintCenter(data, m_db, m_config)
            center.Print(entryKey)
        End Using
    End Sub

    ''' <summary>
    ''' Prints an invoice (the operation type it was issued for, its number) again: the invoice entry point
    ''' of that kind, with the data of every document the invoice covers.
    ''' </summary>
    Private Sub ReprintInvoice(ByVal operType As TOperType, ByVal number As Integer)
        Dim entryKey As String
        Select Case operType
            Case TOperType.DebitNote : entryKey = "DebitNote"
            Case TOperType.CreditNote : entryKey = "CreditNote"
            Case TOperType.Delivery : entryKey = "ReceiveInvoice"
            Case TOperType.ReceivedDebitNote : entryKey = "ReceivedDebitNote"
            Case TOperType.ReceivedCreditNote : entryKey = "ReceivedCreditNote"
            Case TOperType.ProformaInvoice : entryKey = "Proform"
            Case Else : entryKey = "Invoice"
        End Select
        ' Invoice numbers are kept as ten-digit text (documents.InvoiceNumber).
        Dim data As DataSet = New DocumentsSource(m_db, m_config).GetInvoiceData(operType, number.ToString("0000000000"), False)
        Using center As New PrintCenter(data, m_db, m_config)
            center.Print(entryKey)
        End Using
    End Sub

    ''' <summary>The print centre's entry point (EntryPoints.xml) of an operation type's documents, or Nothing.</summary>
    Private Shared Function OperationEntryKey(ByVal operType As TOperType) As String
        Select Case operType
            Case TOperType.Delivery : Return "Delivery"
            Case TOperType.Sale : Return "Sale"
            Case TOperType.Waste : Return "Waste"
            Case TOperType.Revision : Return "Revision"
            Case TOperType.ProductionMaterials, TOperType.ProductionProducts : Return "ComplexProduction"
            Case TOperType.StoreTransfer, TOperType.StoreReceipt : Return "Transfer"
            Case TOperType.WriteOut : Return "WriteOff"
            Case TOperType.Request : Return "Request"
            Case TOperType.Offer : Return "Offer"
            Case TOperType.ProformaInvoice : Return "Proform"
            Case TOperType.Consignation : Return "Consignment"
            Case TOperType.ConsignationAccounting : Return "ConsignmentSale"
            Case TOperType.ReturnConsignation : Return "ConsignmentReturn"
            Case TOperType.Order : Return "Order"
            Case TOperType.TechService : Return "WarrantyCard"
            Case TOperType.Refund : Return "Refund"
            Case TOperType.DebitNote : Return "DebitNote"
            Case TOperType.CreditNote : Return "CreditNote"
            Case TOperType.ReceivedDebitNote : Return "ReceivedDebitNote"
            Case TOperType.ReceivedCreditNote : Return "ReceivedCreditNote"
            Case TOperType.InputControl : Return "InputControl"
            Case Else : Return Nothing
        End Select
    End Function

End Class
