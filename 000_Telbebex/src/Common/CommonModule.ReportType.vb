Namespace Common

    Partial Public Module CommonModule

        ''' <summary>
        ''' Report IDs (also the name of a report's settings file, report_&lt;ID&gt;v5.dat). Names that
        ''' the parts of one report form use for the same report have the same number. The
        ''' operations and documents reports of OperationsReport_Form carry the number of their
        ''' operation type (TOperType), so that the members named as in DocumentTypes agree with it;
        ''' the other reports are numbered from 101.
        ''' </summary>
        Public Enum ReportType As Integer
            ' Operations reports (OperationsReport_Form and its parts).
            rpt_DocInComing = TOperType.Delivery
            ''' <summary>
            ''' dbOperations_Deliveries and rpt_DocInComing both take TOperType.Delivery, 1, so both
            ''' names read and write the same settings file, report_1v5.dat.
            ''' </summary>
            dbOperations_Deliveries = TOperType.Delivery
            rpt_Sell = TOperType.Sale
            dbOperations_Sales = TOperType.Sale
            rpt_WasteList = TOperType.Waste
            dbOperations_Waste = TOperType.Waste
            rpt_DocRevision = TOperType.Revision
            dbOperations_Revisions = TOperType.Revision
            ''' <summary>
            ''' Takes Materials (5), the materials-out number, not Production (6). This keeps it
            ''' equal to DocumentTypes.rpt_Production, which is also 5.
            ''' </summary>
            rpt_Production = TOperType.Materials
            dbMat_Productions = TOperType.Materials
            rpt_WriteOut = TOperType.WriteOut
            dbOperations_WriteOuts = TOperType.WriteOut
            rpt_DocRequests = TOperType.Request
            Document_Inquiries = TOperType.Request
            rpt_DocOffer = TOperType.Offer
            Document_Offers = TOperType.Offer
            rpt_DocProformsBS = TOperType.ProformaInvoice
            Document_Proforms = TOperType.ProformaInvoice
            ''' <summary>
            ''' 15 is goods given to a client. The accounting (16) and return (17) numbers of a
            ''' client consignment get no report number of their own in this enum.
            ''' </summary>
            rpt_Consignation = TOperType.Consignation
            dbOperations_Consignment = TOperType.Consignation
            rpt_DocOrder = TOperType.Order
            Document_Orders = TOperType.Order
            ''' <summary>
            ''' Only the "in" numbers are used here: 20 for recipes, 22 for complex recipes and 24
            ''' for complex production. The "out" numbers 21, 23 and 25 never appear as report IDs.
            ''' </summary>
            rptRecipe = TOperType.RecipeIn
            Materials_Recipes = TOperType.RecipeIn
            rptComplexRecipe = TOperType.ComplexRecipeIn
            Document_ComplexRecipe = TOperType.ComplexRecipeIn
            rptComplexProduction = TOperType.ProductionProducts
            dbComplexProduction = TOperType.ProductionProducts
            rptDebitNotes = TOperType.DebitNote
            dbOperations_DebitNotes = TOperType.DebitNote
            rptCreditNotes = TOperType.CreditNote
            dbOperations_CreditNotes = TOperType.CreditNote
            ''' <summary>
            ''' Three names share 28. Enum.ToString on a shared value may give any one of them, so
            ''' compare these IDs by number, never by name.
            ''' </summary>
            rpt_Guarantees = TOperType.TechService
            dbOperations_GuaranteeCards = TOperType.TechService
            InternalExpencesServices = TOperType.TechService
            rptRefund = TOperType.Refund
            dbOperations_SalesReturn = TOperType.Refund
            rptTakeDebitNotes = TOperType.ReceivedDebitNote
            dbOperations_ReceivedDebitNotes = TOperType.ReceivedDebitNote
            rptTakeCreditNotes = TOperType.ReceivedCreditNote
            dbOperations_ReceivedCreditNotes = TOperType.ReceivedCreditNote
            rptInputControlReport = TOperType.InputControl
            dbOperations_InputControl = TOperType.InputControl
            ''' <summary>
            ''' OutputForConservation has the same value, 40, as the input control report. The two
            ''' therefore share report_40v5.dat.
            ''' </summary>
            OutputForConservation = TOperType.InputControl
            ''' <summary>
            ''' 41 is goods received from a supplier. The supplier accounting (42) and return (43)
            ''' numbers are not used as report IDs.
            ''' </summary>
            rptConsignationFromSupplier = TOperType.ConsignationBySupplier
            dbOperations_ConsignmentIn = TOperType.ConsignationBySupplier
            ''' <summary>
            ''' Numbers from 101 on lie above every TOperType value, the highest being eChangePrice
            ''' at 100. They therefore never clash with the operation-typed IDs above.
            ''' </summary>
            rpt_AllDocuments = 101
            dbOperations_All = 101
            ''' <summary>
            ''' Three names share 102. PriceLists and DocumentsList, for example, load and save the
            ''' same report_102v5.dat.
            ''' </summary>
            rptDocumentsList = 102
            DocumentsList = 102
            PriceLists = 102
            rptAccidentList = 103
            ''' <summary>
            ''' 104 is apart from dbOperations_Revisions (4), so this report keeps its settings in
            ''' its own file.
            ''' </summary>
            dbOperations_Revisions_Old = 104

            ' Further layouts of OperationsReport_Form (.3 and .4).
            DocumentPosition = 105
            RecipeRealization = 106
            InternalDocument = 107
            GeneralInternalDocument = 108
            GeneralRecipeRealization = 109
            SalesByParameters = 110
            OperationsByParameters = 111
            GeneralRecipeProduction = 112
            RecipeProduction = 113
            ArticlesByCounterparts = 114
            OperationsReport_Sale = 115
            OperationsReport_Buy = 116
            OperationsReport_Return = 117
            OperationsReport_PKO = 118
            OperationsReport_Reval = 119
            OperationsReport_PCO = 120
            OperationsReport_Expense = 121
            OperationsReport_Moving = 122
            OperationsReport_Production = 123
            OperationsReport_Reservation = 124
            OperationsReport_for_Sale = 125
            OperationsReport_for_PKO = 126
            OperationsReport_AccountReches = 127
            OperationsReport_PKO_for_CompletenessOfSale = 128
            OperationsReport_CPKO_for_CompletenessOfSale = 129
            AccountRegistersWithAxpense_Report = 130
            Barcode_Report = 131
            Common_Report = 132
            Group_Report = 133
            Story_Report = 134
            Stock_Moduls_Operations = 135
            OperationReport_Bussiness_Offer = 136
            OperationReport_Bussiness_Offer_for_Service = 137
            OperationsReport_Returns_Goods = 138
            OperationsReport_Returns_Goods_dogovor = 139
            OperationsReport_Returns_Services = 140
            ''' <summary>
            ''' The OperationsReport_Form layouts run without a break from 105 to 141. The next
            ''' block starts at 151.
            ''' </summary>
            OperationsReport_Returns_Services_dogovor = 141

            ' Documents reports (DocumentsReport_Form).
            rtPublishedInvoices = 151
            rtReceivedInvoices = 152
            ''' <summary>
            ''' rtDebitNotes (153) differs from rptDebitNotes (26), the DebitNote operation number.
            ''' Debit notes thus have separate settings files on the two forms; the same holds for
            ''' credit notes, 154 against 27.
            ''' </summary>
            rtDebitNotes = 153
            rtCreditNotes = 154
            rtReceivedDebitNotes = 155
            rtReceivedCreditNotes = 156
            rtProforms = 157

            ' Analysis reports (AnalysisReport_Form).
            GoodProfitReport = 161
            ''' <summary>
            ''' Each form's block starts on a new ten: 151, 161, 181, 191, 201. So a form's IDs can
            ''' grow there without reaching the next block.
            ''' </summary>
            GoodSaledQttyReport = 162
            GoodSaledValueReport = 163
            ObjectsByProfit = 164
            ObjectsByTurnover = 165
            ObjectsByOperations = 166
            PartnersByProfit = 167
            PartnersByTurnover = 168
            UsersProfitReport = 169
            UsersSaleQttyReport = 170
            UsersByOperations = 171
            ZeroOperationsReport = 172
            AverageBillReport = 173

            ' General operations reports (GeneralOperationsReport_Form).
            GeneralOperationsReportGoodsOperations = 181
            ''' <summary>
            ''' The GeneralOperationsReport_Form IDs pair sales (182 to 184) and deliveries (185 to
            ''' 187) by objects, partners and users, in the same order.
            ''' </summary>
            GeneralOperationsReportSellsByObjects = 182
            GeneralOperationsReportSellsByPartners = 183
            GeneralOperationsReportSellsByUsers = 184
            GeneralOperationsReportDeliveriesByObjects = 185
            GeneralOperationsReportDeliveriesByPartners = 186
            GeneralOperationsReportDeliveriesByUsers = 187

            ' Payments reports (PaymentsReport_Form).
            PaymentsReport_PaymentsByDocuments = 191
            PaymentsReport_PaymentsByPartners = 192
            PaymentsReport_PaymentsChronology = 193
            PaymentReport_Incomes = 194

            ' Quantity reports (QuantityReport_Form) and documents by sum (DocumentsBySumReport_Form).
            MinQtty = 201
            ''' <summary>
            ''' The quantity reports (201, 202) and documents-by-sum reports (203, 204) belong to
            ''' two forms but share the block from 201.
            ''' </summary>
            GoodsMinQtty = 202
            SellsBySum = 203
            DeliveryBySum = 204
        End Enum

    End Module

End Namespace
