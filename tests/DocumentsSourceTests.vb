' DocumentsSource on MariaDB rows: the print data of an invoice, a payment, an advance payment and a price
' revaluation, in the tables and columns the templates bind to (DocumentData, ChangePricesDataSet).
Imports System.Globalization
Imports System.Threading
Imports Telbebex.Common.CommonModule
Imports Telbebex.Documents
Imports Xunit

''' <summary>
''' The collection attribute puts these tests with every other test of that collection, and xUnit
''' runs the tests of one collection one at a time rather than in parallel.
''' </summary>
<Collection(TestDb.Collection)>
Public Class DocumentsSourceTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so every test gets its own
    ''' DocumentsData, and Dispose releases it once that test ends.
    ''' </summary>
    Private ReadOnly m_data As New DocumentsData()

    Public Sub Dispose() Implements IDisposable.Dispose
        m_data.Dispose()
    End Sub

    ''' <summary>
    ''' Each call builds a new DocumentsSource over the same Db and Config.
    ''' </summary>
    Private Function Source() As DocumentsSource
        Return New DocumentsSource(m_data.Db, m_data.Config)
    End Function

    <Fact>
    Public Sub InvoiceDataHoldsTheSaleItsPartnerGoodsVatAndPayment()
        Dim data As DataSet = Source().GetInvoiceData(TOperType.Sale, DocumentsData.InvoiceNumber, False)
        For Each name As String In {"MyCompany", "Partner", "OperationHeader", "Payment", "VatGroups", "Configuration", "OperationDetails"}
            ' The table name is passed as the message, so a failure names the table that is
            ' missing.
            Assert.True(data.Tables.Contains(name), name)
        Next
        Assert.Equal("Telbebex Ltd", data.Tables("MyCompany").Rows(0)("Company"))
        Assert.Equal("Doc Client Ltd", data.Tables("Partner").Rows(0)("Company"))
        Assert.Equal("BG950000001", data.Tables("Partner").Rows(0)("VatID"))

        Dim header As DataRow = data.Tables("OperationHeader").Rows(0)
        ' The value goes through CInt, so the comparison does not depend on the column's numeric
        ' type.
        Assert.Equal(DocumentsData.SaleAcct, CInt(header("ReceiptNo")))
        Assert.Equal(DocumentsData.InvoiceNumber, header("InvoiceNo"))
        ' CONVERT(char, date, 104) as MariaDB runs it: dd.MM.yyyy
        Assert.Equal("02.04.2031", CStr(header("ReceiptDate")).Trim())
        Assert.Equal("02.04.2031", CStr(header("InvoiceDate")).Trim())
        ' 4 x (2.5 + 0.5) + 2 x (3 + 0.6), prices without VAT
        Assert.Equal(19.2, CDbl(header("Total")), 6)
        ' The amount in words follows the total, here 19.2.
        Assert.Contains("Nineteen", CStr(header("ToWords")))
        ' The receipt info joins a document number and its date with " / ".
        Assert.Equal("9501 / 02.04.2031", header("ReceiptsInfo"))

        Dim details As DataTable = data.Tables("OperationDetails")
        ' The detail rows come back in goods order: Apples first with 4 at 2.5, then Pears.
        Assert.Equal(2, details.Rows.Count)
        Assert.Equal("Doc Apples", details.Rows(0)("GoodsName"))
        Assert.Equal(4.0, CDbl(details.Rows(0)("Qtty")))
        Assert.Equal(2.5, CDbl(details.Rows(0)("Price")), 6)
        Assert.Equal("Doc Pears", details.Rows(1)("GoodsName"))
        Assert.Equal("BGN", details.Rows(1)("CurrencyName"))

        Dim vat As DataRow = data.Tables("VatGroups").Rows(0)
        ' Both goods fall in this single VAT group: 16 = 4 x 2.5 + 2 x 3 and 3.2 = 4 x 0.5 + 2 x
        ' 0.6, which is 20% of 16.
        Assert.Equal(16.0, CDbl(vat("SubTotal")), 6)
        Assert.Equal(3.2, CDbl(vat("VATSubTotal")), 6)
        ' The invoice's payment type comes from its document.
        Assert.Equal("Cash", data.Tables("Payment").Rows(0)("PaymentType"))
        ' A flag of 0 agrees with prices stored without VAT.
        Assert.Equal(0, CInt(data.Tables("Configuration").Rows(0)("IsVATIncluded")))
    End Sub

    ' A received invoice found by its number and partner: its document once, whatever number of goods rows it has.
    <Fact>
    Public Sub ReceivedInvoiceDataHoldsItsDocumentOnce()
        Dim data As DataSet = Source().GetReceivedInvoiceData(TOperType.Sale, DocumentsData.InvoiceNumber, 9501, False)
        Assert.Equal("9501 / 02.04.2031", data.Tables("OperationHeader").Rows(0)("ReceiptsInfo"))
        ' There are two detail rows, one per good, while OperationHeader above holds that single
        ' document.
        Assert.Equal(2, data.Tables("OperationDetails").Rows.Count)
    End Sub

    <Fact>
    Public Sub PaymentDataHoldsThePaidAmountInFiguresAndWordsAndTheBalance()
        ' With -1 the paid amount is read from the stored rows, which give 10 here.
        Dim data As DataSet = Source().GetPaymentData(TOperType.Sale, DocumentsData.SaleAcct, -1)
        Dim payment As DataRow = data.Tables("Payment").Rows(0)
        ' Paid rows (Mode 1) only; the balance of the partner: -19.2 due + 10 paid + 50 advance.
        Assert.Equal(10.0, CDbl(payment("PaidAmount")), 6)
        Assert.Contains("Ten", CStr(payment("PaidAmountToWords")))
        Assert.Equal(40.8, CDbl(payment("Balance")), 6)
        Assert.Equal(50.0, CDbl(payment("PartnerAdvanceBalance")), 6)
        Assert.Equal("12.04.2031", CStr(payment("DueDate")).Trim())
        Assert.Equal("Doc Client Ltd", data.Tables("Partner").Rows(0)("Company"))
        Assert.Equal(2, data.Tables("OperationDetails").Rows.Count)
    End Sub

    <Fact>
    Public Sub PaidAmountGoesIntoTheSqlTheSameUnderADecimalCommaCulture()
        Dim saved As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("bg-BG")
        Try
            ' Under bg-BG the decimal separator is a comma, so 12.5 must come back as 12.5 and not
            ' as 12 or 125. The balance stays 40.8, so a paid amount passed in does not change the
            ' partner's balance.
            Dim data As DataSet = Source().GetPaymentData(TOperType.Sale, DocumentsData.SaleAcct, 12.5)
            Assert.Equal(12.5, CDbl(data.Tables("Payment").Rows(0)("PaidAmount")), 6)
            Assert.Equal(40.8, CDbl(data.Tables("Payment").Rows(0)("Balance")), 6)
        Finally
            ' The culture is restored in Finally, so a failed assertion cannot leave bg-BG on this
            ' thread for later tests.
            Thread.CurrentThread.CurrentCulture = saved
        End Try
    End Sub

    <Fact>
    Public Sub AdvancePaymentDataTakesThePartnerOfItsPayment()
        Dim data As DataSet = Source().GetAdvancePaymentData(DocumentsData.AdvanceAcct)
        Assert.Equal("Doc Client Ltd", data.Tables("Partner").Rows(0)("Company"))
        Assert.Equal(DocumentsData.AdvanceAcct, CInt(data.Tables("OperationHeader").Rows(0)("ReceiptNo")))
        ' 50 is the same advance that the payment test counts in the partner's balance.
        Assert.Equal(50.0, CDbl(data.Tables("Payment").Rows(0)("PaidAmount")), 6)
    End Sub

    <Fact>
    Public Sub RevaluationComputesTheTargetPriceFromTheSourcePrice()
        ' PriceOut2 := PriceIn + 1 for the first good, not PriceOut2 + 1.
        Dim data As DataSet = Source().GetRevaluationPrintDataSet("PriceOut2", "PriceIn", ArithmeticOperators.Addition, 1,
                                                                   New TGroupResult(), False, 9501)
        Assert.True(data.Tables.Contains("ItemPrices"))
        Dim row As DataRow = data.Tables("ItemPrices").Rows(0)
        Assert.Equal("Doc Apples", row("Name"))
        ' 2.4 = PriceIn + 1, so PriceIn is 1.4. Adding 1 to PriceOut2 would have given 3.5.
        Assert.Equal(2.4, CDbl(row("PriceOut2")), 6)
        Assert.Equal(2.5, CDbl(row("OldPriceOut2")), 6)
        ' The target column is the one printed, so its old value 2.5 is also the old selected
        ' price.
        Assert.Equal(2.5, CDbl(row("OldSelectedPrice")), 6)
        Assert.Equal(7.0, CDbl(row("Qtty")), 6)
        Assert.Equal("Telbebex Ltd", data.Tables("MyCompany").Rows(0)("CompanyName"))
    End Sub

    <Fact>
    Public Sub ChangePricesDataPairsTheNewAndTheOldPrices()
        Dim goods As DataSet = m_data.Db.ExecuteDataset("SELECT ID, Code, Name, TaxGroup, PriceOut1, PriceOut2, PriceOut3, PriceOut4, PriceOut5, PriceOut6, PriceOut7, PriceOut8, PriceOut9, PriceOut10 FROM goods WHERE ID = 9501")
        ' AcceptChanges makes the loaded values the row's original version, so the edit below is a
        ' change of PriceOut2 alone.
        goods.AcceptChanges()
        goods.Tables(0).Rows(0)("PriceOut2") = 2.8
        Dim data As DataSet = Source().GetChangePricesData(goods)
        Dim row As DataRow = data.Tables("ItemPrices").Rows(0)
        Assert.Equal(2.8, CDbl(row("SelectedPrice")), 6)
        ' The edited row holds 2.8, while 2.4 comes back as the old price.
        Assert.Equal(2.4, CDbl(row("OldSelectedPrice")), 6)
        ' 20% matches the VAT group of the invoice, 3.2 on 16.
        Assert.Equal(20.0, CDbl(row("VATPercent")), 6)
        Assert.Equal(7.0, CDbl(row("Qtty")), 6)
    End Sub

End Class
