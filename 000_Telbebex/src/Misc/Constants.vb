''' <summary>
''' Constants of the program.
''' </summary>
Public NotInheritable Class Constants

    ''' <summary>
    ''' The invoice and notice documents of the general operations reports: operation types of their
    ''' own (60-78), with operationtype rows in db/20_reference_enums.sql.
    ''' </summary>
    Public Enum OperationTypes As Integer
        UnloadedInvoice = 60
        LoadedInvoice = 61
        RestLoadedInvoice = 62
        Preinvoice = 63
        Notice = 64
        BackInvoice = 65
        BackPreinvoice = 66
        BackNotice = 67
        InputInvoice = 68
        KulInputInvoice = 69
        InputInvoiceCorrection = 70
        InputPreinvoice = 71
        InputNotice = 72
        BackInputInvoice = 73
        BackInputPreinvoice = 74
        BackInputNotice = 75
        Defectives = 76
        InventoryCorrection = 77
        SelfSupply = 78
    End Enum

    Private Sub New()
    End Sub

End Class
