' Declares the COM interface for the invoice manager object, with a fixed Guid that keeps its COM
' identity stable. Input XML can be added from a file, from a directory or from a string. GenXML
' returns XML text and Send accepts XML text. The outcome can be read as response, errorresponse,
' funcCode and errorCode strings.
Imports OnlineSzamla
Imports System.Runtime.InteropServices

<System.Runtime.InteropServices.ComVisible(True)> _
<System.Runtime.InteropServices.Guid("d6bd64c2-c5a1-4608-853b-1834fa3870de")> _
Public Interface ISzlaManageInvoice
    ReadOnly Property response() As String
    ReadOnly Property errorresponse() As String
    Function GenXML() As String
    Sub Send(ByVal xmldata As String)
    Function SetPropertyEx(ByVal [property] As String, ByVal value As Object, Optional ByVal create As Boolean = False) As Object
    Function GetProperty(ByVal [Property] As String) As Object
    Function writeErrorMessagesDelimited(Optional ByVal header As Boolean = True, Optional ByVal delimiter As String = ";") As String
    ''' <summary>
    ''' operation is a plain Integer, so COM clients pass a numeric code. It is 0 when omitted, in
    ''' all three Add methods.
    ''' </summary>
    Sub AddSzamlaXmlfromFile(ByVal xmlFile As String, Optional ByVal operation As Integer = 0)
    Sub AddSzamlaXmlfromDirectory(ByVal xmldir As String, Optional ByVal operation As Integer = 0)
    Sub AddSzamlaXML(ByVal xmlstring As String, Optional ByVal operation As Integer = 0)
    ReadOnly Property funcCode() As String
    ReadOnly Property errorCode() As String

End Interface
