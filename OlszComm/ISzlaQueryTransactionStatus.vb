' Declares the COM interface for the transaction status query. SetTransactionID selects the
' transaction, and the shared generate and send members carry the request. Results are read as a
' StatusResultType array, as delimited text, as invoiceStatus, and as the tvmCount and bvmCount
' integers.
Imports OnlineSzamla
Imports System.Runtime.InteropServices

<System.Runtime.InteropServices.ComVisible(True)> _
<System.Runtime.InteropServices.Guid("6e49d80c-cfa3-475b-ac24-747e44c4a855")> _
Public Interface ISzlaQueryTransactionStatus
    ReadOnly Property response() As String
    ReadOnly Property errorresponse() As String
    Function GenXML() As String
    Sub Send(ByVal xmldata As String)
    Function GetProperty(ByVal [Property] As String) As Object
    Function SetPropertyEx(ByVal [property] As String, ByVal value As Object, Optional ByVal create As Boolean = False) As Object
    Function writeErrorMessagesDelimited(Optional ByVal header As Boolean = True, Optional ByVal delimiter As String = ";") As String

    Sub SetTransactionID(transactionID As String)
    ''' <summary>
    ''' StatusResultType is nested inside OnlineSzamla.SzlaQueryTransactionStatus, so the name is
    ''' written out in full.
    ''' </summary>
    Function getProcessingResultArray() As OnlineSzamla.SzlaQueryTransactionStatus.StatusResultType()
    Function getProcessingResultDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String
    ReadOnly Property invoiceStatus() As String


    ReadOnly Property tvmCount As Integer
    ReadOnly Property bvmCount As Integer
End Interface
