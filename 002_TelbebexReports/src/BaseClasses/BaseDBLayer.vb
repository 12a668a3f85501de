' Holds the filter parameters that the report data layers share, and builds each report's SQL text
' from fragments that subclasses supply. Callers set the p-prefixed parameter properties, plus
' Config, ReportType and the database handles, then call GetSQL. GetSQL runs the six overridable
' Generate steps and joins their protected string fragments into the SQL property in select, from,
' where, group by, having, order by order. ExtraColumns works the same way: it rebuilds its array
' through the overridable ExpColumns on every read. GetResultDataSet returns Nothing here, so a
' subclass must override it to produce a DataSet. Clear resets the SQL fragments and a fixed
' subset of the parameters; it runs from the constructor and from Dispose, so a new or disposed
' instance holds empty SQL.
Imports Telbebex.Common
Namespace BaseClasses
    ''' <summary>
    ''' Base class that contains common properties and methods 
    ''' for all the data layers of the reports
    ''' </summary>
    Public Class BaseDBLayer
        Implements IDisposable, IBaseDBLayer

#Region "Properties"
        ''' <summary>
        ''' Transaction number filter. Clear does not reset it, so its value survives a Clear on the
        ''' same instance.
        ''' </summary>
        Private m_transactionNumber As ReportParameterClass
        ''' <summary>
        ''' Date range bounds. Range-like filters (dates, times, document and invoice numbers,
        ''' prices, quantities, discount, lot dates) are held as ReportParameterRestrictClass, while
        ''' single-value filters use ReportParameterClass.
        ''' </summary>
        Private m_dtFrom As ReportParameterRestrictClass
        Private m_dtTo As ReportParameterRestrictClass
        Private m_docFrom As ReportParameterRestrictClass
        Private m_docTo As ReportParameterRestrictClass
        ''' <summary>
        ''' Second document number range. Clear resets m_docFrom and m_docTo but leaves this pair
        ''' and the invoice range below untouched.
        ''' </summary>
        Private m_docFrom2 As ReportParameterRestrictClass
        Private m_docTo2 As ReportParameterRestrictClass
        Private m_invFrom As ReportParameterRestrictClass
        Private m_invTo As ReportParameterRestrictClass
        ''' <summary>
        ''' Time bounds, held apart from the date bounds. Clear does not reset them.
        ''' </summary>
        Private m_timeFrom As ReportParameterRestrictClass
        Private m_timeTo As ReportParameterRestrictClass
        ''' <summary>
        ''' Clear resets the good name, code, group, first barcode, first catalog, type, quantity
        ''' and price to Nothing.
        ''' </summary>
        Private m_goodName As ReportParameterClass
        Private m_goodCode As ReportParameterClass
        Private m_goodGroup As ReportParameterClass
        Private m_goodBarCode As ReportParameterClass
        Private m_goodCatalog As ReportParameterClass
        Private m_goodType As ReportParameterClass
        Private m_goodQtty As ReportParameterClass
        Private m_goodPrice As ReportParameterRestrictClass
        ''' <summary>
        ''' Clear leaves all of these untouched: the second and third barcode and catalog, both
        ''' measures, the VAT group, the min and nominal quantity, the incoming price, the
        ''' description and the very-used flag.
        ''' </summary>
        Private m_goodBarcode2 As ReportParameterClass
        Private m_goodBarcode3 As ReportParameterClass
        Private m_goodCatalog2 As ReportParameterClass
        Private m_goodCatalog3 As ReportParameterClass
        Private m_goodMeasure1 As ReportParameterClass
        Private m_goodMeasure2 As ReportParameterClass
        Private m_goodVATGroup As ReportParameterClass
        Private m_goodMinQtty As ReportParameterRestrictClass
        Private m_goodNomQtty As ReportParameterRestrictClass
        Private m_goodPriceIn As ReportParameterRestrictClass
        Private m_goodDescription As ReportParameterClass
        Private m_goodIsVeryUsed As ReportParameterClass
        ''' <summary>
        ''' Clear resets the partner company, group, type, price group, city and very-used flag.
        ''' </summary>
        Private m_partCompany As ReportParameterClass
        Private m_partGroup As ReportParameterClass
        Private m_partType As ReportParameterClass
        Private m_partPriceGroup As ReportParameterClass
        Private m_partCity As ReportParameterClass
        Private m_partIsVeryUsed As ReportParameterClass
        ''' <summary>
        ''' From the discount down to the last bank field, Clear resets none of the partner fields.
        ''' </summary>
        Private m_partDiscount As ReportParameterRestrictClass
        Private m_partMOL As ReportParameterClass
        Private m_partAddress As ReportParameterClass
        Private m_partPhone As ReportParameterClass
        Private m_partFax As ReportParameterClass
        Private m_partMail As ReportParameterClass
        Private m_partBulstat As ReportParameterClass
        Private m_partBankName As ReportParameterClass
        Private m_partBankCode As ReportParameterClass
        Private m_partBankAcct As ReportParameterClass
        Private m_partBankVATName As ReportParameterClass
        Private m_partBankVATCode As ReportParameterClass
        ''' <summary>
        ''' Backing field for pPartnerBankVATAcct, with the word Bank appearing twice in its name.
        ''' </summary>
        Private m_partBankBankVATAcct As ReportParameterClass
        ''' <summary>
        ''' Object filters, all reset by Clear. m_objFrom and m_objTo are plain ReportParameterClass
        ''' values, not the range type used for the other from/to pairs.
        ''' </summary>
        Private m_objName As ReportParameterClass
        Private m_objCode As ReportParameterClass
        Private m_objGroup As ReportParameterClass
        Private m_objIsVeryUsed As ReportParameterClass
        Private m_objFrom As ReportParameterClass
        Private m_objTo As ReportParameterClass
        ''' <summary>
        ''' Clear resets the user name, code, group, level and very-used flag, but not m_usrObject
        ''' or m_usrCompany.
        ''' </summary>
        Private m_usrName As ReportParameterClass
        Private m_usrObject As ReportParameterClass
        Private m_usrCompany As ReportParameterClass
        Private m_usrCode As ReportParameterClass
        Private m_usrGroup As ReportParameterClass
        Private m_usrLevel As ReportParameterClass
        Private m_usrIsVeryUsed As ReportParameterClass
        ''' <summary>
        ''' Both operation fields are reset by Clear. m_operLot is not gated by Config.Lot, unlike
        ''' the lot serial and location getters.
        ''' </summary>
        Private m_operType As ReportParameterClass
        Private m_operLot As ReportParameterClass
        ''' <summary>
        ''' Clear resets every lot field. The pLotSerial and pLotLocation getters may also replace
        ''' m_lotSerial and m_lotLocation with a fresh empty parameter.
        ''' </summary>
        Private m_lotSerial As ReportParameterClass
        Private m_lotProductionDateFrom As ReportParameterRestrictClass
        Private m_lotProductionDateTo As ReportParameterRestrictClass
        Private m_lotEndDateFrom As ReportParameterRestrictClass
        Private m_lotEndDateTo As ReportParameterRestrictClass
        Private m_lotLocation As ReportParameterClass
        ''' <summary>
        ''' Clear resets the quantity range. It does not reset the sort field, note or manufacturer.
        ''' </summary>
        Private m_Quantity As ReportParameterRestrictClass
        Private m_sortBy As ReportParameterClass
        Private m_Note As ReportParameterClass
        Private m_Manufacturer As ReportParameterClass
        ''' <summary>
        ''' Generic slots with no fixed meaning in this class. Only m_Extra is reset by Clear;
        ''' Extra2, Extra3 and both restrict slots keep their values.
        ''' </summary>
        Private m_Extra As ReportParameterClass
        Private m_Extra2 As ReportParameterClass
        Private m_Extra3 As ReportParameterClass
        Private m_ExtraRestrict As ReportParameterRestrictClass
        Private m_ExtraRestrict2 As ReportParameterRestrictClass

        ''' <summary>
        ''' Plain accessor with no validation or defaulting, as are all the p-properties except
        ''' pLotSerial and pLotLocation.
        ''' </summary>
        Public Property pTransactionNumber As ReportParameterClass Implements IBaseDBLayer.pTransactionNumber
            Get
                Return m_transactionNumber
            End Get
            Set(ByVal value As ReportParameterClass)
                m_transactionNumber = value
            End Set
        End Property

        ''' <summary>
        ''' Pairs with pDateTo. The base class never compares the two bounds, so an inverted range
        ''' is passed on as set.
        ''' </summary>
        Public Property pDateFrom() As ReportParameterRestrictClass Implements IBaseDBLayer.pDateFrom
            Get
                Return m_dtFrom
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_dtFrom = Value
            End Set
        End Property
        Public Property pDateTo() As ReportParameterRestrictClass Implements IBaseDBLayer.pDateTo
            Get
                Return m_dtTo
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_dtTo = Value
            End Set
        End Property

        ''' <summary>
        ''' Clear never resets the time bounds, so a new report built on the same instance inherits
        ''' them unless they are reassigned.
        ''' </summary>
        Public Property pTimeFrom() As ReportParameterRestrictClass Implements IBaseDBLayer.pTimeFrom
            Get
                Return m_timeFrom
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_timeFrom = Value
            End Set
        End Property
        Public Property pTimeTo() As ReportParameterRestrictClass Implements IBaseDBLayer.pTimeTo
            Get
                Return m_timeTo
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_timeTo = Value
            End Set
        End Property

        ''' <summary>
        ''' First document range. Clear resets it, unlike the second range exposed by pDocNoFrom2
        ''' and pDocNoTo2.
        ''' </summary>
        Public Property pDocNoFrom() As ReportParameterRestrictClass Implements IBaseDBLayer.pDocNoFrom
            Get
                Return m_docFrom
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_docFrom = Value
            End Set
        End Property
        Public Property pDocNoTo() As ReportParameterRestrictClass Implements IBaseDBLayer.pDocNoTo
            Get
                Return m_docTo
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_docTo = Value
            End Set
        End Property
        ''' <summary>
        ''' Second document range, for reports that filter on two document numbers. Clear keeps its
        ''' value.
        ''' </summary>
        Public Property pDocNoFrom2() As ReportParameterRestrictClass Implements IBaseDBLayer.pDocNoFrom2
            Get
                Return m_docFrom2
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_docFrom2 = Value
            End Set
        End Property

        Public Property pDocNoTo2() As ReportParameterRestrictClass Implements IBaseDBLayer.pDocNoTo2
            Get
                Return m_docTo2
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_docTo2 = Value
            End Set
        End Property
        ''' <summary>
        ''' Invoice number range. Clear leaves it unchanged.
        ''' </summary>
        Public Property pInvoiceNoFrom() As ReportParameterRestrictClass Implements IBaseDBLayer.pInvoiceNoFrom
            Get
                Return m_invFrom
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_invFrom = Value
            End Set
        End Property
        Public Property pInvoiceNoTo() As ReportParameterRestrictClass Implements IBaseDBLayer.pInvoiceNoTo
            Get
                Return m_invTo
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_invTo = Value
            End Set
        End Property
        ''' <summary>
        ''' First barcode filter, reset by Clear; pGoodBarcode2 and pGoodBarcode3 are not.
        ''' </summary>
        Public Property pGoodBarCode() As ReportParameterClass Implements IBaseDBLayer.pGoodBarCode
            Get
                Return m_goodBarCode
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_goodBarCode = Value
            End Set
        End Property
        Public Property pGoodCatalog() As ReportParameterClass Implements IBaseDBLayer.pGoodCatalog
            Get
                Return m_goodCatalog
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_goodCatalog = Value
            End Set
        End Property
        Public Property pGoodCode() As ReportParameterClass Implements IBaseDBLayer.pGoodCode
            Get
                Return m_goodCode
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_goodCode = Value
            End Set
        End Property
        Public Property pGoodGroup() As ReportParameterClass Implements IBaseDBLayer.pGoodGroup
            Get
                Return m_goodGroup
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_goodGroup = Value
            End Set
        End Property
        Public Property pGoodName() As ReportParameterClass Implements IBaseDBLayer.pGoodName
            Get
                Return m_goodName
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_goodName = Value
            End Set
        End Property

        ''' <summary>
        ''' Price is held as a range type, while pGoodQtty below is a single-value parameter.
        ''' </summary>
        Public Property pGoodPrice() As ReportParameterRestrictClass Implements IBaseDBLayer.pGoodPrice
            Get
                Return m_goodPrice
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_goodPrice = Value
            End Set
        End Property

        ''' <summary>
        ''' Single-value quantity parameter, distinct from the range held by pQuantity.
        ''' </summary>
        Public Property pGoodQtty() As ReportParameterClass Implements IBaseDBLayer.pGoodQtty
            Get
                Return m_goodQtty
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_goodQtty = Value
            End Set
        End Property
        Public Property pGoodType() As ReportParameterClass Implements IBaseDBLayer.pGoodType
            Get
                Return m_goodType
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_goodType = Value
            End Set
        End Property
        ''' <summary>
        ''' Second and third barcode and catalog filters. Clear keeps all four.
        ''' </summary>
        Public Property pGoodBarcode2() As ReportParameterClass Implements IBaseDBLayer.pGoodBarcode2
            Get
                Return m_goodBarcode2
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_goodBarcode2 = Value
            End Set
        End Property
        Public Property pGoodBarcode3() As ReportParameterClass Implements IBaseDBLayer.pGoodBarcode3
            Get
                Return m_goodBarcode3
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_goodBarcode3 = Value
            End Set
        End Property
        Public Property pGoodCatalog2() As ReportParameterClass Implements IBaseDBLayer.pGoodCatalog2
            Get
                Return m_goodCatalog2
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_goodCatalog2 = Value
            End Set
        End Property
        Public Property pGoodCatalog3() As ReportParameterClass Implements IBaseDBLayer.pGoodCatalog3
            Get
                Return m_goodCatalog3
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_goodCatalog3 = Value
            End Set
        End Property
        Public Property pGoodMeasure1() As ReportParameterClass Implements IBaseDBLayer.pGoodMeasure1
            Get
                Return m_goodMeasure1
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_goodMeasure1 = Value
            End Set
        End Property
        Public Property pGoodMeasure2() As ReportParameterClass Implements IBaseDBLayer.pGoodMeasure2
            Get
                Return m_goodMeasure2
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_goodMeasure2 = Value
            End Set
        End Property

        ''' <summary>
        ''' Min and nominal quantities and incoming price are range parameters. Clear leaves them
        ''' unchanged.
        ''' </summary>
        Public Property pGoodMinQtty() As ReportParameterRestrictClass Implements IBaseDBLayer.pGoodMinQtty
            Get
                Return m_goodMinQtty
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_goodMinQtty = Value
            End Set
        End Property
        Public Property pGoodNomQtty() As ReportParameterRestrictClass Implements IBaseDBLayer.pGoodNomQtty
            Get
                Return m_goodNomQtty
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_goodNomQtty = Value
            End Set
        End Property
        Public Property pGoodPriceIn() As ReportParameterRestrictClass Implements IBaseDBLayer.pGoodPriceIn
            Get
                Return m_goodPriceIn
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_goodPriceIn = Value
            End Set
        End Property
        Public Property pGoodDescription() As ReportParameterClass Implements IBaseDBLayer.pGoodDescription
            Get
                Return m_goodDescription
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_goodDescription = Value
            End Set
        End Property
        Public Property pGoodIsVeryUsed() As ReportParameterClass Implements IBaseDBLayer.pGoodIsVeryUsed
            Get
                Return m_goodIsVeryUsed
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_goodIsVeryUsed = Value
            End Set
        End Property
        ''' <summary>
        ''' Operation lot filter. Its getter always returns the stored value, whatever Config.Lot
        ''' holds.
        ''' </summary>
        Public Property pOperationLot() As ReportParameterClass Implements IBaseDBLayer.pOperationLot
            Get
                Return m_operLot
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_operLot = Value
            End Set
        End Property
        Public Property pObjectCode() As ReportParameterClass Implements IBaseDBLayer.pObjectCode
            Get
                Return m_objCode
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_objCode = Value
            End Set
        End Property
        ''' <summary>
        ''' Object from/to bounds use ReportParameterClass, so any range handling depends on how the
        ''' parameter object is read.
        ''' </summary>
        Public Property pObjectFrom() As ReportParameterClass Implements IBaseDBLayer.pObjectFrom
            Get
                Return m_objFrom
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_objFrom = Value
            End Set
        End Property
        Public Property pObjectGroup() As ReportParameterClass Implements IBaseDBLayer.pObjectGroup
            Get
                Return m_objGroup
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_objGroup = Value
            End Set
        End Property
        Public Property pObjectIsVeryUsed() As ReportParameterClass Implements IBaseDBLayer.pObjectIsVeryUsed
            Get
                Return m_objIsVeryUsed
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_objIsVeryUsed = Value
            End Set
        End Property
        Public Property pObjectName() As ReportParameterClass Implements IBaseDBLayer.pObjectName
            Get
                Return m_objName
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_objName = Value
            End Set
        End Property
        Public Property pObjectTo() As ReportParameterClass Implements IBaseDBLayer.pObjectTo
            Get
                Return m_objTo
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_objTo = Value
            End Set
        End Property
        Public Property pOperationType() As ReportParameterClass Implements IBaseDBLayer.pOperationType
            Get
                Return m_operType
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_operType = Value
            End Set
        End Property
        ''' <summary>
        ''' Partner city, reset by Clear together with the other main partner filters.
        ''' </summary>
        Public Property pPartnerCity() As ReportParameterClass Implements IBaseDBLayer.pPartnerCity
            Get
                Return m_partCity
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partCity = Value
            End Set
        End Property
        Public Property pPartnerCompany() As ReportParameterClass Implements IBaseDBLayer.pPartnerCompany
            Get
                Return m_partCompany
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partCompany = Value
            End Set
        End Property
        Public Property pPartnerGroup() As ReportParameterClass Implements IBaseDBLayer.pPartnerGroup
            Get
                Return m_partGroup
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partGroup = Value
            End Set
        End Property
        Public Property pPartnerIsVeryUsed() As ReportParameterClass Implements IBaseDBLayer.pPartnerIsVeryUsed
            Get
                Return m_partIsVeryUsed
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partIsVeryUsed = Value
            End Set
        End Property
        Public Property pPartnerPriceGroup() As ReportParameterClass Implements IBaseDBLayer.pPartnerPriceGroup
            Get
                Return m_partPriceGroup
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partPriceGroup = Value
            End Set
        End Property
        Public Property pPartnerType() As ReportParameterClass Implements IBaseDBLayer.pPartnerType
            Get
                Return m_partType
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partType = Value
            End Set
        End Property

        ''' <summary>
        ''' Partner discount is the only partner field held as a range type.
        ''' </summary>
        Public Property pPartnerDiscount() As ReportParameterRestrictClass Implements IBaseDBLayer.pPartnerDiscount
            Get
                Return m_partDiscount
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_partDiscount = Value
            End Set
        End Property
        Public Property pPartnerAddress() As ReportParameterClass Implements IBaseDBLayer.pPartnerAddress
            Get
                Return m_partAddress
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partAddress = Value
            End Set
        End Property
        Public Property pPartnerBankAcct() As ReportParameterClass Implements IBaseDBLayer.pPartnerBankAcct
            Get
                Return m_partBankAcct
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partBankAcct = Value
            End Set
        End Property
        ''' <summary>
        ''' Reads and writes m_partBankBankVATAcct.
        ''' </summary>
        Public Property pPartnerBankVATAcct() As ReportParameterClass Implements IBaseDBLayer.pPartnerBankVATAcct
            Get
                Return m_partBankBankVATAcct
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partBankBankVATAcct = Value
            End Set
        End Property
        Public Property pPartnerBankCode() As ReportParameterClass Implements IBaseDBLayer.pPartnerBankCode
            Get
                Return m_partBankCode
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partBankCode = Value
            End Set
        End Property
        Public Property pPartnerBankName() As ReportParameterClass Implements IBaseDBLayer.pPartnerBankName
            Get
                Return m_partBankName
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partBankName = Value
            End Set
        End Property
        Public Property pPartnerBankVATCode() As ReportParameterClass Implements IBaseDBLayer.pPartnerBankVATCode
            Get
                Return m_partBankVATCode
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partBankVATCode = Value
            End Set
        End Property
        Public Property pPartnerBankVATName() As ReportParameterClass Implements IBaseDBLayer.pPartnerBankVATName
            Get
                Return m_partBankVATName
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partBankVATName = Value
            End Set
        End Property
        Public Property pPartnerBulstat() As ReportParameterClass Implements IBaseDBLayer.pPartnerBulstat
            Get
                Return m_partBulstat
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partBulstat = Value
            End Set
        End Property
        Public Property pPartnerMail() As ReportParameterClass Implements IBaseDBLayer.pPartnerMail
            Get
                Return m_partMail
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partMail = Value
            End Set
        End Property
        Public Property pPartnerFax() As ReportParameterClass Implements IBaseDBLayer.pPartnerFax
            Get
                Return m_partFax
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partFax = Value
            End Set
        End Property
        Public Property pPartnerMOL() As ReportParameterClass Implements IBaseDBLayer.pPartnerMOL
            Get
                Return m_partMOL
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partMOL = Value
            End Set
        End Property
        Public Property pPartnerPhone() As ReportParameterClass Implements IBaseDBLayer.pPartnerPhone
            Get
                Return m_partPhone
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_partPhone = Value
            End Set
        End Property
        Public Property pUserCode() As ReportParameterClass Implements IBaseDBLayer.pUserCode
            Get
                Return m_usrCode
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_usrCode = Value
            End Set
        End Property
        Public Property pUserGroup() As ReportParameterClass Implements IBaseDBLayer.pUserGroup
            Get
                Return m_usrGroup
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_usrGroup = Value
            End Set
        End Property
        Public Property pUserIsVeryUsed() As ReportParameterClass Implements IBaseDBLayer.pUserIsVeryUsed
            Get
                Return m_usrIsVeryUsed
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_usrIsVeryUsed = Value
            End Set
        End Property

        Public Property pUserLevel() As ReportParameterClass Implements IBaseDBLayer.pUserLevel
            Get
                Return m_usrLevel
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_usrLevel = Value
            End Set
        End Property
        Public Property pUserName() As ReportParameterClass Implements IBaseDBLayer.pUserName
            Get
                Return m_usrName
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_usrName = Value
            End Set
        End Property
        ''' <summary>
        ''' User object and company filters survive Clear, unlike the other user filters.
        ''' </summary>
        Public Property pUserObject() As ReportParameterClass Implements IBaseDBLayer.pUserObject
            Get
                Return m_usrObject
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_usrObject = Value
            End Set
        End Property
        Public Property pUserCompany() As ReportParameterClass Implements IBaseDBLayer.pUserCompany
            Get
                Return m_usrCompany
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_usrCompany = Value
            End Set
        End Property
        ''' <summary>
        ''' Sort choice. Clear keeps it, so the sort order carries over to the next report built on
        ''' this instance.
        ''' </summary>
        Public Property pSortBy() As ReportParameterClass Implements IBaseDBLayer.pSortBy
            Get
                Return m_sortBy
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_sortBy = Value
            End Set
        End Property
        ''' <summary>
        ''' Quantity range, reset by Clear.
        ''' </summary>
        Public Property pQuantity() As ReportParameterRestrictClass Implements IBaseDBLayer.pQuantity
            Get
                Return m_Quantity
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_Quantity = Value
            End Set
        End Property
        ''' <summary>
        ''' Extra slots. Their meaning is up to each subclass that reads them.
        ''' </summary>
        Public Property pExtra() As ReportParameterClass Implements IBaseDBLayer.pExtra
            Get
                Return m_Extra
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_Extra = Value
            End Set
        End Property
        Public Property pExtra2() As ReportParameterClass Implements IBaseDBLayer.pExtra2
            Get
                Return m_Extra2
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_Extra2 = Value
            End Set
        End Property
        Public Property pExtra3() As ReportParameterClass Implements IBaseDBLayer.pExtra3
            Get
                Return m_Extra3
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_Extra3 = Value
            End Set
        End Property
        Public Property pGoodVATGroup() As ReportParameterClass Implements IBaseDBLayer.pGoodVATGroup
            Get
                Return m_goodVATGroup
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_goodVATGroup = Value
            End Set
        End Property
        ''' <summary>
        ''' Restrict-typed extra slots for range filters. Clear keeps both.
        ''' </summary>
        Public Property pExtraRestrict() As ReportParameterRestrictClass Implements IBaseDBLayer.pExtraRestrict
            Get
                Return m_ExtraRestrict
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_ExtraRestrict = Value
            End Set
        End Property
        Public Property pExtraRestrict2() As ReportParameterRestrictClass Implements IBaseDBLayer.pExtraRestrict2
            Get
                Return m_ExtraRestrict2
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_ExtraRestrict2 = Value
            End Set
        End Property
        ''' <summary>
        ''' The lot date bounds use plain accessors with no Config.Lot check, unlike pLotSerial and
        ''' pLotLocation.
        ''' </summary>
        Public Property pLotProductionDateFrom() As ReportParameterRestrictClass Implements IBaseDBLayer.pLotProductionDateFrom
            Get
                Return m_lotProductionDateFrom
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_lotProductionDateFrom = Value
            End Set
        End Property
        Public Property pLotProductionDateTo() As ReportParameterRestrictClass Implements IBaseDBLayer.pLotProductionDateTo
            Get
                Return m_lotProductionDateTo
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_lotProductionDateTo = Value
            End Set
        End Property
        Public Property pLotEndDateFrom() As ReportParameterRestrictClass Implements IBaseDBLayer.pLotEndDateFrom
            Get
                Return m_lotEndDateFrom
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_lotEndDateFrom = Value
            End Set
        End Property
        Public Property pLotEndDateTo() As ReportParameterRestrictClass Implements IBaseDBLayer.pLotEndDateTo
            Get
                Return m_lotEndDateTo
            End Get
            Set(ByVal Value As ReportParameterRestrictClass)
                m_lotEndDateTo = Value
            End Set
        End Property
        ''' <summary>
        ''' The getter reads Config.Lot, so Config must be assigned before this property is read.
        ''' </summary>
        Public Property pLotSerial() As ReportParameterClass Implements IBaseDBLayer.pLotSerial
            Get
                ' When lots are disabled and the report type is not 80, any stored value is
                ' replaced. For example, Config.Lot False with another report type makes the
                ' condition True and the field is overwritten. Config.Lot False with report type
                ' 80, or Config.Lot True, makes it False and the stored value (possibly Nothing)
                ' is returned.
                If Not Config.Lot _
                       AndAlso _
                           Not (Me.ReportType = 80) Then
                    ' The replacement is an empty, String-typed parameter built with False. A new
                    ' object is created on every such read, so a value set through the setter is
                    ' lost as soon as the property is read.
                    Me.m_lotSerial = New ReportParameterClass("", GetType(System.String), False)
                End If
                Return m_lotSerial
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_lotSerial = Value
            End Set
        End Property
        ''' <summary>
        ''' Same gate as pLotSerial. With lots disabled and a report type other than 80, reads
        ''' return a fresh empty String parameter and discard any assigned value.
        ''' </summary>
        Public Property pLotLocation() As ReportParameterClass Implements IBaseDBLayer.pLotLocation
            Get
                If Not Config.Lot _
                       AndAlso _
                           Not (Me.ReportType = 80) Then
                    Me.m_lotLocation = New ReportParameterClass("", GetType(System.String), False)
                End If
                Return m_lotLocation
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_lotLocation = Value
            End Set
        End Property
        Public Property pNote() As ReportParameterClass Implements IBaseDBLayer.pNote
            Get
                Return m_Note
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_Note = Value
            End Set
        End Property
        Public Property pManufacturer() As ReportParameterClass Implements IBaseDBLayer.pManufacturer
            Get
                Return m_Manufacturer
            End Get
            Set(ByVal Value As ReportParameterClass)
                m_Manufacturer = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Source of the language used by OperationTypeString and of the Lot flag used by the lot
        ''' getters. Nothing in this class assigns it, so callers must set it.
        ''' </summary>
        Public Property Config() As Telbebex.Setup.Configuration
            Get
                Return m_config
            End Get
            Set(ByVal value As Telbebex.Setup.Configuration)
                m_config = value
            End Set
        End Property
        ''' <summary>
        ''' Stored only. The base class never queries this handle, and GetResultDataSet takes its
        ''' database as a parameter instead.
        ''' </summary>
        Public Property DBApplication() As Telbebex.Data.Database
            Get
                Return m_dbApplication
            End Get
            Set(ByVal value As Telbebex.Data.Database)
                m_dbApplication = value
            End Set
        End Property
        ''' <summary>
        ''' Replication database handle. Stored and returned; the base class does not use it.
        ''' </summary>
        Public Property DBReplication() As Telbebex.Data.Database
            Get
                Return m_dbReplication
            End Get
            Set(ByVal value As Telbebex.Data.Database)
                m_dbReplication = value
            End Set
        End Property
        ''' <summary>
        ''' Final statement produced by GetSQL and exposed through SQL. The six fragment fields that
        ''' follow are filled by the Generate steps and joined verbatim, so each fragment must carry
        ''' its own clause keyword and surrounding spaces.
        ''' </summary>
        Protected m_SQL As String
        ' for storing the select part
        Protected m_sSQL As String
        ' for storing the from part
        Protected m_fSQL As String
        ' for storing the where part
        Protected m_wSQL As String
        ' for storing the group by part
        Protected m_gSQL As String
        ' for storing the having part
        Protected m_hSQL As String
        ' for storing the order by part
        Protected m_oSQL As String
        ''' <summary>
        ''' Rebuilt on every read of ExtraColumns. The base ExpColumns leaves it Nothing.
        ''' </summary>
        Protected m_arrExtraColumns As System.Data.DataColumn()
        ''' <summary>
        ''' Set back to 0 by Clear and after each GetSQL build, so each build starts counting from
        ''' zero. The base class itself never increments it.
        ''' </summary>
        Protected m_ColumnCounter As Integer
        ''' <summary>
        ''' Report type, compared with 80 by the lot getters. Clear does not reset it.
        ''' </summary>
        Private m_reportType As Common.CommonModule.ReportType

        ''' <summary>
        ''' Protected wrappers over the fragment fields, so subclasses can read or replace a
        ''' fragment. GetSQL joins them with no separator; for example, "SELECT a" followed by "FROM
        ''' t" would run together as "SELECT aFROM t".
        ''' </summary>
        Protected Property SQLSelect() As String
            Get
                Return m_sSQL
            End Get
            Set(ByVal Value As String)
                m_sSQL = Value
            End Set
        End Property

        Protected Property SQLFrom() As String
            Get
                Return m_fSQL
            End Get
            Set(ByVal Value As String)
                m_fSQL = Value
            End Set
        End Property

        ''' <summary>
        ''' An empty WHERE fragment drops out of the concatenation, so a subclass with no filters
        ''' can leave it as Clear set it.
        ''' </summary>
        Protected Property SQLWhere() As String
            Get
                Return m_wSQL
            End Get
            Set(ByVal Value As String)
                m_wSQL = Value
            End Set
        End Property

        Protected Property SQLOrder() As String
            Get
                Return m_oSQL
            End Get
            Set(ByVal Value As String)
                m_oSQL = Value
            End Set
        End Property

        Protected Property SQLGroupBy() As String
            Get
                Return m_gSQL
            End Get
            Set(ByVal Value As String)
                m_gSQL = Value
            End Set
        End Property

        ''' <summary>
        ''' HAVING fragment. It is placed after GROUP BY in the joined statement whichever step
        ''' wrote it.
        ''' </summary>
        Protected Property SQLHaving() As String
            Get
                Return m_hSQL
            End Get
            Set(ByVal Value As String)
                m_hSQL = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns whatever the last GetSQL built. Reading it does not trigger a build, so it is
        ''' empty on a fresh instance or after Clear.
        ''' </summary>
        Public ReadOnly Property SQL() As String Implements IBaseDBLayer.SQL
            Get
                Return m_SQL
            End Get
        End Property

        ''' <summary>
        ''' Unlike SQL, this property recomputes on each read. The field is set to Nothing first, so
        ''' an override of ExpColumns that does not assign it yields Nothing instead of a stale
        ''' array.
        ''' </summary>
        Public ReadOnly Property ExtraColumns() As System.Data.DataColumn() Implements IBaseDBLayer.ExtraColumns
            Get
                ' update the arExtraColumns object
                m_arrExtraColumns = Nothing
                ' ExpColumns is overridable, so the returned array comes from the subclass. The
                ' base version yields Nothing.
                ExpColumns()
                Return m_arrExtraColumns
            End Get
        End Property

        ''' <summary>
        ''' The list is created once in the constructor and the same instance is returned, so
        ''' callers can add to it. Clear never empties it.
        ''' </summary>
        Public ReadOnly Property QueriesList() As List(Of String)
            Get
                Return m_queriesList
            End Get
        End Property

        ''' <summary>
        ''' Selects report-specific behaviour. In this class, only the lot getters read it.
        ''' </summary>
        Public Property ReportType() As Common.CommonModule.ReportType
            Get
                Return m_reportType
            End Get
            Set(ByVal value As Common.CommonModule.ReportType)
                m_reportType = value
            End Set
        End Property

        ''' <summary>
        ''' Created by the constructor. It is never reassigned here.
        ''' </summary>
        Protected m_queriesList As List(Of String)

        ''' <summary>
        ''' Clear runs first so that every fragment starts as an empty string and the counter as 0.
        ''' The constructor then sets m_SQL empty and creates the query list, which Clear does not
        ''' do.
        ''' </summary>
        Public Sub New()
            MyBase.new()
            ' Clears the obj. props
            Clear()
            m_SQL = ""
            m_queriesList = New List(Of String)()
        End Sub

#Region " IDisposable Members "
        ''' <summary>
        ''' Marks that Dispose(Boolean) has already run, so Clear is not repeated on later calls.
        ''' </summary>
        Protected disposed As Boolean = False
        ''' <summary>
        ''' Runs Clear only on the first call with disposing True. A call with disposing False
        ''' releases nothing but still sets the flag, so a later Dispose() skips Clear.
        ''' </summary>
        Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposed Then
                If disposing Then
                    Clear()
                End If
            End If
            Me.disposed = True
        End Sub

        ''' <summary>
        ''' Public entry point. It passes True so Clear runs, then tells the garbage collector not
        ''' to finalize this object.
        ''' </summary>
        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
#Region " Database management "
        ''' <summary>
        ''' Database handles and configuration, exposed through DBApplication, DBReplication and
        ''' Config. Clear leaves all three untouched.
        ''' </summary>
        Protected m_dbApplication As Telbebex.Data.Database
        Protected m_dbReplication As Telbebex.Data.Database
        Protected m_config As Telbebex.Setup.Configuration

        ''' <summary>
        ''' Resets the column counter, the final SQL and every fragment. It also sets a fixed subset
        ''' of the parameters to Nothing: the first date and document ranges, the main good and
        ''' partner fields, all object fields, most user fields, operation type and lot, quantity,
        ''' m_Extra and all lot fields. Every other parameter, plus Config, the database handles,
        ''' ReportType and the query list, keeps its value.
        ''' </summary>
        Public Sub Clear() Implements IBaseDBLayer.Clear
            m_ColumnCounter = 0
            m_dtFrom = Nothing
            m_dtTo = Nothing
            m_docFrom = Nothing
            m_docTo = Nothing
            m_goodName = Nothing
            m_goodCode = Nothing
            m_goodGroup = Nothing
            m_goodBarCode = Nothing
            m_goodCatalog = Nothing
            m_goodType = Nothing
            m_goodQtty = Nothing
            m_goodPrice = Nothing
            m_operLot = Nothing
            m_partCompany = Nothing
            m_partGroup = Nothing
            m_partType = Nothing
            m_partPriceGroup = Nothing
            m_partCity = Nothing
            m_partIsVeryUsed = Nothing
            m_objName = Nothing
            m_objCode = Nothing
            m_objGroup = Nothing
            m_objIsVeryUsed = Nothing
            m_objFrom = Nothing
            m_objTo = Nothing
            m_usrName = Nothing
            m_usrCode = Nothing
            m_usrGroup = Nothing
            m_usrLevel = Nothing
            m_usrIsVeryUsed = Nothing
            m_operType = Nothing
            m_Quantity = Nothing
            m_Extra = Nothing
            m_lotProductionDateFrom = Nothing
            m_lotProductionDateTo = Nothing
            m_lotEndDateFrom = Nothing
            m_lotEndDateTo = Nothing
            m_lotSerial = Nothing
            m_lotLocation = Nothing

            ' Fragments go back to empty strings, so a later GetSQL whose Generate steps add
            ' nothing yields an empty statement and returns False.
            m_SQL = ""
            m_sSQL = ""
            m_fSQL = ""
            m_wSQL = ""
            m_gSQL = ""
            m_hSQL = ""
            m_oSQL = ""
        End Sub


        ''' <summary>
        ''' GetSQL does not clear the fragments before generating, so a step a subclass does not
        ''' override contributes whatever its fragment already holds. That is the empty string after
        ''' construction or Clear.
        ''' </summary>
        Public Overridable Function GetSQL() As Boolean Implements IBaseDBLayer.GetSQL
            GenerateSelectStatement()
            GenerateFromStatement()
            GenerateWhereStatement()
            GenerateGroupByStatement()
            GenerateHavingStatement()
            GenerateOrderbyStatement()
            ' Joined in SQL clause order with no separator. For example, "SELECT a", " FROM t", "
            ' WHERE x = 1" and three empty fragments give "SELECT a FROM t WHERE x = 1".
            m_SQL = m_sSQL + m_fSQL + m_wSQL + m_gSQL + m_hSQL + m_oSQL
            ' The counter is reset after the build, so the next build starts counting from zero.
            m_ColumnCounter = 0
            ' True only when some fragment produced text. The base class alone yields an empty
            ' statement and returns False.
            Return m_SQL.Length > 0
        End Function

        ''' <summary>
        ''' The base version ignores dbApp and returns Nothing. Callers get data only from
        ''' subclasses that override it.
        ''' </summary>
        Public Overridable Function GetResultDataSet(ByVal dbApp As Telbebex.Data.Database) As System.Data.DataSet
            Return Nothing
        End Function
#End Region

        ''' <summary>
        ''' Returns a select-list fragment naming the operation type column for the configured
        ''' language. It has a leading space and a trailing comma so it can be placed inside a
        ''' column list.
        ''' </summary>
        Protected Function OperationTypeString() As String Implements IBaseDBLayer.OperationTypeString
            Dim result As String = ""
            ' Polish and Macedonian both map to the EN column. Any language not listed leaves the
            ' result empty, so nothing is added to the select list.
            Select Case Config.Language
                Case Common.CommonModule.TLanguage.ltAlbanian
                    ' For example, with Config.Language set to ltBulgarian the result is "
                    ' operationtype.BG, ", and with ltPolish it is " operationtype.EN, ".
                    result = " operationtype.SQ, "
                Case Common.CommonModule.TLanguage.ltPolish
                    result = " operationtype.EN, "
                Case Common.CommonModule.TLanguage.ltBulgarian
                    result = " operationtype.BG, "
                Case Common.CommonModule.TLanguage.ltEnglish
                    result = " operationtype.EN, "
                Case Common.CommonModule.TLanguage.ltGerman
                    result = " operationtype.DE, "
                Case Common.CommonModule.TLanguage.ltGreek
                    result = " operationtype.GR, "
                Case Common.CommonModule.TLanguage.ltMacedonian
                    result = " operationtype.EN, "
                Case Common.CommonModule.TLanguage.ltRomanian
                    result = " operationtype.RO, "
                Case Common.CommonModule.TLanguage.ltRussian
                    result = " operationtype.RU, "
                Case Common.CommonModule.TLanguage.ltSerbian
                    result = " operationtype.SR, "
                Case Common.CommonModule.TLanguage.ltTurkish
                    result = " operationtype.TR, "
            End Select
            Return result
        End Function

        ''' <summary>
        ''' Empty hook. It leaves m_gSQL as it was, which is the empty string after construction or
        ''' Clear.
        ''' </summary>
        Protected Overridable Sub GenerateGroupByStatement() Implements IBaseDBLayer.GenerateGroupByStatement
        End Sub

        ''' <summary>
        ''' Empty hook for the HAVING fragment. Override it only together with a GROUP BY fragment
        ''' that the HAVING text depends on.
        ''' </summary>
        Protected Overridable Sub GenerateHavingStatement() Implements IBaseDBLayer.GenerateHavingStatement
        End Sub

        ''' <summary>
        ''' Empty hook. Without an override, the statement has no ORDER BY unless m_oSQL was set
        ''' another way.
        ''' </summary>
        Protected Overridable Sub GenerateOrderbyStatement() Implements IBaseDBLayer.GenerateOrderByStatement
        End Sub

        ''' <summary>
        ''' Empty hook. Without an override the SELECT fragment stays empty, so GetSQL returns False
        ''' unless other fragments contain text.
        ''' </summary>
        Protected Overridable Sub GenerateSelectStatement() Implements IBaseDBLayer.GenerateSelectStatement
        End Sub

        ''' <summary>
        ''' Empty hook for the WHERE fragment, where subclasses would turn the p-parameters into
        ''' conditions.
        ''' </summary>
        Protected Overridable Sub GenerateWhereStatement() Implements IBaseDBLayer.GenerateWhereStatement
        End Sub

        ''' <summary>
        ''' Empty hook for the FROM fragment. It runs after the select step and before the where
        ''' step.
        ''' </summary>
        Protected Overridable Sub GenerateFromStatement() Implements IBaseDBLayer.GenerateFromStatement
        End Sub

        ''' <summary>
        ''' Base version produces no extra columns. ExtraColumns calls this on every read, so
        ''' overrides should build a new array each time.
        ''' </summary>
        Protected Overridable Sub ExpColumns() Implements IBaseDBLayer.ExpColumns
            m_arrExtraColumns = Nothing
        End Sub
    End Class
End Namespace
