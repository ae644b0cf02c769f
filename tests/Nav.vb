<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the stand-in NAV service once per test run, in the test process, on a free loopback
''' port, and points the settings of the OnlineSzamla replacement at it. The service keeps what it
''' is sent for the whole run, so each test uses invoice numbers of its own (see NewNumber).
''' </summary>
Public Module Nav
    Private _server As NavServer.Server
    Public Property Prefix As String

    Public ReadOnly Property ConfigFile As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "OnlineSzamla.config")
        End Get
    End Property

    Public Sub Init()
        If _server Is Nothing Then
            Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            listener.Start()
            Dim port = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
            listener.Stop()
            Prefix = "http://127.0.0.1:" & port & "/invoiceService/v3/"
            _server = New NavServer.Server(Prefix)
            _server.Start()
        End If
        OnlineSzamla.Utils.Initparams(ConfigFile)
        OnlineSzamla.Utils.SetSettingsProperty("url", Prefix)
        OnlineSzamla.Utils.initUSer()
    End Sub

    Public Function NewNumber() As String
        Return "T" & Guid.NewGuid().ToString("N").Substring(0, 12).ToUpper()
    End Function
    ''' <summary>
    ''' The sample invoice of tests/data with another number; with an original number it becomes a
    ''' MODIFY or STORNO of that invoice.
    ''' </summary>
    Public Function Invoice(number As String, Optional original As String = Nothing) As String
        Dim xml = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "invoice.xml")).Replace("INV-2026-001", number)
        If original IsNot Nothing Then
            xml = xml.Replace("<invoice>", "<invoice><invoiceReference><originalInvoiceNumber>" & original & "</originalInvoiceNumber><modifyWithoutMaster>false</modifyWithoutMaster><modificationIndex>1</modificationIndex></invoiceReference>")
        End If
        Return xml
    End Function

    ''' <summary>
    ''' Writes the text into a new file of the temp folder, or of the folder given, and gives its path.
    ''' </summary>
    Public Function TempFile(text As String, Optional folder As String = Nothing) As String
        Dim file = Path.Combine(If(folder, Path.GetTempPath()), NewNumber() & ".xml")
        IO.File.WriteAllText(file, text)
        Return file
    End Function
End Module
