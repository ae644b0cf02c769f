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
End Module
