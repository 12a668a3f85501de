Imports Telbebex.Common.CommonModule

''' <summary>
''' Constants of the program.
''' </summary>
Public NotInheritable Class Constants

    ''' <summary>
    ''' The operations of the general goods operations report under its own names. Its operation box
    ''' (GeneralOperationsReport_Form) lists sale, delivery, waste, revision, transfer, write-off,
    ''' request, offer, proforma, the three client and the three supplier consignment operations,
    ''' order, debit note, credit note and refund, and the data layer picks the n-th of these names
    ''' for the n-th entry, so each is that operation's TOperType number.
    ''' </summary>
    Public Enum OperationTypes As Integer
        UnloadedInvoice = TOperType.Sale
        LoadedInvoice = TOperType.Delivery
        RestLoadedInvoice = TOperType.Waste
        Preinvoice = TOperType.Revision
        Notice = TOperType.StoreTransfer
        BackInvoice = TOperType.WriteOut
        BackPreinvoice = TOperType.Request
        BackNotice = TOperType.Offer
        InputInvoice = TOperType.ProformaInvoice
        KulInputInvoice = TOperType.Consignation
        InputInvoiceCorrection = TOperType.ConsignationAccounting
        InputPreinvoice = TOperType.ReturnConsignation
        InputNotice = TOperType.ConsignationBySupplier
        BackInputInvoice = TOperType.ReceiveConsignationBySupplier
        BackInputPreinvoice = TOperType.ReceiveConsignationReturnBySupplier
        BackInputNotice = TOperType.Order
        Defectives = TOperType.DebitNote
        InventoryCorrection = TOperType.CreditNote
        SelfSupply = TOperType.Refund
    End Enum

    Private Sub New()
    End Sub

End Class
