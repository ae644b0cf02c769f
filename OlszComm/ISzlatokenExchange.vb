' Declares the COM interface for the token exchange request. It has the shared generate, send,
' property and error members, general and technical validation errors, and decodedExchangeToken as
' a read-only string.
Imports OnlineSzamla
Imports System.Runtime.InteropServices

<System.Runtime.InteropServices.ComVisible(True)> _
<System.Runtime.InteropServices.Guid("090e204d-562b-446e-baa6-30828a58e161")> _
Public Interface ISzlatokenExchange
    ReadOnly Property response() As String
    ReadOnly Property errorresponse() As String
    ReadOnly Property generalError() As GeneralErrorResponse
    Function GenXML() As String
    Function getTechnicalValidationMessages() As TechnicalValidationResultType()
    Sub Send(ByVal xmldata As String)
    Function GetProperty(ByVal [Property] As String) As Object
    Function SetPropertyEx(ByVal [property] As String, ByVal value As Object, Optional ByVal create As Boolean = False) As Object
    Function writeErrorMessagesDelimited(Optional ByVal header As Boolean = True, Optional ByVal delimiter As String = ";") As String
    ReadOnly Property decodedExchangeToken() As String

End Interface
