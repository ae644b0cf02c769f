' Declares the COM interface for the invoice check query. It has the shared generate, send,
' property and error members, plus isFoundInvoice, the only Boolean result it exposes.
Imports OnlineSzamla
Imports System.Runtime.InteropServices

<System.Runtime.InteropServices.ComVisible(True)> _
<System.Runtime.InteropServices.Guid("63dd6fb6-ab08-475d-bfae-9c6d8b5dc8d3")> _
Public Interface ISzlaQueryInvoiceCheck
    ReadOnly Property response() As String
    ReadOnly Property errorresponse() As String
    Function GenXML() As String
    Function SetPropertyEx(ByVal [property] As String, ByVal value As Object, Optional ByVal create As Boolean = False) As Object
    Function GetProperty(ByVal [Property] As String) As Object
    Sub Send(ByVal xmldata As String)
    Function writeErrorMessagesDelimited(Optional ByVal header As Boolean = True, Optional ByVal delimiter As String = ";") As String
    ReadOnly Property isFoundInvoice() As Boolean

End Interface
