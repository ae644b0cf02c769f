' Exposes the invoice chain digest query to COM by forwarding each call to one
' SzlaQueryInvoiceChainDigestRequest created in the constructor. A caller sets request fields by
' name through SetPropertyEx, builds the XML with GenXML or calls Send, and then reads response or
' errorresponse from the same wrapped object. OnlineSzamla.Utils renders the error messages as
' delimited text from that same request.
Imports System.Runtime.InteropServices
Imports OnlineSzamla
<ComVisible(True)>
<Guid(SzlaQueryInvoiceChainDigest.ClassId)>
<ComDefaultInterface(GetType(ISzlaQueryInvoiceChainDigest))> _
Public Class SzlaQueryInvoiceChainDigest
    Implements ISzlaQueryInvoiceChainDigest
    ''' <summary>
    ''' This object holds all request and reply state. It is created once per instance, so values
    ''' set before Send stay in place for later calls.
    ''' </summary>
    Private _cdrq As SzlaQueryInvoiceChainDigestRequest

    Public Const ClassId As String = "fb4647b6-77da-4235-b12e-93f638b5a4e3"
    Public Const InterfaceId As String = "02c95601-a479-4d68-b103-46de19651cf3"
    Public Const EventsId As String = "eb918389-5d2d-4d2f-a6aa-a998d51e7ed1"

    Public Sub New()
        _cdrq = New SzlaQueryInvoiceChainDigestRequest()

    End Sub

    Public ReadOnly Property errorresponse As String Implements ISzlaQueryInvoiceChainDigest.errorresponse
        Get
            Return _cdrq.errorresponse
        End Get
    End Property

    Public Function GenXML() As String Implements ISzlaQueryInvoiceChainDigest.GenXML
        Return _cdrq.GenXML
    End Function
    Public ReadOnly Property response As String Implements ISzlaQueryInvoiceChainDigest.response
        Get
            Return _cdrq.response
        End Get
    End Property
    Public Sub Send(xmldata As String) Implements ISzlaQueryInvoiceChainDigest.Send
        _cdrq.Send(xmldata)
    End Sub
    ''' <summary>
    ''' Sets the wrapped request's member named by the string. create is passed through unchanged
    ''' and defaults to False.
    ''' </summary>
    Public Function SetPropertyEx([property] As String, value As Object, Optional create As Boolean = False) As Object Implements ISzlaQueryInvoiceChainDigest.SetPropertyEx
        Return OnlineSzamla.Utils.SetPropertyEx(_cdrq, [property], value, create)
    End Function
    Public Function GetProperty([Property] As String) As Object Implements ISzlaQueryInvoiceChainDigest.GetProperty
        Return OnlineSzamla.Utils.GetPropertyEx(_cdrq, [Property])
    End Function
    ''' <summary>
    ''' With no arguments, header is True and the delimiter is ";". Both are handed to
    ''' OnlineSzamla.Utils unchanged.
    ''' </summary>
    Public Function writeErrorMessagesDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String Implements ISzlaQueryInvoiceChainDigest.writeErrorMessagesDelimited
        Return OnlineSzamla.Utils.writeErrorMessagesDelimited(_cdrq, header, delimiter)
    End Function
End Class
