' Declares the COM interface for the invoice data query. It holds only the shared request members:
' XML generation and sending, name-based property access, response and errorresponse text, and
' delimited error output.
Imports OnlineSzamla
Imports System.Runtime.InteropServices

<System.Runtime.InteropServices.ComVisible(True)> _
<System.Runtime.InteropServices.Guid("e1fb1cc7-e595-4f03-88ee-9ecabed87fec")> _
Public Interface ISzlaQueryInvoiceData
    ReadOnly Property response() As String
    ReadOnly Property errorresponse() As String
    Function GenXML() As String

    Function SetPropertyEx(ByVal [property] As String, ByVal value As Object, Optional ByVal create As Boolean = False) As Object
    Function GetProperty(ByVal [Property] As String) As Object
    Sub Send(ByVal xmldata As String)
    Function writeErrorMessagesDelimited(Optional ByVal header As Boolean = True, Optional ByVal delimiter As String = ";") As String
End Interface
