
''' <summary>
''' COM-visible wrapper that owns one SzlaManageAnnulmentRequest. Clients bind to
''' ISzlaManageAnnulment, which is set as the default interface.
''' </summary>
<ComVisible(True)>
<Guid(SzlaManageAnnulment.ClassId)>
<ComDefaultInterface(GetType(ISzlaManageAnnulment))> _
Public Class SzlaManageAnnulment
    Implements ISzlaManageAnnulment
    ''' <summary>
    ''' _marq is created once in the constructor and never replaced, so every call on this object
    ''' works on the same request: files added by AddSzamlaXmlfromFile or AddSzamlaXmlfromDirectory,
    ''' values set through SetPropertyEx, and what GenXML, Send, response and errorresponse see all
    ''' belong to it.
    ''' </summary>
    Private _marq As SzlaManageAnnulmentRequest

    ''' <summary>
    ''' The Guid attribute registers the class under this id. Changing it breaks COM clients that
    ''' create the object by this id.
    ''' </summary>
    Public Const ClassId As String = "5c3e9a14-7b2d-4f61-9e08-a1d4c6b7f352"
    Public Const InterfaceId As String = "20cab4bb-fe3c-49be-a97b-c355c517c777"
    Public Const EventsId As String = "c81f2d63-0a4e-4b97-8d15-6e2f7a9b3c40"

    Public Sub New()
        _marq = New SzlaManageAnnulmentRequest()
    End Sub
    Public Sub AddSzamlaXmlfromFile(xmlFile As String) Implements ISzlaManageAnnulment.AddSzamlaXmlfromFile
        _marq.AddSzamlaXmlfromFile(xmlFile)
    End Sub
    Public Sub AddSzamlaXmlfromDirectory(xmldir As String) Implements ISzlaManageAnnulment.AddSzamlaXmlfromDirectory
        _marq.AddSzamlaXmlfromDirectory(xmldir)
    End Sub
    Public ReadOnly Property errorresponse As String Implements ISzlaManageAnnulment.errorresponse
        Get
            Return _marq.errorresponse
        End Get
    End Property
    Public Function GenXML() As String Implements ISzlaManageAnnulment.GenXML
        Return _marq.GenXML
    End Function
    Public Function GetProperty([Property] As String) As Object Implements ISzlaManageAnnulment.GetProperty
        ' Reads a member of the wrapped request by name through the shared OnlineSzamla.Utils
        ' helper. This lets COM clients reach members that ISzlaManageAnnulment does not declare.
        Return OnlineSzamla.Utils.GetPropertyEx(_marq, [Property])
    End Function
    Public ReadOnly Property response As String Implements ISzlaManageAnnulment.response
        Get
            Return _marq.response
        End Get
    End Property
    Public Sub Send(xmldata As String) Implements ISzlaManageAnnulment.Send
        _marq.Send(xmldata)
    End Sub
    Public Function SetPropertyEx([property] As String, value As Object, Optional create As Boolean = False) As Object Implements ISzlaManageAnnulment.SetPropertyEx
        ' Writes a member of the wrapped request by name through the same shared helper. The
        ' create flag and the returned value are passed through unchanged.
        Return OnlineSzamla.Utils.SetPropertyEx(_marq, [property], value, create)
    End Function
    Public Function writeErrorMessagesArray() As ErrorMessages() Implements ISzlaManageAnnulment.writeErrorMessagesArray
        ' Error messages are always taken from the wrapped request. They are given as an array
        ' here, or below as one delimited string with an optional header row, using ";" by
        ' default.
        Return OnlineSzamla.Utils.writeErrorMessagesArray(_marq)
    End Function
    Public Function writeErrorMessagesDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String Implements ISzlaManageAnnulment.writeErrorMessagesDelimited
        Return OnlineSzamla.Utils.writeErrorMessagesDelimited(_marq, header, delimiter)
    End Function
End Class
