' Exposes the transaction status query to COM by wrapping one
' OnlineSzamla.SzlaQueryTransactionStatus. A caller sets the transaction ID, sends the query, and
' then reads the processing results as an array or delimited text. The invoiceStatus, tvmCount and
' bvmCount properties look only at the first processing result, processingResult(0), of
' InvoiceStatus. These properties need that status to be present on the wrapped query before they
' are read.
Imports System.Runtime.InteropServices
Imports OnlineSzamla

<ComVisible(True)>
<Guid(SzlaQueryTransactionStatus.ClassId)>
<ComDefaultInterface(GetType(ISzlaQueryTransactionStatus))> _
Public Class SzlaQueryTransactionStatus
    Implements ISzlaQueryTransactionStatus
    ''' <summary>
    ''' Holds the transaction ID that was set and the status reply that was received. Both persist
    ''' for the life of this instance.
    ''' </summary>
    Private _tsrq As OnlineSzamla.SzlaQueryTransactionStatus

    Public Const ClassId As String = "6dd64d7d-c0ae-48d7-aa98-df0a126eb891"
    Public Const InterfaceId As String = "6e49d80c-cfa3-475b-ac24-747e44c4a855"
    Public Const EventsId As String = "9470d60c-354f-485a-b18e-c77b55fb9e25"

    Public Sub New()
        _tsrq = New OnlineSzamla.SzlaQueryTransactionStatus()

    End Sub
    Public ReadOnly Property errorresponse As String Implements ISzlaQueryTransactionStatus.errorresponse
        Get
            Return _tsrq.errorresponse
        End Get
    End Property
    Public Function GetProperty([Property] As String) As Object Implements ISzlaQueryTransactionStatus.GetProperty
        Return OnlineSzamla.Utils.GetPropertyEx(_tsrq, [Property])
    End Function
    Public Function GenXML() As String Implements ISzlaQueryTransactionStatus.GenXML
        Return _tsrq.GenXML
    End Function
    Public ReadOnly Property response As String Implements ISzlaQueryTransactionStatus.response
        Get
            Return _tsrq.response
        End Get
    End Property
    Public Sub Send(xmldata As String) Implements ISzlaQueryTransactionStatus.Send
        _tsrq.Send(xmldata)
    End Sub
    Public Function SetPropertyEx([property] As String, value As Object, Optional create As Boolean = False) As Object Implements ISzlaQueryTransactionStatus.SetPropertyEx
        Return OnlineSzamla.Utils.SetPropertyEx(_tsrq, [property], value, create)
    End Function

    Public Function writeErrorMessagesDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String Implements ISzlaQueryTransactionStatus.writeErrorMessagesDelimited
        Return OnlineSzamla.Utils.writeErrorMessagesDelimited(_tsrq, header, delimiter)
    End Function
    ''' <summary>
    ''' The ID is handed to the wrapped query's own setter rather than stored here.
    ''' </summary>
    Public Sub SetTransactionID(transactionID As String) Implements ISzlaQueryTransactionStatus.SetTransactionID
        _tsrq.SetTransactionID(transactionID)
    End Sub
    ''' <summary>
    ''' getProcessingResult is converted with ToArray, so the caller gets an array of
    ''' StatusResultType that a COM client can marshal.
    ''' </summary>
    Public Function getProcessingResultArray() As OnlineSzamla.SzlaQueryTransactionStatus.StatusResultType() Implements ISzlaQueryTransactionStatus.getProcessingResultArray
        Return _tsrq.getProcessingResult.ToArray
    End Function
    Public Function getProcessingResultDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String Implements ISzlaQueryTransactionStatus.getProcessingResultDelimited
        Return _tsrq.getProcessingResultDelimited(header, delimiter)
    End Function
    Public ReadOnly Property invoiceStatus As String Implements ISzlaQueryTransactionStatus.invoiceStatus
        Get
            ' Enum.GetName returns the member name of the first result's invoiceStatus. A value
            ' that InvoiceStatusType does not define gives Nothing.
            Return System.Enum.GetName(GetType(OnlineSzamla.InvoiceStatusType), _tsrq.InvoiceStatus.processingResults.processingResult(0).invoiceStatus)
        End Get
    End Property
    Public ReadOnly Property tvmCount As Integer Implements ISzlaQueryTransactionStatus.tvmCount
        Get
            Dim ret As Integer = 0
            ' When the first result has no technical validation messages, the count is 0 rather
            ' than an exception. Otherwise it is the number of messages.
            If _tsrq.InvoiceStatus.processingResults.processingResult(0).technicalValidationMessages IsNot Nothing Then
                ret = _tsrq.InvoiceStatus.processingResults.processingResult(0).technicalValidationMessages.Count
            End If
            Return ret
        End Get
    End Property
    Public ReadOnly Property bvmCount As Integer Implements ISzlaQueryTransactionStatus.bvmCount
        Get
            Dim ret As Integer = 0
            ' Applies the same rule to business validation messages: Nothing gives 0, and
            ' otherwise the value is the message count.
            If _tsrq.InvoiceStatus.processingResults.processingResult(0).businessValidationMessages IsNot Nothing Then
                ret = _tsrq.InvoiceStatus.processingResults.processingResult(0).businessValidationMessages.Count
            End If
            Return ret
        End Get
    End Property

End Class
