' Stands in for the request classes of the invoice DLL OnlineSzamla: each builds its NAV Online Számla 3.0
' request, signs it with the Utils credentials, posts it to the url of the settings and reads the answer.

''' <summary>
''' What every request shares: header and user block, sending, the answer (response or errorresponse)
''' and reading answers into the plain types by local element names.
''' </summary>
Public MustInherit Class SzlaRequestBase
    Protected Shared ReadOnly Api As XNamespace = "http://schemas.nav.gov.hu/OSA/3.0/api"
    Protected Shared ReadOnly Common As XNamespace = "http://schemas.nav.gov.hu/NTCA/1.0/common"
    Private Shared ReadOnly Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

    Public Property response As String
    Public Property errorresponse As String
    Public Property GeneralError As GeneralErrorResponse
    ''' <summary>The root of the last answer that was not an error.</summary>
    Protected Answer As XElement

    ''' <summary>The operation name, e.g. queryTaxpayer: the end of the url and, capitalized, of the root names.</summary>
    Protected MustOverride ReadOnly Property Operation As String
    Protected MustOverride Function Body() As Object
    ''' <summary>Appended to the signed text before hashing (the operations of manageInvoice/manageAnnulment).</summary>
    Protected Overridable Function OperationsHash() As String
        Return ""
    End Function
    ''' <summary>Reads the typed results from Answer (Nothing after an error).</summary>
    Protected Overridable Sub ReadAnswer()
    End Sub

    Public Function GenXML() As String
        Dim rid = "RID" & Guid.NewGuid.ToString("N").Substring(0, 27)
        Dim ts = Date.UtcNow
        Dim x As New XElement(Api + (Char.ToUpper(Operation(0)) & Operation.Substring(1) & "Request"),
            New XAttribute(XNamespace.Xmlns + "common", Common),
            New XElement(Common + "header", New XElement(Common + "requestId", rid), New XElement(Common + "timestamp", Stamp(ts)),
                New XElement(Common + "requestVersion", "3.0"), New XElement(Common + "headerVersion", "1.0")),
            New XElement(Common + "user", New XElement(Common + "login", Utils.login),
                New XElement(Common + "passwordHash", New XAttribute("cryptoType", "SHA-512"),
                    HexOf(Security.Cryptography.SHA512.Create().ComputeHash(Encoding.UTF8.GetBytes(If(Utils.password, ""))))),
                New XElement(Common + "taxNumber", Utils.taxNumber),
                New XElement(Common + "requestSignature", New XAttribute("cryptoType", "SHA3-512"),
                    Sha3(rid & ts.ToString("yyyyMMddHHmmss", Inv) & Utils.signKey & OperationsHash()))),
            Body())
        Return x.ToString()
    End Function

    ''' <summary>Posts xmldata; a refused request's answer goes to errorresponse and GeneralError.</summary>
    Public Sub Send(xmldata As String)
        response = Nothing : errorresponse = Nothing : GeneralError = Nothing : Answer = Nothing
        Dim rq = CType(Net.WebRequest.Create(Utils.GetSettingsProperty("url") & Operation), Net.HttpWebRequest)
        rq.Method = "POST"
        rq.ContentType = "application/xml"
        Dim b = Encoding.UTF8.GetBytes(xmldata)
        Using s = rq.GetRequestStream() : s.Write(b, 0, b.Length) : End Using
        Try
            Using r = rq.GetResponse(), sr As New StreamReader(r.GetResponseStream(), Encoding.UTF8)
                response = sr.ReadToEnd()
            End Using
            Answer = XElement.Parse(response)
        Catch ex As Net.WebException When ex.Response IsNot Nothing
            Using r = ex.Response, sr As New StreamReader(r.GetResponseStream(), Encoding.UTF8)
                errorresponse = sr.ReadToEnd()
            End Using
            GeneralError = Map(XElement.Parse(errorresponse), GetType(GeneralErrorResponse))
        End Try
        ReadAnswer()
    End Sub

    Public Function getTechnicalValidationMessages() As TechnicalValidationResultType()
        Return If(GeneralError Is Nothing, Nothing, GeneralError.technicalValidationMessages)
    End Function

    Protected Shared Function Stamp(d As Date) As String
        Return If(d.Kind = DateTimeKind.Local, d.ToUniversalTime(), d).ToString("yyyy-MM-ddTHH:mm:ss.fff", Inv) & "Z"
    End Function

    Protected Shared Function HexOf(h As Byte()) As String
        Return BitConverter.ToString(h).Replace("-", "")
    End Function

    Protected Shared Function Sha3(s As String) As String
        Dim d As New Org.BouncyCastle.Crypto.Digests.Sha3Digest(512), b = Encoding.UTF8.GetBytes(s), h(63) As Byte
        d.BlockUpdate(b, 0, b.Length)
        d.DoFinal(h, 0)
        Return HexOf(h)
    End Function

    ''' <summary>
    ''' An api element of the value: dates as UTC timestamps, booleans as true/false, enums by name, and a
    ''' class as the elements of its properties (Nothing and Integer 0 left out). Nothing gives Nothing.
    ''' </summary>
    Protected Shared Function E(name As String, v As Object) As XElement
        If v Is Nothing Then Return Nothing
        Dim x As New XElement(Api + name)
        If TypeOf v Is Date Then
            x.Value = Stamp(v)
        ElseIf TypeOf v Is Boolean Then
            x.Value = If(v, "true", "false")
        ElseIf TypeOf v Is String OrElse v.GetType().IsValueType Then
            x.Value = Convert.ToString(v, Inv)
        Else
            For Each p In v.GetType().GetProperties()
                Dim pv = p.GetValue(v, Nothing)
                If Not (TypeOf pv Is Integer AndAlso pv = 0) Then x.Add(E(p.Name, pv))
            Next
        End If
        Return x
    End Function

    ''' <summary>
    ''' Reads el into a new t by local names: each property from the child of its name, an array from all
    ''' such children (for a property named ...List, from the children of that one element); missing parts
    ''' and empty arrays stay Nothing.
    ''' </summary>
    Friend Shared Function Map(el As XElement, t As Type) As Object
        If el Is Nothing Then Return Nothing
        If t Is GetType(String) Then Return el.Value
        If t.IsEnum Then Return [Enum].Parse(t, el.Value.Trim())
        If t Is GetType(Date) Then Return XmlConvert.ToDateTime(el.Value.Trim(), XmlDateTimeSerializationMode.RoundtripKind)
        If t Is GetType(Boolean) Then Return XmlConvert.ToBoolean(el.Value.Trim())
        If t.IsValueType Then Return Convert.ChangeType(el.Value.Trim(), t, Inv)
        Dim o = Activator.CreateInstance(t)
        For Each p In t.GetProperties()
            Dim n = p.Name
            Dim kids = el.Elements().Where(Function(k) k.Name.LocalName = n).ToArray()
            If p.PropertyType.IsArray Then
                If n.EndsWith("List") Then kids = kids.Elements().ToArray()
                If kids.Length = 0 Then Continue For
                Dim it = p.PropertyType.GetElementType(), a = Array.CreateInstance(it, kids.Length)
                For i = 0 To kids.Length - 1
                    a.SetValue(Map(kids(i), it), i)
                Next
                p.SetValue(o, a, Nothing)
            ElseIf kids.Length > 0 Then
                p.SetValue(o, Map(kids(0), p.PropertyType), Nothing)
            End If
        Next
        Return o
    End Function

    ''' <summary>The first element of the answer with this local name, or Nothing.</summary>
    Protected Function Find(name As String) As XElement
        Return If(Answer Is Nothing, Nothing, Answer.Descendants().FirstOrDefault(Function(k) k.Name.LocalName = name))
    End Function

    Protected Function Num(name As String) As Integer
        Dim x = Find(name)
        Return If(x Is Nothing, 0, CInt(x.Value))
    End Function

    ''' <summary>A header line of the property names of t when asked, then one line per item.</summary>
    Friend Shared Function Delimited(items As IEnumerable, t As Type, header As Boolean, delimiter As String) As String
        Dim ps = t.GetProperties(), sb As New StringBuilder()
        If header Then sb.Append(String.Join(delimiter, ps.Select(Function(p) p.Name))).Append(vbCrLf)
        If items IsNot Nothing Then
            For Each o In items
                sb.Append(String.Join(delimiter, ps.Select(Function(p) Convert.ToString(p.GetValue(o, Nothing), Inv)))).Append(vbCrLf)
            Next
        End If
        Return sb.ToString()
    End Function
