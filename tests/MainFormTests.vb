''' <summary>
''' Drives ComtestVB's Main form under Xvfb as its user does: the start on the shipped settings, and
''' the operation buttons against the stand-in service where no message box stands in the way.
''' </summary>
Public Class MainFormTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test and disposes it afterwards, so every
    ''' test gets its own form.
    ''' </summary>
    Private ReadOnly form As New Comtest_VB.Main

    Public Sub New()
        form.Show()
        Nav.Init()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    Private Function Find(name As String) As Object
        ' The search covers nested controls too. A name with no match gives an empty array, and
        ' indexing it throws IndexOutOfRangeException.
        Return form.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' Clicks an operation button: its handler is called as the click would, even on a hidden tab.
    ''' </summary>
    Private Function Click(button As String) As XDocument
        ' The button is passed as sender, as the click event would pass it. If the handler is
        ' renamed, GetMethod gives Nothing and Invoke fails with a NullReferenceException.
        GetType(Comtest_VB.Main).GetMethod("startbuttons_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {Find(button), EventArgs.Empty})
        ' The answer must be XML; any other text in RichTextBox2 makes Parse throw and fails the
        ' test.
        Return XDocument.Parse(Find("RichTextBox2").Text)
    End Function

    Private Shared Function Value(answer As XDocument, name As String) As String
        ' Matching is by local name, so namespaces are ignored. First throws when no element has
        ' that name.
        Return answer.Descendants().First(Function(x) x.Name.LocalName = name).Value
    End Function

    Private Function Send(file As String, operation As Integer) As XDocument
        ' RadioButton1 sends one file; the folder test checks RadioButton2 instead.
        Find("RadioButton1").Checked = True
        Find("XMLFile_textBox").Text = file
        ' The index follows the order CREATE, MODIFY, STORNO, so 0 creates and 2 stornoes, as
        ' StornoAppearsInTheChainDigest checks.
        Find("comboBox1").SelectedIndex = operation
        Return Click("button1")
    End Function

    <Fact>
    Public Sub StartShowsVersionAndTestMode()
        Assert.EndsWith(" - TESZT", form.Text)
        Assert.Equal("Verzió:3.20", Find("Label3").Text)
        Assert.Equal("2021.02.07", Find("Label6").Text)
    End Sub

    <Fact>
    Public Sub VersionTabShowsTheHistoryAndAnotherTabClearsIt()
        Dim tabs As TabControl = Find("tabControlMain")
        tabs.SelectedTab = Find("tabPage_version")
        Assert.NotEmpty(Find("RichTextBox1").Text)
        ' The History comes through late binding on the registered OlszComm.Utils and must appear
        ' in the box verbatim.
        Assert.Equal(CStr(CreateObject("OlszComm.Utils").History), Find("RichTextBox1").Text)

        tabs.SelectedIndex = 0
        Assert.Equal("", Find("RichTextBox1").Text)
    End Sub

    <Fact>
    Public Sub SettingsButtonReloadsTheFileReadAtStart()
        Dim closer As New Timer With {.Interval = 200}
        ' The settings dialog is modal, so this timer closes the window titled Settings while
        ' ShowDialog is waiting. Closing a modal form this way gives Cancel, so nothing is saved.
        AddHandler closer.Tick, Sub() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text = "Settings")?.Close()
        closer.Start()
        Try
            GetType(Comtest_VB.Main).GetMethod("SettingsButton_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {Nothing, EventArgs.Empty})
            ' The expected url is the one in the config file, not Nav's port, which shows that the
            ' handler reloaded the file.
            Assert.Equal("http://127.0.0.1:8731/invoiceService/v3/", OnlineSzamla.Utils.GetSettingsProperty("url"))
        Finally
            closer.Dispose()
            Nav.Init()
        End Try
    End Sub

    <Fact>
    Public Sub InvoicesOfAFolderAreDoneInTheirTransaction()
        ' A folder named by a fresh number holds only this test's two invoices.
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Nav.NewNumber())).FullName
        Nav.TempFile(Nav.Invoice(Nav.NewNumber()), folder)
        Nav.TempFile(Nav.Invoice(Nav.NewNumber()), folder)
        Find("RadioButton2").Checked = True
        Find("XMLFile_textBox").Text = folder
        Find("comboBox1").SelectedIndex = 0

        ' The transactionId of the send answer is what button2 queries.
        Find("textBox2").Text = Value(Click("button1"), "transactionId")
        Click("button2")

        Dim results As Array = Find("DataGridView1").DataSource
        Assert.Equal(2, results.Length)
        ' The result rows are read late-bound, so any row type with an invoiceStatus passes.
        Assert.All(results.Cast(Of Object), Sub(r) Assert.Equal("DONE", r.invoiceStatus.ToString))
    End Sub

    <Fact>
    Public Sub UnknownTransactionShowsNoResult()
        Find("textBox2").Text = "NOSUCHTRANSACTION"
        Click("button2")
        Assert.Empty(Find("DataGridView1").DataSource)
    End Sub

    <Fact>
    Public Sub StornoAppearsInTheChainDigest()
        Dim number = Nav.NewNumber()
        Send(Nav.TempFile(Nav.Invoice(number)), 0)
        ' The second invoice references the first number and is sent with index 2, so the chain
        ' holds CREATE then STORNO.
        Send(Nav.TempFile(Nav.Invoice(Nav.NewNumber(), number)), 2)
        Find("SzamlaszamTextBox").Text = number
        Find("DirectionComboBox").SelectedIndex = 0

        Dim answer = Click("Button13")

        Assert.Equal({"CREATE", "STORNO"}, answer.Descendants().Where(Function(x) x.Name.LocalName = "invoiceOperation").Select(Function(x) x.Value))
        Assert.Equal("1", Find("qiAvailablePageTextBox").Text)
    End Sub

    <Fact>
    Public Sub InvoiceDataIsWrittenForTheInvoiceButton()
        Dim number = Nav.NewNumber()
        Send(Nav.TempFile(Nav.Invoice(number)), 0)
        Find("SzamlaszamTextBox").Text = number
        Find("DirectionComboBox").SelectedIndex = 0

        ' button5 writes szamla.xml under a fixed name in the temp folder. Tests run one at a
        ' time, so no other test overwrites it in between.
        Click("button5")

        Assert.True(Find("InvoiceButton").Enabled)
        Assert.Contains(number, File.ReadAllText(Path.Combine(Path.GetTempPath(), "szamla.xml")))
    End Sub

    <Fact>
    Public Sub AnnulmentTakesTheInvoiceOutOfTheCheck()
        Dim number = Nav.NewNumber()
        Send(Nav.TempFile(Nav.Invoice(number)), 0)
        ' The sample annulment's placeholder number is replaced by the invoice just created.
        Find("XMLFile_textBox").Text = Nav.TempFile(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "annulment.xml")).Replace("INV-2026-001", number))

        Assert.Equal("OK", Value(Click("Button16"), "funcCode"))

        Dim check = CreateObject("OlszComm.SzlaQueryInvoiceCheck")
        ' With create set to True, the missing invoiceNumberQuery object is made before its
        ' members are set.
        check.SetPropertyEx("invoiceNumberQuery.invoiceNumber", number, True)
        check.SetPropertyEx("invoiceNumberQuery.invoiceDirection", "OUTBOUND", True)
        check.Send(check.GenXML())
        Assert.False(check.isFoundInvoice)
    End Sub

    <Fact>
    Public Sub TransactionListPastTheLastPageListsTheErrors()
        Send(Nav.TempFile(Nav.Invoice(Nav.NewNumber())), 0)
        ' A window from yesterday to tomorrow includes the transaction just sent.
        Find("TolDateTimePickerQtl").Value = Date.Now.AddDays(-1)
        Find("IgDateTimePickerUtl").Value = Date.Now.AddDays(1)
        ' Page 99 lies past the last page, so the service answers ERROR and the grid lists the
        ' error lines.
        Find("IndexNumericUpDown3").Value = 99

        Assert.Equal("ERROR", Value(Click("Button17"), "funcCode"))
        Assert.NotEmpty(Find("DataGridView1").DataSource)
    End Sub
End Class
