' Declares the COM interface for the chain digest query. It holds only the shared request members:
' generating XML, sending XML, name-based property get and set, the response strings, and
' delimited error text.
Imports OnlineSzamla
Imports System.Runtime.InteropServices

<System.Runtime.InteropServices.ComVisible(True)> _
<System.Runtime.InteropServices.Guid("02c95601-a479-4d68-b103-46de19651cf3")> _
Public Interface ISzlaQueryInvoiceChainDigest
    ReadOnly Property response() As String
    ReadOnly Property errorresponse() As String
    Function GenXML() As String
    Sub Send(ByVal xmldata As String)
    Function SetPropertyEx(ByVal [property] As String, ByVal value As Object, Optional ByVal create As Boolean = False) As Object
    Function GetProperty(ByVal [Property] As String) As Object
    Function writeErrorMessagesDelimited(Optional ByVal header As Boolean = True, Optional ByVal delimiter As String = ";") As String
End Interface