End Class

Public Class SzlaTokenExchangeRequest
    Inherits SzlaRequestBase
    ''' <summary>The token of the answer, decrypted with Utils.decKey (AES-128-ECB, PKCS7).</summary>
    Public Property decodedExchangeToken As String

    Protected Overrides ReadOnly Property Operation As String = "tokenExchange"
    Protected Overrides Function Body() As Object
        Return Nothing
    End Function
    Protected Overrides Sub ReadAnswer()
        decodedExchangeToken = Nothing
        Dim x = Find("encodedExchangeToken")
        If x Is Nothing Then Return
        Using a = Security.Cryptography.Aes.Create()
            a.Mode = Security.Cryptography.CipherMode.ECB
            a.Padding = Security.Cryptography.PaddingMode.PKCS7
            a.Key = Encoding.UTF8.GetBytes(Utils.decKey)
            Dim b = Convert.FromBase64String(x.Value.Trim())
            decodedExchangeToken = Encoding.UTF8.GetString(a.CreateDecryptor().TransformFinalBlock(b, 0, b.Length))
        End Using
    End Sub
End Class

''' <summary>
''' manageInvoice and manageAnnulment: a list of (operation, base64 data) items, signed per item, sent
''' with an exchange token that GenXML fetches itself.
''' </summary>
Public MustInherit Class SzlaManageRequestBase
    Inherits SzlaRequestBase
    Protected ReadOnly Items As New List(Of String())
    ''' <summary>The parsed answer: result and transactionId.</summary>
    Public Property Transaction As ManageInvoiceResponse

    ''' <summary>Element names: the list, an item (and its operation), the data.</summary>
    Protected MustOverride ReadOnly Property Names As String()

    Protected Overrides Function OperationsHash() As String
        Return String.Concat(Items.Select(Function(i) Sha3(i(0) & i(1))))
    End Function
    Protected Overrides Function Body() As Object
        Dim t As New SzlaTokenExchangeRequest()
        t.Send(t.GenXML())
        Dim n = Names
        Return {E("exchangeToken", t.decodedExchangeToken),
            New XElement(Api + n(0), If(n(0) = "invoiceOperations", E("compressedContent", False), Nothing),
                Items.Select(Function(i, k) New XElement(Api + n(1), E("index", k + 1), E(n(1), i(0)), E(n(2), i(1)))))}
    End Function
    Protected Overrides Sub ReadAnswer()
        Transaction = Map(Answer, GetType(ManageInvoiceResponse))
    End Sub

    Protected Sub AddFile(file As String, op As String)
        Items.Add({op, Convert.ToBase64String(IO.File.ReadAllBytes(file))})
    End Sub
    Protected Sub AddDirectory(dir As String, op As String)
        For Each f In Directory.GetFiles(dir, "*.xml").OrderBy(Function(s) s, StringComparer.Ordinal)
            AddFile(f, op)
        Next
    End Sub
End Class

''' <summary>manageInvoice. Operation codes: 0 CREATE, 1 MODIFY, 2 STORNO.</summary>
Public Class SzlaManageInvoiceRequest
    Inherits SzlaManageRequestBase
    Protected Overrides ReadOnly Property Operation As String = "manageInvoice"
    Protected Overrides ReadOnly Property Names As String() = {"invoiceOperations", "invoiceOperation", "invoiceData"}

    ''' <summary>The last argument is kept for the callers' signature: they pass False, and the data goes uncompressed.</summary>
    Public Sub AddSzamlaXmlfromFile(xmlFile As String, operation As Integer, compress As Boolean)
        AddFile(xmlFile, CType(operation, ManageInvoiceOperationType).ToString())
    End Sub
    ''' <summary>Every *.xml of the directory, in name order.</summary>
    Public Sub AddSzamlaXmlfromDirectory(xmldir As String, operation As Integer, compress As Boolean)
        AddDirectory(xmldir, CType(operation, ManageInvoiceOperationType).ToString())
    End Sub
    Public Sub AddSzamlaXML(xmlstring As String, operation As Integer, compress As Boolean)
        Items.Add({CType(operation, ManageInvoiceOperationType).ToString(), Convert.ToBase64String(Encoding.UTF8.GetBytes(xmlstring))})
    End Sub
