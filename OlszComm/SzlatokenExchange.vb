' Exposes the token exchange request to COM through one SzlaTokenExchangeRequest created in the
' constructor. A caller sets fields by name, generates or sends the request, and then reads
' response, errorresponse, generalError, the technical validation messages, or
' decodedExchangeToken from the same object. Every member forwards directly to that wrapped
' request without adding logic of its own.
Imports System.Runtime.InteropServices
Imports OnlineSzamla

<ComVisible(True)>
<Guid(SzlatokenExchange.ClassId)>
<ComDefaultInterface(GetType(ISzlatokenExchange))> _
Public Class SzlatokenExchange
    Implements ISzlatokenExchange
    ''' <summary>
    ''' Holds the request and whatever it received, including the exchange token that
    ''' decodedExchangeToken returns.
    ''' </summary>
    Private _tkrq As SzlaTokenExchangeRequest

    Public Const ClassId As String = "2b246692-572a-4afa-95d5-c47eb87dc023"
    Public Const InterfaceId As String = "090e204d-562b-446e-baa6-30828a58e161"
    Public Const EventsId As String = "9daedaeb-e44c-407b-aec6-b110ea72a28b"

    Public Sub New()
        _tkrq = New SzlaTokenExchangeRequest()

    End Sub
    Public ReadOnly Property response As String Implements ISzlatokenExchange.response
        Get
            Return _tkrq.response
        End Get
    End Property
    Public ReadOnly Property errorresponse As String Implements ISzlatokenExchange.errorresponse
        Get
            Return _tkrq.errorresponse
        End Get
    End Property
    Public Function GetProperty([Property] As String) As Object Implements ISzlatokenExchange.GetProperty
        Return OnlineSzamla.Utils.GetPropertyEx(_tkrq, [Property])
    End Function
    Public Function GenXML() As String Implements ISzlatokenExchange.GenXML
        Return _tkrq.GenXML()
    End Function
    Public Sub Send(xmldata As String) Implements ISzlatokenExchange.Send
        _tkrq.Send(xmldata)
    End Sub
    Public Function SetPropertyEx([property] As String, value As Object, Optional create As Boolean = False) As Object Implements ISzlatokenExchange.SetPropertyEx
        Return OnlineSzamla.Utils.SetPropertyEx(_tkrq, [property], value, create)
    End Function
    Public Function writeErrorMessagesDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String Implements ISzlatokenExchange.writeErrorMessagesDelimited
        Return OnlineSzamla.Utils.writeErrorMessagesDelimited(_tkrq, header, delimiter)
    End Function
    ''' <summary>
    ''' Returns the wrapped request's value exactly as it is, with no further processing here.
    ''' </summary>
    Public ReadOnly Property decodedExchangeToken As String Implements ISzlatokenExchange.decodedExchangeToken
        Get
            Return _tkrq.decodedExchangeToken
        End Get
    End Property
    ''' <summary>
    ''' This is the structured form of a general error, alongside the errorresponse string, for
    ''' clients that need its individual fields.
    ''' </summary>
    Public ReadOnly Property generalError As GeneralErrorResponse Implements ISzlatokenExchange.generalError
        Get
            Return _tkrq.GeneralError
        End Get
    End Property
    ''' <summary>
    ''' Returns the wrapped request's technical validation results as an array that COM clients can
    ''' index.
    ''' </summary>
    Public Function getTechnicalValidationMessages() As TechnicalValidationResultType() Implements ISzlatokenExchange.getTechnicalValidationMessages
        Return _tkrq.getTechnicalValidationMessages
    End Function
End Class
