' Declares the COM interface for the annulment manager object. The fixed Guid keeps its COM
' identity stable, so compiled COM clients keep binding to it. GenXML returns XML text and Send
' takes XML text. Source XML can be added from one file or from a whole directory. Error messages
' come out either as an ErrorMessages array or as delimited text.
Imports OnlineSzamla
Imports System.Runtime.InteropServices

<System.Runtime.InteropServices.ComVisible(True)> _
<System.Runtime.InteropServices.Guid("20cab4bb-fe3c-49be-a97b-c355c517c777")> _
Public Interface ISzlaManageAnnulment
    ReadOnly Property errorresponse() As String
    Function GenXML() As String
    Function GetProperty(ByVal [Property] As String) As Object
    ReadOnly Property response() As String
    Sub Send(ByVal xmldata As String)

    Function SetPropertyEx(ByVal [property] As String, ByVal value As Object, Optional ByVal create As Boolean = False) As Object
    Function writeErrorMessagesArray() As ErrorMessages()
    ''' <summary>
    ''' header chooses whether a header row is written, and delimiter defaults to a semicolon.
    ''' </summary>
    Function writeErrorMessagesDelimited(Optional ByVal header As Boolean = True, Optional ByVal delimiter As String = ";") As String
    Sub AddSzamlaXmlfromFile(ByVal xmlFile As String)
    Sub AddSzamlaXmlfromDirectory(ByVal xmldir As String)

End Interface
