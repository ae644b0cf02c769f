' Declares the COM interface for the invoice digest query. It has the shared request members plus
' query-building calls (AddParam, SetParams, SetIssueDate). It returns results in three forms:
' InvoiceDigestType arrays, delimited text and a ComStructure.
Imports OnlineSzamla
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports OlszComm.ComHelper

<System.Runtime.InteropServices.ComVisible(True)> _
<System.Runtime.InteropServices.Guid("8260814c-7355-4aa4-9fbd-9c90078302dd")> _
Public Interface ISzlaQueryInvoiceDigest
    ReadOnly Property InvoiceDigest() As InvoiceDigestType()
    ReadOnly Property response() As String
    ReadOnly Property errorresponse() As String
    Function GenXML() As String
    Sub Send(ByVal xmldata As String)
    Function SetPropertyEx(ByVal [property] As String, ByVal value As Object, Optional ByVal create As Boolean = False) As Object
    Function GetProperty(ByVal [Property] As String) As Object
    Function writeErrorMessagesDelimited(Optional ByVal header As Boolean = True, Optional ByVal delimiter As String = ";") As String


    ''' <summary>
    ''' The $ suffix types param and value as String. operator defaults to Nothing when the caller
    ''' leaves it out.
    ''' </summary>
    Sub AddParam(param$, value$, Optional [operator] As String = Nothing)
    Function getDigestListArray() As InvoiceDigestType()
    Function getDigestListDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String
    Sub SetParams()
    Sub SetIssueDate()
    Function ReturnDigestList() As ComStructure

End Interface
