' Exposes the invoice data query to COM. It creates one SzlaQueryInvoiceDataRequest in the
' constructor and forwards every call to it. Fields are set by name with SetPropertyEx, the
' request is produced with GenXML or sent with Send, and response and errorresponse are read back
' from the same object afterwards.
Imports System.Runtime.InteropServices
Imports OnlineSzamla
<ComVisible(True)>
<Guid(SzlaQueryInvoiceData.ClassId)>
<ComDefaultInterface(GetType(ISzlaQueryInvoiceData))> _
Public Class SzlaQueryInvoiceData
    Implements ISzlaQueryInvoiceData
    ''' <summary>
    ''' The wrapped request owns all query parameters and results. Reusing an instance therefore
    ''' reuses whatever was set on it earlier.
    ''' </summary>
    Private _idrq As SzlaQueryInvoiceDataRequest

    Public Const ClassId As String = "6a6f40f7-dbde-41a4-9e48-83d614c9ae93"
    Public Const InterfaceId As String = "e1fb1cc7-e595-4f03-88ee-9ecabed87fec"
    Public Const EventsId As String = "2c37908d-e8b5-4ed8-acb4-ed1c227d3928"
    Public Sub New()
        _idrq = New SzlaQueryInvoiceDataRequest()
    End Sub
    Public ReadOnly Property errorresponse As String Implements ISzlaQueryInvoiceData.errorresponse
        Get
            Return _idrq.errorresponse
        End Get
    End Property
    Public Function GenXML() As String Implements ISzlaQueryInvoiceData.GenXML
        Return _idrq.GenXML
    End Function
    Public ReadOnly Property response As String Implements ISzlaQueryInvoiceData.response
        Get
            Return _idrq.response
        End Get
    End Property
    Public Sub Send(xmldata As String) Implements ISzlaQueryInvoiceData.Send
        _idrq.Send(xmldata)
    End Sub
    Public Function SetPropertyEx([property] As String, value As Object, Optional create As Boolean = False) As Object Implements ISzlaQueryInvoiceData.SetPropertyEx
        Return OnlineSzamla.Utils.SetPropertyEx(_idrq, [property], value, create)
    End Function
    ''' <summary>
    ''' This is a lookup by name on the wrapped request through OnlineSzamla.Utils. The Property
    ''' string goes through unchanged.
    ''' </summary>
    Public Function GetProperty([Property] As String) As Object Implements ISzlaQueryInvoiceData.GetProperty
        Return OnlineSzamla.Utils.GetPropertyEx(_idrq, [Property])
    End Function
    Public Function writeErrorMessagesDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String Implements ISzlaQueryInvoiceData.writeErrorMessagesDelimited
        ' header and delimiter default to True and ";" and are passed to the shared error
        ' formatter together with the wrapped request.
        Return OnlineSzamla.Utils.writeErrorMessagesDelimited(_idrq, header, delimiter)
    End Function

End Class
