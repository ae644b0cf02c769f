' Exposes the invoice check query to COM through one SzlaQueryInvoiceCheckRequest created in the
' constructor. Every member forwards to that request. Named properties are read and written
' through OnlineSzamla.Utils, and GenXML and Send build or transmit the query. isFoundInvoice,
' response and errorresponse then report the outcome held by the same wrapped object, so they must
' be read from the instance that did the send.
Imports System.Runtime.InteropServices
Imports OnlineSzamla
<ComVisible(True)>
<Guid(SzlaQueryInvoiceCheck.ClassId)>
<ComDefaultInterface(GetType(ISzlaQueryInvoiceCheck))> _
Public Class SzlaQueryInvoiceCheck
    Implements ISzlaQueryInvoiceCheck
    ''' <summary>
    ''' This is the only state of the class. A new instance starts from a freshly constructed
    ''' request, so results from an earlier instance are never visible here.
    ''' </summary>
    Private _icrq As SzlaQueryInvoiceCheckRequest

    Public Const ClassId As String = "b61c67b2-575c-479c-bf56-140b033cab81"
    Public Const InterfaceId As String = "63dd6fb6-ab08-475d-bfae-9c6d8b5dc8d3"
    Public Const EventsId As String = "a54e8286-fdb5-4d45-9682-581137359e85"
    Public Sub New()
        _icrq = New SzlaQueryInvoiceCheckRequest()
    End Sub
    Public ReadOnly Property errorresponse As String Implements ISzlaQueryInvoiceCheck.errorresponse
        Get
            Return _icrq.errorresponse
        End Get
    End Property
    Public Function GenXML() As String Implements ISzlaQueryInvoiceCheck.GenXML
        Return _icrq.GenXML
    End Function
    Public Function GetProperty([Property] As String) As Object Implements ISzlaQueryInvoiceCheck.GetProperty
        Return OnlineSzamla.Utils.GetPropertyEx(_icrq, [Property])
    End Function
    ''' <summary>
    ''' Returns the wrapped request's value as it stands, without its own check. Read before any
    ''' send, it shows whatever the request holds at that point.
    ''' </summary>
    Public ReadOnly Property isFoundInvoice As Boolean Implements ISzlaQueryInvoiceCheck.isFoundInvoice
        Get
            Return _icrq.isFoundInvoice
        End Get
    End Property
    Public ReadOnly Property response As String Implements ISzlaQueryInvoiceCheck.response
        Get
            Return _icrq.response
        End Get
    End Property
    Public Sub Send(xmldata As String) Implements ISzlaQueryInvoiceCheck.Send
        _icrq.Send(xmldata)
    End Sub
    Public Function SetPropertyEx([property] As String, value As Object, Optional create As Boolean = False) As Object Implements ISzlaQueryInvoiceCheck.SetPropertyEx
        ' The return value is whatever OnlineSzamla.Utils.SetPropertyEx returns for the wrapped
        ' request.
        Return OnlineSzamla.Utils.SetPropertyEx(_icrq, [property], value, create)
    End Function
    Public Function writeErrorMessagesDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String Implements ISzlaQueryInvoiceCheck.writeErrorMessagesDelimited
        Return OnlineSzamla.Utils.writeErrorMessagesDelimited(_icrq, header, delimiter)
    End Function

End Class
