' Exposes an invoice-management request to COM clients. Each instance wraps one
' SzlaManageInvoiceRequest and forwards every call to it. A client adds invoice XML from a file, a
' directory or a string, then calls GenXML or Send, and afterwards reads response, errorresponse,
' funcCode and errorCode from the same object. GetProperty and SetPropertyEx reach the wrapped
' request's members by name through OnlineSzamla.Utils. funcCode and errorCode read the
' Transaction result and give an empty string when there is none.
Imports System.Runtime.InteropServices
Imports OnlineSzamla

''' <summary>
''' ComVisible, together with the Guid built from ClassId, gives the class a fixed CLSID for COM
''' registration. Changing ClassId means clients registered under the old value can no longer create
''' the class.
''' </summary>
<ComVisible(True)>
<Guid(SzlaManageInvoice.ClassId)>
<ComDefaultInterface(GetType(ISzlaManageInvoice))> _
Public Class SzlaManageInvoice
    Implements ISzlaManageInvoice
    ''' <summary>
    ''' The constructor creates this request once. Added invoices, the response and the errors all
    ''' live in it, so one instance carries one request from start to finish.
    ''' </summary>
    Private _mirq As SzlaManageInvoiceRequest

    Public Const ClassId As String = "2d0f8e60-6e86-4d72-925b-bb0e8d833e9b"
    Public Const InterfaceId As String = "d6bd64c2-c5a1-4608-853b-1834fa3870de"
    Public Const EventsId As String = "88f25741-667a-4899-94ef-d731460bb2d6"

    Public Sub New()
        _mirq = New SzlaManageInvoiceRequest()
    End Sub
    ''' <summary>
    ''' An omitted operation is Nothing, which for an Int32 is 0, so the wrapped call receives 0.
    ''' The third argument is always False from these COM entry points.
    ''' </summary>
    Public Sub AddSzamlaXmlfromFile(xmlFile As String, Optional operation As Int32 = Nothing) Implements ISzlaManageInvoice.AddSzamlaXmlfromFile
        _mirq.AddSzamlaXmlfromFile(xmlFile, operation, False)
    End Sub
    Public Sub AddSzamlaXmlfromDirectory(xmldir As String, Optional operation As Int32 = Nothing) Implements ISzlaManageInvoice.AddSzamlaXmlfromDirectory
        _mirq.AddSzamlaXmlfromDirectory(xmldir, operation, False)
    End Sub
    Public Sub AddSzamlaXML(xmlstring As String, Optional operation As Int32 = Nothing) Implements ISzlaManageInvoice.AddSzamlaXML
        _mirq.AddSzamlaXML(xmlstring, operation, False)
    End Sub
    Public ReadOnly Property errorresponse As String Implements ISzlaManageInvoice.errorresponse
        Get
            Return _mirq.errorresponse
        End Get
    End Property
    Public Function GenXML() As String Implements ISzlaManageInvoice.GenXML
        Return _mirq.GenXML
    End Function
    Public Function GetProperty([Property] As String) As Object Implements ISzlaManageInvoice.GetProperty
        Return OnlineSzamla.Utils.GetPropertyEx(_mirq, [Property])
    End Function
    Public ReadOnly Property response As String Implements ISzlaManageInvoice.response
        Get
            Return _mirq.response
        End Get
    End Property
    Public Sub Send(xmldata As String) Implements ISzlaManageInvoice.Send
        _mirq.Send(xmldata)
    End Sub
    Public Function SetPropertyEx([property] As String, value As Object, Optional create As Boolean = False) As Object Implements ISzlaManageInvoice.SetPropertyEx
        Return OnlineSzamla.Utils.SetPropertyEx(_mirq, [property], value, create)
    End Function
    Public Function writeErrorMessagesDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String Implements ISzlaManageInvoice.writeErrorMessagesDelimited
        Return OnlineSzamla.Utils.writeErrorMessagesDelimited(_mirq, header, delimiter)
    End Function
    Public ReadOnly Property funcCode As String Implements ISzlaManageInvoice.funcCode
        Get
            Dim ret As String = String.Empty

            If _mirq.Transaction IsNot Nothing AndAlso _mirq.Transaction.result IsNot Nothing Then
                ' Enum.GetName turns the numeric funcCode into its member name. A value that
                ' FunctionCodeType does not define gives Nothing rather than an exception.
                ret = System.Enum.GetName(GetType(OnlineSzamla.FunctionCodeType), _mirq.Transaction.result.funcCode)
            End If
            Return ret
        End Get
    End Property

    Public ReadOnly Property errorCode As String Implements ISzlaManageInvoice.errorCode
        Get
            Dim ret As String = String.Empty

            ' This uses the same guard as funcCode, so before any result exists the caller gets an
            ' empty string rather than Nothing.
            If _mirq.Transaction IsNot Nothing AndAlso _mirq.Transaction.result IsNot Nothing Then
                ret = _mirq.Transaction.result.errorCode
            End If
            Return ret
        End Get
    End Property

End Class
