' Stand-in of NAV's Online Számla 3.0 invoice service: an HttpListener server that computes every
' answer from the requests it is sent and what it keeps in memory.
Public Class Server
    Shared ReadOnly A As XNamespace = "http://schemas.nav.gov.hu/OSA/3.0/api"
    Shared ReadOnly C As XNamespace = "http://schemas.nav.gov.hu/NTCA/1.0/common"
    Shared ReadOnly B As XNamespace = "http://schemas.nav.gov.hu/OSA/3.0/base"
    Shared ReadOnly Culture As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
    Shared ReadOnly Ops As String() = {"tokenExchange", "manageInvoice", "manageAnnulment", "queryTransactionStatus", "queryTransactionList",
        "queryInvoiceDigest", "queryInvoiceData", "queryInvoiceCheck", "queryInvoiceChainDigest", "queryTaxpayer"}
    Shared ReadOnly DigestFields As String() = {"invoiceNumber", "invoiceOperation", "invoiceIssueDate", "supplierTaxNumber", "supplierName",
        "customerTaxNumber", "customerName", "currency", "invoiceNetAmount", "invoiceVatAmount", "transactionId", "index", "insDate"}
    Const PageSize = 10

    Private ReadOnly _listener As New Net.HttpListener
    Private ReadOnly _lock As New Object
    Private ReadOnly _users, _taxpayers As XElement
    Private ReadOnly _tokens As New Dictionary(Of String, Tuple(Of String, DateTime))
    Private ReadOnly _transactions As New List(Of Transaction)
    Private ReadOnly _invoices As New List(Of Invoice)

    Private Class Transaction
        Public Id, Login As String, InsDate As DateTime, Annulment As Boolean
        Public Items As New List(Of Item)
    End Class

    Private Class Item
        Public Index As Integer, Status, Data As String, Msg As XElement
    End Class

    ''' <summary>A stored invoice: its digest fields plus originalInvoiceNumber, by name.</summary>
    Private Class Invoice
        Public F As New Dictionary(Of String, String)
        Public Login, Data As String, Annulled As Boolean
    End Class

    ''' <summary>A refused request: HTTP status, errorCode, message and technical validation messages.</summary>
    Private Class NavError
        Inherits Exception
        Public Status As Integer, Code As String, Msgs As XElement()
        Public Sub New(status As Integer, code As String, message As String, ParamArray msgs As XElement())
            MyBase.New(message)
            Me.Status = status : Me.Code = code : Me.Msgs = msgs
        End Sub
    End Class

    Public Sub New(prefix As String)
        _listener.Prefixes.Add(prefix)
        Dim dir = Path.GetDirectoryName(GetType(Server).Assembly.Location)
        _users = XElement.Load(Path.Combine(dir, "users.xml"))
        _taxpayers = XElement.Load(Path.Combine(dir, "taxpayers.xml"))
    End Sub

    Public Sub Start()
        _listener.Start()
        Dim t As New Threading.Thread(AddressOf Run) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Sub Run()
        While _listener.IsListening
            Try
                Handle(_listener.GetContext())
            Catch
            End Try
        End While
    End Sub

    Private Sub Handle(ctx As Net.HttpListenerContext)
        Dim p = ctx.Request.Url.AbsolutePath, op = p.Substring(p.LastIndexOf("/"c) + 1)
        Dim rid As String = Nothing, status = 200, res As XElement
        Try
            If ctx.Request.HttpMethod <> "POST" OrElse Not Ops.Contains(op) Then Throw New NavError(404, "INVALID_OPERATION", "Unknown operation: " & p)
            Dim req As XElement
            Try
                req = XElement.Load(ctx.Request.InputStream)
            Catch ex As Exception
                Throw New NavError(400, "INVALID_REQUEST", "Malformed request XML: " & ex.Message)
            End Try
            rid = Tx(req, "header", "requestId")
            Dim name = Char.ToUpper(op(0)) & op.Substring(1)
            If req.Name.LocalName <> name & "Request" Then Throw New NavError(400, "INVALID_REQUEST", "The root of " & op & " must be " & name & "Request")
            SyncLock _lock
                res = Envelope(name & "Response", rid, "OK", Nothing, Nothing, Dispatch(op, req, CheckUser(req, op)))
            End SyncLock
        Catch ex As Exception
            Dim ne = TryCast(ex, NavError)
            status = If(ne Is Nothing, 500, ne.Status)
            res = Envelope("GeneralErrorResponse", rid, "ERROR", If(ne Is Nothing, "OPERATION_FAILED", ne.Code), ex.Message, ne?.Msgs)
        End Try
        Dim bytes = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""UTF-8""?>" & res.ToString(SaveOptions.DisableFormatting))
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = "application/xml; charset=UTF-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    ''' <summary>An answer: common header echoing requestId, common result, then the body.</summary>
    Private Shared Function Envelope(root As String, rid As String, funcCode As String, code As String, message As String, body As Object) As XElement
        Return New XElement(A + root, New XAttribute(XNamespace.Xmlns + "common", C.NamespaceName), New XAttribute(XNamespace.Xmlns + "base", B.NamespaceName),
            New XElement(C + "header", New XElement(C + "requestId", If(rid, NewId())), New XElement(C + "timestamp", Ts(UtcNow())),
                New XElement(C + "requestVersion", "3.0"), New XElement(C + "headerVersion", "1.0")),
            New XElement(C + "result", New XElement(C + "funcCode", funcCode), If(code Is Nothing, Nothing, New XElement(C + "errorCode", code)),
                If(message Is Nothing, Nothing, New XElement(C + "message", message))), body)
    End Function

    ''' <summary>The known user of the request, after its password hash, tax number and signature are checked.</summary>
    Private Function CheckUser(req As XElement, op As String) As XElement
        Dim us = Ch(req, "user"), login = Tx(us, "login")
        Dim u = _users.Elements().FirstOrDefault(Function(x) x.@login = login)
        If u Is Nothing OrElse Not Same(Tx(us, "passwordHash"), Hex(Security.Cryptography.SHA512.Create().ComputeHash(Encoding.UTF8.GetBytes(u.@password)))) OrElse
            Tx(us, "taxNumber") <> u.@taxNumber Then Throw New NavError(400, "INVALID_SECURITY_USER", "Unknown user, wrong password or wrong tax number")
        Dim s = Tx(req, "header", "requestId") & ParseDate(Tx(req, "header", "timestamp")).ToString("yyyyMMddHHmmss", Culture) & u.@signKey
        If op.StartsWith("manage") Then
            For Each x In OpItems(req)
                s &= Sha3(OpName(x) & OpData(x))
            Next
        End If
        If Not Same(Tx(us, "requestSignature"), Sha3(s)) Then Throw New NavError(400, "INVALID_REQUEST_SIGNATURE", "The request signature is wrong")
        Return u
    End Function

    Private Function Dispatch(op As String, req As XElement, u As XElement) As Object
        Dim tax As String = u.@taxNumber
        Select Case op
            Case "tokenExchange"
                Dim tok = Guid.NewGuid().ToString(), now = UtcNow()
                _tokens(tok) = Tuple.Create(CStr(u.@login), now.AddMinutes(5))
                Using aes = Security.Cryptography.Aes.Create()
                    aes.Mode = Security.Cryptography.CipherMode.ECB
                    aes.Padding = Security.Cryptography.PaddingMode.PKCS7
                    aes.Key = Encoding.UTF8.GetBytes(u.@exchangeKey)
                    Dim bytes = Encoding.UTF8.GetBytes(tok)
                    Return {New XElement(A + "encodedExchangeToken", Convert.ToBase64String(aes.CreateEncryptor().TransformFinalBlock(bytes, 0, bytes.Length))),
                        New XElement(A + "tokenValidityFrom", Ts(now)), New XElement(A + "tokenValidityTo", Ts(now.AddMinutes(5)))}
                End Using
            Case "manageInvoice", "manageAnnulment"
                Return Manage(req, u, op = "manageAnnulment")
            Case "queryTransactionStatus"
                Dim t = _transactions.FirstOrDefault(Function(x) x.Id = Tx(req, "transactionId"))
                Dim orig = Tx(req, "returnOriginalRequest") = "true"
                If t Is Nothing Then Return Nothing
                ' compressedContentIndicator is always false in this stub, and Manage decodes
                ' invoiceData as plain XML without looking at any indicator. NAV's service accepts
                ' and returns gzip-compressed content when that indicator is set.
                Return New XElement(A + "processingResults", t.Items.Select(Function(i) New XElement(A + "processingResult",
                    New XElement(A + "index", i.Index), New XElement(A + "invoiceStatus", i.Status), i.Msg,
                    New XElement(A + "compressedContentIndicator", False), If(orig, New XElement(A + "originalRequest", i.Data), Nothing))))
            Case "queryTransactionList"
                Dim fr = ParseDate(Tx(req, "insDate", "dateTimeFrom")), [to] = ParseDate(Tx(req, "insDate", "dateTimeTo"))
                Return New XElement(A + "transactionListResult", Paged(req, _transactions.Where(
                    Function(t) t.Login = u.@login AndAlso t.InsDate >= fr AndAlso t.InsDate <= [to]).Reverse().Select(Function(t) New XElement(A + "transaction",
                    New XElement(A + "transactionId", t.Id), New XElement(A + "requestStatus", "FINISHED"), New XElement(A + "technicalAnnulment", t.Annulment),
                    New XElement(A + "originRequestVersion", "3.0"), New XElement(A + "itemCount", t.Items.Count), New XElement(A + "insDate", Ts(t.InsDate)),
                    New XElement(A + "insCusUser", t.Login), New XElement(A + "source", "MGM")))))
            Case "queryInvoiceDigest"
                Return New XElement(A + "invoiceDigestResult", Paged(req, Digest(req, tax).Select(Function(i) New XElement(A + "invoiceDigest",
                    DigestFields.Where(Function(n) i.F(n) IsNot Nothing).Select(Function(n) New XElement(A + n, i.F(n)))))))
            Case "queryInvoiceData", "queryInvoiceCheck"
                Dim q = Ch(req, "invoiceNumberQuery")
                Dim inv = Live().LastOrDefault(Function(i) i.F("invoiceNumber") = Tx(q, "invoiceNumber") AndAlso Mine(i, Tx(q, "invoiceDirection"), tax, Tx(q, "supplierTaxNumber")))
                If op = "queryInvoiceCheck" Then Return New XElement(A + "invoiceCheckResult", inv IsNot Nothing)
                If inv Is Nothing Then Return Nothing
                Return New XElement(A + "invoiceDataResult", New XElement(A + "invoiceData", inv.Data),
                    New XElement(A + "auditData", New XElement(A + "insdate", inv.F("insDate")), New XElement(A + "insCusUser", inv.Login), New XElement(A + "source", "MGM"),
                        New XElement(A + "transactionId", inv.F("transactionId")), New XElement(A + "index", inv.F("index")), New XElement(A + "originalRequestVersion", "3.0")),
                    New XElement(A + "compressedContentIndicator", False))
            Case "queryInvoiceChainDigest"
                Dim q = Ch(req, "invoiceChainQuery"), n = Tx(q, "invoiceNumber")
                Return New XElement(A + "invoiceChainDigestResult", Paged(req, Live().Where(Function(i) (i.F("invoiceNumber") = n OrElse i.F("originalInvoiceNumber") = n) AndAlso
                    Mine(i, Tx(q, "invoiceDirection"), tax, Tx(q, "taxNumber"))).OrderBy(Function(i) ParseDate(i.F("insDate"))).Select(Function(i) New XElement(A + "invoiceChainElement",
                    New XElement(A + "invoiceChainDigest", {"invoiceNumber", "invoiceOperation", "supplierTaxNumber", "customerTaxNumber", "insDate"}.Select(Function(f) New XElement(A + f, i.F(f))))))))
            Case Else ' queryTaxpayer
                Dim tn = Tx(req, "taxNumber")
                If tn Is Nothing OrElse Not Text.RegularExpressions.Regex.IsMatch(tn, "^[0-9]{8}$") Then Throw New NavError(400, "INVALID_REQUEST", "Invalid taxNumber",
                    Msg(A + "technicalValidationMessages", C, "SCHEMA_VIOLATION", "taxNumber must be exactly 8 digits: " & tn))
                Dim t = _taxpayers.Elements().FirstOrDefault(Function(x) x.@taxpayerId = tn)
                Return {New XElement(A + "infoDate", Ts(UtcNow())), New XElement(A + "taxpayerValidity", t IsNot Nothing),
                    If(t Is Nothing, Nothing, New XElement(A + "taxpayerData", New XElement(A + "taxpayerName", t.@name),
                        New XElement(A + "taxNumberDetail", {"taxpayerId", "vatCode", "countyCode"}.Select(Function(f) New XElement(B + f, t.Attribute(f).Value))),
                        New XElement(A + "taxpayerAddressList", t.Elements().Select(Function(ad) New XElement(A + "taxpayerAddressItem", New XElement(A + "taxpayerAddressType", ad.@type),
                            New XElement(A + "taxpayerAddress", {"countryCode", "postalCode", "city", "streetName", "publicPlaceCategory", "number"}.Select(
                                Function(f) New XElement(B + f, ad.Attribute(f).Value))))))))}
        End Select
    End Function

    ''' <summary>manageInvoice/manageAnnulment: uses up the exchange token, then processes each item at once.</summary>
    Private Function Manage(req As XElement, u As XElement, isAnnul As Boolean) As XElement
        Dim tok = Tx(req, "exchangeToken"), t As Tuple(Of String, DateTime) = Nothing
        If tok Is Nothing OrElse Not _tokens.TryGetValue(tok, t) OrElse t.Item1 <> u.@login OrElse t.Item2 < Date.UtcNow Then Throw New NavError(400, "INVALID_EXCHANGE_TOKEN", "The exchange token is unknown, used or expired")
        _tokens.Remove(tok)
        Dim tr As New Transaction With {.Id = NewId(), .Login = u.@login, .InsDate = UtcNow(), .Annulment = isAnnul}
        _transactions.Add(tr)
        For Each x In OpItems(req)
            ' Each item starts as ABORTED and is turned into DONE before this call returns, so
            ' queryTransactionStatus in this stub never shows an unfinished item. NAV's service
            ' answers with the transactionId first and processes items afterwards, through
            ' RECEIVED and PROCESSING, before they end as DONE or ABORTED.
            Dim it As New Item With {.Index = CInt(Tx(x, "index")), .Data = OpData(x), .Status = "ABORTED"}
            tr.Items.Add(it)
            Dim d As XElement
            Try
                d = XElement.Load(New MemoryStream(Convert.FromBase64String(it.Data)))
            Catch ex As Exception
                it.Msg = Msg(A + "technicalValidationMessages", C, "SCHEMA_VIOLATION", ex.Message)
                Continue For
            End Try
            Dim err = If(isAnnul, Annul(d, u), Store(d, OpName(x), u, tr, it))
            If err Is Nothing Then it.Status = "DONE" Else it.Msg = Msg(A + "businessValidationMessages", A, err(0), err(1))
        Next
        Return New XElement(A + "transactionId", tr.Id)
    End Function

    ''' <summary>Stores an invoice, or returns the business validation error {code, message}.</summary>
    Private Function Store(d As XElement, op As String, u As XElement, tr As Transaction, it As Item) As String()
        Dim inv As New Invoice With {.Login = tr.Login, .Data = it.Data}
        For Each f In {"invoiceNumber", "invoiceIssueDate", "supplierName", "customerName", "invoiceNetAmount", "invoiceVatAmount"}
            inv.F(f) = Dv(d, f)
        Next
        inv.F("invoiceOperation") = op
        inv.F("supplierTaxNumber") = Dv(d, "supplierTaxNumber", "taxpayerId")
        inv.F("customerTaxNumber") = Dv(d, "customerTaxNumber", "taxpayerId")
        inv.F("currency") = Dv(d, "currencyCode")
        inv.F("originalInvoiceNumber") = Dv(d, "invoiceReference", "originalInvoiceNumber")
        inv.F("transactionId") = tr.Id
        inv.F("index") = it.Index
        inv.F("insDate") = Ts(tr.InsDate)
        Dim own = Live().Where(Function(i) i.F("supplierTaxNumber") = u.@taxNumber).ToList()
        If inv.F("supplierTaxNumber") <> u.@taxNumber Then Return {"SUPPLIER_TAX_NUMBER_MISMATCH", "The supplier tax number is not the user's: " & inv.F("supplierTaxNumber")}
        If op = "CREATE" AndAlso own.Any(Function(i) i.F("invoiceNumber") = inv.F("invoiceNumber")) Then Return {"INVOICE_NUMBER_NOT_UNIQUE", "Invoice number already stored: " & inv.F("invoiceNumber")}
        If op <> "CREATE" AndAlso Not own.Any(Function(i) i.F("invoiceNumber") = inv.F("originalInvoiceNumber")) Then Return {"MODIFY_WITHOUT_MASTER", "No stored invoice with the original invoice number: " & inv.F("originalInvoiceNumber")}
        _invoices.Add(inv)
        Return Nothing
    End Function

    ''' <summary>Annuls the referenced invoice of the user, or returns the business validation error.</summary>
    Private Function Annul(d As XElement, u As XElement) As String()
        Dim ref = Dv(d, "annulmentReference")
        Dim inv = Live().LastOrDefault(Function(i) i.F("supplierTaxNumber") = u.@taxNumber AndAlso i.F("invoiceNumber") = ref)
        If inv Is Nothing Then Return {"ANNULMENT_REFERENCE_NOT_FOUND", "No stored invoice to annul: " & ref}
        ' In this stub the annulment takes effect at once, and the invoice drops out of every
        ' later query through Live. In NAV's service a technical annulment waits for the user to
        ' approve it on the web interface before it applies.
        inv.Annulled = True
        Return Nothing
    End Function

    ''' <summary>The invoices of a queryInvoiceDigest: mandatory, additional and relational parameters applied.</summary>
    Private Function Digest(req As XElement, tax As String) As List(Of Invoice)
        Dim dir = Tx(req, "invoiceDirection"), q = Ch(req, "invoiceQueryParams")
        Dim m = If(Ch(q, "mandatoryQueryParams")?.Elements().ToList(), New List(Of XElement))
        If m.Count <> 1 Then Throw New NavError(400, "INVALID_REQUEST", "Invalid mandatoryQueryParams", Msg(A + "technicalValidationMessages", C, "SCHEMA_VIOLATION",
            "mandatoryQueryParams must hold exactly one of invoiceIssueDate, insDate, originalInvoiceNumber"))
        Dim mp = m(0), l = Live().Where(Function(i) Mine(i, dir, tax, Nothing)).ToList()
        Select Case mp.Name.LocalName
            Case "invoiceIssueDate", "insDate"
                Dim f = mp.Name.LocalName, s = If(f = "insDate", "dateTime", "date")
                l = l.Where(Function(i) Rel(i.F(f), "GTE", Tx(mp, s & "From")) AndAlso Rel(i.F(f), "LTE", Tx(mp, s & "To"))).ToList()
            Case "originalInvoiceNumber"
                l = l.Where(Function(i) i.F("originalInvoiceNumber") = mp.Value).ToList()
            Case Else
                Throw New NavError(400, "INVALID_REQUEST", "Unknown mandatory query parameter: " & mp.Name.LocalName)
        End Select
        For Each p In Kids(q, "additionalQueryParams").Elements()
            l = l.Where(Function(i) Rel(Field(i, p.Name.LocalName, dir), "EQ", p.Value)).ToList()
        Next
        For Each p In Kids(q, "relationalQueryParams").Elements()
            l = l.Where(Function(i) Rel(Field(i, p.Name.LocalName, dir), Tx(p, "queryOperator"), Tx(p, "queryValue"))).ToList()
        Next
        Return l
    End Function

    ''' <summary>A digest field by name; taxNumber and name mean the other party's.</summary>
    Private Shared Function Field(i As Invoice, n As String, dir As String) As String
        Dim o = If(dir = "OUTBOUND", "customer", "supplier")
        If n = "taxNumber" Then n = o & "TaxNumber"
        If n = "name" Then n = o & "Name"
        Dim v As String = Nothing
        i.F.TryGetValue(n, v)
        Return v
    End Function

    ''' <summary>OUTBOUND: the user is the supplier; INBOUND: the customer, with the supplier when given.</summary>
    Private Shared Function Mine(i As Invoice, dir As String, tax As String, other As String) As Boolean
        If dir = "OUTBOUND" Then Return i.F("supplierTaxNumber") = tax
        Return i.F("customerTaxNumber") = tax AndAlso (other Is Nothing OrElse i.F("supplierTaxNumber") = other)
    End Function

    ''' <summary>Compares numerically when both are numbers, else as dates, else as strings.</summary>
    Private Shared Function Rel(a As String, op As String, b As String) As Boolean
        If a Is Nothing OrElse b Is Nothing Then Return False
        Dim x, y As Decimal, d1, d2 As DateTime, c As Integer
        Dim st = Globalization.DateTimeStyles.AdjustToUniversal Or Globalization.DateTimeStyles.AssumeUniversal
        If Decimal.TryParse(a, Globalization.NumberStyles.Number, Culture, x) AndAlso Decimal.TryParse(b, Globalization.NumberStyles.Number, Culture, y) Then
            c = x.CompareTo(y)
        ElseIf DateTime.TryParse(a, Culture, st, d1) AndAlso DateTime.TryParse(b, Culture, st, d2) Then
            c = d1.CompareTo(d2)
        Else
            c = String.CompareOrdinal(a, b)
        End If
        Select Case op
            Case "EQ" : Return c = 0
            Case "GT" : Return c > 0
            Case "GTE" : Return c >= 0
            Case "LT" : Return c < 0
            Case "LTE" : Return c <= 0
        End Select
        Throw New NavError(400, "INVALID_REQUEST", "Unknown queryOperator: " & op)
    End Function

    ''' <summary>currentPage, availablePage and the items of the requested page (10 a page).</summary>
    Private Shared Function Paged(req As XElement, items As IEnumerable(Of XElement)) As Object()
        Dim l = items.ToList(), page = CInt(If(Tx(req, "page"), "1")), avail = (l.Count + PageSize - 1) \ PageSize
        If page < 1 OrElse (avail > 0 AndAlso page > avail) Then Throw New NavError(400, "INVALID_REQUEST", "page " & page & " is out of range, availablePage is " & avail)
        Return {New XElement(A + "currentPage", page), New XElement(A + "availablePage", avail), l.Skip((page - 1) * PageSize).Take(PageSize)}
    End Function

    Private Shared Function Msg(name As XName, ns As XNamespace, code As String, text As String) As XElement
        Return New XElement(name, New XElement(ns + "validationResultCode", "ERROR"), New XElement(ns + "validationErrorCode", code), New XElement(ns + "message", text))
    End Function

    Private Function Live() As IEnumerable(Of Invoice)
        Return _invoices.Where(Function(i) Not i.Annulled)
    End Function

    ''' <summary>The invoiceOperation/annulmentOperation items of a manage request, in index order.</summary>
    Private Shared Function OpItems(req As XElement) As IEnumerable(Of XElement)
        Return req.Descendants().Where(Function(x) x.HasElements AndAlso (x.Name.LocalName = "invoiceOperation" OrElse x.Name.LocalName = "annulmentOperation")).OrderBy(Function(x) CInt(Tx(x, "index")))
    End Function

    Private Shared Function OpName(x As XElement) As String
        Return Tx(x, x.Name.LocalName)
    End Function

    Private Shared Function OpData(x As XElement) As String
        Return If(Tx(x, "invoiceData"), Tx(x, "invoiceAnnulment"))
    End Function

    Private Shared Function Ch(e As XElement, n As String) As XElement
        Return e?.Elements().FirstOrDefault(Function(x) x.Name.LocalName = n)
    End Function

    Private Shared Function Kids(e As XElement, n As String) As IEnumerable(Of XElement)
        Return e.Elements().Where(Function(x) x.Name.LocalName = n)
    End Function

    ''' <summary>The value at a path of child elements (local names), or Nothing.</summary>
    Private Shared Function Tx(e As XElement, ParamArray path As String()) As String
        For Each n In path
            e = Ch(e, n)
        Next
        Return e?.Value
    End Function

    ''' <summary>The value at a path of descendants (the first of each, local names), or Nothing.</summary>
    Private Shared Function Dv(e As XElement, ParamArray path As String()) As String
        For Each n In path
            e = e?.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = n)
        Next
        Return e?.Value
    End Function

    Private Shared Function Same(a As String, b As String) As Boolean
        Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Shared Function Sha3(s As String) As String
        Dim dg As New Org.BouncyCastle.Crypto.Digests.Sha3Digest(512), b = Encoding.UTF8.GetBytes(s), h(63) As Byte
        dg.BlockUpdate(b, 0, b.Length)
        dg.DoFinal(h, 0)
        Return Hex(h)
    End Function

    Private Shared Function Hex(b As Byte()) As String
        Return BitConverter.ToString(b).Replace("-", "")
    End Function

    Private Shared Function NewId() As String
        Return Guid.NewGuid().ToString("N").Substring(0, 16).ToUpper()
    End Function

    ''' <summary>UTC now to the millisecond, as answers carry it.</summary>
    Private Shared Function UtcNow() As DateTime
        Dim d = Date.UtcNow
        Return New DateTime(d.Ticks - d.Ticks Mod TimeSpan.TicksPerMillisecond, DateTimeKind.Utc)
    End Function

    Private Shared Function Ts(d As DateTime) As String
        Return d.ToString("yyyy-MM-dd'T'HH:mm:ss.fff'Z'", Culture)
    End Function

    Private Shared Function ParseDate(s As String) As DateTime
        Return DateTime.Parse(s, Culture, Globalization.DateTimeStyles.AdjustToUniversal Or Globalization.DateTimeStyles.AssumeUniversal)
    End Function
End Class
