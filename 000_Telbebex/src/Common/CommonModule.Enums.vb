Namespace Common

    Partial Public Module CommonModule

        ''' <summary>
        ''' Operation type: the number stored in operations.OperType, payments.OperType,
        ''' ecrreceipts.OperType and operationtype.ID (documents.OperType is this number + 100).
        ''' Names that mean the same operation have the same number. Numbers the report SQL writes
        ''' as literals: 1 delivery, 2 sale, 3 waste, 4 revision, 5/6 production materials/products,
        ''' 7/8 transfer (rows of the receiving / sending location), 11 write-off, 12 request, 13 offer,
        ''' 14 proforma, 15/16/17 consignment to a client given / accounted (invoice, counted with 2) /
        ''' returned, 19 order, 20/21 recipe in/out, 22/23 complex recipe in/out,
        ''' 24/25 complex production in/out, 26 debit note, 27 credit note, 28 guarantee card,
        ''' 34 refund, 36 advance payment, 37 received debit note, 38 received credit note,
        ''' 40 input control, 42 consignment accounted to a supplier (counted with 1),
        ''' 100 price setting (RaportDeGestiune).
        ''' </summary>
        Public Enum TOperType As Integer
            empty = 0

            Delivery = 1
            Del = 1
            eReceiptFromPartners = 1
            otFromPurveyor = 1

            Sale = 2
            Sales = 2
            eSaleJournal = 2

            Waste = 3
            otScrap = 3

            Revision = 4
            Rev = 4
            Inventory = 4
            eInventory = 4
            otInventory = 4

            ''' <summary>Production: materials out.</summary>
            Materials = 5
            ePaymentOfProducer = 5
            eProductsConsumption = 5
            otOutcomeProduction = 5

            ''' <summary>Production: products in.</summary>
            Production = 6
            eReceiptFromProducer = 6
            eProduction = 6
            otIncomeProduction = 6

            ''' <summary>Transfer: rows of the receiving location.</summary>
            StoreReceipt = 7
            eMoveFrom = 7

            ''' <summary>Transfer: rows of the sending location (the transfer document).</summary>
            StoreTransfer = 8
            Move = 8
            eMoveTo = 8
            otSendStorageStorage = 8

            WriteOut = 11
            Write_off = 11

            Request = 12

            Offer = 13

            ProformaInvoice = 14
            Proform = 14

            ''' <summary>Consignment to a client: goods given.</summary>
            Consignation = 15
            OrderTransferFrom_1 = 15

            ''' <summary>
            ''' Consignment to a client: accounting, the sale of the consigned goods with its invoice
            ''' (counted together with Sale: OperType = 2 OR OperType = 16).
            ''' </summary>
            Invoice = 16
            ConsignationAccounting = 16
            ReceiveConsignation = 16
            eDeliveryFromProducer = 16

            ''' <summary>Consignment to a client: goods returned.</summary>
            ReturnConsignation = 17
            OrderTransferTo_1 = 17

            ComplexSale = 18
            eComplexFinalDelivery = 18

            Order = 19

            RecipeIn = 20
            RecipeOut = 21
            ComplexRecipeIn = 22
            ComplexRecipeOut = 23

            ''' <summary>Complex production: products in.</summary>
            ProductionProducts = 24
            eComplexReceiptFromProducer = 24

            ''' <summary>Complex production: materials out.</summary>
            ProductionMaterials = 25
            eComplexPaymentOfProducer = 25

            DebitNote = 26

            CreditNote = 27
            eInvoicedReturnToPartner = 27

            ''' <summary>Guarantee card.</summary>
            TechService = 28

            ''' <summary>Refund: goods returned by a client.</summary>
            Refund = 34
            eReturnFromPartner = 34
            otOutcomeFromClient = 34

            ''' <summary>Goods returned to a supplier.</summary>
            ReturnOut = 35
            otToPurveyor = 35

            Advance = 36

            ReceivedDebitNote = 37

            ReceivedCreditNote = 38
            eFreeDeliveryOfInvoicedGoods = 38

            InputControl = 40

            ''' <summary>Consignment from a supplier: goods received.</summary>
            ConsignationBySupplier = 41
            ''' <summary>Consignment from a supplier: accounting (a purchase, counted with Delivery).</summary>
            ReceiveConsignationBySupplier = 42
            ''' <summary>Consignment from a supplier: goods returned.</summary>
            ReceiveConsignationReturnBySupplier = 43

            IncomeCurrencyPayment = 44
            OUTCurrencyPayment = 45

            otFromSalesRetail = 46
            otToSalesRetail = 47
            otMoneyToConsignator = 48
            otNormativeProduction = 49
            otInvToProduction = 50
            otInvFromProduction = 51
            otOutcomeFromClient_AV = 52
            otOutcomeFromClient_EI = 53
            otSaleSpecs = 54
            otBusinessPayment = 55
            otTransformation = 56
            otLeasingPayment = 57

            ''' <summary>Price setting of a location (the latest one gives the current sale price).</summary>
            eChangePrice = 100
        End Enum

        ''' <summary>
        ''' Document kinds of the operation pickers of the operations reports. The values are
        ''' operation types (TOperType numbers; the reports write them into operations.OperType IN
        ''' (...)). Members named as in ReportType have the same number there.
        ''' </summary>
        Public Enum DocumentTypes As Integer
            rpt_InComing = TOperType.Delivery
            rpt_OutComing = TOperType.Sale
            rpt_Spoil = TOperType.Waste
            rpt_Revision = TOperType.Revision
            rpt_Production = TOperType.Materials
            rpt_TransferSDS = TOperType.StoreTransfer
            rpt_WriteOut = TOperType.WriteOut
            rpt_DocRequests = TOperType.Request
            rpt_Offer = TOperType.Offer
            rpt_Proforms = TOperType.ProformaInvoice
            rpt_ConsigAcct = TOperType.Consignation
            rpt_ConsigChrg = TOperType.ConsignationAccounting
            rpt_ConsigRtrn = TOperType.ReturnConsignation
            rpt_DocOrder = TOperType.Order
            rpt_Recipe = TOperType.RecipeIn
            rpt_ComplexRecipe = TOperType.ComplexRecipeIn
            rpt_ComplexProduction = TOperType.ProductionProducts
            rpt_DebitNote = TOperType.DebitNote
            rptDebitNotes = TOperType.DebitNote
            rpt_CreditNote = TOperType.CreditNote
            rptCreditNotes = TOperType.CreditNote
            rpt_DocGuarantee = TOperType.TechService
            rptRefund = TOperType.Refund
            rpt_TakedDebitNotes = TOperType.ReceivedDebitNote
            rpt_TakedCreditNotes = TOperType.ReceivedCreditNote
            rpt_InputControl = TOperType.InputControl
            rpt_RecieveConsigAcct = TOperType.ConsignationBySupplier
            rpt_RecieveConsigChrg = TOperType.ReceiveConsignationBySupplier
            rpt_RecieveConsigRtrn = TOperType.ReceiveConsignationReturnBySupplier
        End Enum

        Public Enum TLanguage As Integer
            lngNone = 0

            Bulgarian = 1
            LNG_BULGARIAN = 1
            LangBG = 1
            lngBulgarian = 1
            ltBulgarian = 1
            bgWindows1251 = 1

            English = 2
            lgEnglish = 2
            ltEnglish = 2
            enEng = 2
            enWindows1252 = 2

            Russian = 3
            LNG_RUSSIAN = 3
            ltRussian = 3
            enRus = 3
            ruWindows1251 = 3

            Greek = 4
            LNG_GREEK = 4
            lgGreek = 4
            lngGreek = 4
            ltGreek = 4
            LangEL = 4

            Romanian = 5
            lgRomana = 5
            lgRomanian = 5
            lngRomanian = 5
            ltRomanian = 5
            roWindows1251 = 5

            Turkish = 6
            Turki = 6
            LNG_TURKISH = 6
            lngTurkish = 6
            ltTurkish = 6

            Serbian = 7
            lngSerbian = 7
            ltSerbian = 7

            Macedonian = 8
            ltMacedonian = 8
            LangMK = 8
            mkWindows1251 = 8

            Albanian = 9
            lngAlbanian = 9
            ltAlbanian = 9

            German = 10
            lgDeutsch = 10
            ltGerman = 10

            Polish = 11
            lgPolski = 11
            ltPolish = 11

            Spanish = 12
            lgEspañol = 12
            LangES = 12

            French_Language = 13
            lgFrançais = 13
            LangFR = 13

            Italian = 14
            LNG_ITALIAN = 14
            LangIT = 14

            Croatian = 15
            LNG_CROATIAN = 15
            lgCroatian = 15

            Dutch = 16
            LNG_DUTCH = 16

            Czech = 17
            Check = 17

            Hungarian = 18
            Norwegian = 19

            Ukrainian = 20
            ukrWindows1251 = 20

            Armenian = 21
            Arabic = 22

            Vietnamese = 23
            lgVietnamese = 23

            Latvian = 24
            lgLV = 24

            Danish = 25
            enDan = 25

            lgCustom = 26
            CrossPlatform = 27
        End Enum

        Public Enum TCountry As Integer
            AnotherCountry = 0
            Bulgaria = 1
            cnBulgaria = 1
            Russia = 2
            cRussia = 2
            cnRussia = 2
            Romania = 3
            cnRomania = 3
            Kazakhstan = 4
            cnKazakhstan = 4
            USA = 5
            US = 5
            Canada = 6
            CA = 6
            Ukraine = 7
            cnUkraine = 7
            Moldova = 8
            cnMoldova = 8
            Macedonia = 9
            cnMacedonia = 9
            Kyrgyzstan = 10
            cnKyrgyzstan = 10
            Armenia = 11
            Belarus = 12
            Greece = 13
            SouthAfrica = 14
            ''' <summary>English-speaking countries other than USA and Canada (US documents).</summary>
            EN = 15
            EC = 16
            EC_Classic = 17
        End Enum

        Public Enum TCountryGroups As Integer
            ''' <summary>Countries whose operation list from a report has no amount (see CountryGroup).</summary>
            NoAmount = 1
        End Enum

        Public Enum TDocStyles As Integer
            None = 0
            DDefault = 0
            dsNone = 0
            Styl01 = 1
            docStyle01 = 1
            Styl02 = 2
            docStyle02 = 2
            Styl03 = 3
            docStyle03 = 3
            Styl04 = 4
            docStyle04 = 4
            Styl05 = 5
            docStyle05 = 5
            Styl06 = 6
            docStyle06 = 6
            Styl07 = 7
            docStyle07 = 7
            StylSpecial = 8
            Special = 8
            docStyle08 = 8
            DesertYellow = 9
            ForestGreen = 10
            VolcanoRed = 11
            TurquoiseBlue = 12
            NeutralGray = 13
            Logo = 14
            Matrix = 15
        End Enum

        ''' <summary>
        ''' What printing a document does with e-mail. The numbers are compared as such
        ''' (UserReportsDocument: 0 print, 1 send, 2 print and send, 3 stop).
        ''' </summary>
        Public Enum PrintAndSendEmail As Integer
            None = 0
            Print = 0
            Send = 1
            SendByEmail = 1
            PrintAndSend = 2
            PrintAndSendByEmail = 2
            PrintAndSendEmail = 2
            None_Exit = 3
            ExportOnly = 4
        End Enum

        Public Enum enNomencGroups As Integer
            Goods = 0
            good = 0
            Partners = 1
            partner = 1
            Objects = 2
            Users = 3
        End Enum

        ''' <summary>
        ''' The kind of database the configuration works with. MariaDB is the MySQL kind.
        ''' </summary>
        Public Enum TDBAccessType As Integer
            Access = 0
            Access2000 = 0
            MS_SQL = 1
            msSQL = 1
            MSSQL2005_2008 = 1
            MSSQL2012 = 1
            MSSQLSingleUser = 2
            MySQL = 3
            MySQL5 = 3
            ADO = 4
            dtExcel = 5
        End Enum

        ''' <summary>
        ''' The database kind of a document or user report. Its numbers match TDBAccessType
        ''' (DocumentSelectionForm.ConvertDBType passes them through).
        ''' </summary>
        Public Enum DatabaseType As Integer
            NoType = -1
            unKnown = -1
            Access = 0
            MSSQL = 1
            MSSQLSingleUser = 2
            MySQL = 3
            ADO = 4
            Excel = 5
        End Enum

        ''' <summary>
        ''' Commands of the task pane of a report result; handled through Delegates.
        ''' </summary>
        Public Enum ReportResultsCommands As Integer
            empty = 0
            NoCommand = 1
            ReprintInvoice = 2
            ReprintOperation = 3
            EditOperation = 4
            CreateOperation = 5
            OpenConsignation = 6
            CreateConsignationAccountingFromInvoice = 7
            CreatePayment = 8
        End Enum

        Public Enum ReportResultViewType As Integer
            DBGrid = 0
            ReportGridView = 1
            TextString = 2
            MetaFile = 3
        End Enum

        ''' <summary>
        ''' users.UserLevel (0..3).
        ''' </summary>
        Public Enum UserLevel As Integer
            Seller = 0
            SellerUser = 0
            Employee = 1
            Manager = 2
            Owner = 3
        End Enum

        Public Enum PermisionType As Integer
            Disabled = 0
            Enabled = 1
            Hidden = 2
        End Enum

        Public Enum TDiscountMethod As Integer
            BeforeVAT = 0
            AfterVAT = 1
        End Enum

        ''' <summary>
        ''' A group chosen in a group picker: its ID (negative for a deleted group) and code
        ''' (Code LIKE 'code%' selects the group with its subgroups).
        ''' </summary>
        Public Structure TGroupResult
            Public ID As Integer
            Public Code As String
            Public Name As String
        End Structure

        Public Enum ArithmeticOperators As Integer
            Addition = 0
            Substraction = 1
            Multiplication = 2
            Division = 3
            MultipluPercentPlus = 4
            DivisionPercentPlus = 5
            DivisionPercentMinus = 6
        End Enum

        ''' <summary>Kind of a form (only imported by DocumentsReport_Form; no member is used).</summary>
        Public Enum TForm As Integer
            tfDefault = 0
        End Enum

    End Module

End Namespace
