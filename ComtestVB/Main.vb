' A Windows Forms test window that drives COM objects created by ProgID: one shared utility object
' built at load, plus a fresh query object for each request. Main_Load must create the utility
' object and load the config file beside the executable before the buttons can work, because the
' queries and helpers reach it through the late-bound appUtils field. Each query button is routed
' by its uppercased text to a method that fills a query object from the form's controls, generates
' its XML request and sends it. That method shows the formatted request and answer in the two rich
' text boxes, with grid data or error messages below. A successful invoice-data query writes the
' decoded invoice to a temp file, which the Invoice button later opens and reads.
Imports System.Xml
Imports System.IO

Public Class Main

    ''' <summary>
    ''' These three values are shown in Label3, Label5 and Label6 when the form loads.
    ''' </summary>
    Dim version As String = "Verzió:3.20"
    Dim creator As String = "VALVATRA"
    Dim createdDate As String = "2021.02.07"
    Dim simpleQuery As Boolean = True

    Private nErrors As Integer = 0
    Private strErrorMsg As String = String.Empty
    ''' <summary>
    ''' Declared without a type, so every member call on it is resolved at run time; it is Nothing
    ''' until Main_Load creates the COM object.
    ''' </summary>
    Private appUtils
    Public ReadOnly Property Errors As String
        Get
            Return strErrorMsg
        End Get
    End Property

    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label3.Text = version
        Label5.Text = creator
        Label6.Text = createdDate

        ' The combo boxes start at index 0, so the operation and both direction selections have a
        ' value before the first query.
        comboBox1.SelectedIndex = 0
        DirectionComboBox.SelectedIndex = 0
        DirectionComboBox2.SelectedIndex = 0
        ' If the COM class cannot be created, the message is shown and the form and application
        ' close; the Return stops the config loading below from running against a Nothing object.
        Try
            appUtils = CreateObject("OlszComm.Utils")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Me.Close()
            Application.Exit()
            Return
        End Try
        Dim qstrUserXMLFile As String = "OnlineSzamla.config"
        ' The config is looked up in the folder of the running assembly, not the working
        ' directory; SettingsButton_Click builds the same path.
        Dim userXMLFile As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location) & "\" & qstrUserXMLFile
        appUtils.InitparamsFrom(userXMLFile)

        appUtils.initUSer()

        ' When the utility object reports test use, the window title gets a suffix so the two
        ' modes can be told apart.
        If appUtils.tesztUsed Then
            Me.Text = Me.Text & " - TESZT"
        End If

    End Sub

    Private Sub startbuttons_Click(sender As Object, e As EventArgs) Handles button1.Click, button2.Click, _
        button3.Click, button4.Click, Button16.Click, Button17.Click, Button12.Click, _
        button5.Click, Button13.Click, Button14.Click
        ' Every query starts from empty panes, an empty grid and a disabled Invoice button;
        ' clearing the columns matters for tokenExchange, which adds its own column and would
        ' otherwise stack duplicates on repeated runs.
        RichTextBox1.Text = ""
        RichTextBox2.Text = ""
        DataGridView1.DataSource = Nothing
        DataGridView1.Columns.Clear()
        InvoiceButton.Enabled = False
        ' Routing goes by the uppercased button text, so renaming a button's Text changes which
        ' branch runs. A text that no case names only clears the panes and the grid.
        Select Case sender.text.toupper
            Case "MANAGEANNULMENT"
                manageAnnulment()
            Case "MANAGEINVOICE"
                manageInvoice()
            Case "QUERYINVOICECHAINDIGEST"
                queryInvoiceChainDigest()
            Case "QUERYINVOICECHECK"
                queryInvoiceCheck()
            Case "QUERYINVOICEDATA"
                queryInvoiceData()
            Case "QUERYINVOICEDIGEST"
                QueryInvoiceDigest()
            Case "QUERYTRANSACTIONLIST"
                queryTransactionList()
            Case "QUERYTRANSACTIONSTATUS"
                queryTransactionStatus()
            Case "QUERYTAXPAYER"
                ' The argument comes from textBox4, and queryTaxPayer reads textBox4 again itself.
                queryTaxPayer(textBox4.Text)
            Case "TOKENEXCHANGE"
                tokenExchange()
            Case Else

        End Select
    End Sub

    Private Sub QueryInvoiceDigest()
        Dim invoiceQuery = CreateObject("OlszComm.SzlaQueryInvoiceDigest")
        invoiceQuery.SetPropertyEx("page", Convert.ToInt32(IndexNumericUpDown2.Value), True)

        ' Index 0 of DirectionComboBox2 maps to the OUTBOUND enum value and every other index to
        ' INBOUND; IIf evaluates both Getenumvalue calls before choosing.
        invoiceQuery.SetPropertyEx("invoiceDirection", IIf(DirectionComboBox2.SelectedIndex = 0, appUtils.Getenumvalue("OnlineSzamla.InvoiceDirectionType", "OUTBOUND"), appUtils.Getenumvalue("OnlineSzamla.InvoiceDirectionType", "INBOUND")), True)

        ' The issue-date range is sent as date-only text (four-digit year, month, day, joined by
        ' hyphens), so the time part of the pickers is dropped.
        invoiceQuery.AddParam("mandatoryQueryParams.invoiceIssueDate.dateFrom", DateTimePicker3.Value.ToString("yyyy-MM-dd"))
        invoiceQuery.AddParam("mandatoryQueryParams.invoiceIssueDate.dateTo", DateTimePicker4.Value.ToString("yyyy-MM-dd"))

        ' SetParams comes after the AddParam calls and before GenXML; new AddParam calls belong
        ' above it.
        invoiceQuery.SetParams()
        Dim xmlString As String = invoiceQuery.GenXML()
        ' Parse throws if the generated text is not well-formed XML; the parsed copy is only for
        ' display, and the unformatted string is what gets sent.
        Dim xmlDoc As XDocument = XDocument.Parse(xmlString)

        RichTextBox1.Text = xmlDoc.ToString
        invoiceQuery.Send(xmlString)

        ' An empty or missing response counts as failure and errorresponse is parsed instead; if
        ' that is empty too, Parse throws.
        If Not String.IsNullOrEmpty(invoiceQuery.response) Then
            xmlDoc = XDocument.Parse(invoiceQuery.response)
            RichTextBox2.Text = xmlDoc.ToString

            TextBox10.Text = invoiceQuery.getProperty("currentPage")
            TextBox9.Text = invoiceQuery.getProperty("availablePage")

            ' The grid is bound only when a digest array comes back, and the answer pane then
            ' switches from the XML to the delimited digest list.
            Dim digestList = invoiceQuery.getDigestListArray()
            If Not digestList Is Nothing Then
                DataGridView1.DataSource = digestList
                RichTextBox2.Text = invoiceQuery.getDigestListDelimited

                Dim digests = CreateObject("OlszComm.ReturnDigest")

                digests = invoiceQuery.ReturnDigestList

                Dim curDigest = digests.Item(1)
                Dim digestArray = digests.toArray
            End If
        Else

            xmlDoc = XDocument.Parse(invoiceQuery.errorresponse)
            RichTextBox2.Text = xmlDoc.ToString

            DataGridView1.DataSource = appUtils.writeErrorMessages(invoiceQuery)


            Exit Sub


        End If

    End Sub

    Private Sub queryTransactionList()
        Dim invoiceQuery = CreateObject("OlszComm.SzlaQueryTransactionList")

        invoiceQuery.SetPropertyEx("page", Convert.ToInt32(IndexNumericUpDown3.Value), True)

        Dim vTime_from As DateTime = TolDateTimePickerQtl.Value
        Dim vTime_to As DateTime = IgDateTimePickerUtl.Value
        ' Both bounds of the insertion time range come from the pickers and are passed through
        ' SetUTCProperty rather than SetPropertyEx.
        invoiceQuery.SetUTCProperty("insDate.dateTimeFrom", vTime_from, True)
        invoiceQuery.SetUTCProperty("insDate.dateTimeTo", vTime_to, True)

        Dim xmlString As String = invoiceQuery.GenXML()

        Dim xmlDoc As XDocument = XDocument.Parse(xmlString)

        RichTextBox1.Text = xmlDoc.ToString
        invoiceQuery.Send(xmlString)

        If Not String.IsNullOrEmpty(invoiceQuery.response) Then
            xmlDoc = XDocument.Parse(invoiceQuery.response)
            RichTextBox2.Text = xmlDoc.ToString

            qtlCurrentpageTextBox.Text = invoiceQuery.currentPage.ToString
            qtlAvailablePageTextBox.Text = invoiceQuery.availablePage.ToString

            ' With zero available pages, the grid stays as the button handler left it, cleared.
            If invoiceQuery.availablePage > 0 Then
                DataGridView1.DataSource = invoiceQuery.transaction
                Dim transactions = invoiceQuery.ReturnTransactionList
                Dim trn = transactions.Item(1)
                Dim trnArray = transactions.toArray
            End If

        Else
            xmlDoc = XDocument.Parse(invoiceQuery.errorresponse)
            RichTextBox2.Text = xmlDoc.ToString
            DataGridView1.DataSource = appUtils.writeErrorMessages(invoiceQuery)

            Dim errList = CreateObject("OlszComm.ReturnErrorMessage")
            errList = appUtils.ReturnErrorMessageList(invoiceQuery)
            Dim curErr = errList.Item(1)
            Dim errArray = errList.toArray


        End If
    End Sub

    ''' <summary>
    ''' Shows the request, sends it and shows the answer; an error answer goes to the answer pane and
    ''' its messages to the grid. Returns True when the service answered without error.
    ''' </summary>
    Private Function SendRequest(invoiceQuery As Object) As Boolean
        Dim xmlString As String = invoiceQuery.GenXML()
        RichTextBox1.Text = XDocument.Parse(xmlString).ToString
        invoiceQuery.Send(xmlString)

        ' Callers read properties of the query object only after a True result, because on failure
        ' the grid already holds the error messages.
        If Not String.IsNullOrEmpty(invoiceQuery.response) Then
            RichTextBox2.Text = XDocument.Parse(invoiceQuery.response).ToString
            Return True
        End If
        RichTextBox2.Text = XDocument.Parse(invoiceQuery.errorresponse).ToString
        DataGridView1.DataSource = appUtils.writeErrorMessages(invoiceQuery)
        Return False
    End Function

    Private Sub manageInvoice()
        Dim invoiceQuery = CreateObject("OlszComm.SzlaManageInvoice")
        ' comboBox1 lists CREATE, MODIFY and STORNO in the order of their operation codes.
        If RadioButton1.Checked Then
            ' RadioButton1 selects a single file, otherwise the text box is taken as a folder;
            ' FileDirButton_Click uses the same radio button to pick its dialog, so the path
            ' matches the mode only if the radio is not switched afterwards.
            invoiceQuery.AddSzamlaXmlfromFile(XMLFile_textBox.Text, comboBox1.SelectedIndex)
        Else
            invoiceQuery.AddSzamlaXmlfromDirectory(XMLFile_textBox.Text, comboBox1.SelectedIndex)
        End If
        SendRequest(invoiceQuery)
    End Sub

    Private Sub manageAnnulment()
        Dim invoiceQuery = CreateObject("OlszComm.SzlaManageAnnulment")
        If RadioButton1.Checked Then
            invoiceQuery.AddSzamlaXmlfromFile(XMLFile_textBox.Text)
        Else
            invoiceQuery.AddSzamlaXmlfromDirectory(XMLFile_textBox.Text)
        End If
        SendRequest(invoiceQuery)
    End Sub

    ''' <summary>
    ''' Sets the invoice number and direction under the query named, and for an inbound invoice the
    ''' other party's tax number under taxNumberName.
    ''' </summary>
    Private Sub SetInvoiceQuery(invoiceQuery As Object, query As String, taxNumberName As String)
        invoiceQuery.SetPropertyEx(query & ".invoiceNumber", SzamlaszamTextBox.Text, True)
        ' Index 1 means INBOUND and any other index OUTBOUND;
        ' DirectionComboBox_SelectedIndexChanged enables the tax number box under the same test.
        invoiceQuery.SetPropertyEx(query & ".invoiceDirection", IIf(DirectionComboBox.SelectedIndex = 1, "INBOUND", "OUTBOUND"), True)
        If DirectionComboBox.SelectedIndex = 1 Then
            ' The property path is joined from the arguments, so query invoiceNumberQuery with
            ' taxNumberName supplierTaxNumber sets invoiceNumberQuery.supplierTaxNumber; outbound
            ' queries send no tax number even if the box holds text.
            invoiceQuery.SetPropertyEx(query & "." & taxNumberName, SupAdoszamTextBox.Text, True)
        End If
    End Sub

    Private Sub queryInvoiceChainDigest()
        Dim invoiceQuery = CreateObject("OlszComm.SzlaQueryInvoiceChainDigest")
        ' The chain query always asks for page 1; the page boxes then show which page came back
        ' and how many exist.
        invoiceQuery.SetPropertyEx("page", 1, True)
        SetInvoiceQuery(invoiceQuery, "invoiceChainQuery", "taxNumber")

        If SendRequest(invoiceQuery) Then
            qiCurrentPageTextBox.Text = invoiceQuery.GetProperty("currentPage")
            qiAvailablePageTextBox.Text = invoiceQuery.GetProperty("availablePage")
        End If
    End Sub

    Private Sub queryInvoiceCheck()
        Dim invoiceQuery = CreateObject("OlszComm.SzlaQueryInvoiceCheck")
        SetInvoiceQuery(invoiceQuery, "invoiceNumberQuery", "supplierTaxNumber")

        If SendRequest(invoiceQuery) Then
            ' isFoundInvoice is read only after an answer without error, and it picks one of the
            ' two messages.
            If invoiceQuery.isFoundInvoice Then
                MessageBox.Show("A számla megtalálható")
            Else
                MessageBox.Show("A számla nem található")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the invoice of the answer into szamla.xml in the temp folder, which the Invoice button
    ''' opens.
    ''' </summary>
    Private Sub queryInvoiceData()
        Dim invoiceQuery = CreateObject("OlszComm.SzlaQueryInvoiceData")
        SetInvoiceQuery(invoiceQuery, "invoiceNumberQuery", "supplierTaxNumber")

        If SendRequest(invoiceQuery) Then
            ' The element is matched by local name, so any namespace prefix in the answer is
            ' ignored, and only the first invoiceData element is used.
            Dim invoiceData = XDocument.Parse(invoiceQuery.response).Descendants().FirstOrDefault(Function(x) x.Name.LocalName = "invoiceData")
            If invoiceData IsNot Nothing Then
                ' The element text is Base64-decoded and overwrites any earlier szamla.xml; a
                ' malformed value makes FromBase64String throw before the Invoice button is
                ' enabled.
                File.WriteAllBytes(My.Computer.FileSystem.SpecialDirectories.Temp & "\szamla.xml", Convert.FromBase64String(invoiceData.Value))
                ' The Invoice button is enabled only here and is disabled at the start of every
                ' query, so it is on only while the last query's file is in place.
                InvoiceButton.Enabled = True
            End If
        End If
    End Sub

    Private Sub queryTransactionStatus()
        Dim invoiceQuery = CreateObject("OlszComm.SzlaQueryTransactionStatus")
        ' textBox2 is also where queryTaxPayer writes its result message, so after a tax-payer
        ' query it holds that message rather than an ID.
        invoiceQuery.SetTransactionID(textBox2.Text)
        invoiceQuery.SetPropertyEx("returnOriginalRequest", OriginalRequestcheckBox.Checked, True)

        If SendRequest(invoiceQuery) Then
            DataGridView1.DataSource = invoiceQuery.getProcessingResultArray()
        End If
    End Sub

    Private Sub queryTaxPayer(ByVal taxNumber As String)

        Dim invoiceQuery = CreateObject("OlszComm.SzlaQueryTaxpayer")

        invoiceQuery.SetTaxNumber(textBox4.Text)
        Dim xmlString As String
        xmlString = invoiceQuery.GenXML()

        Dim xmlDoc As XDocument = XDocument.Parse(xmlString)

        RichTextBox1.Text = xmlDoc.ToString
        invoiceQuery.Send(xmlString)
        If Not String.IsNullOrEmpty(invoiceQuery.response) Then
            xmlDoc = XDocument.Parse(invoiceQuery.response)
            RichTextBox2.Text = xmlDoc.ToString
            textBox2.Text = invoiceQuery.TaxPayer.result.message

            Dim taxPayerValidity As String = appUtils.GetPropertyEx(invoiceQuery, "taxPayerData.taxPayerValidity")

            ' The grid is bound only for a valid tax number; the message adds infoDate, converted
            ' by CDate and written as year, month and day separated by dots.
            If invoiceQuery.isValidTaxpayer Then


                Dim msgValid As String = "Érvényes adószám"
                msgValid = msgValid & vbCrLf & "adatváltozás:" & CDate(invoiceQuery.infoDate).ToString("yyyy.MM.dd")
                MessageBox.Show(msgValid)
                DataGridView1.DataSource = invoiceQuery.getTaxPayerDatasArray

                Dim taxPayerDataList = invoiceQuery.getTaxPayerdataList
                Dim taxPayerAddressList = invoiceQuery.getTaxPayerAddressList

            Else
                MessageBox.Show("Érvénytelen adószám")

            End If

        Else

            xmlDoc = XDocument.Parse(invoiceQuery.errorresponse)
            RichTextBox2.Text = xmlDoc.ToString
            DataGridView1.DataSource = appUtils.writeErrorMessages(invoiceQuery)
            Exit Sub

        End If
    End Sub


    Private Function tokenExchange() As String

        Dim invoiceQuery = CreateObject("OlszComm.SzlaTokenExchange")

        Dim xmlString As String = invoiceQuery.GenXML()
        Dim xmlDoc As XDocument = XDocument.Parse(xmlString)

        RichTextBox1.Text = xmlDoc.ToString
        invoiceQuery.Send(xmlString)

        If Not String.IsNullOrEmpty(invoiceQuery.response) Then
            xmlDoc = XDocument.Parse(invoiceQuery.response)
            RichTextBox2.Text = xmlDoc.ToString

            ' The grid has no data source here, since the button handler cleared it, so a column
            ' and one row holding the decoded token are added by hand; turning off user rows
            ' removes the empty new-entry row.
            DataGridView1.Columns.Add("token", "token")
            Dim row() As String = {invoiceQuery.decodedExchangeToken}
            DataGridView1.Rows.Add(row)
            DataGridView1.AllowUserToAddRows = False

            Return invoiceQuery.decodedExchangeToken

        Else

            xmlDoc = XDocument.Parse(invoiceQuery.errorresponse)
            RichTextBox2.Text = xmlDoc.ToString
            DataGridView1.DataSource = appUtils.writeErrorMessages(invoiceQuery)
            Return Nothing

        End If
    End Function

    Private Sub tabControlMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabControlMain.SelectedIndexChanged
        Dim newTp As TabPage = CType(sender, TabControl).SelectedTab
        ' Every tab switch clears both panes, and only the version tab refills the request pane,
        ' with appUtils.History.
        RichTextBox1.Text = ""
        RichTextBox2.Text = ""
        If newTp Is tabPage_version Then
            RichTextBox1.Text = appUtils.History
        End If


    End Sub

    Private Sub TabControl_ma_mi_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl_ma_mi.SelectedIndexChanged

    End Sub

    Private Sub TabControl_cd_ic_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl_cd_ic_id.SelectedIndexChanged

    End Sub

    Private Sub TabControl_params_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl_params.SelectedIndexChanged

    End Sub

    Private Sub FileDirButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileDirButton.Click
        ' The path is cleared first, so cancelling the dialog leaves it empty.
        XMLFile_textBox.Text = ""
        If RadioButton1.Checked Then
            OpenFileDialog1.Filter = "XML fájlok|*.xml"
            OpenFileDialog1.Title = "Válassza ki a küldenő XML fájlt"

            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                XMLFile_textBox.Text = OpenFileDialog1.FileName

            End If
        Else
            FolderBrowserDialog1.Description = "Válassza ki az XML fájlok könyvtárát"
            FolderBrowserDialog1.ShowNewFolderButton = False

            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                XMLFile_textBox.Text = FolderBrowserDialog1.SelectedPath
            End If

        End If

    End Sub

    Private Sub invoiceButton_Click(sender As Object, e As EventArgs) Handles InvoiceButton.Click
        ' The viewer gets the temp file written by queryInvoiceData; the button is enabled only
        ' after that write.
        Call appUtils.FileViewer(My.Computer.FileSystem.SpecialDirectories.Temp & "\szamla.xml")
        Dim nav As New XmlDocument
        ' With no resolver set, the document loads without fetching external DTDs or entities.
        nav.XmlResolver = Nothing
        Dim xml As String = File.ReadAllText(My.Computer.FileSystem.SpecialDirectories.Temp & "\szamla.xml")
        ' The regex drops namespace prefixes from tags that carry no attributes, so
        ' GetElementsByTagName can match plain names: <ns:vatContent> becomes <vatContent>,
        ' </ns:vatContent> becomes </vatContent>, and <ns:a/> becomes <a/>. Prefixed tags with
        ' attributes keep their prefix.
        nav.Load(New StringReader(System.Text.RegularExpressions.Regex.Replace(xml, "<(/?)\w+:(\w+/?)>", "<$1$2>")))
        Dim summaries = nav.GetElementsByTagName("summarySimplified")
        For Each xeSummary As XmlElement In summaries
            ' Each summarySimplified element must contain both child elements, or Item(0) is
            ' Nothing and InnerText throws. The dot is swapped for a comma before CDbl parses the
            ' text under the current culture, so 27.00 becomes 27,00.
            Dim vatcontent As Double = CDbl(xeSummary.GetElementsByTagName("vatContent").Item(0).InnerText.Replace(".", ","))
            Dim HUF As Double = CDbl(xeSummary.GetElementsByTagName("vatContentGrossAmountHUF").Item(0).InnerText.Replace(".", ","))
        Next


    End Sub

    Private Sub XSDButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles XSDButton.Click
        Call appUtils.ShowViewer()


    End Sub

    Private Sub XMLButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles XMLButton.Click


    End Sub

    Private Sub CheckButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckButton.Click
        ' The schema check result goes to the answer pane; Check3rdButton runs XsdXmlValidate on
        ' the same file and schema and writes to the request pane.
        RichTextBox2.Text = appUtils.XsdXmlSchemaValidate(XMLFile_textBox.Text, appUtils.XSDFilePath)

    End Sub

    Private Sub Check3rdButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Check3rdButton.Click
        RichTextBox1.Text = appUtils.XsdXmlValidate(XMLFile_textBox.Text, appUtils.XSDFilePath)

    End Sub

    Private Sub SettingsButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SettingsButton.Click
        Dim qstrSettingsFile As String = "OnlineSzamla.config"

        Dim userXMLFile As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location) & "\" & qstrSettingsFile

        ' Settings are handled first and the parameters are then read again from the same file,
        ' using the path built as in Main_Load.
        appUtils.SettingsFrom(userXMLFile)

        appUtils.InitparamsFrom(userXMLFile)

    End Sub

    Private Sub PreviewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviewButton.Click

    End Sub

    Private Sub DirectionComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DirectionComboBox.SelectedIndexChanged
        ' The supplier tax number box is usable only at index 1, the same index SetInvoiceQuery
        ' treats as INBOUND.
        SupAdoszamTextBox.Enabled = DirectionComboBox.SelectedIndex = 1

    End Sub

    Private Sub SendMail(ByVal attachments As List(Of String))

    End Sub

    Private Sub SendManualMail(ByVal attachments As List(Of String))

    End Sub


    Private Sub HashButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HashButton.Click
        OpenFileDialog1.Filter = "PDF fájlok|*.PDF"
        OpenFileDialog1.Title = "Válassza ki a PDF fájlt"

        ' Cancelling the dialog leaves the previous hash in place.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            hashTextBox.Text = appUtils.FileSHA256(OpenFileDialog1.FileName)
        End If

    End Sub


    Private Sub hashCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles hashCheckBox.CheckedChanged
        ' The hash box is editable only while hashCheckBox is checked.
        hashTextBox.Enabled = hashCheckBox.Checked

    End Sub

    Private Sub CiCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CiCheckBox.CheckedChanged
        ' Checking this clears the hash and locks the hash controls; unchecking re-enables the
        ' checkbox and the button but leaves hashCheckBox unchecked, so hashTextBox stays disabled
        ' until that box is checked again.
        If CiCheckBox.Checked Then
            hashCheckBox.Checked = False
            hashCheckBox.Enabled = False
            hashTextBox.Text = ""
            HashButton.Enabled = False


        Else
            hashCheckBox.Enabled = True
            HashButton.Enabled = True

        End If

    End Sub

End Class
