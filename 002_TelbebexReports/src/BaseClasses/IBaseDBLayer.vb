' Declares the contract for a report data layer: a large set of filter parameters plus members
' that build and expose an SQL query. Each parameter is either a ReportParameterClass or a
' ReportParameterRestrictClass. Date, time, document number and invoice number ranges, and bounds
' such as price, discount and quantity, use the restrict type. The clause builders are named after
' SELECT, FROM, WHERE, GROUP BY, HAVING and ORDER BY. GetSQL reports its outcome as a Boolean, and
' the read-only SQL property exposes the query. The interface itself enforces no call order.
Imports Telbebex.Reports.UsersReports

Namespace BaseClasses
''' <summary>
''' Friend keeps this contract inside the declaring assembly, so implementers and callers must live
''' in the same project.
''' </summary>
Friend Interface IBaseDBLayer
    Property pTransactionNumber As ReportParameterClass
    Property pDateFrom As ReportParameterRestrictClass
    Property pDateTo As ReportParameterRestrictClass
    Property pTimeFrom As ReportParameterRestrictClass
    Property pTimeTo As ReportParameterRestrictClass

    ''' <summary>
    ''' Two separate document-number ranges exist, the second marked with the suffix 2, and each has
    ''' its own From and To bound.
    ''' </summary>
    Property pDocNoFrom As ReportParameterRestrictClass
    Property pDocNoTo As ReportParameterRestrictClass
    Property pDocNoFrom2 As ReportParameterRestrictClass
    Property pDocNoTo2 As ReportParameterRestrictClass
    Property pInvoiceNoFrom As ReportParameterRestrictClass
    Property pInvoiceNoTo As ReportParameterRestrictClass

    Property pGoodBarCode As ReportParameterClass
    Property pGoodCatalog As ReportParameterClass
    Property pGoodCode As ReportParameterClass
    Property pGoodGroup As ReportParameterClass
    Property pGoodName As ReportParameterClass
    Property pGoodPrice As ReportParameterRestrictClass
    Property pGoodQtty As ReportParameterClass
    Property pGoodType As ReportParameterClass
    Property pGoodBarcode2 As ReportParameterClass
    Property pGoodBarcode3 As ReportParameterClass
    Property pGoodCatalog2 As ReportParameterClass
    Property pGoodCatalog3 As ReportParameterClass
    Property pGoodMeasure1 As ReportParameterClass
    Property pGoodMeasure2 As ReportParameterClass
    Property pGoodVATGroup As ReportParameterClass

    Property pGoodMinQtty As ReportParameterRestrictClass
    Property pGoodNomQtty As ReportParameterRestrictClass
    Property pGoodPriceIn As ReportParameterRestrictClass
    Property pGoodIsVeryUsed As ReportParameterClass
    Property pGoodDescription As ReportParameterClass

    Property pObjectCode As ReportParameterClass
    ''' <summary>
    ''' Unlike the other From/To pairs, the object range is typed as ReportParameterClass, not the
    ''' restrict type.
    ''' </summary>
    Property pObjectFrom As ReportParameterClass
    Property pObjectGroup As ReportParameterClass
    Property pObjectIsVeryUsed As ReportParameterClass
    Property pObjectName As ReportParameterClass
    Property pObjectTo As ReportParameterClass
    Property pOperationType As ReportParameterClass
    Property pOperationLot As ReportParameterClass

    Property pLotSerial As ReportParameterClass
    ''' <summary>
    ''' Lot dates form two independent ranges, production date and end date, each split into From
    ''' and To restrict parameters.
    ''' </summary>
    Property pLotProductionDateFrom As ReportParameterRestrictClass
    Property pLotProductionDateTo As ReportParameterRestrictClass
    Property pLotEndDateFrom As ReportParameterRestrictClass
    Property pLotEndDateTo As ReportParameterRestrictClass
    Property pLotLocation As ReportParameterClass

    Property pPartnerCity As ReportParameterClass
    Property pPartnerCompany As ReportParameterClass
    Property pPartnerGroup As ReportParameterClass
    Property pPartnerIsVeryUsed As ReportParameterClass
    Property pPartnerPriceGroup As ReportParameterClass
    Property pPartnerType As ReportParameterClass
    Property pPartnerDiscount As ReportParameterRestrictClass
    Property pPartnerMOL As ReportParameterClass
    Property pPartnerAddress As ReportParameterClass
    Property pPartnerPhone As ReportParameterClass
    Property pPartnerFax As ReportParameterClass
    Property pPartnerMail As ReportParameterClass
    Property pPartnerBulstat As ReportParameterClass
    Property pPartnerBankName As ReportParameterClass
    Property pPartnerBankCode As ReportParameterClass
    Property pPartnerBankAcct As ReportParameterClass
    Property pPartnerBankVATName As ReportParameterClass
    Property pPartnerBankVATCode As ReportParameterClass
    Property pPartnerBankVATAcct As ReportParameterClass

    Property pUserCode As ReportParameterClass
    Property pUserGroup As ReportParameterClass
    Property pUserIsVeryUsed As ReportParameterClass
    Property pUserLevel As ReportParameterClass
    Property pUserName As ReportParameterClass
    Property pUserObject As ReportParameterClass
    Property pUserCompany As ReportParameterClass
    ''' <summary>
    ''' The sort choice is carried as an ordinary parameter, the same way as the filters.
    ''' </summary>
    Property pSortBy As ReportParameterClass
    Property pQuantity As ReportParameterRestrictClass
    ''' <summary>
    ''' Generic slots with no fixed meaning in this interface: three plain parameters and two
    ''' restrict ones.
    ''' </summary>
    Property pExtra As ReportParameterClass
    Property pExtra2 As ReportParameterClass
    Property pExtra3 As ReportParameterClass
    Property pExtraRestrict As ReportParameterRestrictClass
    Property pExtraRestrict2 As ReportParameterRestrictClass
    Property pNote As ReportParameterClass
    Property pManufacturer As ReportParameterClass
    ''' <summary>
    ''' The SQL property has only a getter here, so callers can read the built query but cannot
    ''' assign it through this interface.
    ''' </summary>
    ReadOnly Property SQL As String
    ''' <summary>
    ''' Extra result columns are returned as System.Data.DataColumn definitions, not as names.
    ''' </summary>
    ReadOnly Property ExtraColumns() As System.Data.DataColumn()

    Sub Clear()
    ''' <summary>
    ''' This returns a success flag, not the query text, which is read through the SQL property.
    ''' </summary>
    Function GetSQL() As Boolean
    Function OperationTypeString() As String

#Region " SQL construcion "
    ''' <summary>
    ''' None of these clause builders takes arguments or returns a value, so each can only work from
    ''' the parameter properties and other state held by the implementer.
    ''' </summary>
    Sub GenerateSelectStatement()
    Sub GenerateFromStatement()
    Sub GenerateWhereStatement()
    Sub GenerateGroupByStatement()
    Sub GenerateHavingStatement()
    Sub GenerateOrderByStatement()
#End Region

    Sub ExpColumns()

End Interface
End Namespace
