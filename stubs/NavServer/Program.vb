' Stand-in of NAV's Online Számla 3.0 invoice service: the console host. Usage: NavServer.exe <prefix>,
' e.g. http://127.0.0.1:8731/invoiceService/v3/
Module Program
    Sub Main(args As String())
        Dim server As New Server(args(0))
        server.Start()
        Console.WriteLine("NAV stand-in service listening on " & args(0))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
