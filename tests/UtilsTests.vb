''' <summary>
''' The helpers of OlszComm.Utils (and through it OnlineSzamla.Utils) and the invoice builder behind VFPInterface.
''' </summary>
Public Class UtilsTests
    ''' <summary>
    ''' Late-bound OlszComm.Utils shared by the tests. Its methods take the target object as their
    ''' first argument, unlike the wrappers' own SetPropertyEx.
    ''' </summary>
    Private ReadOnly u As Object = CreateObject("OlszComm.Utils")
    ''' <summary>
    ''' Full type name string by which GetEnumValue, GetEnumName and GetEnumNames find the enum.
    ''' </summary>
    Private Const TypeName = "OnlineSzamla.InvoiceDirectionType"

    ''' <summary>A stand-in for any request or wrapper that keeps an error answer.</summary>
    Public Class Holder
        ''' <summary>
        ''' The error helpers only need an object with this property, from which they read the error
        ''' XML.
        ''' </summary>
        Public Property errorresponse As String
    End Class

    <Fact>
    Public Sub DottedPathIsSetOnlyWithCreateWhenAParentIsMissing()
        Dim q As New OnlineSzamla.SzlaQueryTransactionList
        ' Without the create flag nothing is set while insDate is Nothing, and reading the path
        ' gives Nothing. With True the parent is created, the text is converted to a Date, and
        ' that value is returned.
        u.SetPropertyEx(q, "insDate.dateTimeFrom", "2026-01-02T03:04:05")
        Assert.Null(q.insDate)
        Assert.Null(u.GetPropertyEx(q, "insDate.dateTimeFrom"))
        Assert.Equal(#2026-01-02 03:04:05#, u.SetPropertyEx(q, "insDate.dateTimeFrom", "2026-01-02T03:04:05", True))
        Assert.Equal(#2026-01-02 03:04:05#, u.GetPropertyEx(q, "insDate.dateTimeFrom"))
        ' A Local-kind date shows that SetUTCProperty converts to UTC, stores that value and
        ' returns it.
        Dim local = New Date(2026, 5, 6, 7, 8, 9, DateTimeKind.Local)
        Assert.Equal(local.ToUniversalTime(), u.SetUTCProperty(q, "insDate.dateTimeTo", local))
        Assert.Equal(local.ToUniversalTime(), q.insDate.dateTimeTo)
    End Sub

    <Fact>
    Public Sub EnumsAreSetAndReadByNameOrNumber()
        Dim q As New OnlineSzamla.SzlaQueryInvoiceDigestrequest
        ' The enum is set once from its name text and once from the value GetEnumValue gives.
        ' GetEnumName maps 0 to INBOUND, and GetEnumNames lists INBOUND before OUTBOUND.
        u.SetPropertyEx(q, "invoiceDirection", "INBOUND")
        Assert.Equal(OnlineSzamla.InvoiceDirectionType.INBOUND, q.invoiceDirection)
        u.SetPropertyEx(q, "invoiceDirection", u.GetEnumValue(TypeName, "OUTBOUND"))
        Assert.Equal(OnlineSzamla.InvoiceDirectionType.OUTBOUND, q.invoiceDirection)
        Assert.Equal("INBOUND", u.GetEnumName(TypeName, 0))
        Assert.Equal({"INBOUND", "OUTBOUND"}, u.GetEnumNames(TypeName))
    End Sub

    <Fact>
    Public Sub ErrorAnswerGivesOneItemPerTechnicalMessage()
        ' Two technicalValidationMessages sit in one GeneralErrorResponse. Each becomes one
        ' ErrorMessages item, and both carry the shared result errorCode SCHEMA_VIOLATION.
        Dim h As New Holder With {.errorresponse =
            "<GeneralErrorResponse xmlns=""http://schemas.nav.gov.hu/OSA/3.0/api"" xmlns:common=""http://schemas.nav.gov.hu/NTCA/1.0/common"">" &
            "<common:result><common:funcCode>ERROR</common:funcCode><common:errorCode>SCHEMA_VIOLATION</common:errorCode><common:message>Hibás kérés</common:message></common:result>" &
            "<technicalValidationMessages><common:validationResultCode>ERROR</common:validationResultCode><common:validationErrorCode>E1</common:validationErrorCode><common:message>első</common:message></technicalValidationMessages>" &
            "<technicalValidationMessages><common:validationResultCode>ERROR</common:validationResultCode><common:validationErrorCode>E2</common:validationErrorCode><common:message>második</common:message></technicalValidationMessages>" &
            "</GeneralErrorResponse>"}
        Dim list As List(Of OnlineSzamla.ErrorMessages) = u.writeErrorMessages(h)
        Assert.Equal({"E1", "E2"}, list.Select(Function(m) m.validationErrorCode))
        Assert.Equal("második", list(1).validationMessage)
        Assert.All(list, Sub(m) Assert.Equal("SCHEMA_VIOLATION", m.errorCode))
        ' With the header flag True the output is one header line plus one line per message, split
        ' on CRLF. Fields are joined by the given separator, with the result fields ahead of the
        ' message fields.
        Dim lines = CStr(u.writeErrorMessagesDelimited(h, True, "|")).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(3, lines.Length)
        Assert.StartsWith("funcCode|errorCode|message|", lines(0))
        Assert.StartsWith("ERROR|SCHEMA_VIOLATION|Hibás kérés|ERROR|E1|első", lines(1))

        ' An empty errorresponse gives an empty list, an empty array and an empty string, with no
        ' exception.
        h.errorresponse = ""
        Assert.Empty(u.writeErrorMessages(h))
        Assert.Empty(u.writeErrorMessagesArray(h))
        Assert.Equal("", u.writeErrorMessagesDelimited(h, False))
    End Sub

    <Fact>
    Public Sub InvoiceFilesAreCheckedAgainstTheSchema()
        Dim valid = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "invoice.xml")
        Dim text = File.ReadAllText(valid)
        ' Three bad variants of the valid file: the invoice number removed, the issue date in a
        ' non-ISO form, and the text cut after 200 characters so it is no longer well-formed XML.
        Dim noNumber = Nav.TempFile(text.Replace("<invoiceNumber>INV-2026-001</invoiceNumber>", ""))
        Dim badDate = Nav.TempFile(text.Replace("<invoiceIssueDate>2026-12-15<", "<invoiceIssueDate>15.12.2026<"))
        Dim broken = Nav.TempFile(text.Substring(0, 200))
        ' Both validators are called by name on the same four files and XSD path. A valid file
        ' ends with the success text, and each bad file's report mentions a line.
        For Each check In {"XsdXmlSchemaValidate", "XsdXmlValidate"}
            Assert.EndsWith("is valid against the schema.", CStr(CallByName(u, check, CallType.Method, valid, u.XSDFilePath)))
            For Each f In {noNumber, badDate, broken}
                Dim found As String = CallByName(u, check, CallType.Method, f, u.XSDFilePath)
                Assert.DoesNotContain("is valid", found)
                Assert.Contains("line", found, StringComparison.OrdinalIgnoreCase)
            Next
        Next
    End Sub

    <Fact>
    Public Sub FileHashIsUpperCaseSha256()
        ' The expected value is the SHA-256 of the text abc, written as uppercase hex with no
        ' separators.
        Assert.Equal("BA7816BF8F01CFEA414140DE5DAE2223B00361A396177A9CB410FF61F20015AD", u.FileSHA256(Nav.TempFile("abc")))
    End Sub

    <Fact>
    Public Sub SavedSettingsSurviveAReload()
        ' Works on a temp copy of Nav.ConfigFile so that saving leaves the shared file unchanged.
        Dim f = Path.GetTempFileName()
        File.Copy(Nav.ConfigFile, f, True)
        Try
            u.InitparamsFrom(f)
            ' SaveSettings writes the changed login to the file, and InitparamsEmpty(False) clears
            ' what was loaded, leaving tesztUsed False. Reloading brings back tesztUsed and the
            ' new login, and InitUser copies the login into the static OnlineSzamla.Utils.login.
            u.SetSettingsProperty("login", "masikuser")
            OnlineSzamla.Utils.SaveSettings(f)
            u.InitparamsEmpty(False)
            Assert.False(u.tesztUsed)
            u.InitparamsFrom(f)
            Assert.True(u.tesztUsed)
            Assert.Equal("masikuser", u.GetSettingsProperty("login"))
            u.InitUser()
            Assert.Equal("masikuser", OnlineSzamla.Utils.login)
        Finally
            Nav.Init()
        End Try
    End Sub

    ''' <summary>
    ''' Each row is a flat array of name and value pairs, and the first row sets the column names
    ''' and types. For example, {"a", 1, "b", "x"} gives an Integer column a, a String column b and
    ''' the row (1, "x"). Every row must list the same columns in the same order.
    ''' </summary>
    Private Shared Function Table(ParamArray cells As Object()()) As Data.DataTable
        Dim t As New Data.DataTable
        For i = 0 To cells(0).Length - 1 Step 2
            t.Columns.Add(CStr(cells(0)(i)), cells(0)(i + 1).GetType)
        Next
        For Each r In cells
            ' Takes r(1), r(3) and so on, r.Length \ 2 values, as the row's cells.
            t.Rows.Add(Enumerable.Range(0, r.Length \ 2).Select(Function(i) r(2 * i + 1)).ToArray)
        Next
        Return t
    End Function

    <Fact>
    Public Sub VfpTablesMakeAValidModifyingInvoice()
        ' Three tables are added in order: a one-row header table, a two-row table of line items,
        ' and a one-row table with a rate and a base amount.
        Dim ds As New Data.DataSet
        ds.Tables.Add(Table({"csorszam", "VFP-2 ", "dkelt", #2026-12-15#, "ceredszam", "VFP-1", "nmodindex", 1,
                             "cstaxpayerid", "12345676", "csnev", "Minta Kft.", "currencycode", "HUF", "invoicenetamount", 15000D}))
        ds.Tables.Add(Table({"linedescription", "Toll", "mennyiseg", 2D, "tetelkulcs", 0.27D, "advanceindicator", False},
                            {"linedescription", "Füzet", "mennyiseg", 5D, "tetelkulcs", 0.27D, "advanceindicator", False}))
        ds.Tables.Add(Table({"kulcs", 0.27D, "afaalap", 15000D}))
        Dim id As New OnlineSzamla.InvoiceData
        ' The column dictionary is loaded before CreateInvoiceXML uses the tables.
        id.LoadInvoiceDictionary(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "foxpro_dict.xml"))
        Dim xml As String = id.CreateInvoiceXML(ds, OnlineSzamla.ManageInvoiceOperationType.MODIFY)
        ' The built XML is first checked against the schema, then field by field.
        Assert.EndsWith("is valid against the schema.", CStr(u.XsdXmlSchemaValidate(Nav.TempFile(xml), u.XSDFilePath)))

        Dim doc = XDocument.Parse(xml)
        Dim d As XNamespace = "http://schemas.nav.gov.hu/OSA/3.0/data", b As XNamespace = "http://schemas.nav.gov.hu/OSA/3.0/base"
        ' "VFP-2 " with a trailing space comes out as VFP-2. Line numbers 1 and 2 are generated,
        ' and 0.27 and 15000 are written without extra decimals.
        Assert.Equal("VFP-2", doc.Root.Element(d + "invoiceNumber").Value)
        Assert.Equal("2026-12-15", doc.Root.Element(d + "invoiceIssueDate").Value)
        Assert.Equal("VFP-1", doc.Descendants(d + "originalInvoiceNumber").Single.Value)
        Assert.Equal("12345676", doc.Descendants(b + "taxpayerId").Single.Value)
        Assert.Equal({"1", "2"}, doc.Descendants(d + "lineNumber").Select(Function(x) x.Value))
        Assert.Equal({"Toll", "Füzet"}, doc.Descendants(d + "lineDescription").Select(Function(x) x.Value))
        Assert.Equal("false", doc.Descendants(d + "advanceIndicator").First.Value)
        Assert.Equal("0.27", doc.Descendants(d + "summaryByVatRate").Single.Descendants(d + "vatPercentage").Single.Value)
        Assert.Equal("15000", doc.Descendants(d + "invoiceNetAmount").Single.Value)
    End Sub
End Class