End Class

''' <summary>manageAnnulment of InvoiceAnnulment files (operation ANNUL).</summary>
Public Class SzlaManageAnnulmentRequest
    Inherits SzlaManageRequestBase
    Protected Overrides ReadOnly Property Operation As String = "manageAnnulment"
    Protected Overrides ReadOnly Property Names As String() = {"annulmentOperations", "annulmentOperation", "invoiceAnnulment"}

    Public Sub AddSzamlaXmlfromFile(xmlFile As String)
        AddFile(xmlFile, "ANNUL")
    End Sub
    Public Sub AddSzamlaXmlfromDirectory(xmldir As String)
        AddDirectory(xmldir, "ANNUL")
    End Sub
End Class

Public Class SzlaQueryTransactionStatus
    Inherits SzlaRequestBase
    Public Property transactionId As String
    Public Property returnOriginalRequest As Boolean
    Public Property InvoiceStatus As QueryTransactionStatusResponse

    ''' <summary>One flat row per processing result.</summary>
    Public Class StatusResultType
        Public Property index As Integer
        Public Property invoiceStatus As InvoiceStatusType
        Public Property tvmCount As Integer
        Public Property tvmMessages As String
        Public Property bvmCount As Integer
        Public Property bvmMessages As String
    End Class

    Protected Overrides ReadOnly Property Operation As String = "queryTransactionStatus"
    Protected Overrides Function Body() As Object
        Return {E("transactionId", transactionId), E("returnOriginalRequest", returnOriginalRequest)}
    End Function
    Protected Overrides Sub ReadAnswer()
        InvoiceStatus = Map(Answer, GetType(QueryTransactionStatusResponse))
    End Sub

    Public Sub SetTransactionID(transactionID As String)
        Me.transactionId = transactionID
    End Sub

    Public Function getProcessingResult() As List(Of StatusResultType)
        Dim l As New List(Of StatusResultType)
        If InvoiceStatus Is Nothing OrElse InvoiceStatus.processingResults Is Nothing Then Return l
        For Each p In InvoiceStatus.processingResults.processingResult
            Dim t = If(p.technicalValidationMessages, {}), b = If(p.businessValidationMessages, {})
            l.Add(New StatusResultType With {.index = p.index, .invoiceStatus = p.invoiceStatus,
                .tvmCount = t.Length, .tvmMessages = String.Join(" | ", t.Select(Function(m) m.validationErrorCode & ": " & m.message)),
                .bvmCount = b.Length, .bvmMessages = String.Join(" | ", b.Select(Function(m) m.validationErrorCode & ": " & m.message))})
        Next
        Return l
    End Function
    Public Function getProcessingResultDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String
        Return Delimited(getProcessingResult(), GetType(StatusResultType), header, delimiter)
    End Function
