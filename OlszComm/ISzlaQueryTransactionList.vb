' Declares the COM interface for the transaction list query. It adds paging state (availablePage,
' currentPage) and a TransactionType array to the shared request members. The list can also be
' read as delimited text or as a ComStructure. General and technical validation errors are
' reported separately.
Imports OnlineSzamla
Imports System.Runtime.InteropServices
Imports OlszComm.ComHelper

<System.Runtime.InteropServices.ComVisible(True)> _
<System.Runtime.InteropServices.Guid("00bfce0b-6c5d-44f8-877d-02c256fce39c")> _
Public Interface ISzlaQueryTransactionList
    ReadOnly Property availablePage() As Integer
    ReadOnly Property currentPage() As Integer
    ReadOnly Property errorresponse() As String
    ReadOnly Property generalError() As GeneralErrorResponse
    ReadOnly Property response() As String
    ReadOnly Property transaction() As TransactionType()
    Sub Send(ByVal xmldata As String)
    Function GenXML() As String
    Function getTechnicalValidationMessages() As TechnicalValidationResultType()
    Function getTransactionDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String
    Function GetProperty(ByVal [Property] As String) As Object
    Function SetPropertyEx(ByVal [property] As String, ByVal value As Object, Optional ByVal create As Boolean = False) As Object
    ''' <summary>
    ''' Takes a Date rather than an Object, unlike SetPropertyEx. The create flag defaults to False
    ''' in both.
    ''' </summary>
    Function SetUTCProperty(ByVal [property] As String, ByVal value As Date, Optional ByVal create As Boolean = False) As Object
    Function writeErrorMessagesDelimited(Optional ByVal header As Boolean = True, Optional ByVal delimiter As String = ";") As String

    Function ReturnTransActionList() As ComStructure


End Interface
