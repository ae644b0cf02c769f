' Exposes the invoice digest query to COM through one SzlaQueryInvoiceDigestrequest. A caller adds
' filter parameters with AddParam or prepares them with SetParams and SetIssueDate, then generates
' or sends the query. The digest entries are then read from DigestResult in three shapes: as an
' array, as delimited text, or as a ComStructure that a COM client can iterate. InvoiceDigest and
' getDigestListArray both return the same DigestResult.invoiceDigest array.
Imports System.Runtime.InteropServices
Imports OnlineSzamla
<ComVisible(True)>
<Guid(SzlaQueryInvoiceDigest.ClassId)>
<ComDefaultInterface(GetType(ISzlaQueryInvoiceDigest))> _
Public Class SzlaQueryInvoiceDigest
    Implements ISzlaQueryInvoiceDigest
    Private _idrq As SzlaQueryInvoiceDigestrequest

    Public Const ClassId As String = "8b10d4b0-8012-4043-9b8c-afe6a45deb2c"
    Public Const InterfaceId As String = "8260814c-7355-4aa4-9fbd-9c90078302dd"
    Public Const EventsId As String = "70657c72-a79c-484c-b549-5f0216e4be7b"

    Public Sub New()
        _idrq = New SzlaQueryInvoiceDigestrequest()

    End Sub
    ''' <summary>
    ''' This property goes through DigestResult without a guard, so DigestResult must be set before
    ''' it is read.
    ''' </summary>
    Public ReadOnly Property InvoiceDigest As InvoiceDigestType() Implements ISzlaQueryInvoiceDigest.InvoiceDigest
        Get
            Return _idrq.DigestResult.invoiceDigest
        End Get
    End Property
    Public ReadOnly Property errorresponse As String Implements ISzlaQueryInvoiceDigest.errorresponse
        Get
            Return _idrq.errorresponse
        End Get
    End Property
    Public Function GetProperty([Property] As String) As Object Implements ISzlaQueryInvoiceDigest.GetProperty
        Return OnlineSzamla.Utils.GetPropertyEx(_idrq, [Property])
    End Function
    Public Function GenXML() As String Implements ISzlaQueryInvoiceDigest.GenXML
        Return _idrq.GenXML
    End Function
    Public ReadOnly Property response As String Implements ISzlaQueryInvoiceDigest.response
        Get
            Return _idrq.response
        End Get
    End Property
    Public Sub Send(xmldata As String) Implements ISzlaQueryInvoiceDigest.Send
        _idrq.Send(xmldata)
    End Sub
    Public Function SetPropertyEx([property] As String, value As Object, Optional create As Boolean = False) As Object Implements ISzlaQueryInvoiceDigest.SetPropertyEx
        Return OnlineSzamla.Utils.SetPropertyEx(_idrq, [property], value, create)
    End Function
    Public Function writeErrorMessagesDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String Implements ISzlaQueryInvoiceDigest.writeErrorMessagesDelimited
        Return OnlineSzamla.Utils.writeErrorMessagesDelimited(_idrq, header, delimiter)
    End Function
    ''' <summary>
    ''' An omitted operator arrives as Nothing and is passed on as Nothing.
    ''' </summary>
    Public Sub AddParam(param As String, value As String, Optional [operator] As String = Nothing) Implements ISzlaQueryInvoiceDigest.AddParam
        _idrq.AddParam(param, value, [operator])
    End Sub
    ''' <summary>
    ''' This returns the same array as the InvoiceDigest property. Changes a caller makes to its
    ''' elements are seen through both.
    ''' </summary>
    Public Function getDigestListArray() As InvoiceDigestType() Implements ISzlaQueryInvoiceDigest.getDigestListArray
        Return _idrq.DigestResult.invoiceDigest
    End Function
    Public Function getDigestListDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String Implements ISzlaQueryInvoiceDigest.getDigestListDelimited
        Return _idrq.getDigestListDelimited(header, delimiter)
    End Function
    Public Sub SetParams() Implements ISzlaQueryInvoiceDigest.SetParams
        _idrq.SetParams()
    End Sub
    Public Sub SetIssueDate() Implements ISzlaQueryInvoiceDigest.SetIssueDate
        _idrq.SetIssueDate()
    End Sub
    ''' <summary>
    ''' Copies the digest entries into a ComStructure so that a COM client receives a collection
    ''' rather than a .NET array.
    ''' </summary>
    Public Function ReturnDigestList() As ComStructure Implements ISzlaQueryInvoiceDigest.ReturnDigestList
        Dim cs As New ComStructure()
        ' The loop runs from 0 to Length - 1, so an empty array (Length 0 gives 0 To -1) adds
        ' nothing and returns an empty ComStructure. The array itself must not be Nothing.
        For i As Integer = 0 To _idrq.DigestResult.invoiceDigest.Length - 1
            Dim id As InvoiceDigestType = _idrq.DigestResult.invoiceDigest(i)
            cs.Add(id)
        Next
        Return cs
    End Function
End Class