End Class

Public Class SzlaQueryTransactionList
    Inherits SzlaRequestBase
    Public Property page As Integer = 1
    Public Property insDate As DateTimeIntervalParamType
    Public Property currentPage As Integer
    Public Property availablePage As Integer
    Public Property transaction As TransactionType()

    Protected Overrides ReadOnly Property Operation As String = "queryTransactionList"
    Protected Overrides Function Body() As Object
        Return {E("page", page), E("insDate", insDate)}
    End Function
    Protected Overrides Sub ReadAnswer()
        currentPage = Num("currentPage")
        availablePage = Num("availablePage")
        Dim r = Find("transactionListResult")
        transaction = If(r Is Nothing, Nothing, r.Elements().Where(Function(k) k.Name.LocalName = "transaction").Select(Function(k) CType(Map(k, GetType(TransactionType)), TransactionType)).ToArray())
        If transaction IsNot Nothing AndAlso transaction.Length = 0 Then transaction = Nothing
    End Sub

    Public Function getTransactionDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String
        Return Delimited(transaction, GetType(TransactionType), header, delimiter)
    End Function
End Class

Public Class SzlaQueryInvoiceDigestrequest
    Inherits SzlaRequestBase
    Public Property page As Integer = 1
    Public Property invoiceDirection As InvoiceDirectionType
    Public Property DigestResult As InvoiceDigestResultType
    Private _query As XElement
    Private ReadOnly _params As New List(Of String())

    Public ReadOnly Property currentPage As Integer
        Get
            Return If(DigestResult Is Nothing, 0, DigestResult.currentPage)
        End Get
    End Property
    Public ReadOnly Property availablePage As Integer
        Get
            Return If(DigestResult Is Nothing, 0, DigestResult.availablePage)
        End Get
    End Property

    Protected Overrides ReadOnly Property Operation As String = "queryInvoiceDigest"
    Protected Overrides Function Body() As Object
        Return {E("page", page), E("invoiceDirection", invoiceDirection), _query}
    End Function
    Protected Overrides Sub ReadAnswer()
        DigestResult = Map(Find("invoiceDigestResult"), GetType(InvoiceDigestResultType))
    End Sub

    ''' <summary>
    ''' Without operator, param is a path under invoiceQueryParams (e.g. "additionalQueryParams.taxNumber");
    ''' with one (EQ, GT, GTE, LT, LTE) it is a relational parameter on the field named param. SetParams puts them in.
    ''' </summary>
    Public Sub AddParam(param As String, value As String, Optional [operator] As String = Nothing)
        _params.Add({param, value, [operator]})
    End Sub
    Public Sub SetParams()
        For Each p In _params
            Put(p(0), p(1), p(2))
        Next
        _params.Clear()
    End Sub
    ''' <summary>Sets the issue-date span of the query to today.</summary>
    Public Sub SetIssueDate()
        Dim d = Date.Today.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
        Put("mandatoryQueryParams.invoiceIssueDate.dateFrom", d, Nothing)
        Put("mandatoryQueryParams.invoiceIssueDate.dateTo", d, Nothing)
    End Sub

    Private Sub Put(path As String, value As String, op As String)
        If _query Is Nothing Then _query = New XElement(Api + "invoiceQueryParams")
        Dim x = _query
        If Not String.IsNullOrEmpty(op) Then
            Child(x, "relationalQueryParams").Add(New XElement(Api + path, E("queryOperator", op), E("queryValue", value)))
            Return
        End If
        For Each n In path.Split("."c)
            x = Child(x, n)
        Next
        x.Value = value
    End Sub
    Private Shared Function Child(x As XElement, n As String) As XElement
        Dim c = x.Element(Api + n)
        If c Is Nothing Then
            c = New XElement(Api + n)
            x.Add(c)
        End If
        Return c
    End Function

    Public Function getDigestListDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String
        Return Delimited(If(DigestResult Is Nothing, Nothing, DigestResult.invoiceDigest), GetType(InvoiceDigestType), header, delimiter)
    End Function
End Class

Public Class SzlaQueryInvoiceDataRequest
    Inherits SzlaRequestBase
    Public Property invoiceNumberQuery As InvoiceNumberQueryType

    Protected Overrides ReadOnly Property Operation As String = "queryInvoiceData"
    Protected Overrides Function Body() As Object
        Return E("invoiceNumberQuery", invoiceNumberQuery)
    End Function
End Class

Public Class SzlaQueryInvoiceCheckRequest
    Inherits SzlaRequestBase
    Public Property invoiceNumberQuery As InvoiceNumberQueryType
    Public Property isFoundInvoice As Boolean

    Protected Overrides ReadOnly Property Operation As String = "queryInvoiceCheck"
    Protected Overrides Function Body() As Object
        Return E("invoiceNumberQuery", invoiceNumberQuery)
    End Function
    Protected Overrides Sub ReadAnswer()
        Dim x = Find("invoiceCheckResult")
        isFoundInvoice = x IsNot Nothing AndAlso XmlConvert.ToBoolean(x.Value.Trim())
    End Sub
End Class

Public Class SzlaQueryInvoiceChainDigestRequest
    Inherits SzlaRequestBase
    Public Property page As Integer = 1
    Public Property invoiceChainQuery As InvoiceChainQueryType
    Public Property currentPage As Integer
    Public Property availablePage As Integer

    Protected Overrides ReadOnly Property Operation As String = "queryInvoiceChainDigest"
    Protected Overrides Function Body() As Object
        Return {E("page", page), E("invoiceChainQuery", invoiceChainQuery)}
    End Function
    Protected Overrides Sub ReadAnswer()
        currentPage = Num("currentPage")
        availablePage = Num("availablePage")
    End Sub
End Class

Public Class SzlaQueryTaxpayer
    Inherits SzlaRequestBase
    Public Property taxNumber As String
    Public Property TaxPayer As QueryTaxpayerResponse

    Protected Overrides ReadOnly Property Operation As String = "queryTaxpayer"
    Protected Overrides Function Body() As Object
        Return E("taxNumber", taxNumber)
    End Function
    Protected Overrides Sub ReadAnswer()
        TaxPayer = Map(Answer, GetType(QueryTaxpayerResponse))
    End Sub

    Public ReadOnly Property isValidTaxpayer As Boolean
        Get
            Return TaxPayer IsNot Nothing AndAlso TaxPayer.taxpayerValidity
        End Get
    End Property
    Public ReadOnly Property infoDate As Date
        Get
            Return If(TaxPayer Is Nothing, Nothing, TaxPayer.infoDate)
        End Get
    End Property
    ''' <summary>The answer as one flat row (tax number as taxpayerId-vatCode-countyCode); Nothing before an answer.</summary>
    Public ReadOnly Property taxPayerData As taxPayerDatas
        Get
            If TaxPayer Is Nothing Then Return Nothing
            Dim r As New taxPayerDatas With {.taxPayerValidity = TaxPayer.taxpayerValidity, .infoDate = TaxPayer.infoDate}
            Dim d = TaxPayer.taxpayerData
            If d IsNot Nothing Then
                r.taxpayerName = d.taxpayerName
                If d.taxNumberDetail IsNot Nothing Then r.taxNumber = d.taxNumberDetail.taxpayerId & "-" & d.taxNumberDetail.vatCode & "-" & d.taxNumberDetail.countyCode
            End If
            Return r
        End Get
    End Property
    ''' <summary>The first address of the answer in simple form, or Nothing.</summary>
    Public ReadOnly Property taxPayerAddress As SimpleAddressType
        Get
            If TaxPayer Is Nothing OrElse TaxPayer.taxpayerData Is Nothing OrElse TaxPayer.taxpayerData.taxpayerAddressList Is Nothing Then Return Nothing
            Dim a = TaxPayer.taxpayerData.taxpayerAddressList(0).taxpayerAddress
            If a Is Nothing Then Return Nothing
            Return New SimpleAddressType With {.countryCode = a.countryCode, .postalCode = a.postalCode, .city = a.city,
                .additionalAddressDetail = String.Join(" ", {a.streetName, a.publicPlaceCategory, a.number}.Where(Function(s) Not String.IsNullOrEmpty(s)))}
        End Get
    End Property
    Public Function getTaxPayerDatasArray() As taxPayerDatas()
        Return If(TaxPayer Is Nothing, Nothing, {taxPayerData})
    End Function
    Public Function getTaxPayerDatasDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String
        Return Delimited(getTaxPayerDatasArray(), GetType(taxPayerDatas), header, delimiter)
    End Function
End Class
