''' <summary>
''' Each OlszComm wrapper against the stand-in service, created by ProgId as Main does; then the
''' service's rules as the wrappers report them.
''' </summary>
Public Class OperationsTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so Nav.Init runs before every test.
    ''' Tests that change the static OnlineSzamla.Utils credentials also call it in a Finally block,
    ''' so the next test does not inherit those credentials.
    ''' </summary>
    Public Sub New()
        Nav.Init()
    End Sub

    ''' <summary>
    ''' Every OlszComm wrapper builds its request with GenXML and is then sent with that XML. The
    ''' same object is returned so a caller can read a property straight off it, as Found and Status
    ''' do.
    ''' </summary>
    Private Shared Function Send(q As Object) As Object
        q.Send(q.GenXML())
        Return q
    End Function

    ''' <summary>The sample invoice issued today with a net amount of its own, to find it by digest.</summary>
    Private Shared Function TodayInvoice(number As String, amount As Integer) As String
        ' Puts today in place of the sample's issue date and the given value in place of its net
        ' amount 10000, so Digest can find this one invoice by date and EQ amount. For example,
        ' 123456 gives <invoiceNetAmount>123456<.
        Return Nav.Invoice(number).Replace("2026-12-15", Date.Today.ToString("yyyy-MM-dd")).Replace("<invoiceNetAmount>10000<", "<invoiceNetAmount>" & amount & "<")
    End Function

    Private Shared Function NewAmount() As Integer
        ' Next excludes its upper bound, so the amount lies between 100000 and 99999998. A random
        ' amount makes it unlikely that invoices from other tests or runs share it, which keeps
        ' the digest to one match.
        Return New Random().Next(100000, 99999999)
    End Function

    ''' <summary>Sends the invoices in one manageInvoice request and gives the status query of its transaction.</summary>
    Private Shared Function Manage(operation As Integer, ParamArray invoices As String()) As Object
        ' All invoices share one operation code and go out in a single send, which must answer OK.
        ' The caller then receives the status query of the transaction rather than the submit
        ' reply, so it can read per-invoice results.
        Dim m = CreateObject("OlszComm.SzlaManageInvoice")
        For Each x In invoices
            m.AddSzamlaXML(x, operation)
        Next
        Send(m)
        Assert.Equal("OK", CStr(m.funcCode))
        Return Status(m.GetProperty("Transaction.transactionId"))
    End Function

    Private Shared Function Status(transactionId As String) As Object
        Dim s = CreateObject("OlszComm.SzlaQueryTransactionStatus")
        ' Only the transaction id from a manageInvoice answer is needed. The sent wrapper is
        ' returned so callers can read invoiceStatus, the counts or the processing result array.
        s.SetTransactionID(transactionId)
        Return Send(s)
    End Function

    Private Shared Function Found(number As String) As Boolean
        Dim c = CreateObject("OlszComm.SzlaQueryInvoiceCheck")
        ' True is passed as for every dotted path here. In UtilsTests, this flag is what lets
        ' OlszComm.Utils.SetPropertyEx set a path whose parent object does not exist yet.
        c.SetPropertyEx("invoiceNumberQuery.invoiceNumber", number, True)
        c.SetPropertyEx("invoiceNumberQuery.invoiceDirection", "OUTBOUND", True)
        ' isFoundInvoice tells whether an OUTBOUND invoice with this number is known to the
        ' service.
        Return Send(c).isFoundInvoice
    End Function

    ''' <summary>The digest of the invoices of this net amount issued today, or on the day given.</summary>
    Private Shared Function Digest(direction As String, amount As Integer, Optional page As Integer = 1, Optional day As Date = Nothing) As Object
        Dim q = CreateObject("OlszComm.SzlaQueryInvoiceDigest")
        q.SetPropertyEx("page", page, True)
        q.SetPropertyEx("invoiceDirection", direction, True)
        ' An omitted Optional Date holds the default DateTime, so comparing with Nothing tells
        ' whether a day was passed. A caller therefore cannot ask for that default date itself.
        If day = Nothing Then
            q.SetIssueDate()
        Else
            ' dateFrom and dateTo are the same day, so the range covers exactly that day.
            q.AddParam("mandatoryQueryParams.invoiceIssueDate.dateFrom", day.ToString("yyyy-MM-dd"))
            q.AddParam("mandatoryQueryParams.invoiceIssueDate.dateTo", day.ToString("yyyy-MM-dd"))
        End If
        ' EQ asks for an exact net amount, which keeps the result to the invoice just sent.
        ' SetParams is called once, after every AddParam.
        q.AddParam("invoiceNetAmount", amount.ToString(), "EQ")
        q.SetParams()
        Return Send(q)
    End Function

    <Fact>
    Public Sub TokenExchangeGivesTheDecodedToken()
        ' Uses the credentials set by Nav.Init. Success shows as an empty errorresponse together
        ' with a non-empty decoded token.
        Dim t = Send(CreateObject("OlszComm.SzlaTokenExchange"))
        Assert.True(String.IsNullOrEmpty(t.errorresponse))
        Assert.False(String.IsNullOrEmpty(t.decodedExchangeToken))
    End Sub

    <Fact>
    Public Sub QueryTaxPayerGivesDataAndAddresses()
        Dim q = CreateObject("OlszComm.SzlaQueryTaxpayer")
        ' Item indexes from 1 here: the address list has two entries, and Item(1) and Item(2) are
        ' the first and the second.
        q.SetTaxNumber("12345676")
        Send(q)

        Assert.True(q.isValidTaxpayer)
        ' Reads the validity flag again through OlszComm.Utils.GetPropertyEx with a dotted path,
        ' which shows that path reading works on a wrapper object too.
        Assert.True(CreateObject("OlszComm.Utils").GetPropertyEx(q, "taxPayerData.taxPayerValidity"))
        Dim d = q.getTaxPayerData()
        Assert.Equal("Minta Kereskedelmi Kft.", CStr(d.taxpayerName))
        Assert.Equal("12345676-2-41", CStr(d.taxPayerTaxNumber))
        Assert.Equal(1, CInt(q.getTaxPayerDataList().toArray().Length))
        Dim a = q.getTaxPayerAddressList()
        Assert.Equal(2, CInt(a.toArray().Length))
        Assert.Equal("HQ", CStr(a.Item(1).taxpayerAddressType))
        Assert.Equal("Budapest", CStr(a.Item(1).city))
        Assert.Equal("Budaörs", CStr(a.Item(2).city))
    End Sub

    <Fact>
    Public Sub ManageInvoiceFromFileIsDoneAndFound()
        Dim number = Nav.NewNumber()
        Dim m = CreateObject("OlszComm.SzlaManageInvoice")
        ' The invoice is written to a temp file and loaded from it, exercising file loading rather
        ' than AddSzamlaXML; no operation code is passed.
        m.AddSzamlaXmlfromFile(Nav.TempFile(Nav.Invoice(number)))
        Send(m)

        Assert.Equal("OK", CStr(m.funcCode))
        Assert.True(String.IsNullOrEmpty(m.errorCode))
        Dim s = Status(m.GetProperty("Transaction.transactionId"))
        ' DONE on the status query plus Found by number shows the invoice was processed, not
        ' merely accepted.
        Assert.Equal("DONE", CStr(s.invoiceStatus))
        Assert.True(Found(number))
    End Sub

    <Fact>
    Public Sub TransactionStatusCountsTheMessagesOfEachInvoiceOfAFolder()
        ' A unique folder name from NewNumber keeps files left over from earlier runs out of
        ' AddSzamlaXmlfromDirectory.
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Nav.NewNumber())).FullName
        ' a.xml holds only an unclosed root element and b.xml a complete invoice, so one
        ' transaction carries two invoices.
        File.WriteAllText(Path.Combine(folder, "a.xml"), "<InvoiceData>")
        File.WriteAllText(Path.Combine(folder, "b.xml"), Nav.Invoice(Nav.NewNumber()))
        Dim m = CreateObject("OlszComm.SzlaManageInvoice")
        m.AddSzamlaXmlfromDirectory(folder)
        Send(m)

        Dim s = Status(m.GetProperty("Transaction.transactionId"))
        ' The transaction as a whole reports ABORTED even though one of its invoices is DONE. r is
        ' a zero-based array, so r(1) is its second result.
        Assert.Equal("ABORTED", CStr(s.invoiceStatus))
        Assert.Equal(1, CInt(s.tvmCount))
        Assert.Equal(0, CInt(s.bvmCount))
        Dim r = s.getProcessingResultArray()
        Assert.Equal(2, CInt(r.Length))
        Assert.Equal("DONE", r(1).invoiceStatus.ToString())
    End Sub

    <Fact>
    Public Sub TransactionListGivesTheNewestTransactionFirst()
        ' Manage returns the status wrapper, whose id is read as transactionId, without the
        ' Transaction. prefix used on the manage wrapper.
        Dim id As String = Manage(0, Nav.Invoice(Nav.NewNumber())).GetProperty("transactionId")
        Dim q = CreateObject("OlszComm.SzlaQueryTransactionList")
        q.SetPropertyEx("page", 1, True)
        ' SetUTCProperty converts the local times to UTC, as UtilsTests shows. Five minutes either
        ' side of now keeps the transaction just sent inside the window.
        q.SetUTCProperty("insDate.dateTimeFrom", Date.Now.AddMinutes(-5), True)
        q.SetUTCProperty("insDate.dateTimeTo", Date.Now.AddMinutes(5), True)
        Send(q)

        Assert.Equal(1, CInt(q.currentPage))
        Assert.True(q.availablePage >= 1)
        Dim l = q.ReturnTransActionList()
        Assert.Equal(id, CStr(l.Item(1).transactionId))
        Assert.Equal(1, CInt(l.Item(1).itemCount))
    End Sub

    <Fact>
    Public Sub InvoiceDigestFindsTheInvoiceByItsParameters()
        Dim number = Nav.NewNumber(), amount = NewAmount()
        Manage(0, TodayInvoice(number, amount))

        ' Today's date plus the unique amount should give exactly one page holding one item.
        Dim q = Digest("OUTBOUND", amount)
        Assert.Equal(1, CInt(q.GetProperty("currentPage")))
        Assert.Equal(1, CInt(q.GetProperty("availablePage")))
        Dim l = q.ReturnDigestList()
        Assert.Equal(1, CInt(l.toArray().Length))
        Assert.Equal(number, CStr(l.Item(1).invoiceNumber))
        ' 24681359 is the customer tax number in the sample invoice; the inbound test logs in with
        ' the same number.
        Assert.Equal("24681359", CStr(l.Item(1).customerTaxNumber))
        Assert.Equal(CDec(amount), CDec(l.Item(1).invoiceNetAmount))
        ' The delimited text form is only checked for containing the number, so the test does not
        ' depend on its column layout.
        Assert.Contains(number, CStr(q.getDigestListDelimited()))
    End Sub

    ' The service's rules.

    <Fact>
    Public Sub WrongPasswordAndWrongSignKeyAreRefused()
        Try
            ' password is static, so it affects every wrapper until Finally runs. With a wrong
            ' password the wrapper gets no response, and generalError carries
            ' INVALID_SECURITY_USER.
            OnlineSzamla.Utils.password = "Rossz-Jelszo"
            Dim t = Send(CreateObject("OlszComm.SzlaTokenExchange"))
            Assert.True(String.IsNullOrEmpty(t.response))
            Assert.Equal("INVALID_SECURITY_USER", CStr(t.generalError.result.errorCode))

            ' Nav.Init is called first so the wrong password does not carry over, and the second
            ' call fails on the sign key alone.
            Nav.Init()
            OnlineSzamla.Utils.signKey = "00-0000-0000-000000000000000"
            t = Send(CreateObject("OlszComm.SzlaTokenExchange"))
            Assert.Equal("INVALID_REQUEST_SIGNATURE", CStr(t.generalError.result.errorCode))
        Finally
            Nav.Init()
        End Try
    End Sub

    <Fact>
    Public Sub AnExchangeTokenServesOneRequestOnly()
        Dim m = CreateObject("OlszComm.SzlaManageInvoice")
        m.AddSzamlaXML(Nav.Invoice(Nav.NewNumber()))
        ' GenXML runs once and the same XML is sent twice, so the second send reuses its exchange
        ' token. That send leaves response empty, funcCode empty and the error in errorresponse.
        Dim xml As String = m.GenXML()
        m.Send(xml)
        Assert.Equal("OK", CStr(m.funcCode))

        m.Send(xml)
        Assert.True(String.IsNullOrEmpty(m.response))
        Assert.Equal("", CStr(m.funcCode))
        Assert.Contains("INVALID_EXCHANGE_TOKEN", CStr(m.errorresponse))
    End Sub

    <Fact>
    Public Sub DuplicateForeignAndMasterlessInvoicesAreAborted()
        Dim number = Nav.NewNumber()
        ' Making number exist first turns its second submission into a duplicate. The batch also
        ' holds an operation-0 invoice whose 12345676 is replaced and an operation-1 invoice built
        ' with two new numbers. Each is expected ABORTED with bvmCount 1.
        Manage(0, Nav.Invoice(number))
        Dim m = CreateObject("OlszComm.SzlaManageInvoice")
        m.AddSzamlaXML(Nav.Invoice(number), 0)
        m.AddSzamlaXML(Nav.Invoice(Nav.NewNumber()).Replace(">12345676<", ">13579131<"), 0)
        m.AddSzamlaXML(Nav.Invoice(Nav.NewNumber(), Nav.NewNumber()), 1)
        Send(m)

        Dim r As Object() = Status(m.GetProperty("Transaction.transactionId")).getProcessingResultArray()
        Assert.Equal(3, r.Length)
        Assert.All(r, Sub(x)
                          Assert.Equal("ABORTED", x.invoiceStatus.ToString())
                          Assert.Equal(1, CInt(x.bvmCount))
                      End Sub)
    End Sub

    <Fact>
    Public Sub InboundDigestShowsTheInvoiceToTheCustomerOnly()
        Dim number = Nav.NewNumber(), amount = NewAmount()
        Manage(0, TodayInvoice(number, amount))
        ' With the issuer's login, the INBOUND digest for this amount has no list, so
        ' getDigestListArray gives Nothing.
        Assert.Null(Digest("INBOUND", amount).getDigestListArray())
        Try
            ' Switches all five static credentials to the taxpayer 24681359, after which the same
            ' INBOUND query finds the invoice.
            OnlineSzamla.Utils.login = "tesztuser02"
            OnlineSzamla.Utils.password = "Teszt-Jelszo-02"
            OnlineSzamla.Utils.taxNumber = "24681359"
            OnlineSzamla.Utils.signKey = "b2-c3d4-e5f6-a7b8c9d0e1f2a3b4"
            OnlineSzamla.Utils.decKey = "9Z8y7X6w5V4u3T2s"
            Assert.Equal(number, CStr(Digest("INBOUND", amount).getDigestListArray()(0).invoiceNumber))
        Finally
            Nav.Init()
        End Try
    End Sub

    <Fact>
    Public Sub DigestLeavesOutOtherDaysAndRefusesAPagePastTheLast()
        Dim amount = NewAmount()
        Manage(0, TodayInvoice(Nav.NewNumber(), amount))

        ' Same amount, but yesterday's date: no list and availablePage 0.
        Dim q = Digest("OUTBOUND", amount, day:=Date.Today.AddDays(-1))
        Assert.Null(q.getDigestListArray())
        Assert.Equal(0, CInt(q.GetProperty("availablePage")))

        ' Today's query has one page, so asking for page 2 yields an errorresponse and no
        ' response.
        q = Digest("OUTBOUND", amount, page:=2)
        Assert.True(String.IsNullOrEmpty(q.response))
        Assert.False(String.IsNullOrEmpty(q.errorresponse))
    End Sub

    <Fact>
    Public Sub UnknownTaxNumberIsInvalidAndAMalformedOneIsRefused()
        Dim q = CreateObject("OlszComm.SzlaQueryTaxpayer")
        ' A well-formed but unknown tax number still gets a response, with isValidTaxpayer False.
        ' A malformed one gets no response, only technical validation messages.
        q.SetTaxNumber("87654321")
        Send(q)
        Assert.False(String.IsNullOrEmpty(q.response))
        Assert.False(q.isValidTaxpayer)

        q = CreateObject("OlszComm.SzlaQueryTaxpayer")
        q.SetTaxNumber("1234-5")
        Send(q)
        Assert.True(String.IsNullOrEmpty(q.response))
        Assert.NotEmpty(q.getTechnicalValidationMessages())
    End Sub
End Class
