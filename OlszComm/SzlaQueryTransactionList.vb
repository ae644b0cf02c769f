' Exposes the transaction list query to COM by wrapping one OnlineSzamla.SzlaQueryTransactionList.
' A caller sets the query range with SetPropertyEx or SetUTCProperty, then generates or sends the
' query, and reads the paging values, the transactions, the errors and the validation messages
' from the same object. ReturnTransActionList copies each TransactionType into a TransactionItem
' by matching property names and returns them in a ComStructure for COM clients.
Imports System.Runtime.InteropServices
Imports OnlineSzamla

<ComVisible(True)>
<Guid(SzlaQueryTransactionList.ClassId)>
<ComDefaultInterface(GetType(ISzlaQueryTransactionList))> _
Public Class SzlaQueryTransactionList
    Implements ISzlaQueryTransactionList
    ''' <summary>
    ''' This single wrapped query holds the paging state. currentPage and availablePage reflect
    ''' whatever it last received.
    ''' </summary>
    Private _tlrq As OnlineSzamla.SzlaQueryTransactionList

    Public Const ClassId As String = "95ae68f8-37c3-4aa1-8e75-df9fb572ac68"
    Public Const InterfaceId As String = "00bfce0b-6c5d-44f8-877d-02c256fce39c"
    Public Const EventsId As String = "fedd4cbc-b400-4bcd-bcb2-1abe83cc3f9d"

    Public Sub New()
        _tlrq = New OnlineSzamla.SzlaQueryTransactionList()
    End Sub
    Public ReadOnly Property errorresponse As String Implements ISzlaQueryTransactionList.errorresponse
        Get
            Return _tlrq.errorresponse
        End Get
    End Property
    Public Function GetProperty([Property] As String) As Object Implements ISzlaQueryTransactionList.GetProperty
        Return OnlineSzamla.Utils.GetPropertyEx(_tlrq, [Property])
    End Function
    Public Function GenXML() As String Implements ISzlaQueryTransactionList.GenXML
        Return _tlrq.GenXML
    End Function
    Public ReadOnly Property response As String Implements ISzlaQueryTransactionList.response
        Get
            Return _tlrq.response
        End Get
    End Property

    ''' <summary>
    ''' The page values are forwarded as they are. Together with availablePage they let a caller
    ''' tell whether more pages exist to request.
    ''' </summary>
    Public ReadOnly Property currentPage As Integer Implements ISzlaQueryTransactionList.currentPage
        Get
            Return _tlrq.currentPage
        End Get
    End Property
    Public ReadOnly Property availablePage As Integer Implements ISzlaQueryTransactionList.availablePage
        Get
            Return _tlrq.availablePage
        End Get
    End Property
    Public ReadOnly Property transaction As TransactionType() Implements ISzlaQueryTransactionList.transaction
        Get
            Return _tlrq.transaction
        End Get
    End Property
    Public Sub Send(xmldata As String) Implements ISzlaQueryTransactionList.Send
        _tlrq.Send(xmldata)
    End Sub
    Public Function SetPropertyEx([property] As String, value As Object, Optional create As Boolean = False) As Object Implements ISzlaQueryTransactionList.SetPropertyEx
        Return OnlineSzamla.Utils.SetPropertyEx(_tlrq, [property], value, create)
    End Function
    ''' <summary>
    ''' Sets a DateTime member through OnlineSzamla.Utils.SetUTCProperty. This COM method always
    ''' returns Nothing, whatever that call did.
    ''' </summary>
    Public Function SetUTCProperty([property] As String, value As DateTime, Optional create As Boolean = False) As Object Implements ISzlaQueryTransactionList.SetUTCProperty
        OnlineSzamla.Utils.SetUTCProperty(_tlrq, [property], value, create)
        Return Nothing
    End Function
    Public Function writeErrorMessagesDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String Implements ISzlaQueryTransactionList.writeErrorMessagesDelimited
        Return OnlineSzamla.Utils.writeErrorMessagesDelimited(_tlrq, header, delimiter)
    End Function
    Public Function getTransactionDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String Implements ISzlaQueryTransactionList.getTransactionDelimited
        Return _tlrq.getTransactionDelimited(header, delimiter)
    End Function
    Public ReadOnly Property generalError As GeneralErrorResponse Implements ISzlaQueryTransactionList.generalError
        Get
            Return _tlrq.GeneralError
        End Get
    End Property
    Public Function getTechnicalValidationMessages() As TechnicalValidationResultType() Implements ISzlaQueryTransactionList.getTechnicalValidationMessages
        Return _tlrq.getTechnicalValidationMessages
    End Function

    ''' <summary>
    ''' Builds one TransactionItem per element of the transaction array. An empty array gives an
    ''' empty ComStructure.
    ''' </summary>
    Public Function ReturnTransActionList() As ComStructure Implements ISzlaQueryTransactionList.ReturnTransActionList
        Dim transactionlist As New ComStructure()
        For i As Integer = 0 To _tlrq.transaction.Length - 1
            Dim t As New TransactionItem()
            Dim o As TransactionType = _tlrq.transaction(i)

            Dim ot As Type = o.GetType
            Dim tt As Type = t.GetType

            ' Every public property of TransactionType is looked up by the same name on
            ' TransactionItem, and its value is copied with a late-bound SetValue.
            For Each p As Reflection.PropertyInfo In ot.GetProperties
                Dim cp As Object = tt.GetProperty(p.Name)

                cp.SetValue(t, p.GetValue(o, Nothing), Nothing)
            Next
            transactionlist.Add(t)
        Next
        Return transactionlist
    End Function
End Class
